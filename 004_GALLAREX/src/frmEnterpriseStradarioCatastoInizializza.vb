' Windows Forms dialog that runs three street-directory operations on the single Stradario held in
' myStr. Generation and identifier association run synchronously on the UI thread behind
' confirmation prompts, with errors shown in message boxes. The similarity check runs on a
' BackgroundWorker. While it runs, both group boxes stay disabled. Its progress events are
' marshalled back to the UI thread to drive the progress bar.
Imports GALLAREX.Model.Enterprise.BancheDati

Public Class frmEnterpriseStradarioCatastoInizializza

    Private Sub frmEnterpriseStradarioCatastoInizializza_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Both confirmations must be answered Yes; either No exits. Generation blocks the form until
    ''' it returns, and any exception is reported rather than propagated.
    ''' </summary>
    Private Sub btnCatastoSisterAvviaGenerazione_Click(sender As Object, e As EventArgs) Handles btnCatastoSisterAvviaGenerazione.Click

        ' Richiede conferma all'utente
        If MessageBox.Show("Avviando la generazione verrà completamente eliminato lo stradario corrente, si è sicuri di voler proseguire?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Richiede CONFERMA all'utente
        If MessageBox.Show("Eliminare e rigenerare lo stradario?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Try
            myStr.CatastoSisterGeneraStradario()
            MessageBox.Show("Operazione completata", "Completo", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCatastoVerificaSomiglianze_Click(sender As Object, e As EventArgs) Handles btnCatastoVerificaSomiglianze.Click

        ' RunWorkerAsync throws if the worker is already running, so a second click during the
        ' check is ignored here.
        If bckCatastoControllaSomiglianze.IsBusy Then Exit Sub
        If MessageBox.Show("Avviando la procedura, l'operazione potrebbe durare alcuni minuti e non sarà possibili interromperla. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Disabilita gli altri controlli di scelta
        gbxAvviaCreazioneStradario.Enabled = False
        gbxAssociazioneIdentificativi.Enabled = False

        ' Avvia elaborazione NON sincrona del controllo delle somiglianze
        bckCatastoControllaSomiglianze.RunWorkerAsync()

    End Sub

    Private Sub bckCatastoControllaSomiglianze_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckCatastoControllaSomiglianze.DoWork

        ' Runs on a worker thread with no Try: an exception here is captured by the
        ' BackgroundWorker and arrives as e.Error in RunWorkerCompleted.
        myStr.CatastoSisterVerificaSomiglianze()

    End Sub

    ''' <summary>
    ''' Non causa un errore cross thread, grazie al controllo
    ''' </summary>
    ''' <param name="corrente"></param>
    ''' <param name="numEle"></param>
    ''' <remarks></remarks>
    Public Sub myStr_CatastoVerificaSomiglianze_Progresso(corrente As Integer, numEle As Integer) Handles myStr.CatastoVerificaSomiglianze_Progresso

        ' The event is raised during DoWork on the worker thread, so this re-calls the same method
        ' on the UI thread, where the Else branch updates the bar; Invoke waits until that update
        ' finishes.
        If Me.InvokeRequired Then
            ' Esegue via delegato il metodo con 2 parametri interi
            Me.Invoke(New Stradario.CatastoVerificaSomiglianze_Progresso_Delego(AddressOf myStr_CatastoVerificaSomiglianze_Progresso), corrente, numEle)
        Else
            ' Maximum is set before Value so Value is checked against the new range, e.g. corrente
            ' 40 with numEle 100 shows 40%; corrente must stay between the bar's Minimum and
            ' numEle.
            pbarCalcoloStradeSimili.Maximum = numEle
            pbarCalcoloStradeSimili.Value = corrente
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, re-enabling controls whether or not it failed.
    ''' </summary>
    Private Sub bckCatastoControllaSomiglianze_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckCatastoControllaSomiglianze.RunWorkerCompleted

        ' Abilita i controlli per l'avvio della generazione dello stradario
        gbxAvviaCreazioneStradario.Enabled = True
        gbxAssociazioneIdentificativi.Enabled = True

        If e.Error IsNot Nothing Then
            MessageBox.Show("Errore durante l'esecuzione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Only one confirmation; the association runs synchronously and blocks the form until done.
    ''' </summary>
    Private Sub btnCatastoSisterStradarioAssociaIdentificativi_Click(sender As Object, e As EventArgs) Handles btnCatastoSisterStradarioAssociaIdentificativi.Click

        ' Richiede conferma all'utente
        If MessageBox.Show("Avviando la procedura, l'operazione potrebbe durare alcuni minuti e non sarà possibili interromperla. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Try
            myStr.CatastoSisterStradarioInizializzaIdentificativi()
            MessageBox.Show("Operazione completata", "Completo", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' WithEvents lets the Handles clause above receive progress events from this one instance,
    ''' created with the form and used by all three operations.
    ''' </summary>
    Private WithEvents myStr As New Stradario

End Class
