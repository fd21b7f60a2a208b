' Imports DOCFA cadastral submissions into the database, either from a set of zip archives sharing
' a file-name prefix or from a folder of pipe-separated .DAT files. A caller first groups archive
' names by prefix with NomiFileImportDistinti, then runs ControllaFile, which checks that the
' archives are complete and that the same submission was not already imported, and finally calls
' EseguiImport. Both import paths take a new IDImport, unpack or copy the files under an archive
' folder named after that ID, and write every row inside one transaction that is rolled back and
' rethrown on any error. The constructor runs InizializzaTracciati, and the methods read the
' InfoField lists as the field layouts used to pull values out of each text line.
Imports System.Data.Common
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports ICSharpCode.SharpZipLib
Imports SharedUtils

Partial Public Class DocfaImport
    Public Const NOME_CARTELLA_ARCHIVIO As String = "Archivio"
    Public Const NOME_CARTELLA_IMMAGINI_PLANIMETRIE As String = "Planimetrie"
    Public Const ESTENSIONE_IMMAGINI_PLANIMETRICHE As String = ".tif"
    Public Const INDICE_CARETTERE_ID_TRACCIATO_DOC_DAT = 16

    ''' <summary>
    ''' Field count, not a character position: a folder .DAT line that splits on "|" into 16 pieces
    ''' (15 separators) is stored in ImportCartellePlanimetrie.
    ''' </summary>
    Public Const TRACCIATO_IMPORT_CARTELLE_PLANIMETRIE = 16

    ''' <summary>
    ''' Raised with a progress message, the file-name prefix being imported and the source folder;
    ''' the folder import passes an empty prefix.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato
    ''' <summary>
    ''' Layout for the first line of the DOC .LIS file; each field becomes an equality condition in
    ''' the duplicate-import query.
    ''' </summary>
    Private Tracciato_DOC_LIS As New List(Of InfoField)
    Private Tracciato_DOC_DAT_DatiGenerali As New List(Of InfoField)
    Private Tracciato_DOC_DAT_Intestati As New List(Of InfoField)
    Private Tracciato_DOC_DAT_UnitaImmobiliari As New List(Of InfoField)
    Private Tracciato_DOC_DAT_UnitaImmobiliariIdentificativi As New List(Of InfoField)
    Private Tracciato_DOC_DAT_UtilitaComuni As New List(Of InfoField)
    Private Tracciato_DOC_DAT_UlterioriIndirizzi As New List(Of InfoField)
    Private Tracciato_DOC_DAT_BeniComuniNonCensibili As New List(Of InfoField)
    Private Tracciato_DOC_DAT_Annotazioni As New List(Of InfoField)
    Private Tracciato_DOC_DAT_DatiDichiarante As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordB As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordC As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordH As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordI As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordL As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordM As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordN As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordO As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordP As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordQ As New List(Of InfoField)
    Private Tracciato_DOC_DAT_RecordR As New List(Of InfoField)

    ''' <summary>
    ''' Layouts for the DC and DM_PL .LIS files, read positionally with "|" as separator when
    ''' building the duplicate-import query.
    ''' </summary>
    Private Tracciato_DC_LIS As New List(Of InfoField)
    Private Tracciato_DC_DAT As New List(Of InfoField)
    Private Tracciato_DM_PL_LIS As New List(Of InfoField)
    Private Tracciato_DM_DAT As New List(Of InfoField)
    Private Tracciato_SC_DAT As New List(Of InfoField)

    ''' <summary>
    ''' Layouts for the three kinds of folder .DAT line, chosen by how many pipe-separated pieces
    ''' the line has.
    ''' </summary>
    Private Tracciato_ImportCartelleImmobili As New List(Of InfoField)
    Private Tracciato_ImportCartellePlanimetrie As New List(Of InfoField)
    Private Tracciato_ImportCartelleIdentificativi As New List(Of InfoField)

    Public Sub New()
        InizializzaTracciati()
    End Sub

    ''' <summary>
    ''' Restituisce la lista dei file con lo stesso nome iniziale
    ''' </summary>
    Public Function NomiFileImportDistinti(ByVal elencoFileNameParteIniziale As String()) As String()
        ' Prefixes are kept in first-seen order, and one is added only when ListaRicerca does not
        ' report it already in the list.
        Dim res As New List(Of String)
        Dim carI As Integer = TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI
        For Each filename In elencoFileNameParteIniziale
            Dim fn = Path.GetFileName(filename)
            ' Names containing "_INT_" are grouped by their first 15 characters, all others by the
            ' first TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI characters; a name shorter than the
            ' chosen length makes Substring throw.
            If fn.Contains("_INT_") Then
                carI = 15
            Else
                carI = TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI
            End If
            If Not Utils.GridFiller.ListaRicerca(res, fn.Substring(0, carI)) Then res.Add(fn.Substring(0, carI))
        Next
        Return res.ToArray
    End Function

    ''' <summary>
    ''' Effettua un controllo della cartella per verificare se i file DOC, DC e DM sono completi
    ''' </summary>
    Public Function ControllaFileCompleto(ByVal fileNameParteIniziale As String, ByVal path As String) As Boolean
        'Verifica se sono presenti le tre tipologie di file
        Dim DirToTest As DirectoryInfo = New DirectoryInfo(path)
        ' Only zips in the folder whose names start with the prefix count; fewer than three
        ' returns False without opening any archive.
        Dim RightDirList() As System.IO.FileInfo = DirToTest.GetFiles(fileNameParteIniziale & "*.zip")

        If RightDirList.Length < 3 Then
            Return False
        End If

        Dim isDOC As Boolean = False
        Dim isDC As Boolean = False
        Dim isDM As Boolean = False


        ' Every entry of every matching zip is scanned, so the DOC, DC and DM parts may sit in any
        ' of the archives; each flag only ever turns on.
        For Each pathZIP As System.IO.FileInfo In RightDirList
            Dim Z As New ICSharpCode.SharpZipLib.Zip.ZipFile(pathZIP.FullName)
            For Each FileName As ICSharpCode.SharpZipLib.Zip.ZipEntry In Z
                If FileName.Name.Contains(fileNameParteIniziale & "_DOC") Then isDOC = True
                If FileName.Name.Contains(fileNameParteIniziale & "_DC") Then isDC = True
                If FileName.Name.Contains(fileNameParteIniziale & "_DM") Then isDM = True
            Next
            Z.Close()
        Next

        Return isDOC And isDC And isDM
    End Function

    ''' <summary>
    ''' Verifica se l'ID import è già stato utilizzato per importare i tracciati DOC, DC e DM
    ''' </summary>
    Public Function ControllaFileNonImportato(ByVal fileNameParteIniziale As String, ByVal path As String, ByRef IDImport As String) As Boolean
        ' A fixed scratch folder under the configured path is wiped and recreated, so the .LIS
        ' files of any earlier check cannot leak into this query.
        Dim directoryDestinazione As String = LicenseManager.ProductConfiguration.Current.PathFile & "\" & "Controllo"
        If Directory.Exists(directoryDestinazione) Then Directory.Delete(directoryDestinazione, True)
        Directory.CreateDirectory(directoryDestinazione)
        'Estrazione dell'archivio
        Dim di As DirectoryInfo = New DirectoryInfo(path)
        'Vengono ciclati gli n files passati e ciclati nello stesso ordine
        Dim fi As FileInfo() = di.GetFiles(fileNameParteIniziale & "*.zip")
        For Each archiveFile As FileInfo In fi
            Dim fastZip As Zip.FastZip = New Zip.FastZip
            fastZip.ExtractZip(archiveFile.FullName, directoryDestinazione, "")
        Next

        ' "1=1" lets every later condition be appended with a leading " AND " whatever the number
        ' of .LIS files found.
        Dim sqlControllo As String = "SELECT IDImport FROM ImportDocfa WHERE 1=1 "

        Dim dirControllo As DirectoryInfo = New DirectoryInfo(directoryDestinazione)
        Dim fiControllo As FileInfo() = dirControllo.GetFiles(fileNameParteIniziale & "*.LIS")
        For Each file As FileInfo In fiControllo
            Dim pathFileLIS As String = ""
            Dim lineLIS As StreamReader
            ' The path is rebuilt from the prefix rather than taken from the matched file, so the
            ' .LIS files are expected to be named exactly prefix_DOC.LIS, prefix_DC.LIS and
            ' prefix_DM_PL.LIS.
            If file.Name.Contains("_DOC") Then
                pathFileLIS = directoryDestinazione & "\" & fileNameParteIniziale & "_DOC.LIS"
                lineLIS = New StreamReader(pathFileLIS)
                Dim lineDOC As String
                Try
                While Not lineLIS.EndOfStream
                    lineDOC = lineLIS.ReadLine()
                    For Each campo In Tracciato_DOC_LIS
                        ' DOC fields go through OttieniValoreDB, while DC and DM fields use the
                        ' positional reader with "|"; the True argument is passed to both when
                        ' building the query.
                        sqlControllo &= " AND " & campo.Nome & " = " & campo.OttieniValoreDB(lineDOC, True)
                    Next
                    Exit While 'Prendo solo la prima riga del file DOC,se ce ne sono più di una, il resto delle riche non serve
                End While
                Finally
                    lineLIS.Close()
                End Try
            ElseIf file.Name.Contains("_DC") Then
                pathFileLIS = directoryDestinazione & "\" & fileNameParteIniziale & "_DC.LIS"
                lineLIS = New StreamReader(pathFileLIS)
                Dim lineDC As String
                While Not lineLIS.EndOfStream
                    lineDC = lineLIS.ReadLine()
                    For Each campo In Tracciato_DC_LIS
                        sqlControllo &= " AND " & campo.Nome & " = " & campo.OttieniValorePosizionaleDB(lineDC, True, "|")
                    Next
                    Exit While 'Prendo solo la prima riga del file DC,se ce ne sono più di una, il resto delle riche non serve
                End While
                lineLIS.Close()
            ElseIf file.Name.Contains("_DM_PL") Then
                pathFileLIS = directoryDestinazione & "\" & fileNameParteIniziale & "_DM_PL.LIS"
                lineLIS = New StreamReader(pathFileLIS)
                Dim lineDM As String
                While Not lineLIS.EndOfStream
                    lineDM = lineLIS.ReadLine()
                    For Each campo In Tracciato_DM_PL_LIS
                        sqlControllo &= " AND " & campo.Nome & " = " & campo.OttieniValorePosizionaleDB(lineDM, True, "|")
                    Next
                    Exit While 'Prendo solo la prima riga del file DM,se ce ne sono più di una, il resto delle riche non serve
                End While
                lineLIS.Close()
            End If
        Next

        ' Restricting to file-type imports keeps folder imports out of the match; with no .LIS
        ' files only this condition remains, so any earlier file import matches.
        sqlControllo &= " AND fIDTipoImport=" & Dichiarazioni.DB.fNum(CInt(TipoImport.File).ToString)

        Dim dt As DataTable = Nothing
        ' The query runs on the default connection, outside any import transaction.
        Dichiarazioni.DB.ExecQry(sqlControllo, dt)

        'cancello directory di controllo
        Directory.Delete(directoryDestinazione, True)

        ' A match means the submission is already in ImportDocfa: its IDImport is handed back
        ' through the ByRef argument and False is returned.
        If dt.Rows.Count > 0 Then
            IDImport = dt.Rows(0)(0).ToString
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Completeness is checked before the duplicate test so that archives missing a part are
    ''' reported without being extracted; any exception from either step, such as a corrupt zip, is
    ''' turned into FileNonImportabile with its message in err. IDImport is only written when the
    ''' result is Importato.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileNameIniziale As String, ByVal path As String, ByRef err As String) As StatoControllo
        Try
            If Not ControllaFileCompleto(fileNameIniziale, path) Then Return StatoControllo.FileMancanti
            If Not ControllaFileNonImportato(fileNameIniziale, path, IDImport) Then Return StatoControllo.Importato

            Return StatoControllo.Ok
        Catch ex As Exception
            err = ex.Message
            Return StatoControllo.FileNonImportabile
        End Try
    End Function

    ''' <summary>
    ''' Esegue l'importazione dei file DOCFA
    ''' </summary>
    Public Sub EseguiImport(ByVal path As String, ByVal nomeFileIniziale As String, ByVal tipImp As TipoImport)
        ' Any other TipoImport value falls through and imports nothing.
        Select Case tipImp
            Case TipoImport.File
                EseguiImportFile(path, nomeFileIniziale)
            Case TipoImport.Cartella
                EseguiImportCartella(path)
        End Select
    End Sub

    Public Sub EseguiImportFile(ByVal path As String, ByVal nomeFileIniziale As String)
        ' Every insert of one import shares this connection and transaction, so a failure in any
        ' of the three import steps leaves no rows behind.
        Dim tmpConnection As DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim tmpTrans As DbTransaction = tmpConnection.BeginTransaction

        Try
            RaiseEvent MessaggioImport("Estrazione archivio in corso", nomeFileIniziale, "")

            'Genera l'ID IMPORT
            Dim ID As String
            Dim directoryDestinazione As String
            ' The new ID also names the archive folder, so files and rows of one import stay
            ' linked; a leftover folder with the same ID is deleted first.
            ID = Dichiarazioni.DB.ProssimoID("IDImport", "ImportDocfa")
            directoryDestinazione = LicenseManager.ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & ID
            If Directory.Exists(directoryDestinazione) Then Directory.Delete(directoryDestinazione, True)
            Directory.CreateDirectory(directoryDestinazione)

            'Estrazione dell'archivio
            Dim di As DirectoryInfo = New DirectoryInfo(path)
            'Vengono ciclati gli n files passati e ciclati nello stesso ordine
            Dim fi As FileInfo() = di.GetFiles(nomeFileIniziale & "*.zip")
            For Each archiveFile As FileInfo In fi
                Dim fastZip As Zip.FastZip = New Zip.FastZip
                fastZip.ExtractZip(archiveFile.FullName, directoryDestinazione, "")
            Next

            'Creo la cartella per filtrare le planimetrie
            Dim pathPlanimetrie As String = LicenseManager.ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & ID & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE
            Directory.CreateDirectory(pathPlanimetrie)
            'Estrazione delle Planimetrie
            Dim diPlanimetrie As DirectoryInfo = New DirectoryInfo(directoryDestinazione)
            ' The outer archives contain further prefix*.zip files holding the floor-plan images;
            ' these inner zips are unpacked into the Planimetrie folder and deleted, and empty
            ' ones are skipped and left in place.
            Dim fiPlanimetrie As FileInfo() = diPlanimetrie.GetFiles(nomeFileIniziale & "*.zip")
            For Each archiveFileP As FileInfo In fiPlanimetrie
                If archiveFileP.Length = 0 Then Continue For
                Dim fastZipPlanimetrie As Zip.FastZip = New Zip.FastZip
                fastZipPlanimetrie.ExtractZip(archiveFileP.FullName, directoryDestinazione & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE, "")
                File.Delete(archiveFileP.FullName) 'Cancello il file ZIP subito dopo l'estrazione
            Next
            Dim dirPl As New DirectoryInfo(directoryDestinazione & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE)
            ' Every file unpacked from the inner zips gets the .tif suffix appended to its full
            ' name, e.g. "X.001" becomes "X.001.tif".
            For Each file In dirPl.GetFiles
                file.MoveTo(file.FullName & ESTENSIONE_IMMAGINI_PLANIMETRICHE)
            Next
            ' Loose files whose extension starts with "0" are moved into Planimetrie with .tif
            ' added in the move itself; doing this after the rename loop keeps them from ending up
            ' as ".tif.tif".
            For Each file As FileInfo In New DirectoryInfo(directoryDestinazione).GetFiles("*.0**")
                file.MoveTo(directoryDestinazione & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE & "\" & file.Name & ESTENSIONE_IMMAGINI_PLANIMETRICHE)
            Next

            'Eseguo gli import su DB
            ImportDocfa(nomeFileIniziale, ID, tmpConnection, tmpTrans)
            ' The three imports run in this order on the shared transaction after the files are on
            ' disk, since they read from the folder named after ID.
            ImportDaticensuari(nomeFileIniziale, ID, tmpConnection, tmpTrans)
            ImportPlanimetrie(nomeFileIniziale, ID, tmpConnection, tmpTrans)

            ' Every row of Sincronizzazione is reset to Stato 0 inside the same transaction, so
            ' the reset only takes effect if the import commits.
            Dichiarazioni.DB.ExecQry("UPDATE Sincronizzazione SET Stato=0", tmpConnection, tmpTrans)

            tmpTrans.Commit()
            tmpTrans.Dispose()
            tmpConnection.Dispose()
        Catch ex As Exception
            ' Rollback undoes the rows, but the extracted folder under Archivio is left on disk.
            tmpTrans.Rollback()
            tmpTrans.Dispose()
            tmpConnection.Dispose()
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the file import, nothing is extracted: the .DAT files and plan images of the given
    ''' folder are copied into the archive folder, and every line is inserted row by row.
    ''' </summary>
    Public Sub EseguiImportCartella(ByVal path As String)
        Dim tmpConnection As DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim tmpTrans As DbTransaction = tmpConnection.BeginTransaction

        Dim sql As String
        Dim fieldsArea As String = ""
        Dim valuesArea As String = ""
        Try
            RaiseEvent MessaggioImport("Inizio import", "", path)

            Dim ID As String
            ID = Dichiarazioni.DB.ProssimoID("IDImport", "ImportDocfa")
            Dim directoryDestinazione As String
            directoryDestinazione = LicenseManager.ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & ID
            If Directory.Exists(directoryDestinazione) Then Directory.Delete(directoryDestinazione, True)
            Directory.CreateDirectory(directoryDestinazione)

            ' The parent ImportDocfa row is written first so each child row can refer to it
            ' through fIDImport; an error later, including a folder with no .DAT files, rolls it
            ' back too.
            sql = "  INSERT INTO ImportDocfa(IDImport,fIDTipoImport)"
            sql &= " VALUES (" & Dichiarazioni.DB.fNum(ID) & "," & Dichiarazioni.DB.fNum(CInt(TipoImport.Cartella).ToString) & ")"
            Dichiarazioni.DB.ExecQry(sql, tmpConnection, tmpTrans)

            Dim di As New DirectoryInfo(path)
            Dim fi As FileInfo() = di.GetFiles("*.DAT") 'Copia e importa tutti i file *.DAT
            If fi.Length = 0 Then Throw New Exception("La cartella non contiene file importabili")
            For Each fileDAT In fi
                Dim pathFileCopia As String = directoryDestinazione & "\" & fileDAT.Name
                ' Lines are read from the copy, not the source, so what is archived is exactly
                ' what was imported.
                File.Copy(fileDAT.FullName, pathFileCopia)
                'Importa file DAT
                Dim lineDAT As StreamReader = New StreamReader(pathFileCopia)
                Dim rigaDAT As String
                Dim strDati() As String
                Dim numArgomenti As Integer
                Dim Tracciato As List(Of InfoField) = Nothing
                Try
                Do While Not lineDAT.EndOfStream
                    rigaDAT = lineDAT.ReadLine
                    strDati = rigaDAT.Split("|"c)
                    'In base al numero di dati del tracciato calcolo quale sia il record in analisi e selezionando su records che 
                    'esistono con identico numero di dati le tabelle DB dovrebbero corrispondere
                    '10 --> ImportCartelleImmobili
                    '16 --> ImportCartellePlanimetrie
                    '11 --> ImportCartelleIdentificativi
                    numArgomenti = strDati.Length
                    ' The table is chosen only by the number of pieces: a line with 15 separators
                    ' has 16 pieces and goes to ImportCartellePlanimetrie, and any count that
                    ' matches no case is skipped without error.
                    Select Case numArgomenti
                        Case TRACCIATO_IMPORT_CARTELLE_IMMOBILI
                            fieldsArea = "  INSERT INTO ImportCartelleImmobili (IDImportCartelleImmobili,fIDImport"
                            ' Each row's key comes from ProssimoID on the open transaction, so the
                            ' rows already inserted by this same import are taken into account.
                            valuesArea = " VALUES (" & Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID("IDImportCartelleImmobili", "ImportCartelleImmobili", tmpConnection, tmpTrans)) & "," & Dichiarazioni.DB.fNum(ID)
                            Tracciato = Tracciato_ImportCartelleImmobili
                        Case TRACCIATO_IMPORT_CARTELLE_PLANIMETRIE
                            fieldsArea = "  INSERT INTO ImportCartellePlanimetrie (IDImportCartellePlanimetrie,fIDImport"
                            valuesArea = " VALUES (" & Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID("IDImportCartellePlanimetrie", "ImportCartellePlanimetrie", tmpConnection, tmpTrans)) & "," & Dichiarazioni.DB.fNum(ID)
                            Tracciato = Tracciato_ImportCartellePlanimetrie
                        Case TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI
                            fieldsArea = "  INSERT INTO ImportCartelleIdentificativi (IDImportCartelleIdentificativi,fIDImport"
                            valuesArea = " VALUES (" & Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID("IDImportCartelleIdentificativi", "ImportCartelleIdentificativi", tmpConnection, tmpTrans)) & "," & Dichiarazioni.DB.fNum(ID)
                            Tracciato = Tracciato_ImportCartelleIdentificativi
                        Case Else
                            Continue Do
                    End Select
                    ' Column names and values are appended in the same layout order, so each name
                    ' stays paired with its value; the False argument is passed to the positional
                    ' reader here, where the duplicate query passed True.
                    For Each campo In Tracciato
                        fieldsArea &= "," & campo.Nome
                        valuesArea &= "," & campo.OttieniValorePosizionaleDB(rigaDAT, False, "|")
                    Next
                    sql = fieldsArea & ")" & valuesArea & ")"
                    Dichiarazioni.DB.ExecQry(sql, tmpConnection, tmpTrans)
                Loop
                Finally
                    lineDAT.Close()
                End Try
            Next

            'Copia le planimetrie
            For Each file As FileInfo In New DirectoryInfo(path).GetFiles("*.0**")
                file.CopyTo(directoryDestinazione & "\" & file.Name)
            Next

            tmpTrans.Commit()
        Catch ex As Exception
            tmpTrans.Rollback()
            Throw ex
        Finally
            ' Disposal sits in Finally here, so it runs after both commit and rollback.
            tmpTrans.Dispose()
            tmpConnection.Dispose()
        End Try
    End Sub

End Class
