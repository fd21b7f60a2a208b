''' <summary>
''' A form that rebuilds the residents' history for a year typed by the user, running the generation
''' service on a BackgroundWorker so the window stays responsive. Load opens the Enterprise database
''' connection and wires the service's progress callback. The start button validates the year and
''' hands its text to the worker, which converts it and calls Start. Progress calls update the bar
''' and label through EseguiThreadForm. Completion shows the outcome from the worker error or the
''' service flags and restores the controls. Closing is refused while the worker runs.
''' </summary>
Public Class frmAnagrafeResidentiAttualeGeneraStorico

    ''' <summary>
    ''' One service instance serves every run; its OperationCanceled and OperationAbortedByException
    ''' flags are read after each run to describe that run.
    ''' </summary>
    Private myGenServ As New GALLAREX.Model.Base.AnagrafeResidenti.Services.AnagrafeStoricoGeneratorService()

    Private Sub frmAnagrafeResidentiAttualeGeneraStorico_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        myGenServ.ProgressMessage = AddressOf myGenServ_ProgressMessage
    End Sub

    Private Sub btnAvviaGenerazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaGenerazione.Click
        ' Blank input gets its own message; text that is present but not numeric is caught by the
        ' next check.
        If String.IsNullOrWhiteSpace(Me.txtAnnoGenerazione.Text) Then
            MessageBox.Show("Inserire un anno di generazione valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtAnnoGenerazione.Focus()
            Exit Sub
        End If
        ' Only text accepted by isLong reaches the worker; no range check on the year is made
        ' here, so a value such as 1 passes.
        If Not isLong(txtAnnoGenerazione.Text, False) Then
            MessageBox.Show("Anno di generazione non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtAnnoGenerazione.Focus()
            Exit Sub
        End If


        ' Start and cancel share one spot, so only one shows; the year box stays disabled while
        ' DoWork uses the validated year passed to it.
        Me.btnCancel.Visible = True
        Me.btnAvviaGenerazione.Visible = False
        Me.txtAnnoGenerazione.Enabled = False
        ' Hiding the start button keeps RunWorkerAsync from being called while the worker is
        ' already busy, which would throw.
        Me.bckSync.RunWorkerAsync(Me.txtAnnoGenerazione.Text)
    End Sub

    Private Sub bckSync_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckSync.DoWork
        ' An exception thrown by Start surfaces as e.Error in RunWorkerCompleted, not here.
        myGenServ.Start(cnInt(CStr(e.Argument)))
    End Sub

    Private Sub bckSync_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSync.RunWorkerCompleted
        ' An exception escaping the worker is shown first. Cancel is checked before the exception
        ' flag, so a canceled run reports only the cancel.
        If e.Error IsNot Nothing Then
            MessageBox.Show(String.Format("Si è verificato un errore durante l'elaborazione: {0}", e.Error.Message), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf myGenServ.OperationCanceled Then
            MessageBox.Show("Operazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf myGenServ.OperationAbortedByException Then
            MessageBox.Show(String.Format("Si è verificato un errore durante l'elaborazione: {0}", myGenServ.OperationException.Message), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Operazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Runs after every outcome, reversing the changes made when the run started.
        Me.btnCancel.Visible = False
        Me.btnAvviaGenerazione.Visible = True
        Me.txtAnnoGenerazione.Enabled = True
    End Sub

    Private Sub frmAnagrafeResidentiAttualeGeneraStorico_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The user must cancel and wait for completion before the window can close.
        If Me.bckSync.IsBusy Then
            MessageBox.Show("Operazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Only the service is signalled; the worker itself is never cancelled, so completion still
        ' arrives and the service's OperationCanceled flag selects the message.
        myGenServ.Cancel()
    End Sub

    Public Sub myGenServ_ProgressMessage(mess As String, current As Double, max As Double)
        EseguiThreadForm(Me, Sub()
                                 ' Maximum is set before Value so that Value never exceeds the
                                 ' range; current 40 of max 200 shows the bar at 40 and the label
                                 ' "Elaborazione 40 elemento di 200".
                                 ProgressBar1.Maximum = CInt(max)
                                 ProgressBar1.Value = CInt(current)
                                 Me.lblProgress.Text = String.Format("Elaborazione {0} elemento di {1}", current.ToString(), max.ToString())
                             End Sub)

    End Sub


End Class
