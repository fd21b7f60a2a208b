' Loads a cadastral data supply into the CAT_ tables and lets callers list, check and delete what
' was loaded. A supply is a set of files in one folder that share a leading name part, with
' extensions PRM, TIT, FAB, TER and SOG. EseguiImport reserves one import ID and opens one
' connection, then hands both to the per-file importers in a fixed order, so every inserted row
' carries that ID in fIDImport. If any step throws, EliminaFlusso removes every row with that ID.
' NomiFileImportDistinti and ControllaFile run beforehand to find the distinct supplies and to
' tell whether a supply's PRM header already matches a stored import.
Imports System.IO

Partial Public Class Catasto

#Region "Dichiarazioni aggiuntive per l'import"

    ''' <summary>
    ''' Builds a SELECT over CAT_ImportParametri with the caller's column list inserted as written.
    ''' The WHERE 1=1 lets the optional filter be appended with a plain AND. A Nothing argument
    ''' fails on .Trim, so callers pass empty strings instead.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroTipologiaEstrazione As String) As DataTable
        Dim dt As New DataTable
        Dim sql As String = "  SELECT " & colonneElenco
        sql = sql & " FROM CAT_ImportParametri "
        sql = sql & " WHERE 1=1 "

        ' A blank filter adds no condition and returns every import. Otherwise it is a substring
        ' match: "ABC" becomes LIKE on "%ABC%" passed through DB.fStr.
        If filtroTipologiaEstrazione.Trim <> "" Then
            sql = sql & " AND TipologiaEstrazione LIKE " & DB.fStr("%" & filtroTipologiaEstrazione & "%")
        End If

        ' With no ordering columns there is no ORDER BY, so row order is left to the database.
        If colonneOrdinamento.Trim <> "" Then
            sql = sql & " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(sql, dt)
        Return dt
    End Function


    ''' <summary>
    ''' Removes one import by deleting every row whose fIDImport equals the given ID from each
    ''' detail table, then the parameter row, then the mapped Incrocio table. EseguiImport calls it
    ''' from its Catch to undo a partial load. These calls pass no connection, unlike the importers,
    ''' which all write through the one connection EseguiImport opens.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idImport As String)
        DB.ExecQry("DELETE FROM CAT_FabbricatiDati WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_FabbricatiIdentificativi WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_FabbricatiIndirizzi WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_FabbricatiRecordRiserve WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_FabbricatiUtilitaComuni WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TerrenoDati WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TerrenoDeduzioni WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TerrenoPorzioni WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TerrenoRiserve WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_SoggettiPF WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_SoggettiPG WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_Titolarita WHERE fIDImport=" & DB.fNum(idImport))
        ' The parameter table holds the import ID in IDImport itself, not in fIDImport.
        DB.ExecQry("DELETE FROM CAT_ImportParametri WHERE IDImport=" & DB.fNum(idImport))
        ' The Incrocio table name is resolved at run time through MappaTabella for the Catasto
        ' data bank, rather than being fixed like the tables above.
        DB.ExecQry("DELETE FROM " & MappaTabella("Incrocio", BancaDati.Catasto) & " WHERE fIDImport=" & DB.fNum(idImport))
    End Sub


    ''' <summary>
    ''' Reduces a list of file paths to distinct supply prefixes, kept in order of first appearance.
    ''' A name is cut at its first underscore, or at its first dot if it has none: "C123_001.FAB"
    ''' and "C123.PRM" both give "C123". A name with neither character makes IndexOf return -1, and
    ''' Substring then throws.
    ''' </summary>
    Public Function NomiFileImportDistinti(ByVal elencoFileNameParteIniziale() As String) As String()
        Dim ris As New List(Of String)
        Dim fileNameIniziale As String

        For Each file As String In elencoFileNameParteIniziale
            ' Only the file name is examined, so underscores or dots in directory names do not
            ' affect the cut.
            Dim t As String = IO.Path.GetFileName(file)
            Dim ind As Integer
            If t.Contains("_") Then
                ind = t.IndexOf("_")
            Else
                ind = t.IndexOf(".")
            End If
            fileNameIniziale = t.Substring(0, ind)
            ' The prefix is added only when ListaRicerca returns False for it against the prefixes
            ' gathered so far.
            If ListaRicerca(ris, fileNameIniziale) = False Then
                ris.Add(fileNameIniziale)
            End If
        Next
        Return ris.ToArray
    End Function

    ''' <summary>
    ''' Maps the header check to a StatoControllo value. Importato means a matching parameter row
    ''' exists, and IDImport then holds its ID through ByRef. Ok means no match was found. Any
    ''' exception gives FileNonImportabile, including a missing PRM file or more than one PRM file.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileNameIniziale As String, ByVal path As String) As StatoControllo
        Try
            If ControllaFileNonImportato(fileNameIniziale, path, IDImport) = False Then
                Return StatoControllo.Importato
            Else
                Return StatoControllo.Ok
            End If
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no CAT_ImportParametri row matches the PRM header. Each "key: value" line
    ''' with a recognised key adds one equality condition. Only six keys take part: "Data
    ''' selezione", which ImportParametri also stores, is not compared. When a match is found, its
    ''' ID is returned through IDImport.
    ''' </summary>
    Public Function ControllaFileNonImportato(ByVal fileNameParteIniziale As String, ByVal path As String, ByRef IDImport As String) As Boolean
        Dim sql As String
        Dim dt As DataTable = Nothing

        Dim strDirectory As New IO.DirectoryInfo(path)
        Dim fileInfo() As IO.FileInfo = _
          strDirectory.GetFiles(fileNameParteIniziale & "*.PRM")
        ' More than one PRM file throws here. With none, fileInfo(0) throws
        ' IndexOutOfRangeException. ControllaFile turns both into FileNonImportabile.
        If fileInfo.Length > 1 Then
            Throw New Exception("Sono presenti più di un file PRM per la stessa fornitura")
        End If

        Using sr As New StreamReader(fileInfo(0).FullName)
        sql = "  SELECT IDImport FROM CAT_ImportParametri WHERE 1=1 "
        While Not sr.EndOfStream
            ' Only the text between the first and second colon is used as the value, so a value
            ' that itself contains a colon is cut short. A recognised key with no colon on its
            ' line throws when elem(1) is read.
            Dim elem() As String = sr.ReadLine.Split(":")
            Select Case elem(0).Trim
                Case "Comune richiesto"
                    sql = sql & " AND ComuneRichiesta=" & DB.fStr(elem(1).Trim)
                Case "Data richiesta"
                    ' Dates are compared through DB.fDateCmp, while ImportParametri writes them
                    ' through DB.fDate.
                    sql = sql & " AND DataRichiesta=" & DB.fDateCmp(elem(1).Trim)
                Case "Data elaborazione"
                    sql = sql & " AND DataElaborazione=" & DB.fDateCmp(elem(1).Trim)
                Case "Tipologia di estrazione"
                    sql = sql & " AND TipologiaEstrazione=" & DB.fStr(elem(1).Trim)
                Case "Date registrazione"
                    sql = sql & " AND DateRegistrazione=" & DB.fStr(elem(1).Trim)
                Case "Numero record"
                    sql = sql & " AND NumeroRecord=" & DB.fNum(elem(1).Trim)
            End Select
        End While
        End Using

        DB.ExecQry(sql, dt)
        ' If several stored imports match, the first row returned supplies the ID.
        If dt.Rows.Count > 0 Then
            IDImport = dt.Rows(0)(0).ToString
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    '''   Questa routine importa tutti i file contenenti la parte iniziale del nome nel nome file
    ''' </summary>
    Public Sub EseguiImport(ByVal path As String, ByVal nomeFileIniziale As String)
        ' Runs before the connection is opened and before any file is read.
        InizializzaTracciato()
        DB.LockPerFileIncrease()
        Dim conn As Data.Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        ' One ID is reserved for the whole supply on the new connection. ImportParametri stores it
        ' as IDImport, and every detail row stores it as fIDImport.
        Dim IDImport As String = DB.ProssimoID("IDImport", "CAT_ImportParametri", conn)

        Try
            RaiseEvent MessaggioImport("Inizializzazione import in corso", nomeFileIniziale, "")

            ' Imposta la directory da assegnare.

            Dim strDirectory As New IO.DirectoryInfo(path)
            ' Crea un array FileInfo, che contiene i file del
            ' percorso specificato.

            Dim fileInfo() As IO.FileInfo = strDirectory.GetFiles(nomeFileIniziale & "*.*")

            'Import del file PRM
            ImportParametri(strDirectory, nomeFileIniziale, IDImport, conn)

            'Import del file TIT
            ImportTitolarita(strDirectory, nomeFileIniziale, IDImport, conn)

            'Import dei file fabbricati
            ImportFabbricati(strDirectory, nomeFileIniziale, IDImport, conn)

            'Import dei file terreni
            ImportTerreni(strDirectory, nomeFileIniziale, IDImport, conn)

            'Import dei file soggetti
            ImportSoggetti(strDirectory, nomeFileIniziale, IDImport, conn)

            ' After all files are loaded, the three Catasto...Sincronizzati columns of the mapped
            ' Sincronizzazione table are set to "N" on the same connection.
            DB.ExecQry("UPDATE " & MappaTabella("Sincronizzazione", BancaDati.Catasto) & " SET CatastoGestionaleICISincronizzati=" & DB.fStr("N"), conn)
            DB.ExecQry("UPDATE " & MappaTabella("Sincronizzazione", BancaDati.Catasto) & " SET CatastoPlanimetrieSincronizzati=" & DB.fStr("N"), conn)
            DB.ExecQry("UPDATE " & MappaTabella("Sincronizzazione", BancaDati.Catasto) & " SET CatastoDocfaSincronizzati=" & DB.fStr("N"), conn)


        Catch ex As Exception
            ' Any failure in the steps above removes every row already written under this IDImport
            ' before the exception is passed on to the caller.
            EliminaFlusso(IDImport)
            Throw ex
        Finally
            ' The connection is disposed on both the success path and the failure path.
            conn.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Builds a single INSERT from the PRM file. The column list and the value list each gain one
    ''' entry per recognised key, so they stay aligned: "Comune richiesto: X" plus "Numero record:
    ''' 10" gives (IDImport ,ComuneRichiesta,NumeroRecord) against (id,X,10). Unknown keys are
    ''' skipped. A key that appears twice adds its column twice.
    ''' </summary>
    Public Sub ImportParametri(ByVal path As DirectoryInfo, ByVal nomeFile As String, ByVal IDImport As String, ByVal conn As Data.Common.DbConnection)
        Dim sqlIns As String = String.Empty
        Dim sqlValues As String = String.Empty

        Dim fileInfo() As IO.FileInfo = path.GetFiles(nomeFile & "*.PRM")
        If fileInfo.Length > 1 Then
            Throw New Exception("Sono presenti più di un file PRM per la stessa fornitura")
        End If

        ' Zero PRM files makes fileInfo(0) throw before the Try. In that case the exception
        ' reaches EseguiImport unwrapped.
        Dim sr As New StreamReader(fileInfo(0).FullName)
        Try
            sqlIns = "  INSERT INTO CAT_ImportParametri(IDImport "
            sqlValues = " VALUES ( " & DB.fNum(IDImport)
            While Not sr.EndOfStream
                Dim elem() As String = sr.ReadLine.Split(":")
                Select Case elem(0).Trim
                    Case "Comune richiesto"
                        sqlIns = sqlIns & ",ComuneRichiesta"
                        sqlValues = sqlValues & "," & DB.fStr(elem(1).Trim)
                    Case "Data richiesta"
                        sqlIns = sqlIns & ",DataRichiesta"
                        sqlValues = sqlValues & "," & DB.fDate(elem(1).Trim)
                    Case "Data elaborazione"
                        sqlIns = sqlIns & ",DataElaborazione"
                        sqlValues = sqlValues & "," & DB.fDate(elem(1).Trim)
                    Case "Tipologia di estrazione"
                        sqlIns = sqlIns & ",TipologiaEstrazione"
                        sqlValues = sqlValues & "," & DB.fStr(elem(1).Trim)
                    Case "Date registrazione"
                        sqlIns = sqlIns & ",DateRegistrazione"
                        sqlValues = sqlValues & "," & DB.fStr(elem(1).Trim)
                    Case "Numero record"
                        sqlIns = sqlIns & ",NumeroRecord"
                        sqlValues = sqlValues & "," & DB.fNum(elem(1).Trim)
                    Case "Data selezione"
                        sqlIns = sqlIns & ",DataSelezione"
                        sqlValues = sqlValues & "," & DB.fDate(elem(1).Trim)
                End Select
            End While
            sqlIns = sqlIns & ")"
            sqlValues = sqlValues & ")"
            ' The reader is closed before executing on the success path, and also in the Catch,
            ' since it is not inside a Using block.
            sr.Close()

            DB.ExecQry(sqlIns & sqlValues, conn)
        Catch ex As Exception
            sr.Close()
            ' The message carries the partial SQL text so the failing header can be traced.
            Throw New Exception("Errore durante l'importazione del file parametri:" & ex.Message & sqlIns & sqlValues)
        End Try

    End Sub

    ''' <summary>
    ''' Reads each *.TER file of the supply line by line. The pipe-separated field at index 5 picks
    ''' one of four layouts and its table. Fields before a layout's first InizioCampiRipetuti marker
    ''' form a shared part. From the marker onward, each of up to NumeroRipetizioni occurrences of
    ''' NumeroCampiRipetuti fields becomes its own row, combined with that shared part. Example:
    ''' shared fields A,B and a group of 2 repeated 3 times give up to three rows with columns
    ''' A,B,C,D.
    ''' </summary>
    Public Sub ImportTerreni(ByVal path As DirectoryInfo, ByVal nomeFile As String, ByVal IDImport As String, ByVal conn As Data.Common.DbConnection)
        Dim sqlInsTesta As String
        Dim sqlValuesTesta As String
        Dim sqlIns As String
        Dim sqlValues As String
        Dim sqlInsert As String = String.Empty

        Dim Tracciato As List(Of InfoField) = Nothing
        Dim DbIDTabella As String = String.Empty
        Dim DbNOMETabella As String = String.Empty
        Dim nCampiActual As Integer

        Dim strDirectory As IO.DirectoryInfo
        Dim fileInfo() As IO.FileInfo
        Dim numRighe As Integer
        Dim sr As StreamReader


        '***************************************
        '   TERRENI
        '***************************************

        strDirectory = path
        fileInfo = strDirectory.GetFiles(nomeFile & "*.TER")
        For Each f As IO.FileInfo In fileInfo
            ' The line count is taken in a separate pass so the progress message can show "riga n
            ' di total".
            numRighe = FileOttieniNumeroRighe(f.FullName)
            sr = New StreamReader(f.FullName)
            Dim rigaN As Integer = 0
            ' Continua la lettura finché viene raggiunta la fine del file.
            While Not sr.EndOfStream
                Try
                    rigaN = rigaN + 1
                    RaiseEvent MessaggioImport("Import file Terreno: riga " & rigaN.ToString & " di " & numRighe, nomeFile, path.Name)
                    Dim riga As String = sr.ReadLine

                    'Determina il tipo record 
                    Dim tRecord As String = riga.Split("|")(5)
                    ' A type matching none of the four cases keeps the previous line's layout. On
                    ' the first line, Tracciato is Nothing and the Count below throws, which is
                    ' caught and reported with the line number.
                    If tRecord = TerreniTipoRecord.Dati Then
                        Tracciato = Tracciato_TerrenoDati
                        DbIDTabella = Tracciato_TerrenoDati_ID_TABELLA
                        DbNOMETabella = Tracciato_TerrenoDati_NOME_TABELLA
                    ElseIf tRecord = TerreniTipoRecord.Deduzioni Then
                        Tracciato = Tracciato_TerrenoDeduzioni
                        DbIDTabella = Tracciato_TerrenoDeduzioni_ID_TABELLA
                        DbNOMETabella = Tracciato_TerrenoDeduzioni_NOME_TABELLA
                    ElseIf tRecord = TerreniTipoRecord.Riserve Then
                        Tracciato = Tracciato_TerrenoRiserve
                        DbIDTabella = Tracciato_TerrenoRiserve_ID_TABELLA
                        DbNOMETabella = Tracciato_TerrenoRiserve_NOME_TABELLA
                    ElseIf tRecord = TerreniTipoRecord.Porzioni Then
                        Tracciato = Tracciato_TerrenoPorzioni
                        DbIDTabella = Tracciato_TerrenoPorzioni_ID_TABELLA
                        DbNOMETabella = Tracciato_TerrenoPorzioni_NOME_TABELLA
                    End If

                    'Contol Break su campo ripetuti
                    Dim flagCtrBreak As Boolean = False

                    'Costruzione query single rows e primo tracciato record A
                    sqlIns = ""
                    sqlValues = ""
                    For nCampiActual = 0 To Tracciato.Count - 1
                        If Tracciato(nCampiActual).InizioCampiRipetuti = False Then
                            sqlIns = sqlIns & "," & Tracciato(nCampiActual).Nome
                            sqlValues = sqlValues & "," & Tracciato(nCampiActual).OttieniValorePosizionaleDB(riga)
                        Else
                            'Esegue il controllo del flags Ripetuti e la costruzione delle query per le righe ripetute, saltando alla fine della lista dei tracciati
                            For nRip As Integer = 0 To Tracciato(nCampiActual).NumeroRipetizioni - 1

                                Dim sqlInsOcc As String = ""
                                Dim sqlValuesOcc As String = ""
                                Dim fineRighe As Boolean = False

                                'Compone la query per l'occorrenza in base al numero di campi ripetuti per riga
                                For nCampiRip As Integer = 0 To Tracciato(nCampiActual).NumeroCampiRipetuti - 1
                                    ' The group's fields are read at consecutive positions from
                                    ' the marker onward, so a layout must list its repeated
                                    ' columns one after another starting at the marker. The
                                    ' occurrence index and the group size are passed so each value
                                    ' comes from occurrence nRip.
                                    sqlInsOcc = sqlInsOcc & "," & Tracciato(nCampiActual + nCampiRip).Nome
                                    sqlValuesOcc = sqlValuesOcc & "," & Tracciato(nCampiActual + nCampiRip).OttieniValorePosizionaleDB(riga, False, "|", nRip, Tracciato(nCampiActual).NumeroCampiRipetuti, fineRighe)

                                    ' When OttieniValorePosizionaleDB reports fineRighe, the
                                    ' occurrence stops here and is not inserted. The second check
                                    ' then also ends the repetition loop.
                                    If fineRighe = True Then Exit For

                                Next
                                If fineRighe = True Then Exit For

                                'La query va compilata tenendo conto del numero di campi ripetuti
                                sqlInsTesta = "  INSERT INTO " & DbNOMETabella & " (" & DbIDTabella & ",fIDImport"
                                ' Each row takes a fresh ID from DB.ProssimoID on the import
                                ' connection just before its INSERT.
                                sqlValuesTesta = " VALUES (" & DB.fNum(DB.ProssimoID(DbIDTabella, DbNOMETabella, conn)) & "," & DB.fNum(IDImport)
                                sqlInsert = sqlInsTesta & sqlIns & sqlInsOcc & ")" & sqlValuesTesta & sqlValues & sqlValuesOcc & ")"

                                DB.ExecQry(sqlInsert, conn)

                            Next 'Numero ripetizioni

                            ' Marks that the rows were already written, so the single-row insert
                            ' below is skipped. Layout entries after the repeated group are never
                            ' read.
                            flagCtrBreak = True
                            Exit For
                        End If
                    Next

                    ' Layouts without a repeated group produce exactly one row per line.
                    If flagCtrBreak = False Then
                        sqlInsTesta = "  INSERT INTO " & DbNOMETabella & " (" & DbIDTabella & ",fIDImport"
                        sqlValuesTesta = " VALUES (" & DB.fNum(DB.ProssimoID(DbIDTabella, DbNOMETabella, conn)) & "," & DB.fNum(IDImport)
                        sqlInsert = sqlInsTesta & sqlIns & ")" & sqlValuesTesta & sqlValues & ")"
                        DB.ExecQry(sqlInsert, conn)
                    End If


                Catch ex As Exception

                    ' The reader is closed and the error is rethrown with the line number and the
                    ' last SQL text. If the failure came before a new statement was built, that
                    ' text belongs to the previous row.
                    sr.Close()
                    Throw New Exception("Errore durante l'importazione del file terreni, riga " & rigaN.ToString & ":" & ex.Message & sqlInsert)

                End Try

            End While 'Fine ciclo di lettura file

            sr.Close()

        Next 'Fine ciclo su elenco file da importare

    End Sub


    ''' <summary>
    ''' Follows the same per-line flow as ImportTerreni, but without repeated groups: each *.FAB
    ''' line becomes exactly one row. The pipe field at index 5 chooses among five layouts.
    ''' </summary>
    Public Sub ImportFabbricati(ByVal path As DirectoryInfo, ByVal nomeFile As String, ByVal IDImport As String, ByVal conn As Data.Common.DbConnection)

        Dim sqlIns As String
        Dim sqlValues As String
        Dim sqlInsert As String = String.Empty
        Dim Tracciato As List(Of InfoField) = Nothing
        Dim DbIDTabella As String = String.Empty
        Dim DbNOMETabella As String = String.Empty

        Dim strDirectory As IO.DirectoryInfo
        Dim fileInfo() As IO.FileInfo
        Dim numRighe As Integer
        Dim sr As StreamReader

        '***************************************
        '   FABBRICATI
        '***************************************
        strDirectory = path
        fileInfo = strDirectory.GetFiles(nomeFile & "*.FAB")
        For Each f As IO.FileInfo In fileInfo
            numRighe = FileOttieniNumeroRighe(f.FullName)
            sr = New StreamReader(f.FullName)
            Dim rigaN As Integer = 0
            ' Continua la lettura finché viene raggiunta la fine del file.
            While Not sr.EndOfStream
                Try
                    rigaN = rigaN + 1
                    RaiseEvent MessaggioImport("Import file Fabbricato: riga " & rigaN.ToString & " di " & numRighe, nomeFile, path.Name)
                    Dim riga As String = sr.ReadLine

                    'Determina il tipo record 
                    Dim tRecord As String = riga.Split("|")(5)

                    ' An unmatched type keeps the previous line's layout and table. On the first
                    ' line it leaves Tracciato as Nothing, so the For Each throws and the line
                    ' number is reported.
                    If tRecord = FabbricatiTipoRecord.Dati Then
                        Tracciato = Tracciato_FabbricatiDati
                        DbIDTabella = Tracciato_FabbricatiDati_ID_TABELLA
                        DbNOMETabella = Tracciato_FabbricatiDati_NOME_TABELLA
                    ElseIf tRecord = FabbricatiTipoRecord.Identificativi Then
                        Tracciato = Tracciato_FabbricatiIdentificativi
                        DbIDTabella = Tracciato_FabbricatiIdentificativi_ID_TABELLA
                        DbNOMETabella = Tracciato_FabbricatiIdentificativi_NOME_TABELLA
                    ElseIf tRecord = FabbricatiTipoRecord.Indirizzi Then
                        Tracciato = Tracciato_FabbricatiIndirizzi
                        DbIDTabella = Tracciato_FabbricatiIndirizzi_ID_TABELLA
                        DbNOMETabella = Tracciato_FabbricatiIndirizzi_NOME_TABELLA
                    ElseIf tRecord = FabbricatiTipoRecord.RecordRiserve Then
                        Tracciato = Tracciato_FabbricatiRecordRiserve
                        DbIDTabella = Tracciato_FabbricatiRecordRiserve_ID_TABELLA
                        DbNOMETabella = Tracciato_FabbricatiRecordRiserve_NOME_TABELLA
                    ElseIf tRecord = FabbricatiTipoRecord.UtilitaComuni Then
                        Tracciato = Tracciato_FabbricatiUtilitaComuni
                        DbIDTabella = Tracciato_FabbricatiUtilitaComuni_ID_TABELLA
                        DbNOMETabella = Tracciato_FabbricatiUtilitaComuni_NOME_TABELLA
                    End If


                    sqlIns = "  INSERT INTO " & DbNOMETabella & " (" & DbIDTabella & ",fIDImport"
                    ' The row ID is reserved before the fields are read, so a line that fails in
                    ' OttieniValorePosizionaleDB has already used up one ProssimoID call.
                    sqlValues = " VALUES (" & DB.fNum(DB.ProssimoID(DbIDTabella, DbNOMETabella, conn)) & "," & DB.fNum(IDImport)
                    For Each c As InfoField In Tracciato
                        sqlIns = sqlIns & "," & c.Nome
                        sqlValues = sqlValues & "," & c.OttieniValorePosizionaleDB(riga)
                    Next
                    sqlInsert = sqlIns & ")" & sqlValues & ")"
                    DB.ExecQry(sqlInsert, conn)


                Catch ex As Exception
                    sr.Close()
                    ' The wrapped message gives the line number and SQL text. EseguiImport then
                    ' deletes everything written under the import ID.
                    Throw New Exception("Errore durante l'importazione del file fabbricati, riga " & rigaN.ToString & ":" & ex.Message & sqlInsert)
                End Try

            End While 'Fine ciclo di lettura file

            sr.Close()

        Next 'Fine ciclo su elenco file da importare

    End Sub



    ''' <summary>
    ''' Loads each *.SOG file one row per line, as ImportFabbricati does. Here the record type comes
    ''' from the pipe field at index 3: "P" selects the SoggettiPF layout and "G" selects the
    ''' SoggettiPG layout.
    ''' </summary>
    Public Sub ImportSoggetti(ByVal path As DirectoryInfo, ByVal nomeFile As String, ByVal IDImport As String, ByVal conn As Data.Common.DbConnection)

        Dim sqlIns As String
        Dim sqlValues As String
        Dim sqlInsert As String = String.Empty
        Dim Tracciato As List(Of InfoField) = Nothing
        Dim DbIDTabella As String = String.Empty
        Dim DbNOMETabella As String = String.Empty

        Dim strDirectory As IO.DirectoryInfo
        Dim fileInfo() As IO.FileInfo
        Dim numRighe As Integer
        Dim sr As StreamReader

        '***************************************
        '   SOGGETTI
        '***************************************
        strDirectory = path
        fileInfo = strDirectory.GetFiles(nomeFile & "*.SOG")
        For Each f As IO.FileInfo In fileInfo
            numRighe = FileOttieniNumeroRighe(f.FullName)
            sr = New StreamReader(f.FullName)
            Dim rigaN As Integer = 0
            ' Continua la lettura finché viene raggiunta la fine del file.
            While Not sr.EndOfStream
                Try
                    rigaN = rigaN + 1
                    RaiseEvent MessaggioImport("Import file Soggetto: riga " & rigaN.ToString & " di " & numRighe, nomeFile, path.Name)
                    Dim riga As String = sr.ReadLine

                    'Determina il tipo record 
                    Dim tRecord As String = riga.Split("|")(3)

                    ' Any other value keeps the previous line's layout. On the first line it
                    ' leaves Tracciato as Nothing, and the loop below throws.
                    If tRecord = "P" Then
                        Tracciato = Tracciato_SoggettiPF
                        DbIDTabella = Tracciato_SoggettiPF_ID_TABELLA
                        DbNOMETabella = Tracciato_SoggettiPF_NOME_TABELLA
                    ElseIf tRecord = "G" Then
                        Tracciato = Tracciato_SoggettiPG
                        DbIDTabella = Tracciato_SoggettiPG_ID_TABELLA
                        DbNOMETabella = Tracciato_SoggettiPG_NOME_TABELLA
                    End If


                    sqlIns = "  INSERT INTO " & DbNOMETabella & " (" & DbIDTabella & ",fIDImport"
                    sqlValues = " VALUES (" & DB.fNum(DB.ProssimoID(DbIDTabella, DbNOMETabella, conn)) & "," & DB.fNum(IDImport)
                    For Each c As InfoField In Tracciato
                        sqlIns = sqlIns & "," & c.Nome
                        sqlValues = sqlValues & "," & c.OttieniValorePosizionaleDB(riga)
                    Next
                    sqlInsert = sqlIns & ")" & sqlValues & ")"
                    DB.ExecQry(sqlInsert, conn)


                Catch ex As Exception
                    sr.Close()
                    ' The reader is closed and the error is rethrown with the line number and the
                    ' last SQL text, so EseguiImport can remove the partial import.
                    Throw New Exception("Errore durante l'importazione del file soggetti, riga " & rigaN.ToString & ":" & ex.Message & sqlInsert)
                End Try

            End While 'Fine ciclo di lettura file

            sr.Close()

        Next 'Fine ciclo su elenco file da importare

    End Sub

#End Region

End Class
