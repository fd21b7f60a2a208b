' Gathers a year, a second year, two list selections and an output file path, then runs the myElab
' verification on a BackgroundWorker so the form stays responsive. Starting a run locks the
' inputs, and the completion handler unlocks them and resets the progress display. Progress events
' from myElab arrive on the worker thread and are passed to the UI thread before any control is
' touched. Cancelling calls myElab.Annulla, and the completion handler checks
' ElaborazioneAnnullata to tell a cancelled run from a finished one.
Imports System.ComponentModel

Public Class frmEnterpriseReport23

    Private WithEvents myElab As New Report23VerificaContrattiLocazioneUtenze

    Private Sub frmEnterpriseReport23_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both connections are set up when the form loads, so they exist before any run can start.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
    End Sub

    Private Sub frmEnterpriseReport23_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling the close keeps the form and its controls alive while the worker may
            ' still raise progress and completion events against them.
            e.Cancel = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Annulla only asks myElab to stop, so the label keeps showing this message until the
            ' completion handler clears it.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Public Function ControllaParametri() As Boolean

        If txtPVAnno.Text.Trim = "" Then
            MessageBox.Show("Impostare l'anno da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        End If

        ' The year must be non-blank and also pass isLong; either failure puts focus back on the
        ' year box.
        If isLong(txtPVAnno.Text) = False Then
            MessageBox.Show("L'anno da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        End If

        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If ControllaParametri() Then
            ' Avvio l'elaborazione
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtPVAnno.Enabled = False
            txtPVAnnoAnagrafe.Enabled = False
            cmbTipoUtenza.Enabled = False
            cmbTipoSoggetto.Enabled = False

            ' The control values are read here, on the UI thread, and packed into one array whose
            ' order (year, subject index, utility index, second year, file name) must match the
            ' e.Argument indices used in DoWork.
            bckElaborazione.RunWorkerAsync(New Object() {txtPVAnno.Text, cmbTipoSoggetto.SelectedIndex, cmbTipoUtenza.SelectedIndex, txtPVAnnoAnagrafe.Text, txtNomeFile.Text})
        End If

    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Any exception is caught and turned into a {False, message} result, so the completion
            ' handler reads e.Result rather than e.Error, and the result array always has two
            ' items.
            myElab.AvviaVerificaEvasione(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        cmbTipoSoggetto.Enabled = True
        cmbTipoUtenza.Enabled = True
        btnSalvaNome.Enabled = True
        txtPVAnno.Enabled = True
        txtPVAnnoAnagrafe.Enabled = True

        ' The path is cleared after every run, so ControllaParametri rejects the next start until
        ' a new file is chosen.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A True flag also covers a cancelled run, so ElaborazioneAnnullata is what separates the
        ' cancelled case from the success summary.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata = True Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                                " - Verificate " & myElab.NumeroRecordElaborare & " utenze " & " - Esportati " & myElab.NumeroUtenzeNonDenunce & " verifiche " & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If InvokeRequired Then
            ' On the worker thread, Invoke runs this same handler again on the UI thread, where
            ' the Else branch updates the controls.
            Invoke(New GALLAREX.Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so that the new count is never above the old Maximum,
            ' which the ProgressBar would reject.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso del dell'utenza " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", riscontrati " & myElab.NumeroUtenzeNonDenunce.ToString & " utenze senza contratto con " & myElab.NumeroErrori.ToString & " errori "
            ' Worked example: with 37 records done out of 200, 37 / 200 * 100 rounds to 18.5 and
            ' the label shows "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(CDbl(myElab.ProgressoCorrente) / CDbl(myElab.NumeroRecordElaborare) * 100, 2))
        End If
    End Sub

End Class
