' Imports pipe-delimited floor-plan index files into CAT_Planimetrie as one batch per run, and
' offers search, viewing, export and deletion of those batches. The constructor builds the field
' layout, and EseguiImport uses it to turn each text line into column values. Each import gets an
' IDImport from CAT_PlanimetrieImport, and its accompanying files are copied to
' PathFile\ArchivioPlanimetrie\<IDImport>. Ricerca, MostraPlanimetria and Esporta locate an image
' as <NomeFile>.001 inside that folder. Progress during an import is reported through the
' MessaggioImport event.
Imports System.Collections.Generic
Imports Enterprise.Data

Imports Enterprise.Web.UI.WebControls

Imports Dichiarazioni
Imports Dichiarazioni.DB

Imports LeggiCatasto.Fn

Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Drawing.Color

Imports System.Data.Odbc
Imports System.IO.Path

Imports LeggiCatasto.ModuloCatasto

Imports LicenseManager

Imports System.IO

Public Class Planimetrie

    Public Const NOME_CARTELLA_ARCHIVIO = "ArchivioPlanimetrie"


    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
        FileMancanti
    End Enum

    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)

    Private Tracciato_Planimetrie As New List(Of InfoField)

    ''' <summary>
    ''' Rebuilds the positional layout from scratch, so calling it again does not duplicate fields.
    ''' The third argument is each field's zero-based column in a "|"-separated line: Comune is
    ''' column 0 and NomeFile is column 8.
    ''' </summary>
    Public Sub InizializzaTracciato()
        Tracciato_Planimetrie = New List(Of InfoField)

        Tracciato_Planimetrie.Add(New InfoField("Comune", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Comune", True))
        Tracciato_Planimetrie.Add(New InfoField("Campo1", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "Campo1", True))
        Tracciato_Planimetrie.Add(New InfoField("Identificativo", InfoField.Tipo.Alfanumerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "Identificativo", True))
        Tracciato_Planimetrie.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "Sezione", True))
        Tracciato_Planimetrie.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "Foglio", True))
        Tracciato_Planimetrie.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "Numero", True))
        Tracciato_Planimetrie.Add(New InfoField("Denominatore", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "Denominatore", True))
        Tracciato_Planimetrie.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "Subalterno", True))
        Tracciato_Planimetrie.Add(New InfoField("NomeFile", InfoField.Tipo.Alfanumerico, 8, 0, False, Nothing, True, False, 1, 1, Nothing, "NomeFile", True))

    End Sub


    Public Function ControllaFile(ByRef IDImport As String, ByVal fileNameIniziale As String, ByVal path As String) As StatoControllo

        Try

            Return StatoControllo.Ok

        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try

    End Function


    ''' <summary>
    ''' Everything runs on one dedicated connection and transaction: first the batch header, then
    ''' one row per text line, then the file copy and the sync flag, with a single commit at the
    ''' end. path is the folder whose files are archived, and nomeFile is the index text file.
    ''' </summary>
    Public Sub EseguiImport(ByVal path As String, ByVal nomeFile As String)

        Dim connJob As DbConnection = DB.GetNewConnection
        Dim trans As DbTransaction = Nothing
        Dim sr As IO.StreamReader = Nothing
        Try
        trans = connJob.BeginTransaction

        sr = New IO.StreamReader(nomeFile)

        Dim testoRiga As String = ""

        Dim sqlCampi As String
        Dim sqlValori As String

        Dim idImportCorrente As String

        ' The batch ID is drawn inside the transaction so that the header, the detail rows and the
        ' archive folder name all share the same value.
        idImportCorrente = DB.ProssimoID("IDImport", "CAT_PlanimetrieImport", connJob, trans)

        Dim pathDestinazioneFiles As String = LicenseManager.ProductConfiguration.Current.PathFile & "\ArchivioPlanimetrie\" & idImportCorrente
        ' Any existing folder for this ID is removed and recreated empty, which lets the later
        ' CopyTo calls run without overwrite errors.
        If Directory.Exists(pathDestinazioneFiles) Then
            Directory.Delete(pathDestinazioneFiles, True)
        End If
        Directory.CreateDirectory(pathDestinazioneFiles)

        Dim riga As Integer = 0
        ' The file is counted in advance so the header can store the row total and progress
        ' messages can show "riga n di total".
        Dim totRighe As Integer = FileOttieniNumeroRighe(nomeFile)

        'inseriamo la riga sull'archivio Import
        Dim qry As String
        qry = "  INSERT INTO CAT_PlanimetrieImport(IDImport     " &
                   ",DataImportazione                                                " &
                   ",NumeroRighe) "
        qry &= " VALUES (" & DB.fNum(idImportCorrente) &
                          "," & DB.fDate(DateTime.Now.ToShortDateString) &
                          "," & DB.fNum(totRighe) &
                    ")"
        DB.ExecQry(qry, connJob, trans)

        ' Reads one line per iteration. Any failure on a line closes the reader, rolls back every
        ' insert made so far and rethrows the error with the 1-based line number, so a bad line
        ' cancels the whole import.
        Do While sr.EndOfStream = False

            Try
                riga = riga + 1
                RaiseEvent MessaggioImport("Import file: riga " & riga.ToString & " di " & totRighe, nomeFile, nomeFile)
                testoRiga = sr.ReadLine()
                Dim colonne = testoRiga.Split(New Char() {"|"c})

                sqlCampi = ""
                sqlValori = ""

                Dim inserire As Boolean = False

                ' Each layout field adds ",Column" to the column list and its formatted value
                ' taken from that position in the line. Both strings therefore begin with a comma,
                ' which follows the fixed IDPlanimetria and fIDImport entries.
                For Each infoCampo As InfoField In Tracciato_Planimetrie
                    sqlCampi += "," & infoCampo.NomeDatabase
                    sqlValori += "," & infoCampo.OttieniValorePosizionaleDB(testoRiga, False, "|", 0, 1, False)
                    inserire = True
                Next

                ' An insert only happens when the layout holds at least one field.
                If inserire Then
                    qry = "  INSERT INTO CAT_Planimetrie(IDPlanimetria                                                                                      ,fIDImport                         " & sqlCampi & ") "
                    ' A new IDPlanimetria is requested for each line within the same transaction,
                    ' so the IDs assigned in one import do not collide.
                    qry &= " VALUES             (" & DB.fNum(DB.ProssimoID("IDPlanimetria", "CAT_Planimetrie", connJob, trans)) & "," & DB.fNum(idImportCorrente) & sqlValori & ")"
                    DB.ExecQry(qry, connJob, trans)
                End If

            Catch ex As Exception
                sr.Close()
                trans.Rollback()
                Throw New Exception("Errore durante l'importazione del file, riga " & riga.ToString & ":" & ex.Message)
            End Try

        Loop

        'COPIA FILES
        Dim di As New DirectoryInfo(path)
        ' Copies every file in the source folder, whatever its extension, into the batch folder,
        ' keeping its name.
        For Each fi As FileInfo In di.GetFiles("*.*")
            fi.CopyTo(pathDestinazioneFiles & "\" & System.IO.Path.GetFileName(fi.FullName))
        Next

        ' Resets the planimetry sync flag to "N" in the mapped Sincronizzazione table, so the
        ' newly imported data is marked as not yet synchronised.
        DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoPlanimetrieSincronizzati=" & DB.fStr("N"), connJob, trans)

        sr.Close()
        trans.Commit()
        Finally
            If sr IsNot Nothing Then sr.Close()
            If trans IsNot Nothing Then trans.Dispose()
            connJob.Dispose()
        End Try

    End Sub

    Public Function AggiungiCampoSeEsiste(ByVal elencoColonne() As String, ByVal elencoCampi() As String, ByVal campoTracciato As InfoField, ByRef sqlCampi As String, ByRef sqlValori As String) As Boolean

        For ic As Integer = 0 To elencoColonne.Length - 1
            If elencoColonne(ic).Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper Then
                sqlCampi &= ",[" & campoTracciato.NomeDatabase & "]"
                sqlValori &= "," & campoTracciato.FormattaValoreDB(elencoCampi(ic), False, "", "")

                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Raised once per line before that line is read; the index file name is passed as both the
    ''' second and third argument.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    Public Sub New()
        Me.InizializzaTracciato()
    End Sub

    ''' <summary>
    ''' Returns the total row count of CAT_Planimetrie as text, as read from the first cell of the
    ''' COUNT query.
    ''' </summary>
    Public Shared Function OttieniPesaturaFile() As String

        Dim dt As DataTable = Nothing
        DB.ExecQry("SELECT COUNT(*) FROM CAT_Planimetrie", dt, Nothing, Nothing)
        If dt.Rows.Count = 0 Then
            Return 0
        Else
            Return dt.Rows(0).Item(0).ToString

        End If

    End Function


    ''' <summary>
    ''' Sezione is filtered only when it is non-empty, while foglio, numero and subalterno are
    ''' always matched. PercorsoFile is built in SQL from the same path rule as MostraPlanimetria:
    ''' for fIDImport 7 and NomeFile "ABC" it becomes PathFile\ArchivioPlanimetrie\7\ABC.001.
    ''' </summary>
    Public Shared Function Ricerca(ByVal sezione As String, ByVal foglio As String, ByVal numero As String, ByVal subalterno As String)

        Dim dt As DataTable = Nothing

        Dim qry As String

        qry = "  SELECT IDPlanimetria,fIDImport,Comune,Identificativo,NomeFile," & DB.Concat(DB.fStr(LicenseManager.ProductConfiguration.Current.PathFile & "\ArchivioPlanimetrie\"), "fIDImport", "'\'", "NomeFile", DB.fStr("." & "1".PadLeft(3, "0"c))) & " AS PercorsoFile FROM CAT_Planimetrie WHERE 1=1 "
        If sezione <> "" Then qry &= " AND Sezione=" & DB.fStr(sezione)
        qry &= " AND Foglio=" & DB.fStr(foglio)
        qry &= " AND Numero=" & DB.fStr(numero)
        qry &= " AND Subalterno=" & DB.fStr(subalterno)
        DB.ExecQry(qry, dt, Nothing, Nothing)

        Return dt

    End Function


    ''' <summary>
    ''' Returns the requested columns for every planimetry row, with no filter, using the caller's
    ''' connection.
    ''' </summary>
    Public Shared Function Ricerca(ByVal colonneElenco As String, ByVal conn As DbConnection)

        Dim dt As DataTable = Nothing

        Dim qry As String
        qry = "  SELECT " & colonneElenco & " FROM CAT_Planimetrie  "

        DB.ExecQry(qry, dt, conn, Nothing)

        Return dt

    End Function


    ''' <summary>
    ''' "1".PadLeft(3, "0"c) yields "001", so the file opened is &lt;NomeFile&gt;.001 in the batch
    ''' folder. A missing file raises an error before any viewer starts.
    ''' </summary>
    Public Sub MostraPlanimetria(ByVal IDImport As String, ByVal nomeFilePlanimetrico As String)

        Dim nomeFilePlanimetriaCOmpleto As String = LicenseManager.ProductConfiguration.Current.PathFile & "\ArchivioPlanimetrie\" & IDImport & "\" & nomeFilePlanimetrico & "." & "1".PadLeft(3, "0"c)
        If Not IO.File.Exists(nomeFilePlanimetriaCOmpleto) Then
            Throw New Exception("File planimetrico " & nomeFilePlanimetriaCOmpleto & " non trovato")
        End If


        Dim OsVer As System.OperatingSystem = System.Environment.OSVersion

        ' On Windows versions up to 5.0 the file is opened with its shell-associated program. On
        ' later versions it is shown full screen through the Windows image viewer DLL run by
        ' rundll32.
        If OsVer.Version.Major < 5 Or (OsVer.Version.Major = 5 And OsVer.Version.Minor = 0) Then
            System.Diagnostics.Process.Start(nomeFilePlanimetriaCOmpleto)

        Else
            Dim prcMyProcess As New System.Diagnostics.Process

            prcMyProcess.StartInfo.FileName = "rundll32.exe"
            prcMyProcess.StartInfo.Arguments = System.IO.Path.Combine(System.Environment.SystemDirectory, "shimgvw.dll")
            prcMyProcess.StartInfo.Arguments &= ",ImageView_Fullscreen"
            prcMyProcess.StartInfo.Arguments &= " " & nomeFilePlanimetriaCOmpleto
            prcMyProcess.StartInfo.UseShellExecute = False

            prcMyProcess.StartInfo.Verb = "open"

            prcMyProcess.Start()
            prcMyProcess.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' numProtocollo must hold at least three space-separated parts. The name is built as part 2,
    ''' then part 1, then "-" and part 3 without leading zeros: "X 12 0045" becomes 12X-45.pdf in
    ''' the batch folder.
    ''' </summary>
    Public Shared Sub ApriFileAvviso(ByVal IDImport As String, numProtocollo As String)
        Dim nomeFileCOmpleto As String = LicenseManager.ProductConfiguration.Current.PathFile & "\ArchivioPlanimetrie\" & IDImport & "\"

        Dim campiNumeroProtocollo = numProtocollo.Split(" "c)

        nomeFileCOmpleto &= campiNumeroProtocollo(1) & campiNumeroProtocollo(0) & "-" & campiNumeroProtocollo(2).TrimStart("0"c) & ".pdf"

        If Not IO.File.Exists(nomeFileCOmpleto) Then
            Throw New Exception("File di avviso non trovato")
        End If

        System.Diagnostics.Process.Start(nomeFileCOmpleto)

    End Sub

    ''' <summary>
    ''' The WHERE 1=1 stub keeps the query shape fixed, and ORDER BY is added only when
    ''' colonneOrdinamento is not blank.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable
        Dim dt As New DataTable

        Dim qry As String = "  SELECT " & colonneElenco
        qry &= " FROM CAT_PlanimetrieImport "
        qry &= " WHERE 1=1 "
        If colonneOrdinamento.Trim <> "" Then qry &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(qry, dt, Nothing, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Detail rows are deleted before the batch header that they reference by fIDImport.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idImport As String)
        DB.ExecQry("DELETE FROM CAT_Planimetrie WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_PlanimetrieImport WHERE IDImport=" & DB.fNum(idImport))

    End Sub


    ''' <summary>
    ''' The save dialog is shown first, and the source .001 file is checked only after the user
    ''' confirms. An existing destination file is overwritten.
    ''' </summary>
    Public Sub Esporta(ByVal IDImport As String, ByVal nomeFilePlanimetrico As String)

        Dim nomeFilePlanimetriaCOmpleto As String = LicenseManager.ProductConfiguration.Current.PathFile & "\ArchivioPlanimetrie\" & IDImport & "\" & nomeFilePlanimetrico & "." & "1".PadLeft(3, "0"c)

        Dim savediag As New SaveFileDialog
        savediag.Filter = "File planimetrico *.tiff|*.tiff"
        Dim ris As DialogResult = savediag.ShowDialog
        If ris = DialogResult.OK Then
            Dim nomeFileDestinazone As String = savediag.FileName
            If Not IO.File.Exists(nomeFilePlanimetriaCOmpleto) Then
                Throw New Exception("File planimetrico " & nomeFilePlanimetriaCOmpleto & " non trovato")
            End If
            File.Copy(nomeFilePlanimetriaCOmpleto, nomeFileDestinazone, True)
        End If
    End Sub
End Class
