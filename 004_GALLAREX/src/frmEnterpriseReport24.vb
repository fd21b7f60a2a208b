' Windows form that runs the rental-contract verification in myElab on a background worker and
' reports its progress. Starting a run disables the inputs and passes the checkbox, the combo
' index and the output path to the worker. myElab raises progress events from that worker thread,
' and the handler marshals them onto the UI thread. When the run ends, the completion handler
' restores the controls and reports success, cancellation or the captured error message.
Option Explicit On

Public Class frmEnterpriseReport24

    Private WithEvents myElab As New Report24VerificaContrattiLocazioneGestionaleTarsu

    Private Sub frmEnterpriseReport23_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Both connections must be initialised before a run starts, because the verification in
        ' myElab is launched later from this form.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)

    End Sub

    Private Sub frmEnterpriseReport23_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing is refused while the worker runs, so the form and myElab cannot be disposed
        ' mid-run.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If

    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------------------------------------
    '
    ' PARAMETRI DI VERIFICA
    '
    '-------------------------------------------------------------------------------------------------------

    Private Sub btnSalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If

    End Sub

    '-------------------------------------------------------------------------------------------------------
    '
    ' AVVIO DELL'ELABORAZIONE
    '
    '-------------------------------------------------------------------------------------------------------

    Private Sub btnAnnullaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaElaborazione.Click

        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' This only asks myElab to stop, and the worker carries on until the run returns. The
            ' completion handler then tells a cancelled run apart by reading
            ' ElaborazioneAnnullata.
            Me.myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If

    End Sub

    Function ControllaParametri() As Boolean

        ' Only the output path is checked. The checkbox and combo are passed as they are, so a
        ' SelectedIndex of -1 reaches the verification unchanged.
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub btnAvviaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If Not ControllaParametri() Then Exit Sub

        ' The inputs are locked for the whole run so their values cannot change after being copied
        ' into the worker argument.
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False
        chkPVDenunceAttive.Enabled = False
        cmbTipoSoggetto.Enabled = False

        ' The array order (checkbox, combo index, path) must match the indices 0, 1 and 2 read in
        ' DoWork.
        bckElaborazione.RunWorkerAsync(New Object() {chkPVDenunceAttive.Checked, cmbTipoSoggetto.SelectedIndex, txtNomeFile.Text})

    End Sub

    Private Sub bckElaborazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork

        Try

            ' Exceptions are caught here and turned into the result, so the completion handler
            ' reads {False, message} instead of e.Error. A finished run or a cancelled one both
            ' give {True, ""}.
            Me.myElab.AvviaVerificaEvasione(CBool(e.Argument(0)), CInt(e.Argument(1)), CStr(e.Argument(2)))
            e.Result = New Object() {True, ""}

        Catch ex As Exception

            e.Result = New Object() {False, ex.Message}

        End Try

    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        chkPVDenunceAttive.Enabled = True
        cmbTipoSoggetto.Enabled = True
        ' Clearing the path forces a new file choice before the next run, because
        ' ControllaParametri rejects an empty name.
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        If CBool(e.Result(0)) Then

            ' A successful result can still mean cancellation, since Annulla stops the run without
            ' raising an exception.
            If Me.myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                                " - Verificate " & myElab.NumeroRecordElaborare & " denunce " & _
                                " - Esportati " & myElab.NumeroDenunceNonUtenze & " verifiche " & _
                                " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        If InvokeRequired Then
            ' When the event arrives on the worker thread, the handler calls itself again through
            ' Invoke on the UI thread. Only that second call touches the controls.
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else

            ' Maximum is set before Value because a Value above the current Maximum makes the
            ' progress bar throw.
            Me.pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso del della denuncia " & Me.myElab.ProgressoCorrente.ToString & " di " & Me.myElab.NumeroRecordElaborare.ToString & ", riscontrati " & Me.myElab.NumeroDenunceNonUtenze.ToString & " denunce senza contratto" & " con " & Me.myElab.NumeroErrori.ToString & " errori "
            ' The division is done in Double, so 25 of 200 gives 12.50%. A zero total yields a
            ' non-numeric text instead of an exception.
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(CDbl(myElab.ProgressoCorrente) / CDbl(myElab.NumeroRecordElaborare) * 100, 2))

        End If

    End Sub

End Class
