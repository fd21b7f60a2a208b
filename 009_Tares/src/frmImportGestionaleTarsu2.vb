' After a file-existence check and a confirmation, the workbook path goes to the background
' worker. The worker first runs ControllaFile and imports only when it returns Ok. A file that
' fails the check ends the work normally with a message as its result, so it appears in the label
' rather than in an error box. On success, EseguiImport is given a log path built from the
' workbook name, and the message naming that log reaches the label through the completion handler.
Imports System.IO

''' <summary>
''' Import of the waste-tax management data from a single Excel workbook through
''' TARSUGestionaleImport2. The rows that cannot be imported are listed in a log next to the
''' workbook. The import runs in the background.
''' </summary>
Public Class frmImportGestionaleTarsu2

    Private Sub btnSfogliaFile_Click(sender As Object, e As EventArgs) Handles btnSfogliaFile.Click
        dlgFile.Filter = "Fogli Excel|*.xls;*.xlsx|Tutti i file|*.*"
        If dlgFile.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlgFile.FileName
    End Sub

    Private Sub btnAvvia_Click(sender As Object, e As EventArgs) Handles btnAvvia.Click
        If Not File.Exists(txtFile.Text) Then
            MessageBox.Show("Selezionare il file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("I dati del gestionale TARSU già presenti saranno sostituiti. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        btnAvvia.Enabled = False
        bckImport.RunWorkerAsync(txtFile.Text)
    End Sub

    Private Sub bckImport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Dim pathFile = CStr(e.Argument)
        Dim import As New TARSUGestionaleImport2
        ' idImport is passed to ControllaFile but is not read afterwards.
        Dim idImport As String = ""
        If import.ControllaFile(idImport, pathFile) <> TARSUGestionaleImport2.StatoControllo.Ok Then
            e.Result = "Il file non è un flusso importabile."
            ' Returning here sets no error, so RunWorkerCompleted shows this text as an ordinary
            ' result.
            Return
        End If
        ' The handler is attached only after the check, so messages raised during ControllaFile
        ' don't reach the label.
        AddHandler import.MessaggioImport, AddressOf MostraMessaggio
        ' For example, dati\ruolo.xlsx gives dati\ruolo_errori.log, in the same folder.
        Dim fileLog = Path.Combine(Path.GetDirectoryName(pathFile), Path.GetFileNameWithoutExtension(pathFile) & "_errori.log")
        import.EseguiImport(pathFile, fileLog)
        e.Result = "Importazione completata." & vbCrLf & "Le righe non importate sono elencate nel file " & fileLog
    End Sub

    ''' <summary>
    ''' pathFile is part of the event signature and is not used here.
    ''' </summary>
    Private Sub MostraMessaggio(messaggio As String, pathFile As String)
        Fn.EseguiThreadForm(Me, Sub() lblMessaggio.Text = messaggio)
    End Sub

    Private Sub bckImport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        btnAvvia.Enabled = True
        ' e.Error is tested before e.Result, because reading the result of a failed worker throws.
        If e.Error IsNot Nothing Then
            lblMessaggio.Text = "Importazione interrotta"
            MessageBox.Show("Errore durante l'importazione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lblMessaggio.Text = CStr(e.Result)
        End If
    End Sub

    Private Sub frmImportGestionaleTarsu2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = bckImport.IsBusy
    End Sub

End Class
