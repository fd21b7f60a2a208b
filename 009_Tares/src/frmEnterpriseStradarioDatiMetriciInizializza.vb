''' <summary>
''' Runs three operations on one shared Stradario instance after the user confirms each.
''' Regeneration and identifier association run synchronously on the UI thread. The similarity check
''' runs on a BackgroundWorker, and the form relays Stradario's progress events from that worker to
''' a progress bar. While the check runs, both other group boxes stay disabled until the completion
''' handler turns them back on.
''' </summary>
Public Class frmEnterpriseStradarioDatiMetriciInizializza
    ''' <summary>
    ''' WithEvents lets the Handles clause on the progress handler subscribe to this instance's
    ''' event.
    ''' </summary>
    WithEvents myStr As Stradario = New Stradario

    Private Sub frmEnterpriseStradarioCatastoInizializza_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnDatiMetriciAvviaGenerazione_Click(sender As Object, e As EventArgs) Handles btnDatiMetriciAvviaGenerazione.Click
        ' Deleting the current data takes two confirmations; any answer other than No proceeds.
        If MessageBox.Show("Avviando la generazione verrà completamente eliminato lo stradario corrente, si è sicuri di voler proseguire?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            If MessageBox.Show("Eliminare e rigenerare lo stradario?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
                Try
                    ' This runs on the UI thread, so the form is unresponsive until it returns,
                    ' and any exception is shown as a message.
                    myStr.DatiMetriciGeneraStradario()
                    MessageBox.Show("Operazione completata", "Completo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub btnDatiMetriciVerificaSomiglianze_Click(sender As Object, e As EventArgs) Handles btnDatiMetriciVerificaSomiglianze.Click
        ' Calling RunWorkerAsync while the worker is busy throws, so a second click during a check
        ' does nothing.
        If bckDatiMetriciControllaSomiglianze.IsBusy Then Return
        If MessageBox.Show("Avviando la procedura, l'operazione potrebbe durare alcuni minuti e non sarà possibili interromperla. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' Disabling the other groups keeps regeneration or association from starting on myStr
            ' while the worker is using it.
            gbxAvviaCreazioneStradario.Enabled = False
            gbxAssociazioneIdentificativi.Enabled = False
            bckDatiMetriciControllaSomiglianze.RunWorkerAsync()
        End If
    End Sub

    Private Sub bckDatiMetriciControllaSomiglianze_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckDatiMetriciControllaSomiglianze.DoWork
        ' This runs on the worker thread, and an exception here reaches RunWorkerCompleted as
        ' e.Error.
        myStr.DatiMetriciVerificaSomiglianze()
    End Sub

    Public Sub myStr_DatiMetriciVerificaSomiglianze_Progresso(ByVal corrente As Integer, ByVal numEle As Integer) Handles myStr.DatiMetriciVerificaSomiglianze_Progresso
        ' The event is raised on the worker thread, so Invoke calls this method again with the
        ' same arguments on the UI thread.
        If InvokeRequired Then
            Invoke(New Stradario.DatiMetriciVerificaSomiglianze_Progresso_Delego(AddressOf myStr_DatiMetriciVerificaSomiglianze_Progresso), New Object() {corrente, numEle})
        Else
            ' Maximum is set before Value, so for example corrente 5 of numEle 10 fits the range.
            pbarCalcoloStradeSimili.Maximum = numEle
            pbarCalcoloStradeSimili.Value = corrente
        End If
    End Sub

    Private Sub bckDatiMetriciControllaSomiglianze_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckDatiMetriciControllaSomiglianze.RunWorkerCompleted
        ' Both groups are re-enabled whether the check succeeded or failed.
        gbxAvviaCreazioneStradario.Enabled = True
        gbxAssociazioneIdentificativi.Enabled = True
        If e.Error IsNot Nothing Then
            MessageBox.Show("Errore durante l'esecuzione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Operazione completata", "Completo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnDatiMetriciStradarioAssociaIdentificativi_Click(sender As Object, e As EventArgs) Handles btnDatiMetriciStradarioAssociaIdentificativi.Click
        If MessageBox.Show("Avviando la procedura, l'operazione potrebbe durare alcuni minuti e non sarà possibili interromperla. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            Try
                ' This runs synchronously and reports no progress.
                myStr.DatiMetriciInizializzaIdentificativi()
                MessageBox.Show("Operazione completata", "Completo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
End Class
