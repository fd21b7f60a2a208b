''' <summary>
''' Import of the ghost buildings with presumed income: a ';' text file with a header line; the PDF notices in the same folder are archived with it.
''' </summary>
Public Class frmImmobiliFantasmaImport

    Private WithEvents impFlusso As New ImmobiliFantasma

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        ' Using disposes the dialog on exit. The path is copied into txtFile only on OK, so
        ' cancelling keeps the previous choice.
        Using ofd As New OpenFileDialog
            ofd.Filter = "File di testo (*.csv;*.txt)|*.csv;*.txt|Tutti i file (*.*)|*.*"
            If ofd.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = ofd.FileName
        End Using
    End Sub

    Private Sub btnAvviaImport_Click(sender As Object, e As EventArgs) Handles btnAvviaImport.Click
        If Not IO.File.Exists(txtFile.Text) Then
            MessageBox.Show("Selezionare il file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim idImport As String = ""
        ' A status other than Ok stops here, before the buttons are disabled, so the form stays
        ' usable for another choice.
        If impFlusso.ControllaFile(idImport, txtFile.Text, IO.Path.GetDirectoryName(txtFile.Text)) <> ImmobiliFantasma.StatoControllo.Ok Then
            MessageBox.Show("File non importabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        btnSfoglia.Enabled = False
        btnAvviaImport.Enabled = False
        ' The path goes in as the worker argument, so DoWork never reads txtFile off the UI
        ' thread. The disabled buttons stop a second RunWorkerAsync while the worker is busy.
        bckImport.RunWorkerAsync(txtFile.Text)
    End Sub

    Private Sub bckImport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Dim file As String = CStr(e.Argument)
        ' Exceptions are not caught here: BackgroundWorker hands them to RunWorkerCompleted as
        ' e.Error.
        impFlusso.EseguiImport(IO.Path.GetDirectoryName(file), file)
    End Sub

    ''' <summary>
    ''' This runs once DoWork has ended, whether it finished or threw, and the buttons are
    ''' re-enabled in both cases.
    ''' </summary>
    Private Sub bckImport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        btnSfoglia.Enabled = True
        btnAvviaImport.Enabled = True
        If e.Error IsNot Nothing Then
            lblStato.Text = "Importazione terminata con errori"
            MessageBox.Show("Si è verificato il seguente errore durante l'importazione:" & vbCrLf & e.Error.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lblStato.Text = "Importazione completata con successo"
            MessageBox.Show(lblStato.Text, "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub impFlusso_MessaggioImport(messaggio As String, fileNameParteIniziale As String, path As String) Handles impFlusso.MessaggioImport
        ' When raised during EseguiImport this handler can run on the worker thread, so the label
        ' is set through Fn.EseguiThreadForm.
        Fn.EseguiThreadForm(Me, Sub() lblStato.Text = messaggio)
    End Sub

    Private Sub frmImmobiliFantasmaImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If bckImport.IsBusy Then
            MessageBox.Show("Importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Closing is refused while the worker runs, so the import never outlives the form
            ' whose controls it updates.
            e.Cancel = True
        End If
    End Sub

End Class
