''' <summary>
''' Collects optional filters and an output file name, then runs the myElab verification on a
''' background worker. The start button validates the inputs, locks the filter controls and passes
''' their values as an object array. DoWork forwards that array to myElab and stores a success flag
''' with a message as its result, and the completion handler restores the controls and reports the
''' outcome. Progress events from myElab are redrawn on the UI thread. The cancel button asks myElab
''' to stop, and the form cannot close while the worker is busy.
''' </summary>
Public Class frmEnterpriseReport07
    Private WithEvents myElab As New Report07ControlloAliquoteAgevolateStudenti

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        ' salvataggio nome file
        If dlgSalvaFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' salvare in txtNomeFile.Text il nome file selezionato...
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        ' Annulla only asks myElab to stop, so the worker finishes on its own and the completion
        ' handler reports the cancellation through ElaborazioneAnnullata.
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Public Function ControllaParametri() As Boolean

        ' A blank year is accepted, while any other text must parse as a long and be at least
        ' 1900; for example "1899" and "abc" are rejected.
        If txtPVAnnoVerifica.Text.Trim() <> "" And Not (Fn.isLong(txtPVAnnoVerifica.Text, False) AndAlso Fn.cnInt(txtPVAnnoVerifica.Text) >= 1900) Then
            MessageBox.Show("Anno di verifica non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoVerifica.Focus()
            Return False
        End If

        ' The output file is required, and focus moves to the browse button because the user picks
        ' the name through the save dialog.
        If txtNomeFile.Text.Trim() = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function


    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtPVAnnoVerifica.Enabled = False
            txtPVLetteraDa.Enabled = False
            txtPVLetteraA.Enabled = False
            txtPVCodiceFiscale.Enabled = False
            ' The array order (year, letter from, letter to, fiscal code, file name, checkbox)
            ' must match the indexes read in DoWork.
            bckElaborazione.RunWorkerAsync(New Object() {txtPVAnnoVerifica.Text, txtPVLetteraDa.Text, txtPVLetteraA.Text, txtPVCodiceFiscale.Text, txtNomeFile.Text, chkFiltroCodiceFiscaleComodatario.Checked})
        End If
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        ' Exceptions are caught here so that e.Result is always set, because the completion
        ' handler reads e.Result(0) without checking e.Error.
        Try
            myElab.AvviaVerificaAgevolazioniStudentiUniversitari(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtPVAnnoVerifica.Enabled = True
        txtPVLetteraDa.Enabled = True
        txtPVLetteraA.Enabled = True
        txtPVCodiceFiscale.Enabled = True
        ' The file name is cleared, so each new run needs a fresh selection before
        ' ControllaParametri lets it start.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""
        ' A True flag covers both normal completion and cancellation, so ElaborazioneAnnullata
        ' decides which message is shown.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine & " - Verificate " & myElab.NumeroRecordElaborare & " agevolazioni " & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString(), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ' gestione avanzamento elaborazione
    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' This event is raised from the worker thread, so the handler re-invokes itself on the UI
        ' thread before it touches any control.
        If InvokeRequired Then
            ' se richiesto invocare su thread UI
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
            Return
        End If
        ' imposto il max
        pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
        ' imposto progressivo corrente
        pbxStatoElaborazione.Value = myElab.ProgressoCorrente
        ' imposto messaggio con avanzamento
        lblMessaggio.Text = "Analisi in corso dell'agevolzione " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori "
        ' imposto percentuale
        lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
    End Sub

    Private Sub frmEnterpriseReport1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both database connections are opened in Enterprise mode when the form loads, before any
        ' run can start.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' controlla se qualche elaborazione è in corso
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling the close keeps the form, and the controls that the worker's events
            ' update, alive until the run ends.
            e.Cancel = True
        End If
    End Sub
End Class
