' The flow matches the Excel import: an existence check, a confirmation, then a background worker
' that runs ControllaFile and calls EseguiImport only when it returns Ok. EseguiImport receives no
' log path, so success yields only a fixed completion message. Any exception from the import
' reaches the completion handler as e.Error, and its label text states that nothing was changed.
Imports System.IO

''' <summary>
''' Import of a waste-tax roll in the modified L290 layout (fixed width, record codes N0-N9)
''' through TARSUGestionaleImport3. The whole file goes in one transaction: any failing line
''' leaves the previous data in place and is reported. The import runs in the background.
''' </summary>
Public Class frmImportGestionaleTarsu3

    Private Sub btnSfogliaFile_Click(sender As Object, e As EventArgs) Handles btnSfogliaFile.Click
        ' The dialog lists every file. The layout is checked only later, by ControllaFile in
        ' DoWork.
        dlgFile.Filter = "Tutti i file|*.*"
        If dlgFile.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlgFile.FileName
    End Sub

    Private Sub btnAvvia_Click(sender As Object, e As EventArgs) Handles btnAvvia.Click
        If Not File.Exists(txtFile.Text) Then
            MessageBox.Show("Selezionare il file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("I dati del gestionale TARSU già presenti saranno sostituiti. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        ' The button stays disabled until RunWorkerCompleted, so RunWorkerAsync is never called on
        ' a busy worker.
        btnAvvia.Enabled = False
        bckImport.RunWorkerAsync(txtFile.Text)
    End Sub

    Private Sub bckImport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Dim pathFile = CStr(e.Argument)
        Dim import As New TARSUGestionaleImport3
        Dim idImport As String = ""
        ' A rejected file returns without throwing, so it is reported as a message and no import
        ' is attempted.
        If import.ControllaFile(idImport, pathFile) <> TARSUGestionaleImport3.StatoControllo.Ok Then
            e.Result = "Il file non è un flusso importabile."
            Return
        End If
        ' The handler is subscribed after the check, so only messages raised while EseguiImport
        ' runs reach the label.
        AddHandler import.MessaggioImport, AddressOf MostraMessaggio
        import.EseguiImport(pathFile)
        e.Result = "Importazione completata."
    End Sub

    Private Sub MostraMessaggio(messaggio As String, pathFile As String)
        Fn.EseguiThreadForm(Me, Sub() lblMessaggio.Text = messaggio)
    End Sub

    Private Sub bckImport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        btnAvvia.Enabled = True
        If e.Error IsNot Nothing Then
            ' This wording depends on EseguiImport leaving the existing data in place whenever it
            ' throws.
            lblMessaggio.Text = "Importazione interrotta: nessun dato modificato"
            MessageBox.Show("Errore durante l'importazione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lblMessaggio.Text = CStr(e.Result)
        End If
    End Sub

    Private Sub frmImportGestionaleTarsu3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while the worker runs.
        e.Cancel = bckImport.IsBusy
    End Sub

End Class
