' Loads a Docfa submission into the database from the archive folder named after the import ID,
' using the connection and transaction the caller supplies. ImportDocfa inserts one ImportDocfa
' row from the first line of the _DOC.LIS file. It then loads every DAT file whose name has no
' underscore, choosing a table and layout per line through SettaTracciatoDocfa, and finishes with
' AggregaIntestatari. ImportDaticensuari and ImportPlanimetrie update that same ImportDocfa row
' from the _DC.LIS and _DM_PL.LIS files, and insert rows from the _DC, _DM and _SC DAT files.
' ImportDocfa must therefore run before them, and InizializzaTracciati must fill the layout lists
' before any import iterates them. Rows from one submission are linked through fIDImportIDDocfa,
' built as import ID, hyphen and Docfa identifier.
Imports System
Imports System.IO
Imports System.Data.OleDb

Partial Public Class DocfaImport
#Region "Campi"

#End Region

#Region "Funzioni"
    ''' <summary>Setta il tracciato utilizzato dalla funzione di import, la tabella dove importare e il nome del campo ID della tabella</summary>
    ''' <param name="carIDTracciato">carattere usato nelle funzioni LeggiStringa</param>
    ''' <param name="tracciatoUtilizzare">riferimento una variabile di tipo campi</param>
    ''' <param name="nomeTabellaUtilizzare">riferimento a una stringa</param>
    ''' <param name="nomeIDTabella">riferimento a una stringa</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SettaTracciatoDocfa(ByVal carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoField), ByRef nomeTabellaUtilizzare As String, ByRef nomeIDTabella As String) As Boolean
        ' Maps the one-character record type to a target table, its key column and its layout. For
        ' example, "4" gives table UnitaImmobiliariIdentificativiCatastali with key
        ' IDUnitaImmobiliariIC. Only the listed characters are accepted, and "7", "D" to "G" and
        ' "J", "K" are not among them. The ByRef outputs are written only on a match, so on False
        ' they keep whatever the caller last held.
        Select Case carIDTracciato
            Case "1"
                nomeTabellaUtilizzare = "DatiGenerali"
                nomeIDTabella = "IDDatiGenerali"
                tracciatoUtilizzare = Tracciato_DOC_DAT_DatiGenerali
            Case "2"
                nomeTabellaUtilizzare = "Intestati"
                nomeIDTabella = "IDIntestati"
                tracciatoUtilizzare = Tracciato_DOC_DAT_Intestati
            Case "3"
                nomeTabellaUtilizzare = "UnitaImmobiliari"
                nomeIDTabella = "IDUnitaImmobiliari"
                tracciatoUtilizzare = Tracciato_DOC_DAT_UnitaImmobiliari
            Case "4"
                nomeTabellaUtilizzare = "UnitaImmobiliariIdentificativiCatastali"
                nomeIDTabella = "IDUnitaImmobiliariIC"
                tracciatoUtilizzare = Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi
            Case "5"
                nomeTabellaUtilizzare = "UtilitaComuni"
                nomeIDTabella = "IDUtilitaComuni"
                tracciatoUtilizzare = Tracciato_DOC_DAT_UtilitaComuni
            Case "6"
                nomeTabellaUtilizzare = "UlterioriIndirizzi"
                nomeIDTabella = "IDUlterioriIndirizzi"
                tracciatoUtilizzare = Tracciato_DOC_DAT_UlterioriIndirizzi
            Case "8"
                nomeTabellaUtilizzare = "BeniComuniNonCensibili"
                nomeIDTabella = "IDBeniComuniNonCensibili"
                tracciatoUtilizzare = Tracciato_DOC_DAT_BeniComuniNonCensibili
            Case "9"
                nomeTabellaUtilizzare = "Annotazioni"
                nomeIDTabella = "IDAnnotazioni"
                tracciatoUtilizzare = Tracciato_DOC_DAT_Annotazioni
            Case "A"
                nomeTabellaUtilizzare = "DatiDichiarante"
                nomeIDTabella = "IDDatiDichiarante"
                tracciatoUtilizzare = Tracciato_DOC_DAT_DatiDichiarante
            Case "B"
                nomeTabellaUtilizzare = "RecordB"
                nomeIDTabella = "IDRecordB"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordB
            Case "C"
                nomeTabellaUtilizzare = "RecordC"
                nomeIDTabella = "IDRecordC"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordC
            Case "H"
                nomeTabellaUtilizzare = "RecordH"
                nomeIDTabella = "IDRecordH"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordH
            Case "I"
                nomeTabellaUtilizzare = "RecordI"
                nomeIDTabella = "IDRecordI"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordI
            Case "L"
                nomeTabellaUtilizzare = "RecordL"
                nomeIDTabella = "IDRecordL"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordL
            Case "M"
                nomeTabellaUtilizzare = "RecordM"
                nomeIDTabella = "IDRecordM"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordM
            Case "N"
                nomeTabellaUtilizzare = "RecordN"
                nomeIDTabella = "IDRecordN"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordN
            Case "O"
                nomeTabellaUtilizzare = "RecordO"
                nomeIDTabella = "IDRecordO"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordO
            Case "P"
                nomeTabellaUtilizzare = "RecordP"
                nomeIDTabella = "IDRecordP"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordP
            Case "Q"
                nomeTabellaUtilizzare = "RecordQ"
                nomeIDTabella = "IDRecordQ"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordQ
            Case "R"
                nomeTabellaUtilizzare = "RecordR"
                nomeIDTabella = "IDRecordR"
                tracciatoUtilizzare = Tracciato_DOC_DAT_RecordR
            ' Returning False lets ImportDocfa skip the line instead of inserting it with the
            ' previous line's layout.
            Case Else
                Return False
        End Select
        Return True
    End Function


#End Region

#Region "Import Docfa"
    ''' <summary>Importa il file principale DOC e i file DAT contenuti nello zip</summary>
    ''' <param name="nomeFileIniziale">Nome utilizzato per l'import principale (_DOC,_DC,_DM)</param>
    ''' <param name="IDImport">ID import utilizzato</param>
    ''' <param name="conn"></param>
    ''' <param name="trans"></param>
    ''' <remarks></remarks>
    Public Sub ImportDocfa(ByVal nomeFileIniziale As String, _
                           ByVal IDImport As String, _
                           ByVal conn As System.Data.Common.DbConnection, _
                           ByVal trans As System.Data.Common.DbTransaction)
        ' Every file of one import is read from this folder, built as configured path, then
        ' \Archivio\, then the import ID.
        Dim pathArchivio As String = LicenseManager.ProductConfiguration.Current.PathFile & "\Archivio\" & IDImport & "\"
        Dim cmd As String
        Dim campi, sql As String
        Dim sr As StreamReader = Nothing
        'import file principale
        RaiseEvent MessaggioImport("Passo 1 - Import file " & nomeFileIniziale & "_DOC.LIS", nomeFileIniziale, "")
        Try
            ' The column list and the VALUES list are both left open, so the layout loop can
            ' append matching name/value pairs. The closing parentheses are added only when the
            ' statement is executed.
            cmd = "  INSERT INTO ImportDocfa(IDImport" & _
                    ",fIDTipoImport" & _
                ""
            sql = " VALUES (" & _
                       Dichiarazioni.DB.fNum(IDImport) & "," & _
                       Dichiarazioni.DB.fNum(CInt(TipoImport.File).ToString) & ""

            ' A missing _DOC.LIS raises here and is rethrown below, before any DAT file is
            ' touched.
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DOC.LIS")
            Dim leggiriga As String
            ' Only the first line is imported, because Exit Do leaves after one insert. An empty
            ' file inserts no row, so the later UPDATEs on ImportDocfa would match nothing.
            Do While Not sr.EndOfStream
                leggiriga = sr.ReadLine()

                ' Each InfoField cuts its value out of the fixed-width line and formats it for
                ' SQL. Column order and value order stay paired because both are appended in the
                ' same iteration.
                For Each field As InfoField In Me.Tracciato_DOC_LIS
                    cmd &= "," & field.Nome
                    sql &= "," & field.OttieniValoreDB(leggiriga, False)
                Next
                Dichiarazioni.DB.ExecQry(cmd & ")" & sql & ")", conn, trans)
                Exit Do
            Loop
            sr.Close()
        Catch ex As Exception
            ' The reader is closed before rethrowing so the archive file is not left locked. The
            ' new exception keeps only the message, prefixed with the file name. Rolling back the
            ' transaction is left to the caller.
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DOC.LIS: " & ex.Message)
        End Try

        'lettura dei DAT contenuti
        Dim dir As New System.IO.DirectoryInfo(pathArchivio)
        Dim nomeFileDAT As String = ""
        Dim nomeTabella As String = String.Empty
        Dim nomeIDTabella As String = String.Empty
        Dim tracciatoUtilizzare As List(Of InfoField) = Nothing
        Dim nomeFileCorrente As String = String.Empty
        ' contoFiles is the total shown in progress messages, and contoFilesLetti is the running
        ' position, e.g. "(2 di 5)".
        Dim contoFiles As Integer = 0
        Dim contoFilesLetti As Integer = 0
        Try
            ''Conteggio dei files totali DAT contenuti
            For Each fl As System.IO.FileInfo In dir.GetFiles("*.DAT")
                If Not Path.GetFileNameWithoutExtension(fl.FullName).Contains("_") Then
                    contoFiles += 1
                End If
            Next
            For Each file As System.IO.FileInfo In dir.GetFiles("*.DAT")
                nomeFileDAT = Path.GetFileNameWithoutExtension(file.FullName)
                If Not nomeFileDAT.Contains("_") Then
                    contoFilesLetti += 1
                    RaiseEvent MessaggioImport("Passo 1 - Import file " & Path.GetFileName(file.FullName) & " (" & contoFilesLetti & " di " & contoFiles & ")", nomeFileIniziale, "")
                    nomeFileCorrente = Path.GetFileName(file.FullName)
                    ' The link key joins import ID and file name without extension. Import 12 with
                    ' file 0001234.DAT gives "12-0001234", which AggregaIntestatari later uses to
                    ' match DatiGenerali and Intestati rows.
                    Dim IDImportIDDocfa As String = IDImport & "-" & nomeFileDAT
                    'setta tracciato
                    sr = New StreamReader(file.FullName)
                    Do While Not sr.EndOfStream
                        Dim riga As String = sr.ReadLine()
                        ' The record type is the single character at
                        ' INDICE_CARETTERE_ID_TRACCIATO_DOC_DAT. A line shorter than that index
                        ' plus one makes Substring throw, which aborts the whole DAT phase through
                        ' the catch below. Lines with an unknown type are skipped.
                        If Not SettaTracciatoDocfa(riga.Substring(INDICE_CARETTERE_ID_TRACCIATO_DOC_DAT, 1), tracciatoUtilizzare, nomeTabella, nomeIDTabella) Then
                            Continue Do
                        End If
                        cmd = "  INSERT INTO " & nomeTabella & "(" & nomeIDTabella & _
                          ",fIDImport" & _
                          ",fIDDocfa" & _
                          ",fIDImportIDDocfa" & _
                          ""
                        ' A fresh key comes from ProssimoID for every row, inside the same
                        ' transaction. fIDDocfa receives the bare file name, and fIDImportIDDocfa
                        ' receives the combined key.
                        sql = " VALUES (" & _
                        Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID(nomeIDTabella, nomeTabella, conn, trans)) & "," & _
                        Dichiarazioni.DB.fNum(IDImport) & "," & _
                        Dichiarazioni.DB.fStr(nomeFileDAT) & "," & _
                        Dichiarazioni.DB.fStr(IDImportIDDocfa) & ""

                        ' tracciatoUtilizzare is the layout chosen for this specific line, so one
                        ' DAT file can feed several tables in a single pass.
                        For Each field As InfoField In tracciatoUtilizzare
                            cmd &= "," & field.Nome
                            sql &= "," & field.OttieniValoreDB(riga, False)
                        Next
                        campi = cmd & ")" & sql & ")"
                        'esecuzione sql
                        Dichiarazioni.DB.ExecQry(campi, conn, trans)
                    Loop
                    sr.Close()
                End If
            Next
            ' This runs only after all DAT files are inserted, because it reads the DatiGenerali
            ' and Intestati rows just written in this transaction.
            AggregaIntestatari(IDImport, conn, trans)
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileCorrente & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For each DatiGenerali row of the import, reads the Intestati rows sharing its
    ''' fIDImportIDDocfa. It joins their Denominazione and CodiceFiscale values with commas and
    ''' writes both lists back onto that DatiGenerali row. With two holders named A and B,
    ''' DenominazioneIntestatariAggregati becomes "A,B". Both lists follow the same row order, so
    ''' positions correspond.
    ''' </summary>
    Public Sub AggregaIntestatari(ByVal IDImport As String, ByVal conn As System.Data.Common.DbConnection, ByVal trans As System.Data.Common.DbTransaction)
        Dim sql As String
        Dim dt As System.Data.DataTable = Nothing
        Dim dtIntestati As System.Data.DataTable = Nothing
        sql = "  SELECT fIDImportIDDocfa "
        sql &= " FROM DatiGenerali "
        ' Restricting to fIDImport limits the aggregation to the submission just loaded, leaving
        ' earlier imports untouched.
        sql &= " WHERE fIDImport=" & Dichiarazioni.DB.fNum(IDImport)
        Dichiarazioni.DB.ExecQry(sql, dt, conn, trans)
        For Each r As System.Data.DataRow In dt.Rows
            sql = "SELECT * FROM Intestati WHERE fIDImportIDDocfa=" & Dichiarazioni.DB.fStr(r("fIDImportIDDocfa").ToString)
            Dichiarazioni.DB.ExecQry(sql, dtIntestati, conn, trans)
            ' The guard is required because trimming the trailing comma with Substring(0, Length -
            ' 1) would throw on an empty string. Rows without holders keep their aggregate columns
            ' as they were.
            If dtIntestati.Rows.Count > 0 Then
                Dim denominazioneIntestatariAggregati As String = ""
                Dim cfIntestatariAggregati As String = ""
                For Each rint As System.Data.DataRow In dtIntestati.Rows
                    denominazioneIntestatariAggregati &= rint("Denominazione").ToString & ","
                    cfIntestatariAggregati &= rint("CodiceFiscale").ToString & ","
                Next
                ' Each value was appended with a trailing comma, so one character is removed. For
                ' example, "A,B," becomes "A,B".
                denominazioneIntestatariAggregati = denominazioneIntestatariAggregati.Substring(0, denominazioneIntestatariAggregati.Length - 1)
                cfIntestatariAggregati = cfIntestatariAggregati.Substring(0, cfIntestatariAggregati.Length - 1)
                sql = "UPDATE DatiGenerali SET CFIntestatariAggregati=" & Dichiarazioni.DB.fStr(cfIntestatariAggregati) & _
                      ",DenominazioneIntestatariAggregati=" & Dichiarazioni.DB.fStr(denominazioneIntestatariAggregati) & _
                      " WHERE fIDImportIDDocfa=" & Dichiarazioni.DB.fStr(r("fIDImportIDDocfa").ToString)
                Dichiarazioni.DB.ExecQry(sql, conn, trans)
            End If
        Next
    End Sub

    ''' <summary>Importa i files DC</summary>
    ''' <param name="nomeFileIniziale">Nome utilizzato per l'import principale (_DOC,_DC,_DM)</param>
    ''' <param name="IDImport">ID import utilizzato</param>
    ''' <param name="conn"></param>
    ''' <param name="trans"></param>
    ''' <remarks></remarks>
    Public Sub ImportDaticensuari(ByVal nomeFileIniziale As String, _
                                  ByVal IDImport As String, _
                                  ByVal conn As System.Data.Common.DbConnection, _
                                  ByVal trans As System.Data.Common.DbTransaction)
        ' Same archive folder convention as ImportDocfa. It expects files named with the _DC
        ' suffix.
        Dim pathArchivio As String = LicenseManager.ProductConfiguration.Current.PathFile & "\Archivio\" & IDImport & "\"
        Dim cmd As String
        Dim campi, sql As String
        Dim sr As StreamReader = Nothing

        'importa DC.LIS
        Try
            RaiseEvent MessaggioImport("Passo 2 - Import file " & nomeFileIniziale & "_DC.LIS", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DC.LIS")
            ' As with _DOC.LIS, only the first line is used. Here the fields are taken by position
            ' from a pipe-delimited line rather than from fixed columns.
            Do While Not sr.EndOfStream
                Dim leggiriga = sr.ReadLine()
                cmd = "UPDATE ImportDocfa SET "
                For Each field As InfoField In Me.Tracciato_DC_LIS
                    cmd &= field.Nome
                    ' Each field adds "Name=value,". With fields F1 and F2 this gives "UPDATE
                    ' ImportDocfa SET F1=x,F2=y,", and the next step removes the final comma.
                    cmd &= "=" & field.OttieniValorePosizionaleDB(leggiriga, False, "|") & ","
                Next
                cmd = cmd.Substring(0, cmd.Length - 1)
                ' The UPDATE targets the row that ImportDocfa inserted for this import ID, so it
                ' changes nothing if that step has not run.
                cmd &= " WHERE IDImport=" & Dichiarazioni.DB.fNum(IDImport)
                Dichiarazioni.DB.ExecQry(cmd, conn, trans)
                Exit Do
            Loop
            sr.Close()
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DC.LIS: " & ex.Message)
        End Try

        Try
            'importa DC.DAT
            RaiseEvent MessaggioImport("Passo 2 - Import file " & nomeFileIniziale & "_DC.DAT", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DC.DAT")
            Do While Not sr.EndOfStream
                Dim leggiriga = sr.ReadLine()
                ' The prefix is rebuilt for every line, since each DAT line can belong to a
                ' different Docfa document.
                Dim IDImportIDDocfa As String = IDImport & "-"
                Dim doc As String
                ' Key and import ID are fixed leading columns. The remaining columns come from
                ' Tracciato_DC_DAT in layout order.
                cmd = "  INSERT INTO DatiCensuari (IDDatiCensuari" & _
                   ",fIDImport"
                sql = " VALUES (" & _
                    Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID("IDDatiCensuari", "DatiCensuari", conn, trans)) & "," & _
                    Dichiarazioni.DB.fNum(IDImport)
                For Each field As InfoField In Tracciato_DC_DAT
                    ' When fIDDocfa is reached, the extra column fIDImportIDDocfa is emitted just
                    ' before it, keeping names and values aligned. The formatted value loses its
                    ' first and last character: a value rendered as '0001234' becomes 0001234,
                    ' which gives the key "12-0001234" for import 12. A formatted value shorter
                    ' than two characters makes Substring throw.
                    If field.Nome = "fIDDocfa" Then
                        doc = field.OttieniValorePosizionaleDB(leggiriga, False, "|")
                        doc = doc.Substring(1, doc.Length - 2)
                        IDImportIDDocfa &= doc
                        cmd &= ",fIDImportIDDocfa"
                        sql &= "," & Dichiarazioni.DB.fStr(IDImportIDDocfa)
                    End If
                    ' fIDDocfa itself is still inserted after the combined key, so both the raw
                    ' identifier and the link key are stored.
                    cmd &= "," & field.Nome
                    sql &= "," & field.OttieniValorePosizionaleDB(leggiriga, False, "|")
                Next
                campi = cmd & ")" & sql & ")"
                'esecuzione sql
                Dichiarazioni.DB.ExecQry(campi, conn, trans)
            Loop
            sr.Close()
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DC.DAT: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Importa i files DM e PL</summary>
    ''' <param name="nomeFileIniziale">Nome utilizzato per l'import principale (_DOC,_DC,_DM)</param>
    ''' <param name="IDImport">ID import utilizzato</param>
    ''' <param name="conn"></param>
    ''' <param name="trans"></param>
    ''' <remarks></remarks>
    Public Sub ImportPlanimetrie(ByVal nomeFileIniziale As String, _
                                 ByVal IDImport As String, _
                                 ByVal conn As System.Data.Common.DbConnection, _
                                 ByVal trans As System.Data.Common.DbTransaction)
        ' Loads the metric data and the _SC.DAT file, reusing the folder and the pipe-delimited
        ' positional pattern of ImportDaticensuari. Its progress messages report steps 3 and 4.
        Dim pathArchivio As String = LicenseManager.ProductConfiguration.Current.PathFile & "\Archivio\" & IDImport & "\"
        Dim cmd As String
        Dim campi, sql As String
        Dim sr As StreamReader = Nothing
        'importa DM_PL.LIS
        Try
            RaiseEvent MessaggioImport("Passo 3 - Import file " & nomeFileIniziale & "_DM_PL.LIS", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DM_PL.LIS")
            ' Only the first line of _DM_PL.LIS is read, and it updates the same ImportDocfa row
            ' as the DC summary.
            Do While Not sr.EndOfStream
                Dim leggiriga = sr.ReadLine()
                cmd = "UPDATE ImportDocfa SET "
                For Each field As InfoField In Me.Tracciato_DM_PL_LIS
                    cmd &= field.Nome
                    cmd &= "=" & field.OttieniValorePosizionaleDB(leggiriga, False, "|") & ","
                Next
                ' Removes the comma left by the last "Name=value," pair, before the WHERE clause
                ' is appended.
                cmd = cmd.Substring(0, cmd.Length - 1)
                cmd &= " WHERE IDImport=" & Dichiarazioni.DB.fNum(IDImport)
                Dichiarazioni.DB.ExecQry(cmd, conn, trans)
                Exit Do
            Loop
            sr.Close()
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DM_PL.LIS: " & ex.Message)
        End Try

        'importa DM.DAT
        Try
            RaiseEvent MessaggioImport("Passo 3 - Import file " & nomeFileIniziale & "_DM.DAT", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DM.DAT")
            Do While Not sr.EndOfStream
                Dim leggiriga = sr.ReadLine()
                ' Builds the same combined key as in the DC import, so DatiMetrici rows link to
                ' the matching DatiGenerali row.
                Dim IDImportIDDocfa As String = IDImport & "-"
                Dim doc As String
                cmd = "  INSERT INTO DatiMetrici (IDDatiMetrici" & _
                  ",fIDImport"
                sql = " VALUES (" & _
                        Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID("IDDatiMetrici", "DatiMetrici", conn, trans)) & "," & _
                        Dichiarazioni.DB.fNum(IDImport)
                For Each field As InfoField In Tracciato_DM_DAT
                    ' The key column is placed before fIDDocfa, and the value has its first and
                    ' last character stripped, exactly as in the DC import.
                    If field.Nome = "fIDDocfa" Then
                        doc = field.OttieniValorePosizionaleDB(leggiriga, False, "|")
                        doc = doc.Substring(1, doc.Length - 2)
                        IDImportIDDocfa &= doc
                        cmd &= ",fIDImportIDDocfa"
                        sql &= "," & Dichiarazioni.DB.fStr(IDImportIDDocfa)
                    End If
                    cmd &= "," & field.Nome
                    sql &= "," & field.OttieniValorePosizionaleDB(leggiriga, False, "|")
                Next
                campi = cmd & ")" & sql & ")"
                'esecuzione sql
                Dichiarazioni.DB.ExecQry(campi, conn, trans)
            Loop
            sr.Close()
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DM.DAT: " & ex.Message)
        End Try

        'importa SC.DAT
        Try
            ' Runs after DM.DAT inside this method. A failure here leaves the earlier inserts to
            ' the caller's transaction handling.
            RaiseEvent MessaggioImport("Passo 4 - Import file " & nomeFileIniziale & "_SC.DAT", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_SC.DAT")
            Do While Not sr.EndOfStream
                Dim leggiriga = sr.ReadLine()
                Dim IDImportIDDocfa As String = IDImport & "-"
                Dim doc As String
                ' Schede rows take their key from ProssimoID on IDScheda and follow the same
                ' fIDImport plus layout column pattern.
                cmd = "  INSERT INTO Schede (IDScheda" & _
                  ",fIDImport"
                sql = " VALUES (" & _
                      Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID("IDScheda", "Schede", conn, trans)) & "," & _
                      Dichiarazioni.DB.fNum(IDImport)
                For Each field As InfoField In Tracciato_SC_DAT
                    ' Same key derivation as the other DAT imports, so Schede rows share the
                    ' import-ID-hyphen-identifier link.
                    If field.Nome = "fIDDocfa" Then
                        doc = field.OttieniValorePosizionaleDB(leggiriga, False, "|")
                        doc = doc.Substring(1, doc.Length - 2)
                        IDImportIDDocfa &= doc
                        cmd &= ",fIDImportIDDocfa"
                        sql &= "," & Dichiarazioni.DB.fStr(IDImportIDDocfa)
                    End If
                    cmd &= "," & field.Nome
                    sql &= "," & field.OttieniValorePosizionaleDB(leggiriga, False, "|")
                Next
                campi = cmd & ")" & sql & ")"
                'esecuzione sql
                Dichiarazioni.DB.ExecQry(campi, conn, trans)
            Loop
            sr.Close()
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_SC.DAT: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Inizializzazione tracciati"
    ''' <summary>
    ''' Fills every layout list that the import methods iterate. It must run before them, because a
    ''' For Each over an unset list fails.
    ''' </summary>
    Public Sub InizializzaTracciati()
        InizializzaTracciato_DOC_LIS()
        InizializzaTracciato_DOC_DAT()
        InizializzaTracciato_DC_LIS()
        InizializzaTracciato_DC_DAT()
        InizializzaTracciato_DM_PL_LIS()
        InizializzaTracciato_DM_DAT()
        InizializzaTracciato_SC_DAT()
        InizializzaTracciato_ImportCartelleImmobili()
        InizializzaTracciato_ImportCartellePlanimetrie()
        InizializzaTracciato_ImportCartelleIdentificativi()
    End Sub

    Public Sub InizializzaTracciato_DOC_LIS()
        ' A new list replaces any previous one, so calling the initialiser twice does not
        ' duplicate fields. ImportDocfa appends exactly these two columns after IDImport and
        ' fIDTipoImport.
        Tracciato_DOC_LIS = New List(Of InfoField)
        'Periodo di riferimento utilizzato per generare le varagini
        Tracciato_DOC_LIS.Add(New InfoField("PeriodoRiferimento", InfoField.Tipo.Alfanumerico, 24, 7, True, -1))
        'Codice catastale
        Tracciato_DOC_LIS.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 39, 4, True, -1))
    End Sub


#End Region
End Class
