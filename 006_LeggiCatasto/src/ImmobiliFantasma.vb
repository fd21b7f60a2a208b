' Imports semicolon-separated text files of property records into the IF_Import and IF_Dati
' tables, keeps the PDF notices that come with each file in an archive folder named after the
' import ID, and offers search, listing, notice opening and deletion over the stored data. The
' constructor builds the field layout. EseguiImport reads the header row and then, for each data
' row, asks AggiungiCampoSeEsiste to match layout fields against that header and build an INSERT.
' Every write of one import shares a single connection and transaction, which is committed only
' after all rows and PDF copies succeed. The shared methods query the tables on their own, apart
' from any instance.
Imports AccertaTu.Data
Imports System.Data.Common
Imports LicenseManager


Public Class ImmobiliFantasma

    Public Const NOME_CARTELLA_ARCHIVIO_OLD As String = "Archivio"
    ''' <summary>
    ''' Root folder under the configured PathFile; EseguiImport and ApriFileAvviso both place one
    ''' subfolder per import ID below it.
    ''' </summary>
    Public Const NOME_CARTELLA_ARCHIVIO As String = "ArchivioImmobiliFantasma"

    Public Enum StatoControllo
        Ok = 0
        Importato = 1
        FileNonImportabile = 2
        FileMancanti = 3
    End Enum


    ''' <summary>
    ''' The order of the entries sets the column order of each IF_Dati INSERT.
    ''' </summary>
    Private Tracciato_ImmFant As New List(Of InfoField)

    ''' <summary>
    ''' Each entry pairs a header label as it appears in the file with an IF_Dati column, e.g.
    ''' "Sub." with Subalterno; the labels are compared trimmed and case-insensitively in
    ''' AggiungiCampoSeEsiste.
    ''' </summary>
    Public Sub InizializzaTracciato()
        Tracciato_ImmFant = New List(Of InfoField)
        Tracciato_ImmFant.Add(New InfoField("Comune", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Comune", True))
        Tracciato_ImmFant.Add(New InfoField("Sez.", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Sezione", True))
        Tracciato_ImmFant.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Foglio", True))
        Tracciato_ImmFant.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Numero", True))
        Tracciato_ImmFant.Add(New InfoField("Sub.", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Subalterno", True))
        Tracciato_ImmFant.Add(New InfoField("Cognome Nome / Denominazione", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Denominazione", True))
        Tracciato_ImmFant.Add(New InfoField("Comune nascita / Sede legale", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "ComuneNascitaSede", True))
        Tracciato_ImmFant.Add(New InfoField("Data nascita", InfoField.Tipo.Data, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "DataNascita", True))
        Tracciato_ImmFant.Add(New InfoField("Protocollo avviso", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "ProtocolloAvviso", True))

    End Sub



#Region "Controlli pre-importazione"
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileNameIniziale As String, path As String) As StatoControllo

        Try

            Return StatoControllo.Ok

        Catch ex As Exception

            Return StatoControllo.FileNonImportabile

        End Try

    End Function
#End Region

#Region "Funzioni di import"
    ''' <summary>
    ''' path is the folder holding the PDF notices and nomeFile is the text file to read; a failure
    ''' on any row rolls everything back and rethrows with the row number.
    ''' </summary>
    Public Sub EseguiImport(path As String, nomeFile As String)
        Dim x As Integer
        Dim y() As String = Nothing
        Dim colonne() As String
        Dim elencoCampiSql As String
        Dim elencoValoriSql As String
        Dim isValorizzato As Boolean
        Dim QRY As String
        Dim ReaderFile As System.IO.StreamReader = Nothing
        Dim RigaLetta As String = ""
        Dim Totale As Integer
        Dim idImport As String
        Dim percorsoInserimentoFile As String
        Dim connection As DbConnection
        Dim transaction As DbTransaction = Nothing

        connection = DB.GetNewConnection()
        Try
        transaction = connection.BeginTransaction()

        ReaderFile = New System.IO.StreamReader(nomeFile)

        ' The ID is drawn inside the transaction so that IF_Import and every IF_Dati row of this
        ' run share it.
        idImport = DB.ProssimoID("IDImport", "IF_Import", connection, transaction)

        percorsoInserimentoFile = LicenseManager.ProductConfiguration.Current.PathFile & "\" & ImmobiliFantasma.NOME_CARTELLA_ARCHIVIO & "\" & idImport
        ' A folder already named with this ID is emptied first, so files from an earlier import
        ' that received the same ID are not mixed with this one.
        If System.IO.Directory.Exists(percorsoInserimentoFile) = True Then System.IO.Directory.Delete(percorsoInserimentoFile, True)
        System.IO.Directory.CreateDirectory(percorsoInserimentoFile)

        x = 0
        ' Used only in the progress message; x also counts the header line.
        Totale = Fn.FileOttieniNumeroRighe(nomeFile)      'Conta per la progress bar

        QRY = "  INSERT INTO IF_Import(IDImport,NomeFile,DataImport) "
        ' Only the date part of the current time is stored.
        QRY += " VALUES (" & DB.fNum(idImport) & "," & DB.fStr(System.IO.Path.GetFileName(nomeFile)) & "," & DB.fDate(DateTime.Now.ToShortDateString) & ")"
        DB.ExecQry(QRY, connection, transaction)


        Do While Not (ReaderFile.EndOfStream)
            Try
                x += 1

                RaiseEvent MessaggioImport("Import file: riga " & x.ToString & " di " & Totale, nomeFile, nomeFile)

                ' RigaLetta is set only here, so the first line read becomes the header y; if that
                ' line is empty, RigaLetta stays "" and the next line is tried as the header.
                If RigaLetta = "" Then
                    'Legge il file dalla prima riga
                    RigaLetta = ReaderFile.ReadLine()
                    y = RigaLetta.Split(";")
                Else
                    ' Values are paired with header names by position, so a row's index x lines up
                    ' with y(x).
                    colonne = ReaderFile.ReadLine().Split(";")

                    elencoCampiSql = ""         'Svuota i campi
                    elencoValoriSql = ""

                    ' AggiungiCampoSeEsiste looks only at the header, so this flag comes out the
                    ' same for every row; a header with no recognized label inserts no IF_Dati
                    ' rows, yet the IF_Import record is still committed.
                    isValorizzato = False

                    For Each InfoCampo As InfoField In Tracciato_ImmFant
                        ' Or, not OrElse, so every field is still appended after the first match.
                        isValorizzato = isValorizzato Or AggiungiCampoSeEsiste(y, colonne, InfoCampo, elencoCampiSql, elencoValoriSql)
                    Next

                    If isValorizzato = True Then
                        QRY = "  INSERT INTO IF_Dati(IDDati                                                                                      ,fIDImport                         " & elencoCampiSql & ") "
                        ' Each row draws its own IDDati; both lists start with a comma, so they
                        ' follow fIDImport directly.
                        QRY += " VALUES             (" & DB.fNum(DB.ProssimoID("IDDati", "IF_Dati", connection, transaction)) & "," & DB.fNum(idImport) & elencoValoriSql & ")"
                        DB.ExecQry(QRY, connection, transaction)
                    End If
                End If
            Catch ex As Exception
                ' x includes the header line, so the first data row is reported as riga 2.
                ReaderFile.Close()
                transaction.Rollback()
                Throw New Exception("Errore durante l'importazione del file, riga " & x.ToString & ":" & ex.Message)
            End Try
        Loop

        'Copia gli avvisi pdf
        Dim di As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(path)
        ' Only .pdf files directly in path are copied; the target folder was just recreated, so
        ' CopyTo without overwrite does not collide.
        For Each pdfFi As System.IO.FileInfo In di.GetFiles("*.pdf")
            pdfFi.CopyTo(percorsoInserimentoFile & "\" & System.IO.Path.GetFileName(pdfFi.FullName))
        Next

        ReaderFile.Close()

        transaction.Commit()
        Finally
            ' Runs whether or not the import committed; a transaction disposed without Commit
            ' leaves nothing written.
            If ReaderFile IsNot Nothing Then ReaderFile.Dispose()
            If transaction IsNot Nothing Then transaction.Dispose()
            connection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The first header position that matches wins. Example: header "Comune;Foglio" and field
    ''' "Foglio" give x=1, so ",[Foglio]" and the formatted campi(1) are appended. A data row
    ''' shorter than the header raises an index error, which EseguiImport turns into a rollback.
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(elencoColonne() As String, elencoCampi() As String, campoTracciato As InfoField, ByRef sqlCampi As String, ByRef sqlValori As String) As Boolean
        Dim x As Integer

        For x = 0 To elencoColonne.Length - 1      'Scorre le colonne trovate nella stringa
            If elencoColonne(x).Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper Then
                sqlCampi &= ",[" & campoTracciato.NomeDatabase & "]"     'Se la colonna esiste nel tracciato del file la aggiunge
                sqlValori &= "," & campoTracciato.FormattaValoreDB(elencoCampi(x), False, "", "")
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub New()
        InizializzaTracciato()
    End Sub

    ''' <summary>
    ''' EseguiImport passes the file name as both the second and the third argument.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)

    Public Event MessaggioImport As MessaggioImportDelegato

#End Region

#Region "Gestione immobili"
    ''' <summary>
    ''' Blank filters are skipped, and "WHERE 1=1" lets each active filter begin with AND. Cadastral
    ''' fields match exactly; denominazione and protocollo match as "contains". The date filter
    ''' applies when the text is non-empty after the mask is removed. colonneElenco and
    ''' colonneOrdinamento go into the SQL as given.
    ''' </summary>
    Public Shared Function Ricerca(colonneElenco As String, colonneOrdinamento As String, filtroSez As String, filtroFoglio As String, filtroNumero As String, filtroSub As String, filtroDenominazione As String, filtroProtocolloAvviso As String, filtroDataNascita As String, filtroComuneNascita As String) As Data.DataTable
        Dim QRY As String
        Dim Tabella As DataTable = Nothing

        QRY = "  SELECT " & colonneElenco
        QRY += " FROM IF_Dati "
        QRY += " WHERE 1=1 "

        If filtroSez.Trim <> "" Then
            QRY += " AND Sezione=" & DB.fStr(filtroSez)
        End If
        If filtroFoglio.Trim <> "" Then
            QRY += " AND Foglio=" & DB.fStr(filtroFoglio)
        End If
        If filtroNumero.Trim <> "" Then
            QRY += " AND Numero=" & DB.fStr(filtroNumero)
        End If
        If filtroSub.Trim <> "" Then
            QRY += " AND Subalterno=" & DB.fStr(filtroSub)
        End If
        If filtroDenominazione.Trim <> "" Then
            QRY += " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        End If
        If filtroProtocolloAvviso.Trim <> "" Then
            QRY += " AND ProtocolloAvviso LIKE " & DB.fStr("%" & filtroProtocolloAvviso & "%")
        End If
        If filtroComuneNascita.Trim <> "" Then
            QRY += " AND ComuneNascitaSede=" & DB.fStr(filtroComuneNascita)
        End If
        If Fn.MaskDataRimuovi(filtroDataNascita) <> "" Then
            QRY = QRY & (" AND DataNascita=" & DB.fDateCmp(filtroDataNascita))
        End If

        If colonneOrdinamento.Trim <> "" Then
            QRY += " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(QRY, Tabella, Nothing, Nothing)

        Return Tabella
    End Function

    ''' <summary>
    ''' The protocol must split on spaces into at least three parts. Example: protocol "A 123 0045"
    ''' with comune "X" gives "X_123A-45.pdf" in the import's folder; the file is opened with its
    ''' associated application.
    ''' </summary>
    Public Shared Sub ApriFileAvviso(IDImport As String, numProtocollo As String, comune As String)
        Dim FileTrovato As String = LicenseManager.ProductConfiguration.Current.PathFile & "\" & ImmobiliFantasma.NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\"

        Dim Valori() As String = numProtocollo.Split(" "c)
        FileTrovato &= comune & "_" & Valori(1) & Valori(0) & "-" & Valori(2).TrimStart("0"c) & ".pdf"

        If System.IO.File.Exists(FileTrovato) = False Then Throw New Exception("File di avviso non trovato")
        Process.Start(FileTrovato)
    End Sub

    ''' <summary>
    ''' Lists the stored imports; with a blank colonneOrdinamento the database's own order is kept.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(colonneElenco As String, colonneOrdinamento As String) As Data.DataTable
        Dim QRY As String
        Dim Tabella As New DataTable

        QRY = "  SELECT " & colonneElenco
        QRY += " FROM IF_Import "
        QRY += " WHERE 1=1 "

        If colonneOrdinamento.Trim <> "" Then
            QRY += " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(QRY, Tabella, Nothing, Nothing)

        Return Tabella
    End Function

    ''' <summary>
    ''' Data rows are deleted before their import record; the two statements run as separate calls
    ''' without a shared transaction.
    ''' </summary>
    Public Shared Sub EliminaFlusso(idImport As String)
        DB.ExecQry("DELETE FROM IF_Dati WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM IF_Import WHERE IDImport=" & DB.fNum(idImport))
    End Sub

#End Region


End Class
