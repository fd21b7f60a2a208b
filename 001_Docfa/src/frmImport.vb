''' <summary>
''' Builds a list of import jobs in lstFileImport and runs them in order on the bwkImport background
''' worker. Each ListView row is the shared state: column 0 holds the file name (empty for a folder
''' row), column 1 the folder, column 2 the status text, column 3 the earlier import info or "-"
''' (empty means importable) and column 4 the import type as text. The add buttons check the
''' selected items through DocfaImport or FMDImport and append rows. The start button copies the
''' rows into InformazioniFlusso values for the worker, which reports back through AggiornaImportato
''' on the UI thread. importInCorso blocks closing the form until RunWorkerCompleted runs.
''' </summary>
Public Class frmImport
    ''' <summary>
    ''' Set to True just before the worker starts and back to False in RunWorkerCompleted;
    ''' FormClosing cancels any close while it is True.
    ''' </summary>
    Dim importInCorso As Boolean = False
    ''' <summary>
    ''' One instance of each importer serves both the pre-import checks and the imports themselves,
    ''' and their MessaggioImport events are wired up in DoWork.
    ''' </summary>
    Dim myDocfaImport As New DocfaImport
    Dim myFMDImport As New FMDImport
    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiDocfa.Click
        If fdlgDocfa.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The folder comes from the first selected file only, since every file picked in one
            ' dialog session sits in the same directory.
            Dim path As String = System.IO.Path.GetDirectoryName(fdlgDocfa.FileNames(0))
            Dim fileToImport() As String = fdlgDocfa.FileNames
            ' The start button is never re-enabled when a run completes, so a disabled button
            ' means the list still shows the last run's results; it is cleared before new rows are
            ' added.
            If Not Me.btnAvviaImport.Enabled Then
                Me.lstFileImport.Items.Clear()
                Me.btnAvviaImport.Enabled = True
            End If
            ' The distinct names returned here, not the raw selected paths, become the column 0
            ' text that the rest of the form matches on.
            fileToImport = myDocfaImport.NomiFileImportDistinti(fileToImport)
            ' Read back after ControllaFile only in the already-imported case, where it fills
            ' column 3; any non-empty column 3 makes the row non-importable.
            Dim msgStoric As String = String.Empty
            For Each f In fileToImport
                ' A name already present in column 0 is skipped, so selecting the same file twice
                ' leaves one row.
                If Not ControllaSeFilePresente(f) Then
                    Dim err As String = String.Empty
                    ' Only the Ok case writes an empty column 3, so it is the only file status
                    ' that FileImportabiliInLista counts and DoWork imports; failures write "-"
                    ' and already-imported files write msgStoric.
                    Select Case myDocfaImport.ControllaFile(msgStoric, f, path, err)
                        Case DocfaImport.StatoControllo.Importato
                            'file già importato
                            Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "File già importato, impossibile importare", msgStoric, DocfaImport.TipoImport.File}))
                            ' Without this the item's own style would override the per-subitem
                            ' colours and bold fonts set below.
                            lstItm.UseItemStyleForSubItems = False
                            lstItm.SubItems(2).ForeColor = System.Drawing.Color.Orange
                            lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                        Case DocfaImport.StatoControllo.Ok
                            Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "Non importato", "", DocfaImport.TipoImport.File}))
                            lstItm.UseItemStyleForSubItems = False
                            lstItm.SubItems(2).ForeColor = System.Drawing.Color.Blue
                            lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                        Case DocfaImport.StatoControllo.FileNonImportabile
                            ' err is the detail text ControllaFile gives back, appended to the
                            ' status shown to the user.
                            Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "Impossibile importare il file: " & err, "-", DocfaImport.TipoImport.File}))
                            lstItm.UseItemStyleForSubItems = False
                            lstItm.SubItems(2).ForeColor = System.Drawing.Color.Red
                            lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                        Case DocfaImport.StatoControllo.FileMancanti
                            Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "Impossibile caricare i dati: non sono presenti tutti i file .ZIP, verificare che ci siano tutti e 3 i tipi di file.", "-", DocfaImport.TipoImport.File}))
                            lstItm.UseItemStyleForSubItems = False
                            lstItm.SubItems(2).ForeColor = System.Drawing.Color.Red
                            lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                            lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                    End Select
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Exact, case-sensitive comparison against column 0 of every row; folder rows have an empty
    ''' column 0, so only an empty name could match them.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each l As ListViewItem In Me.lstFileImport.Items
            If l.SubItems(0).Text = nome Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' A folder row is recognised by an empty column 0 together with a matching column 1, which
    ''' keeps it apart from file rows taken from the same folder.
    ''' </summary>
    Public Function ControllaSeCartellaPresente(ByVal cartella As String) As Boolean
        For Each l As ListViewItem In Me.lstFileImport.Items
            If l.SubItems(1).Text = cartella And l.SubItems(0).Text = "" Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If Me.lstFileImport.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            ' Nothing is removed unless the user confirms; with no selection the handler returns
            ' before asking.
            If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each l As ListViewItem In Me.lstFileImport.SelectedItems
                    Me.lstFileImport.Items.Remove(l)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' True when at least one row has an empty column 3, which means an Ok file row or any folder
    ''' row.
    ''' </summary>
    Private Function FileImportabiliInLista() As Boolean
        Dim num As Integer = 0
        For Each l As ListViewItem In Me.lstFileImport.Items
            If l.SubItems(3).Text = "" Then
                num += 1
            End If
        Next
        Return num > 0
    End Function
    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        ' The checks run in order, empty list first and then no importable rows, each ending the
        ' handler before the confirmation prompt.
        If Me.lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not Me.FileImportabiliInLista Then
            MessageBox.Show("Non sono presenti file importabili in lista", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Set before any work starts so the form cannot be closed while the worker runs; all
            ' add, remove and close buttons are disabled for the same period.
            importInCorso = True
            btnAvviaImport.Enabled = False
            btnAggiungiDocfa.Enabled = False
            btnAggiungiFabbricatoMaiDichiarato.Enabled = False
            btnAggiungiVecchi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False
            ' Marquee style is used because the worker reports status only as text per row, never
            ' as a percentage.
            Me.ProgressBar1.Style = ProgressBarStyle.Marquee
            ' The rows are copied into plain structures so the worker thread never reads the
            ' ListView itself.
            Dim d As New List(Of InformazioniFlusso)
            For Each l As ListViewItem In Me.lstFileImport.Items
                Dim inf As New InformazioniFlusso
                inf.Path = l.SubItems(1).Text
                inf.NomeFile = l.SubItems(0).Text
                ' Any non-empty column 3, whether a previous import's info or "-", ends up in
                ' IDImport, which is what makes DoWork skip the row.
                If l.SubItems(3).Text <> "" Then
                    inf.IDImport = l.SubItems(3).Text
                End If
                ' Column 4 was filled from a TipoImport value converted to text and is converted
                ' back to the enum here.
                inf.Tipo = l.SubItems(4).Text
                d.Add(inf)
            Next
            bwkImport.RunWorkerAsync(d)
        End If
    End Sub
    ''' <summary>
    ''' Snapshot of one row passed to the worker: where the item is, its earlier import info
    ''' (Nothing when importable) and which importer handles it.
    ''' </summary>
    Public Structure InformazioniFlusso
        Dim Path As String
        Dim NomeFile As String
        Dim IDImport As String
        Dim Tipo As DocfaImport.TipoImport
    End Structure
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal fileName As String, ByVal stato As Integer, ByVal err As String)
    ''' <summary>
    ''' Cached delegate pointing back at AggiornaImportato, used to marshal the call onto the UI
    ''' thread.
    ''' </summary>
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)
    Private Sub AggiornaImportato(ByVal path As String, ByVal fileName As String, ByVal stato As Integer, ByVal err As String)
        ' When called from the worker, Invoke reruns this same method on the UI thread and blocks
        ' the worker until the row is updated.
        If Me.InvokeRequired Then
            Me.Invoke(agg, path, fileName, stato, err)
        Else
            Dim l As ListViewItem = Nothing
            For Each lstv As ListViewItem In Me.lstFileImport.Items
                ' And binds tighter than Or, so a row matches when its name equals fileName and is
                ' non-empty, or when it is a folder row whose column 1 equals path. For example,
                ' fileName "" with path "C:\x" finds the folder row for C:\x, never a file row.
                If lstv.SubItems(0).Text = fileName And lstv.SubItems(0).Text <> "" Or (lstv.SubItems(0).Text = "" And lstv.SubItems(1).Text = path) Then
                    l = lstv
                    Exit For
                End If
            Next
            ' If no row matches, for instance because the importer reports a name that differs
            ' from column 0, the update is dropped without error.
            If Not l Is Nothing Then
                ' Status codes: -1 shows err as-is, 0 success, 1 completed with errors, 2 failure
                ' with err appended, 3 old data being deleted; any other value leaves the row
                ' unchanged.
                Select Case stato
                    Case -1
                        l.SubItems(2).Text = err
                        l.SubItems(2).ForeColor = Drawing.Color.DimGray
                    Case 0
                        l.SubItems(2).Text = "Import completato con successo"
                        l.SubItems(2).ForeColor = Drawing.Color.Green
                    Case 1
                        l.SubItems(2).Text = "Import completato con errori"
                        l.SubItems(2).ForeColor = Drawing.Color.Yellow
                    Case 2
                        l.SubItems(2).Text = "Import non riuscito: " & err
                        l.SubItems(2).ForeColor = Drawing.Color.Red
                    Case 3
                        l.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                        l.SubItems(2).ForeColor = Drawing.Color.DimGray
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and processes the snapshot list in order, one item at a time.
    ''' </summary>
    Private Sub bwkImport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        For Each i As InformazioniFlusso In e.Argument
            Try
                ' Rows carrying earlier import info or "-" are skipped and keep their current
                ' status text.
                If i.IDImport = "" Then
                    AggiornaImportato(i.Path, i.NomeFile, -1, "Import in corso...")
                    ' Removing before adding keeps exactly one subscription per importer even
                    ' though this runs once per item, so each message is relayed only once.
                    RemoveHandler myDocfaImport.MessaggioImport, AddressOf Me.Import_MessaggioImport
                    RemoveHandler myFMDImport.MessaggioImport, AddressOf Me.Import_MessaggioImport
                    AddHandler myDocfaImport.MessaggioImport, AddressOf Me.Import_MessaggioImport
                    AddHandler myFMDImport.MessaggioImport, AddressOf Me.Import_MessaggioImport
                    ' Folder and single-file items both go to DocfaImport, which receives the type
                    ' to tell them apart; never-declared-building items go to FMDImport.
                    If i.Tipo = DocfaImport.TipoImport.Cartella Or i.Tipo = DocfaImport.TipoImport.File Then
                        myDocfaImport.EseguiImport(i.Path, i.NomeFile, i.Tipo)
                    ElseIf i.Tipo = DocfaImport.TipoImport.FabbricatiMaiDichiarati Then
                        myFMDImport.EseguiImport(i.Path, i.NomeFile)
                    End If
                    ' Success is reported whenever the call returns without throwing; an item
                    ' whose type matches neither branch also reaches this line.
                    AggiornaImportato(i.Path, i.NomeFile, 0, "")
                End If
            Catch ex As Exception
                AggiornaImportato(i.Path, i.NomeFile, 2, ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Handler for both importers' progress events; it may run on the worker thread, which
    ''' AggiornaImportato handles by marshalling.
    ''' </summary>
    Public Sub Import_MessaggioImport(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)
        AggiornaImportato(path, fileNameParteIniziale, -1, "Import in corso: " & messaggio)
    End Sub

    ''' <summary>
    ''' Re-enables everything disabled at start except btnAvviaImport, which stays disabled until
    ''' the next add clears the list.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        Me.ProgressBar1.Style = ProgressBarStyle.Blocks
        Me.btnAggiungiDocfa.Enabled = True
        Me.btnAggiungiVecchi.Enabled = True
        Me.btnAggiungiFabbricatoMaiDichiarato.Enabled = True
        Me.btnRimuovi.Enabled = True
        Me.btnChiudi.Enabled = True
        importInCorso = False
        ' Shown whatever the per-item outcomes were, since DoWork catches each item's exception
        ' itself.
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancels every kind of close while an import runs, including the window's close box, which
    ''' the disabled close button alone would not block.
    ''' </summary>
    Private Sub frmImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If importInCorso Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A folder row gets an empty name and type Cartella; unlike file rows, no pre-check runs, so
    ''' it is always added as importable.
    ''' </summary>
    Private Sub btnAggiungiVecchi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiVecchi.Click
        Select Case flddlgVecchiePlanimetrie.ShowDialog()
            Case Windows.Forms.DialogResult.OK
                Dim path As String = flddlgVecchiePlanimetrie.SelectedPath
                If Not Me.btnAvviaImport.Enabled Then
                    Me.lstFileImport.Items.Clear()
                    Me.btnAvviaImport.Enabled = True
                End If
                ' The same folder is added only once, as checked by ControllaSeCartellaPresente.
                If Not Me.ControllaSeCartellaPresente(path) Then
                    Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {"", path, "Non importato", "", DocfaImport.TipoImport.Cartella}))
                    lstItm.UseItemStyleForSubItems = False
                    lstItm.SubItems(2).ForeColor = System.Drawing.Color.Blue
                    lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                    lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                    lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same flow as the first add handler but checks files through FMDImport and tags rows as
    ''' FabbricatiMaiDichiarati, so DoWork sends them to FMDImport.
    ''' </summary>
    Private Sub btnAggiungiFabbricatoMaiDichiarato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiFabbricatoMaiDichiarato.Click
        Select Case fdlgFMD.ShowDialog()
            Case Windows.Forms.DialogResult.OK
                Dim path As String = System.IO.Path.GetDirectoryName(fdlgFMD.FileNames(0))
                Dim fileToImport() As String = fdlgFMD.FileNames
                If Not Me.btnAvviaImport.Enabled Then
                    Me.lstFileImport.Items.Clear()
                    Me.btnAvviaImport.Enabled = True
                End If
                fileToImport = myFMDImport.NomiFileImportDistinti(fileToImport)
                Dim msgStoric As String = String.Empty
                For Each f In fileToImport
                    If Not ControllaSeFilePresente(f) Then
                        ' Unlike the DocfaImport check, no error text comes back, so the
                        ' non-importable status below carries no detail.
                        Select Case myFMDImport.ControllaFile(msgStoric, f, path)
                            Case FMDImport.StatoControllo.Importato
                                'file già importato
                                Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "File già importato, impossibile importare", msgStoric, DocfaImport.TipoImport.FabbricatiMaiDichiarati}))
                                lstItm.UseItemStyleForSubItems = False
                                lstItm.SubItems(2).ForeColor = System.Drawing.Color.Orange
                                lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                            Case FMDImport.StatoControllo.Ok
                                Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "Non importato", "", DocfaImport.TipoImport.FabbricatiMaiDichiarati}))
                                lstItm.UseItemStyleForSubItems = False
                                lstItm.SubItems(2).ForeColor = System.Drawing.Color.Blue
                                lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                            Case FMDImport.StatoControllo.FileNonImportabile
                                Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "Impossibile importare il file", "-", DocfaImport.TipoImport.FabbricatiMaiDichiarati}))
                                lstItm.UseItemStyleForSubItems = False
                                lstItm.SubItems(2).ForeColor = System.Drawing.Color.Red
                                lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                            Case FMDImport.StatoControllo.FileMancanti
                                Dim lstItm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {f, path, "Impossibile caricare i dati: non sono presenti tutti i file .ZIP, verificare che ci siano tutti e 3 i tipi di file.", "-", DocfaImport.TipoImport.FabbricatiMaiDichiarati}))
                                lstItm.UseItemStyleForSubItems = False
                                lstItm.SubItems(2).ForeColor = System.Drawing.Color.Red
                                lstItm.SubItems(0).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(1).Font = New Font(lstItm.Font, FontStyle.Bold)
                                lstItm.SubItems(2).Font = New Font(lstItm.Font, FontStyle.Bold)
                        End Select
                    End If
                Next
        End Select
    End Sub

    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
