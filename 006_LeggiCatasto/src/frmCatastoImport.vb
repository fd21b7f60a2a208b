''' <summary>
''' Import of a SISTER cadastre supply: the chosen files are grouped by their name prefix (one
''' supply per prefix, with its PRM, TIT, FAB, TER and SOG files), each group is checked against
''' the supplies already imported and the importable ones are loaded by Catasto.EseguiImport.
''' </summary>
Public Class frmCatastoImport

    ''' <summary>
    ''' WithEvents lets MessaggioImport, raised during EseguiImport on the worker, update lblStato.
    ''' </summary>
    Private WithEvents impCatasto As New Catasto

    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        Using ofd As New OpenFileDialog
            ofd.Multiselect = True
            ofd.Filter = "Fornitura catasto (*.PRM;*.TIT;*.FAB;*.TER;*.SOG)|*.PRM;*.TIT;*.FAB;*.TER;*.SOG|Tutti i file (*.*)|*.*"
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            AggiungiFiles(ofd.FileNames)
        End Using
    End Sub

    ''' <summary>
    ''' One row per supply prefix with its folder and the result of Catasto.ControllaFile.
    ''' </summary>
    Friend Sub AggiungiFiles(files() As String)
        ' Every chosen file is given the first file's folder, since the open dialog picks from one
        ' folder.
        Dim cartella As String = IO.Path.GetDirectoryName(files(0))
        ' NomiFileImportDistinti reduces the list to distinct prefixes, so choosing the PRM, TIT
        ' and FAB files of one supply adds a single row.
        For Each prefisso As String In impCatasto.NomiFileImportDistinti(files)
            Dim presente As Boolean = False
            For Each it As ListViewItem In lvwFile.Items
                ' The key is prefix plus folder: the same prefix from another folder gets its own
                ' row, and a repeat from the same folder is skipped.
                If it.Text = prefisso AndAlso it.SubItems(1).Text = cartella Then presente = True
            Next
            If presente Then Continue For
            Dim idImport As String = ""
            ' ControllaFile decides the status, and only Ok rows are imported later; Importato
            ' marks a supply already in the database.
            Dim stato As Catasto.StatoControllo = impCatasto.ControllaFile(idImport, prefisso, cartella)
            Dim riga As ListViewItem = lvwFile.Items.Add(prefisso)
            riga.SubItems.Add(cartella)
            Select Case stato
                Case Catasto.StatoControllo.Ok
                    riga.SubItems.Add("Non importato")
                Case Catasto.StatoControllo.Importato
                    riga.SubItems.Add("Fornitura già importata")
                Case Else
                    riga.SubItems.Add("File non importabile")
            End Select
            ' Tag holds the status enum, which btnAvviaImport reads to choose rows and
            ' ProgressChanged rewrites after each import.
            riga.Tag = stato
        Next
    End Sub

    Private Sub btnRimuovi_Click(sender As Object, e As EventArgs) Handles btnRimuovi.Click
        For Each it As ListViewItem In lvwFile.SelectedItems
            lvwFile.Items.Remove(it)
        Next
    End Sub

    Private Sub btnAvviaImport_Click(sender As Object, e As EventArgs) Handles btnAvviaImport.Click
        Dim daImportare As New List(Of ListViewItem)
        For Each it As ListViewItem In lvwFile.Items
            ' Rows marked Importato or FileNonImportabile are skipped, including rows that failed
            ' in an earlier run, so pressing start again retries nothing.
            If CType(it.Tag, Catasto.StatoControllo) = Catasto.StatoControllo.Ok Then daImportare.Add(it)
        Next
        If daImportare.Count = 0 Then
            MessageBox.Show("Nessuna fornitura da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The buttons stay disabled until RunWorkerCompleted, so rows cannot be added, removed or
        ' started again while the import runs.
        btnAggiungi.Enabled = False
        btnRimuovi.Enabled = False
        btnAvviaImport.Enabled = False
        ' The worker receives plain {folder, prefix} pairs, not the ListViewItems, so it never
        ' reads the control.
        bckImport.RunWorkerAsync(daImportare.Select(Function(x) New String() {x.SubItems(1).Text, x.Text}).ToList)
    End Sub

    Private Sub bckImport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        For Each f As String() In CType(e.Argument, List(Of String()))
            ' Each supply has its own Try, so one failing supply is reported on its row and the
            ' loop goes on with the next.
            Try
                impCatasto.EseguiImport(f(0), f(1))
                ' The percentage is always 0; the folder, prefix and outcome text are carried in
                ' UserState.
                bckImport.ReportProgress(0, New String() {f(0), f(1), "Importato"})
            Catch ex As Exception
                bckImport.ReportProgress(0, New String() {f(0), f(1), "Errore: " & ex.Message})
            End Try
        Next
    End Sub

    Private Sub bckImport_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bckImport.ProgressChanged
        Dim r As String() = CType(e.UserState, String())
        For Each it As ListViewItem In lvwFile.Items
            ' The row is found again by folder and prefix, the same key that AggiungiFiles uses to
            ' avoid duplicates.
            If it.SubItems(1).Text = r(0) AndAlso it.Text = r(1) Then
                it.SubItems(2).Text = r(2)
                ' Only the exact text "Importato" counts as success; any "Errore: ..." text marks
                ' the row FileNonImportabile, so it is excluded next time.
                it.Tag = If(r(2) = "Importato", Catasto.StatoControllo.Importato, Catasto.StatoControllo.FileNonImportabile)
                it.ForeColor = If(r(2) = "Importato", Color.Green, Color.Red)
            End If
        Next
    End Sub

    Private Sub bckImport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        ' This message is shown even when some supplies failed; the result of each supply is on
        ' its row.
        lblStato.Text = "Importazione terminata"
        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnAvviaImport.Enabled = True
    End Sub

    Private Sub impCatasto_MessaggioImport(messaggio As String, fileNameParteIniziale As String, path As String) Handles impCatasto.MessaggioImport
        ' The event can come from the worker thread, so the label is set through
        ' Fn.EseguiThreadForm; the path argument is not used.
        Fn.EseguiThreadForm(Me, Sub() lblStato.Text = fileNameParteIniziale & ": " & messaggio)
    End Sub

    Private Sub frmCatastoImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the import runs, so the worker is not left working on a closed
        ' form.
        If bckImport.IsBusy Then
            MessageBox.Show("Importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

End Class
