' Collects the parameters for a verification of the collection status, checks them, and then runs
' Report30VerificaStatoDellaRiscossione.AvviaVerifica on a BackgroundWorker so the form stays
' responsive. The worker and the form share the one myElab instance. Its AvanzamentoElaborazione
' event drives the progress bar. Once the worker completes, its counters supply the final summary.
' Parameter controls stay locked from the start of a run until RunWorkerCompleted, and the form
' refuses to close while the worker is busy.
Imports GALLAREX.Enterprise.Report

Public Class frmEnterpriseReport30

    ''' <summary>
    ''' Declared WithEvents so that its progress event reaches myElab_AvanzamentoElaborazione. The
    ''' same instance serves every run and is read from both the worker and the UI thread.
    ''' </summary>
    Private WithEvents myElab As New Report30VerificaStatoDellaRiscossione

    Private Sub frmEnterpriseReport20_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Inizializzazione connessione database
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise)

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
        ' Only fills the text box. ControllaParametri later rejects a run whose file name is still
        ' blank.
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then txtNomeFile.Text = dlgSalvaFile.FileName
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The label shows that a cancellation is pending. The outcome is read back from
            ' ElaborazioneAnnullata once the worker completes.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Stops at the first failing check, shows its message, focuses the offending control and
    ''' returns False. The date is optional: blank text passes, but non-blank text must be a
    ''' complete date. For example, "" skips straight to the file name check.
    ''' </summary>
    Public Function ControllaParametri() As Boolean

        If txtPVDataPresaCaricoRuolo.Text.Trim <> "" And Not Fn.IsDate(txtPVDataPresaCaricoRuolo.Text, Fn.FormatoData.Completo) Then
            MessageBox.Show("Data presa in carico del ruolo non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVDataPresaCaricoRuolo.Focus()
            Return False
        ElseIf txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        ' Or evaluates both sides, so isLong also runs on blank text. Blank fails either way.
        ' These two numeric fields are checked here before the shared ControllaParametri checks.
        If txtNumeroAnniSegnalazioneNonMovimentato.Text.Trim = "" Or Not Fn.isLong(txtNumeroAnniSegnalazioneNonMovimentato.Text, False) Then
            MessageBox.Show("Inserire un valore valido per il numero di anni da segnalare come non movimentato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroAnniSegnalazioneNonMovimentato.Focus()
            Return
        ElseIf txtDifferenziaImportiEntroSoglia.Text.Trim = "" Or Not Fn.isLong(txtDifferenziaImportiEntroSoglia.Text, False) Then
            MessageBox.Show("Inserire un valore valido per la soglia per la quale differeziare l'importo totale", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDifferenziaImportiEntroSoglia.Focus()
            Return
        End If
        If Not ControllaParametri() Then Return

        ' Locks the inputs and swaps the buttons so a second run cannot start while the worker is
        ' busy. RunWorkerCompleted restores them.
        gpbxParametriVerifica.Enabled = False
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False

        ' The array order must match the e.Argument indices read in DoWork. Index 6 is the combo's
        ' SelectedIndex, an Integer that is -1 when nothing is selected. Every other element is
        ' raw text.
        bckElaborazione.RunWorkerAsync(New Object() {txtNumeroAnniSegnalazioneNonMovimentato.Text, _
                                                     txtDifferenziaImportiEntroSoglia.Text, _
                                                     txtAnnoNumeroRuolo.Text, _
                                                     txtTipoCodiceUfficio.Text, _
                                                     txtAnnoRiferimento.Text, _
                                                     txtCodiceFiscalePartitaIVA.Text, _
                                                     cmbFiltroPosizionePagamenti.SelectedIndex, _
                                                     txtPVDataPresaCaricoRuolo.Text, _
                                                     txtCodiciEntrata.Text, _
                                                     txtNomeFile.Text})
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork

        ' Any exception is caught and turned into a {False, message} pair in e.Result instead of
        ' surfacing as e.Error. That is why the completion handler can always index e.Result.
        Try
            myElab.AvviaVerifica(e.Argument(0),
                                 e.Argument(1),
                                 e.Argument(2),
                                 e.Argument(3),
                                 e.Argument(4),
                                 e.Argument(5),
                                 CInt(e.Argument(6)),
                                 e.Argument(7),
                                 e.Argument(8),
                                 e.Argument(9))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Clearing txtNomeFile forces a fresh file choice before the next run.
    ''' </summary>
    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True

        gpbxParametriVerifica.Enabled = True

        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' On success, ElaborazioneAnnullata separates a cancelled run from a finished one, so only
        ' a finished run shows the counters.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' Reports the subjects processed, split into those absent from the collection
                ' status, those with one notice identifier and those with several. It also gives
                ' the skipped records and the errors.
                MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine & _
                                " - Verificate " & myElab.NumeroRecordElaborare & " soggetti presenti una sola volta nel ruolo di cui " &
                                vbNewLine & "       " & myElab.ProgressivoVerificaNoSdr & " non presenti nello stato della riscossione" & _
                                vbNewLine & "       " & myElab.ProgressivoVerificaUnoSdr & " aventi un identificativo avviso nello stato della riscossione" & _
                                vbNewLine & "       " & myElab.ProgressivoVerificaMoltiSdr & " aventi più identificativi avviso nello stato della riscossione" & _
                                vbNewLine & "       " & myElab.NumeroRecordSaltati & " record saltati" & _
                                vbNewLine & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString(), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' The event is raised from the worker thread. When InvokeRequired is true, the handler
    ''' re-invokes itself through a parameterless delegate so that the controls are only touched on
    ''' the UI thread.
    ''' </summary>
    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If InvokeRequired Then
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so that the new Value falls within the bar's range.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Riga " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori" _
                                & " di cui " & myElab.ProgressivoVerificaNoSdr & " NoSDR," & myElab.ProgressivoVerificaUnoSdr & " UnoSDR, " _
                                & myElab.ProgressivoVerificaMoltiSdr & " MoltiSDR e " & myElab.NumeroRecordSaltati & " Saltati "
            ' For example, 37 of 150 gives 24.666…, which rounds to 24.67 and displays as
            ' "24.67%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
        End If
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close keeps the form and myElab alive until the worker reaches
        ' RunWorkerCompleted.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

End Class
