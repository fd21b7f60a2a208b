' Lets the user choose an output file and runs a contract verification on a background worker
' while the form stays responsive. Starting the run validates the file name, locks the inputs and
' passes a two-element array (the checkbox state and the file path) to the worker. The worker
' calls the elaboration object and returns a {success, message} array instead of throwing. The
' completion handler unlocks the inputs, resets the progress display and reports a cancel, a
' success or the error. Progress events from the elaboration are marshalled to the UI thread
' before they update the bar and labels.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class frmEnterpriseReport22

    ''' <summary>
    ''' Declared WithEvents so its progress event can be handled below; the same instance serves
    ''' every run, so its cancel flag and counters are read after each run ends.
    ''' </summary>
    Private WithEvents myElab As Report22VerificaContrattiLocazioneGestionaleICI = New Report22VerificaContrattiLocazioneGestionaleICI

    Private Sub frmEnterpriseReport22_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
    End Sub

    Private Sub frmEnterpriseReport22_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while the worker runs, so the form is never disposed while progress
        ' callbacks still target its controls.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub
    

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Only asks the elaboration to stop; the worker finishes once the verification method
            ' returns, and the completion handler then reports the cancel.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Public Function ControllaParametri() As Boolean

        ' A path made only of spaces counts as empty.
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then
            ' Swapping Start for Cancel and disabling the inputs stops a second run while the
            ' worker is busy.
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            chkAbitazioniNonPrincipali.Enabled = False

            bckElaborazione.RunWorkerAsync(New Object() {chkAbitazioniNonPrincipali.Checked, txtNomeFile.Text})

        End If
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try

            ' Argument order must match the array built in the start handler: index 0 is the
            ' checkbox flag, index 1 is the file path.
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1))
            e.Result = New Object() {True, ""}


        Catch ex As Exception
            ' The exception is caught here so the completion handler always receives a result
            ' array it can index.
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        chkAbitazioniNonPrincipali.Enabled = True
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A cancelled run still returns True, so the elaboration's cancel flag decides whether it
        ' was cancelled or finished.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.NumeroRecordElaborare & " dichiarazioni ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        If Me.InvokeRequired Then
            ' Calls this same handler again on the UI thread, where the control updates in the
            ' Else branch run.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value, because a ProgressBar rejects a Value greater than its
            ' current Maximum.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare

            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso record " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", con " & myElab.NumeroErrori.ToString & " errori "
            ' For example, 25 of 200 records gives 25 / 200 * 100 = 12.5, shown as "12.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(CDbl(myElab.ProgressoCorrente) / CDbl(myElab.NumeroRecordElaborare) * 100, 2))
        End If

    End Sub

   
End Class
