''' <summary>
''' Runs the street-register metric finalization on a background worker after the user confirms,
''' shows its progress in a progress bar, and shows any error once the worker finishes. Progress
''' events come from the worker thread and are moved onto the UI thread before the bar is updated.
''' </summary>
Public Class frmEnterpriseStradarioDatiMetriciFinalizza

    Private WithEvents myStr As New Stradario

    Private Sub btnDatiMetriciVerificaSomiglianze_Click(sender As Object, e As EventArgs) Handles btnDatiMetriciAvviaFinalizzazione.Click
        ' A second RunWorkerAsync while the worker is busy would throw, so repeated clicks are
        ' ignored.
        If bckDatiMetriciFinalizzaStradario.IsBusy Then Exit Sub
        If MessageBox.Show("Avviando la procedura, l'operazione potrebbe durare alcuni minuti e non sarà possibili interromperla. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        bckDatiMetriciFinalizzaStradario.RunWorkerAsync()
    End Sub

    Private Sub bckDatiMetriciFinalizzaStradario_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckDatiMetriciFinalizzaStradario.DoWork
        ' Any exception thrown here is handed to RunWorkerCompleted in e.Error.
        Call myStr.DatiMetriciStradarioFinalizza()
    End Sub

    Public Sub myStr_DatiMetriciFinalizzazioneStradario_Progresso(corrente As Integer, numEle As Integer) Handles myStr.DatiMetriciFinalizzazioneStradario_Progresso
        If Me.InvokeRequired Then
            ' Invoke runs this same handler again, synchronously, on the UI thread.
            Me.Invoke(New Stradario.DatiMetriciFinalizzazioneStradario_Progresso_Delego(AddressOf myStr_DatiMetriciFinalizzazioneStradario_Progresso), corrente, numEle)
        Else
            ' Maximum is set before Value so that Value stays in range. For example, 50 of 200
            ' fills a quarter of the bar.
            pbarFinalizzazione.Maximum = numEle
            pbarFinalizzazione.Value = corrente
        End If
    End Sub

    Private Sub bckDatiMetriciFinalizzaStradario_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckDatiMetriciFinalizzaStradario.RunWorkerCompleted
        ' Nothing is shown when the run succeeds.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
