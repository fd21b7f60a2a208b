' Imports one batch of zipped Docfa export files that share a 15-character name prefix: it checks
' the batch, unpacks it into a per-import archive folder and writes the parsed rows to the
' database inside one transaction. ControllaFile runs first. It checks that the zips are present
' and that no ImportDocfa row already matches the batch's header values. EseguiImport then
' extracts the outer and inner zips, files the plan images and calls ImportCSV, ImportDaticensuari
' and ImportPlanimetrie in that order on a shared connection and transaction. All of these locate
' files under PathFile\Archivio\IDImport and read fields through the Tracciato lists that the
' constructor fills.
Imports Dichiarazioni
Imports System.IO
Imports LicenseManager
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.Common

''' <summary>
''' Its state is the set of Tracciato field lists and the MessaggioImport event, so one instance can
''' check and import several batches in turn.
''' </summary>
Public Class FMDImport
    ''' <summary>
    ''' Folder names are joined under ProductConfiguration.Current.PathFile, for example
    ''' PathFile\Archivio\42\Planimetrie for IDImport 42.
    ''' </summary>
    Public Const NOME_CARTELLA_ARCHIVIO = "Archivio"
    Public Const NOME_CARTELLA_IMMAGINI_PLANIMETRIE = "Planimetrie"
    ''' <summary>
    ''' The extension is appended to the existing file name rather than replacing it, so A.001
    ''' becomes A.001.tif.
    ''' </summary>
    Public Const ESTENSIONE_IMMAGINI_PLANIMETRICHE = ".tif"

#Region "Strutture e tracciati"

    ''' <summary>
    ''' Columns of the _RIEP.csv rows, read by ImportCSV with ";" as the separator.
    ''' </summary>
    Private Tracciato_CSV As New List(Of InfoField)

    ''' <summary>
    ''' Header fields of the first _DOC.LIS line. ControllaFileNonImportato and ImportCSV read them
    ''' through OttieniValoreDB, not the separator-based variant.
    ''' </summary>
    Private Tracciato_DOC_LIS As New List(Of InfoField)

    ''' <summary>
    ''' The first _DC.LIS line becomes an UPDATE of ImportDocfa, and each _DC.DAT line becomes an
    ''' FMDDatiCensuari row; both are split on "|".
    ''' </summary>
    Private Tracciato_DC_LIS As New List(Of InfoField)
    Private Tracciato_DC_DAT As New List(Of InfoField)

    ''' <summary>
    ''' The first _DM_PL.LIS line updates ImportDocfa, and each _DM.DAT line becomes an
    ''' FMDDatiMetrici row.
    ''' </summary>
    Private Tracciato_DM_PL_LIS As New List(Of InfoField)
    Private Tracciato_DM_DAT As New List(Of InfoField)

    ''' <summary>
    ''' Each _SC.DAT line becomes an FMDSchede row in ImportPlanimetrie.
    ''' </summary>
    Private Tracciato_SC_DAT As New List(Of InfoField)

    ''' <summary>
    ''' These three lists are filled by InizializzaTracciati together with the others.
    ''' </summary>
    Private Tracciato_ImportCartelleImmobili As New List(Of InfoField)
    Private Tracciato_ImportCartellePlanimetrie As New List(Of InfoField)
    Private Tracciato_ImportCartelleIdentificativi As New List(Of InfoField)

    ''' <summary>
    ''' The lists start empty, so the field definitions must be loaded here before ControllaFile or
    ''' EseguiImport builds any query from them.
    ''' </summary>
    Public Sub New()
        ' Tracciati dei file da importare
        InizializzaTracciati()
    End Sub

#End Region

#Region "Evento Messaggio per indicare all'utente cosa fa"

    ''' <summary>
    ''' Every raise in this class passes the batch prefix as the second argument and an empty string
    ''' as the path.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)

    Public Event MessaggioImport As MessaggioImportDelegato

#End Region

#Region "Ricerca file d'import"


    ''' <summary>
    ''' Reduces full file paths to their distinct 15-character name prefixes, in the order each
    ''' prefix is first seen. A file name shorter than 15 characters makes Substring throw.
    ''' </summary>
    Public Function NomiFileImportDistinti(ByVal elencoFileNameParteIniziale() As String) As String()
        ' Seleziono solo i NomeFile distinti
        Dim retVal As New List(Of String)
        For Each filename As String In elencoFileNameParteIniziale
            Dim nomeFile As String = Path.GetFileName(filename)
            ' For C:\in\ABCDEFGHIJKLMNO_DC.zip the prefix is ABCDEFGHIJKLMNO, and it is added only
            ' when GridFiller.ListaRicerca does not report it already present in retVal.
            If Not GridFiller.ListaRicerca(retVal, nomeFile.Substring(0, 15)) Then
                retVal.Add(nomeFile.Substring(0, 15))
            End If
        Next
        Return retVal.ToArray
    End Function

    ''' <summary>
    ''' These are the results of ControllaFile; only Ok means EseguiImport may proceed.
    ''' </summary>
    Public Enum StatoControllo
        Ok = 0
        Importato = 1
        FileNonImportabile = 2
        FileMancanti = 3
    End Enum

    ''' <summary>
    ''' Decides whether a batch is complete by opening every prefix*.zip in the folder and looking
    ''' for entries whose names contain prefix_DOC, prefix_DC and prefix_DM.
    ''' </summary>
    Public Function ControllaFileCompleto(ByVal fileNameParteIniziale As String, ByVal path As String) As Boolean
        Dim di As New DirectoryInfo(path)
        Dim fdi() As FileInfo = di.GetFiles(fileNameParteIniziale & "*.zip")
        ' With fewer than three matching zips the batch counts as incomplete, even if two archives
        ' between them hold all three kinds of entry.
        If fdi.Length < 3 Then Return False
        Dim EsisteDOC_LIS As Boolean = False
        Dim EsisteDC_LIS As Boolean = False
        Dim EsisteDM_LIS As Boolean = False
        For Each fi As FileInfo In fdi
            ' Only the entry names are read; nothing is extracted here.
            Dim zF As New ZipFile(fi.FullName)
            For Each ze As ZipEntry In zF
                If ze.Name.Contains(fileNameParteIniziale & "_DOC") Then
                    EsisteDOC_LIS = True
                End If
                ' The test is a substring match, so prefix_DC.DAT and prefix_DC.LIS both set the
                ' same flag, and any prefix_DM_ or prefix_DM. entry satisfies the DM check.
                If ze.Name.Contains(fileNameParteIniziale & "_DC") Then EsisteDC_LIS = True
                If ze.Name.Contains(fileNameParteIniziale & "_DM") Then EsisteDM_LIS = True
            Next
            zF.Close()
        Next
        ' All three kinds must be found across the batch's zips together; one zip may supply more
        ' than one kind.
        If EsisteDOC_LIS And EsisteDC_LIS And EsisteDM_LIS Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True when no ImportDocfa row of type FabbricatiMaiDichiarati matches the batch's
    ''' header values, and False when one does, with that row's IDImport passed back through the
    ''' ByRef argument.
    ''' </summary>
    Public Function ControllaFileNonImportato(ByVal fileNameParteIniziale As String, ByVal path As String, ByRef IDImport As String) As Boolean
        ' Controllo su database se è già stato importato
        Dim PathCartellaControllo As String = ProductConfiguration.Current.PathFile & "\Controllo"
        If Directory.Exists(PathCartellaControllo) Then
            ' The Controllo folder is removed and recreated on every call, so whatever a previous
            ' check left there is lost.
            Directory.Delete(PathCartellaControllo, True)
        End If
        Directory.CreateDirectory(PathCartellaControllo)
        ' Estrazione file contenuti nei file .zip
        Dim di As New DirectoryInfo(path)
        Dim fdi() As FileInfo = di.GetFiles(fileNameParteIniziale & "*.zip")
        For Each fi As FileInfo In fdi
            EstraiZip(fi.FullName, PathCartellaControllo)
        Next
        Dim sIDImport As System.Data.DataTable = Nothing
        ' Starting with WHERE 1=1 lets every later condition be appended uniformly as " AND column
        ' = value".
        Dim Qry As String = "SELECT IDImport FROM ImportDocfa WHERE 1=1 "
        ' Cerco tutti i file .LIS
        Dim diDaEstrarre As New DirectoryInfo(PathCartellaControllo)
        Dim fdiDaEstrarre() As FileInfo = diDaEstrarre.GetFiles(fileNameParteIniziale & "*.LIS")
        For Each fiEstratto As FileInfo In fdiDaEstrarre
            ' The branches are tested in this order. A name containing _DOC is handled first, and
            ' each branch opens the fixed file name for its kind rather than fiEstratto itself.
            If fiEstratto.Name.Contains("_DOC") Then
                Dim sr As New StreamReader(PathCartellaControllo & "\" & fileNameParteIniziale & "_DOC.LIS")
                Try
                Dim lineaCorrente As String
                Do While Not sr.EndOfStream
                    lineaCorrente = sr.ReadLine
                    For Each InfoField As InfoField In Tracciato_DOC_LIS
                        Qry &= " AND " & InfoField.Nome & " = " & InfoField.OttieniValoreDB(lineaCorrente, True)
                    Next
                    ' Exit Do stops after the first line, so only the header line of each .LIS
                    ' file feeds the query. An empty file adds no conditions.
                    Exit Do
                Loop
                Finally
                    sr.Close()
                End Try
            ElseIf fiEstratto.Name.Contains("_DC") Then
                Dim sr As New StreamReader(PathCartellaControllo & "\" & fileNameParteIniziale & "_DC.LIS")
                Dim lineaCorrente As String
                Do While Not sr.EndOfStream
                    lineaCorrente = sr.ReadLine
                    For Each InfoField As InfoField In Tracciato_DC_LIS
                        Qry &= " AND " & InfoField.Nome & " = " & InfoField.OttieniValorePosizionaleDB(lineaCorrente, True, "|")
                    Next
                    Exit Do
                Loop
                sr.Close()
            ElseIf fiEstratto.Name.Contains("_DM_PL") Then
                Dim sr As New StreamReader(PathCartellaControllo & "\" & fileNameParteIniziale & "_DM_PL.LIS")
                Dim lineaCorrente As String
                Do While Not sr.EndOfStream
                    lineaCorrente = sr.ReadLine
                    For Each InfoField As InfoField In Tracciato_DM_PL_LIS
                        Qry &= " AND " & InfoField.Nome & " = " & InfoField.OttieniValorePosizionaleDB(lineaCorrente, True, "|")
                    Next
                    Exit Do
                Loop
                sr.Close()
            End If
        Next
        ' This restricts the match to imports of the FabbricatiMaiDichiarati type, the same value
        ' ImportCSV stores in fIDTipoImport.
        Qry &= " AND fIDTipoImport=" & DB.fNum(CInt(DocfaImport.TipoImport.FabbricatiMaiDichiarati).ToString)
        DB.ExecQry(Qry, sIDImport, Nothing, Nothing)
        ' The folder is removed here only when everything above succeeded; after an exception it
        ' stays until the next call clears it.
        Directory.Delete(PathCartellaControllo, True)
        ' When several rows match, the first returned row supplies IDImport.
        If sIDImport.Rows.Count > 0 Then
            IDImport = sIDImport.Rows(0).Item(0).ToString
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Combines the two checks into a single StatoControllo, and IDImport is filled only when the
    ''' result is Importato.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileNameIniziale As String, ByVal path As String) As StatoControllo
        Try
            ' Completeness is checked before the database lookup, so a batch with missing zips
            ' never reaches the extraction into Controllo.
            If Not ControllaFileCompleto(fileNameIniziale, path) Then
                Return StatoControllo.FileMancanti
            End If

            If Not ControllaFileNonImportato(fileNameIniziale, path, IDImport) Then
                Return StatoControllo.Importato
            End If

            Return StatoControllo.Ok
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try
    End Function

#End Region

#Region "Import"

    ''' <summary>
    ''' Extracts every entry of a zip below cartellaDestinazione and refuses any entry whose
    ''' resolved path would fall outside it.
    ''' </summary>
    Private Shared Sub EstraiZip(ByVal percorsoZip As String, ByVal cartellaDestinazione As String)
        Dim cartellaBase As String = Path.GetFullPath(cartellaDestinazione)
        ' A trailing separator makes the prefix test exact. With base C:\data\, a target
        ' C:\dataX\f fails the StartsWith check instead of passing as it would against C:\data.
        If Not cartellaBase.EndsWith(Path.DirectorySeparatorChar.ToString) Then cartellaBase &= Path.DirectorySeparatorChar
        Directory.CreateDirectory(cartellaBase)
        Dim zF As New ZipFile(percorsoZip)
        Try
            For Each ze As ZipEntry In zF
                Dim nomeVoce As String = ze.Name.Replace("/"c, Path.DirectorySeparatorChar)
                Dim destinazione As String = Path.GetFullPath(Path.Combine(cartellaBase, nomeVoce))
                ' An entry such as ..\x.txt resolves above the base and aborts the whole
                ' extraction with an IOException; entries already written stay on disk.
                If Not destinazione.StartsWith(cartellaBase, StringComparison.OrdinalIgnoreCase) Then
                    Throw New IOException("Percorso non valido nell'archivio " & percorsoZip & ": " & ze.Name)
                End If
                If ze.IsDirectory Then
                    Directory.CreateDirectory(destinazione)
                ElseIf ze.IsFile Then
                    Directory.CreateDirectory(Path.GetDirectoryName(destinazione))
                    Using input As Stream = zF.GetInputStream(ze)
                        ' FileMode.Create overwrites an existing file of the same name, so later
                        ' zips win over earlier ones.
                        Using output As New FileStream(destinazione, FileMode.Create, FileAccess.Write)
                            input.CopyTo(output)
                        End Using
                    End Using
                End If
            Next
        Finally
            zF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs a full import of one batch in a single transaction: it assigns IDImport, builds the
    ''' archive folder, extracts the archives, files the images, fills the tables and then commits,
    ''' or rolls back and rethrows on any error.
    ''' </summary>
    Public Sub EseguiImport(ByVal path As String, nomeFileIniziale As String)
        Dim Conn As DbConnection = DB.GetNewConnection
        Dim Trans As DbTransaction = Conn.BeginTransaction
        Try
            RaiseEvent MessaggioImport("Estrazione archivio in corso", nomeFileIniziale, "")

            ' IDImport is obtained with Nothing for the connection and transaction, unlike the
            ' ProssimoID calls inside the Import methods, which pass Conn and Trans.
            Dim IDImport As String = DB.ProssimoID("IDImport", "ImportDocfa", Nothing, Nothing)
            Dim pathArchivio As String = ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & IDImport
            ' Any leftover folder for the same IDImport is wiped first, so the archive holds only
            ' this batch's files.
            If Directory.Exists(pathArchivio) Then Directory.Delete(pathArchivio, True)
            Directory.CreateDirectory(pathArchivio)

            ' Copia file .csv
            File.Copy(path & "\" & nomeFileIniziale & "_RIEP.csv", pathArchivio & "\" & nomeFileIniziale & "_RIEP.csv", True)

            ' Estrazione archivio 
            Dim di As New DirectoryInfo(path)
            ' The outer zips from the source folder are unpacked into the archive root, where the
            ' .LIS, .DAT and any inner zips land.
            Dim fdi() As FileInfo = di.GetFiles(nomeFileIniziale & "*.zip")
            For Each fi As FileInfo In fdi
                EstraiZip(fi.FullName, pathArchivio)
            Next

            ' Creazione cartella planimetrie
            Dim pathPlanimetrie As String = ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE
            Directory.CreateDirectory(pathPlanimetrie)

            ' Estrazione immagini planimetriche
            Dim di2 As New DirectoryInfo(pathArchivio)
            ' This second pass finds the inner prefix*.zip files that came out of the outer
            ' archives and unpacks them into Planimetrie.
            Dim fdi2() As FileInfo = di2.GetFiles(nomeFileIniziale & "*.zip")
            For Each fi As FileInfo In fdi2
                ' File vuoto
                If fi.Length = 0 Then Continue For

                ' Each non-empty inner zip is deleted once unpacked. Zero-length ones are skipped
                ' and stay in the archive root.
                EstraiZip(fi.FullName, pathArchivio & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE)
                File.Delete(fi.FullName)
            Next

            Dim dirArchivioPlanimetrie As New DirectoryInfo(pathArchivio & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE)
            ' Every file in Planimetrie gets .tif appended, whatever its current name. This runs
            ' before the next loop, so files moved there afterwards are not renamed twice.
            For Each fil As FileInfo In dirArchivioPlanimetrie.GetFiles
                fil.MoveTo(fil.FullName & ESTENSIONE_IMMAGINI_PLANIMETRICHE)
            Next

            ' Files in the archive root whose extension starts with 0 are moved into Planimetrie
            ' with .tif appended; for example P1.001 becomes Planimetrie\P1.001.tif.
            For Each fil As FileInfo In New DirectoryInfo(pathArchivio).GetFiles("*.0**")
                fil.MoveTo(pathArchivio & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE & "\" & fil.Name & ESTENSIONE_IMMAGINI_PLANIMETRICHE)
            Next

            ' The order matters: ImportCSV inserts the ImportDocfa row that the .LIS UPDATEs in
            ' the next two steps target by IDImport.
            ImportCSV(nomeFileIniziale, IDImport, Conn, Trans)
            ImportDaticensuari(nomeFileIniziale, IDImport, Conn, Trans)
            ImportPlanimetrie(nomeFileIniziale, IDImport, Conn, Trans)

            ' Every Sincronizzazione row has Stato set to 0 as part of the same transaction, so it
            ' takes effect only if the import commits.
            DB.ExecQry("UPDATE Sincronizzazione SET Stato=0", Conn, Trans)

            Trans.Commit()
            Trans.Dispose()
            Conn.Dispose()
        Catch ex As Exception
            Trans.Rollback()
            Trans.Dispose()
            Conn.Dispose()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the ImportDocfa header row and the DocfaMessaggi rows from _DOC.LIS, then one
    ''' FMDImmobili row for each data line of _RIEP.csv, using the caller's connection and
    ''' transaction.
    ''' </summary>
    Public Sub ImportCSV(nomeFileIniziale As String, IDImport As String, Conn As DbConnection, Trans As DbTransaction)
        Dim pathArchivio As String = ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\"

        Dim cmdField As String
        Dim cmdValue As String
        Dim sr As StreamReader = Nothing

        ' IMPORT FILE LIS

        RaiseEvent MessaggioImport("Passo 1 - Import file " & nomeFileIniziale & "_DOC.LIS", nomeFileIniziale, "")
        Try
            Dim linea As Integer = 1
            cmdField = "  INSERT INTO ImportDocfa(IDImport,fIDTipoImport"
            cmdValue = " VALUES (" & DB.fNum(IDImport) & "," & DB.fNum(CInt(DocfaImport.TipoImport.FabbricatiMaiDichiarati).ToString)

            ' _DOC.LIS is read with the system default ANSI code page, while the other files use
            ' the StreamReader default encoding.
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DOC.LIS", System.Text.Encoding.Default)
            Dim lineaCorrente As String
            Do While Not sr.EndOfStream
                lineaCorrente = sr.ReadLine
                If linea = 1 Then
                    For Each InfoField As InfoField In Tracciato_DOC_LIS
                        cmdField &= "," & InfoField.Nome
                        cmdValue &= "," & InfoField.OttieniValoreDB(lineaCorrente, False)
                    Next
                    DB.ExecQry(cmdField & ")" & cmdValue & ")", Conn, Trans)
                ElseIf linea > 2 AndAlso (lineaCorrente.StartsWith("Nome documento") And lineaCorrente.Length > 29) Then
                    cmdField = "IDMessaggio,fIDImport,fIDDocfa,Messaggio"
                    ' Characters 16 to 24 (nine of them) give fIDDocfa, and everything from index
                    ' 29 on, trimmed, gives the message text. A 40-character line yields an
                    ' 11-character slice before trimming.
                    cmdValue = DB.ProssimoID("IDMessaggio", "DocfaMessaggi", Conn, Trans) & "," & DB.fNum(IDImport) & "," & DB.fStr(lineaCorrente.Substring(16, 9)) & "," & DB.fStr(lineaCorrente.Substring(29).Trim)
                    DB.ExecQry("INSERT INTO DocfaMessaggi(" & cmdField & ") VALUES (" & cmdValue & ")", Conn, Trans)
                End If
                linea += 1
            Loop
            sr.Close()
        Catch ex As Exception
            ' sr may still hold the reader or be Nothing if the constructor failed, hence the
            ' check.
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DOC.LIS: " & ex.Message)
        End Try

        ' IMPORT FILE RIEP.CSV

        Dim indice As String
        Dim fIDImportIDDocfa As String
        With Tracciato_CSV
            Dim primo As Boolean
            Dim stmp As String
            Try
                primo = True
                RaiseEvent MessaggioImport("Passo 1 - Import file " & nomeFileIniziale & "_RIEP.csv", nomeFileIniziale, "")
                sr = New StreamReader(pathArchivio & nomeFileIniziale & "_RIEP.csv")
                Do While Not sr.EndOfStream
                    ' The first CSV line is read and discarded as a header.
                    If primo Then
                        primo = False
                        sr.ReadLine()
                    Else

                        stmp = sr.ReadLine
                        indice = IDImport & "-"
                        cmdField = "  INSERT INTO FMDImmobili(IDFMDImmobile                                                                          ,fIDImport"
                        cmdValue = " VALUES (" & DB.fNum(DB.ProssimoID("IDFMDImmobile", "FMDImmobili", Conn, Trans)) & "," & DB.fNum(IDImport)

                        For Each InfoField As InfoField In Tracciato_CSV
                            ' When the fIDDocfa field is reached, an extra fIDImportIDDocfa column
                            ' is emitted just before it, holding IDImport, a dash and the inner
                            ' part of the fIDDocfa value.
                            If InfoField.Nome = "fIDDocfa" Then
                                fIDImportIDDocfa = InfoField.OttieniValorePosizionaleDB(stmp, False, ";")
                                ' The first and last characters of the returned value are dropped.
                                ' A 6-character value keeps its 4 middle characters, so IDImport
                                ' 42 with middle part ABCD gives the key 42-ABCD.
                                fIDImportIDDocfa = fIDImportIDDocfa.Substring(1, fIDImportIDDocfa.Length - 2)
                                indice &= fIDImportIDDocfa
                                cmdField &= ",fIDImportIDDocfa"
                                cmdValue &= "," & DB.fStr(indice)
                            End If
                            cmdField &= "," & InfoField.Nome
                            cmdValue &= "," & InfoField.OttieniValorePosizionaleDB(stmp, False, ";")
                        Next
                        DB.ExecQry(cmdField & ")" & cmdValue & ")", Conn, Trans)
                    End If
                Loop
                sr.Close()
            Catch ex As Exception
                sr.Close()
                Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_RIEP.csv: " & ex.Message)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Applies the first _DC.LIS line as an UPDATE of the ImportDocfa row for IDImport, then
    ''' inserts one FMDDatiCensuari row for each _DC.DAT line.
    ''' </summary>
    Public Sub ImportDaticensuari(nomeFileIniziale As String, IDImport As String, Conn As DbConnection, Trans As DbTransaction)
        Dim pathArchivio As String = ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\"

        Dim cmdField As String
        Dim cmdValue As String
        Dim qry As String
        Dim sr As StreamReader = Nothing

        '                                     '
        ' IMPORT FILE DC.LIS + DC.DAT (id1-2)
        '                                     '

        Dim IDImportIDDocfa As String
        Dim _IDFMDImmobile As String
        Try
            RaiseEvent MessaggioImport("Passo 2 - Import file " & nomeFileIniziale & "_DC.LIS", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DC.LIS")
            Dim stmp As String
            Do While Not sr.EndOfStream
                stmp = sr.ReadLine()
                qry = "UPDATE ImportDocfa SET "
                For Each InfoField As InfoField In Tracciato_DC_LIS
                    qry &= InfoField.Nome
                    qry &= "=" & InfoField.OttieniValorePosizionaleDB(stmp, False, "|") & ","
                Next
                ' Each field adds "name=value,", so the trailing comma is cut before WHERE is
                ' appended. With three fields, SET a=1,b=2,c=3, becomes SET a=1,b=2,c=3.
                qry = qry.Substring(0, qry.Length - 1)
                qry &= " WHERE IDImport=" & DB.fNum(IDImport)
                DB.ExecQry(qry, Conn, Trans)
                ' Only the first line of _DC.LIS is applied; an empty file leaves ImportDocfa
                ' unchanged.
                Exit Do
            Loop
            sr.Close()
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DC.LIS: " & ex.Message)
        End Try

        Try
            RaiseEvent MessaggioImport("Passo 2 - Import file " & nomeFileIniziale & "_DC.DAT", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DC.DAT")
            Dim stmp As String
            Do While Not sr.EndOfStream
                stmp = sr.ReadLine
                ' The key is rebuilt for every line, so each row gets IDImport, a dash and its own
                ' fIDDocfa value.
                _IDFMDImmobile = IDImport & "-"
                cmdField = "  INSERT INTO FMDDatiCensuari (IDFMDDatiCensuari,fIDImport"
                cmdValue = " VALUES (" & DB.fNum(DB.ProssimoID("IDFMDDatiCensuari", "FMDDatiCensuari", Conn, Trans)) & "," & DB.fNum(IDImport)
                For Each InfoField As InfoField In Tracciato_DC_DAT
                    If InfoField.Nome = "fIDDocfa" Then
                        ' fIDDocfa comes first in Tracciato_DC_DAT, so fIDImportIDDocfa is the
                        ' first column after fIDImport even though its value sits at "|" position
                        ' 3.
                        IDImportIDDocfa = InfoField.OttieniValorePosizionaleDB(stmp, False, "|")
                        IDImportIDDocfa = IDImportIDDocfa.Substring(1, IDImportIDDocfa.Length - 2)
                        _IDFMDImmobile &= IDImportIDDocfa
                        cmdField &= ",fIDImportIDDocfa"
                        cmdValue &= "," & DB.fStr(_IDFMDImmobile)
                    End If
                    cmdField &= "," & InfoField.Nome
                    cmdValue &= "," & InfoField.OttieniValorePosizionaleDB(stmp, False, "|")
                Next
                qry = cmdField & ")" & cmdValue & ")"
                DB.ExecQry(qry, Conn, Trans)
            Loop
            sr.Close()
        Catch ex As Exception
            sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DC.DAT: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the first _DM_PL.LIS line to the ImportDocfa row for IDImport, then inserts
    ''' FMDDatiMetrici rows from _DM.DAT and FMDSchede rows from _SC.DAT, one row per line.
    ''' </summary>
    Public Sub ImportPlanimetrie(nomeFileIniziale As String, IDImport As String, Conn As DbConnection, Trans As DbTransaction)
        Dim pathArchivio As String = ProductConfiguration.Current.PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\"

        Dim cmdField As String
        Dim cmdValue As String
        Dim qry As String
        Dim sr As StreamReader = Nothing

        Dim IDImportIDDocfa As String
        Dim _IDFMDImmobile As String

        '                                     '
        ' IMPORT FILE DM_PL.LIS + DM.DAT
        '                                     '

        Try
            RaiseEvent MessaggioImport("Passo 3 - Import file " & nomeFileIniziale & "_DM_PL.LIS", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DM_PL.LIS")
            Dim stmp As String
            Do While Not sr.EndOfStream
                stmp = sr.ReadLine()
                qry = "UPDATE ImportDocfa SET "
                For Each InfoField As InfoField In Tracciato_DM_PL_LIS
                    qry &= InfoField.Nome
                    qry &= "=" & InfoField.OttieniValorePosizionaleDB(stmp, False, "|") & ","
                Next
                qry = qry.Substring(0, qry.Length - 1)
                qry &= " WHERE IDImport=" & DB.fNum(IDImport)
                DB.ExecQry(qry, Conn, Trans)
                ' Only the first _DM_PL.LIS line is used, in the same way as the _DC.LIS step.
                Exit Do
            Loop
            sr.Close()
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DM_PL.LIS: " & ex.Message)
        End Try

        Try
            RaiseEvent MessaggioImport("Passo 3 - Import file " & nomeFileIniziale & "_DM.DAT", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_DM.DAT")
            Dim stmp As String
            ' Each _DM.DAT line is split on "|" and keyed in the same IDImport-dash-fIDDocfa form
            ' as the other DAT files, so the rows of one unit share fIDImportIDDocfa across
            ' tables.
            Do While Not sr.EndOfStream
                stmp = sr.ReadLine
                _IDFMDImmobile = IDImport & "-"
                cmdField = "  INSERT INTO FMDDatiMetrici (IDFMDDatiMetrici,fIDImport"
                cmdValue = " VALUES (" & DB.fNum(DB.ProssimoID("IDFMDDatiMetrici", "FMDDatiMetrici", Conn, Trans)) & "," & DB.fNum(IDImport)
                For Each InfoField As InfoField In Tracciato_DM_DAT
                    If InfoField.Nome = "fIDDocfa" Then
                        IDImportIDDocfa = InfoField.OttieniValorePosizionaleDB(stmp, False, "|")
                        IDImportIDDocfa = IDImportIDDocfa.Substring(1, IDImportIDDocfa.Length - 2)
                        _IDFMDImmobile &= IDImportIDDocfa
                        cmdField &= ",fIDImportIDDocfa"
                        cmdValue &= "," & DB.fStr(_IDFMDImmobile)
                    End If
                    cmdField &= "," & InfoField.Nome
                    cmdValue &= "," & InfoField.OttieniValorePosizionaleDB(stmp, False, "|")
                Next
                qry = cmdField & ")" & cmdValue & ")"
                DB.ExecQry(qry, Conn, Trans)
            Loop
            sr.Close()
        Catch ex As Exception
            sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_DM.DAT: " & ex.Message)
        End Try

        Try
            RaiseEvent MessaggioImport("Passo 4 - Import file " & nomeFileIniziale & "_SC.DAT", nomeFileIniziale, "")
            sr = New StreamReader(pathArchivio & nomeFileIniziale & "_SC.DAT")
            Dim stmp As String
            ' Each _SC.DAT line produces one FMDSchede row; a missing _SC.DAT file makes the
            ' StreamReader constructor throw and fails the whole import.
            Do While Not sr.EndOfStream
                stmp = sr.ReadLine
                _IDFMDImmobile = IDImport & "-"
                cmdField = "  INSERT INTO FMDSchede (IDFMDScheda,fIDImport"
                cmdValue = " VALUES (" & DB.fNum(DB.ProssimoID("IDFMDScheda", "FMDSchede", Conn, Trans)) & "," & DB.fNum(IDImport)
                For Each InfoField As InfoField In Tracciato_SC_DAT
                    If InfoField.Nome = "fIDDocfa" Then
                        IDImportIDDocfa = InfoField.OttieniValorePosizionaleDB(stmp, False, "|")
                        IDImportIDDocfa = IDImportIDDocfa.Substring(1, IDImportIDDocfa.Length - 2)
                        _IDFMDImmobile &= IDImportIDDocfa
                        cmdField &= ",fIDImportIDDocfa"
                        cmdValue &= "," & DB.fStr(_IDFMDImmobile)
                    End If
                    cmdField &= "," & InfoField.Nome
                    cmdValue &= "," & InfoField.OttieniValorePosizionaleDB(stmp, False, "|")
                Next
                qry = cmdField & ")" & cmdValue & ")"
                DB.ExecQry(qry, Conn, Trans)
            Loop
            sr.Close()
        Catch ex As Exception
            sr.Close()
            Throw New Exception("Errore nell'import del file " & nomeFileIniziale & "_SC.DAT: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Inizializzazione tracciati"

    ''' <summary>
    ''' Loads all ten field lists, and calling it again rebuilds them without duplicating entries.
    ''' </summary>
    Public Sub InizializzaTracciati()
        InizializzaTracciato_CSV()
        InizializzaTracciato_DOC_LIS()
        InizializzaTracciato_DC_LIS()
        InizializzaTracciato_DC_DAT()
        InizializzaTracciato_DM_PL_LIS()
        InizializzaTracciato_DM_DAT()
        InizializzaTracciato_SC_DAT()
        InizializzaTracciato_ImportCartelleImmobili()
        InizializzaTracciato_ImportCartellePlanimetrie()
        InizializzaTracciato_ImportCartelleIdentificativi()
    End Sub

    Public Sub InizializzaTracciato_CSV()
        ' The CSV and DOC_LIS lists are replaced with new instances while the others are cleared
        ' in place; either way the list ends with exactly the entries added below.
        Tracciato_CSV = New List(Of InfoField)
        Tracciato_CSV.Add(New InfoField("TSez", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("TFoglio", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("TPart", InfoField.Tipo.Alfanumerico, 2, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("FSez", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("FFoglio", InfoField.Tipo.Alfanumerico, 4, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("FPart", InfoField.Tipo.Alfanumerico, 5, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("FSub", InfoField.Tipo.Alfanumerico, 6, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("fIDDocfa", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_CSV.Add(New InfoField("AnnoDocfa", InfoField.Tipo.Numerico, 8, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_DOC_LIS()
        Tracciato_DOC_LIS = New List(Of InfoField)
        ' These are the only definitions in this file with a nonzero fourth argument, and they are
        ' read with OttieniValoreDB rather than a separator.
        Tracciato_DOC_LIS.Add(New InfoField("PeriodoRiferimento", InfoField.Tipo.Alfanumerico, 24, 7, True, -1))
        Tracciato_DOC_LIS.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 39, 4, True, -1))
    End Sub

    Public Sub InizializzaTracciato_DC_LIS()
        Tracciato_DC_LIS.Clear()
        Tracciato_DC_LIS.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_DC_LIS.Add(New InfoField("DataEstrazione", InfoField.Tipo.DataGGMMAAAA, 1, 0, True, -1))
        Tracciato_DC_LIS.Add(New InfoField("NumeroUiuEstratte", InfoField.Tipo.Numerico, 2, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_DC_DAT()
        Tracciato_DC_DAT.Clear()
        ' Listing fIDDocfa first makes the Import methods emit fIDImportIDDocfa right after
        ' fIDImport, while the third argument still points at "|" position 3.
        Tracciato_DC_DAT.Add(New InfoField("fIDDocfa", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Alfanumerico, 2, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("DataRegistrazione", InfoField.Tipo.DataGGMMAAAA, 4, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Zona", InfoField.Tipo.Alfanumerico, 5, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Categoria", InfoField.Tipo.Alfanumerico, 6, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Classe", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Consistenza", InfoField.Tipo.Numerico, 8, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Superficie", InfoField.Tipo.Numerico, 9, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("RenditaEuro", InfoField.Tipo.Numerico, 10, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("PartitaSpeciale", InfoField.Tipo.Alfanumerico, 11, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Lotto", InfoField.Tipo.Alfanumerico, 12, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Edificio", InfoField.Tipo.Alfanumerico, 13, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Scala", InfoField.Tipo.Alfanumerico, 14, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Interno1", InfoField.Tipo.Alfanumerico, 15, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Interno2", InfoField.Tipo.Alfanumerico, 16, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano1", InfoField.Tipo.Alfanumerico, 17, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano2", InfoField.Tipo.Alfanumerico, 18, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano3", InfoField.Tipo.Alfanumerico, 19, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano4", InfoField.Tipo.Alfanumerico, 20, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("SezioneUrbana", InfoField.Tipo.Alfanumerico, 21, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 22, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 23, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 24, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 25, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Edificialita", InfoField.Tipo.Alfanumerico, 26, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("PresenzaGraffati", InfoField.Tipo.Alfanumerico, 27, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Toponimo", InfoField.Tipo.Alfanumerico, 28, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 29, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Civico1", InfoField.Tipo.Alfanumerico, 30, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Civico2", InfoField.Tipo.Alfanumerico, 31, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Civico3", InfoField.Tipo.Alfanumerico, 32, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("PresenzaUlterioriIndirizzi", InfoField.Tipo.Alfanumerico, 33, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_DM_PL_LIS()
        Tracciato_DM_PL_LIS.Clear()
        ' The third argument starts at 2 here, so positions 0 and 1 of the _DM_PL.LIS line are not
        ' stored.
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroUiuDatiMetrici", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroUiuSchedePlanimetriche", InfoField.Tipo.Numerico, 3, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroRecordFileDM", InfoField.Tipo.Numerico, 4, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroRecordFileSC", InfoField.Tipo.Numerico, 5, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroFileArchivioPL", InfoField.Tipo.Numerico, 6, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_DM_DAT()
        Tracciato_DM_DAT.Clear()
        Tracciato_DM_DAT.Add(New InfoField("fIDDocfa", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Alfanumerico, 2, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("DataRegistrazione", InfoField.Tipo.DataGGMMAAAA, 4, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("ProgressivoPoligono", InfoField.Tipo.Numerico, 5, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoSuperficie", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoAmbiente", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoAltezza", InfoField.Tipo.Numerico, 8, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoAltezzaMax", InfoField.Tipo.Numerico, 9, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_SC_DAT()
        Tracciato_SC_DAT.Clear()
        Tracciato_SC_DAT.Add(New InfoField("fIDDocfa", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Alfanumerico, 2, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("DataRegistrazione", InfoField.Tipo.DataGGMMAAAA, 4, 0, True, -1))
        ' NomeFilePlanimetrico is the only field in this file whose fifth argument is False.
        Tracciato_SC_DAT.Add(New InfoField("NomeFilePlanimetrico", InfoField.Tipo.Alfanumerico, 5, 0, False, -1))
        Tracciato_SC_DAT.Add(New InfoField("NumeroScheda", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("Formato", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("Scala", InfoField.Tipo.Numerico, 8, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_ImportCartelleImmobili()
        Tracciato_ImportCartelleImmobili.Clear()
        ' The three ImportCartelle lists use the same InfoField form as the others, with third
        ' arguments numbered from 0 in list order.
        Tracciato_ImportCartelleImmobili.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("SezioneUrbana", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 4, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 5, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_ImportCartellePlanimetrie()
        Tracciato_ImportCartellePlanimetrie.Clear()
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("IdentificativoScheda", InfoField.Tipo.Numerico, 3, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("ProgressivoScheda", InfoField.Tipo.Numerico, 4, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 5, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("DataPresentazione", InfoField.Tipo.DataGGMMAAAA, 6, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("TipoNota", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("NumeroNota", InfoField.Tipo.Alfanumerico, 8, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("AnnoNota", InfoField.Tipo.Numerico, 9, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("CategoriaImmobile", InfoField.Tipo.Alfanumerico, 10, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("NumeroSceda", InfoField.Tipo.Numerico, 11, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("PreScheda", InfoField.Tipo.Numerico, 12, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("FormatoAcquisizione", InfoField.Tipo.Alfanumerico, 13, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("Scala", InfoField.Tipo.Numerico, 14, 0, True, -1))
    End Sub

    Public Sub InizializzaTracciato_ImportCartelleIdentificativi()
        Tracciato_ImportCartelleIdentificativi.Clear()
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("IdentificativoScheda", InfoField.Tipo.Numerico, 3, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Superficie", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Ambiente", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Altezza", InfoField.Tipo.Numerico, 8, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("AltezzaMAX", InfoField.Tipo.Numerico, 9, 0, True, -1))
    End Sub

#End Region

End Class
