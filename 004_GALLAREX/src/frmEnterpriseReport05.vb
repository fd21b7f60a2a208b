' Runs a check over records in the background and writes its output to a user-chosen file. The
' user enters a year, two letter bounds, a text filter, a file path and a checkbox option. After
' validation, these values go to a BackgroundWorker that calls
' myElab.AvviaVerificaAgevolazioniComodato. Progress events from myElab are marshalled onto the UI
' thread to update the bar and labels. On completion the controls are restored and the outcome is
' reported from myElab's counters and cancel flag.
Imports GALLAREX.Report05ControlloComodatoUso
Imports Orm.Data
Public Class frmEnterpriseReport05

    ''' <summary>
    ''' WithEvents routes AvanzamentoElaborazione to the progress handler. The same instance serves
    ''' every run, so its counters and ElaborazioneAnnullata are read after the worker finishes.
    ''' </summary>
    Private WithEvents myElab As New Report05ControlloComodatoUso

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Annulla only makes a request. The worker keeps going until myElab stops, and the
            ' completion handler then checks ElaborazioneAnnullata to tell cancellation from
            ' success.
            Me.myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Public Function ControllaParametri() As Boolean
        ' An empty year is allowed. Any other value must parse as a whole number of at least 1900,
        ' so "1899" or "20a" is rejected and the field gets focus.
        If txtPVAnnoVerifica.Text.Trim <> "" And (isLong(txtPVAnnoVerifica.Text, False) = False OrElse cnInt(txtPVAnnoVerifica.Text) < 1900) Then
            MessageBox.Show("Anno di verifica non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoVerifica.Focus()
            Return False
        End If
        ' The output path is required. It is checked after the year, so the first invalid field is
        ' the one that receives focus.
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() = True Then
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False

            txtPVAnnoVerifica.Enabled = False
            txtPVLetteraDa.Enabled = False
            txtPVLetteraA.Enabled = False
            txtPVCodiceFiscale.Enabled = False

            ' The array order must match the indices read in DoWork: 0 year, 1 and 2 letter
            ' bounds, 3 filter, 4 file path, 5 checkbox. Values are read here on the UI thread
            ' because the worker must not touch the controls.
            Me.bckElaborazione.RunWorkerAsync(New Object() {txtPVAnnoVerifica.Text, txtPVLetteraDa.Text, txtPVLetteraA.Text, txtPVCodiceFiscale.Text, txtNomeFile.Text, chkFiltroCodiceFiscaleComodatario.Checked})

        End If
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        ' Any exception becomes {False, message} instead of escaping, so the completion handler
        ' can always read e.Result. A normal return gives {True, ""}.
        Try
            Me.myElab.AvviaVerificaAgevolazioniComodato(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtPVAnnoVerifica.Enabled = True
        txtPVLetteraDa.Enabled = True
        txtPVLetteraA.Enabled = True
        txtPVCodiceFiscale.Enabled = True

        ' Clearing the path forces a new file choice before the next run, because
        ' ControllaParametri rejects an empty path.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A cancelled run also yields True because Annulla does not throw, so the flag decides
        ' which message appears.
        If e.Result(0) Then
            If Me.myElab.ElaborazioneAnnullata = True Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & Me.myElab.NumeroRecordElaborare & " agevolazioni " & " - Generati " & Me.myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' The event is raised on the worker thread. Invoke re-enters this method on the UI thread
        ' and blocks the worker until the controls are updated.
        If Me.InvokeRequired Then
            Dim d As New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione)
            Me.Invoke(d)
        Else
            Me.pbxStatoElaborazione.Maximum = Me.myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = Me.myElab.ProgressoCorrente

            lblMessaggio.Text = "Analisi in corso dell'agevolzione " & Me.myElab.ProgressoCorrente.ToString & " di " & Me.myElab.NumeroRecordElaborare.ToString & " con " & Me.myElab.NumeroErrori.ToString & " errori "
            ' The percentage is current count over total, times 100, rounded to two places. For
            ' example, 37 of 200 gives "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((Me.myElab.ProgressoCorrente) / (Me.myElab.NumeroRecordElaborare) * 100, 2))
        End If
    End Sub

    Private Sub frmEnterpriseReport1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both database connections are set up on load, before any run can start.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while the worker is busy, since it still calls myElab and marshals
        ' progress updates onto this form.
        If Me.bckElaborazione.IsBusy = True Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If

    End Sub
End Class
