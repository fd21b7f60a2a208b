''' <summary>
''' Lets the user pick filters, an output file and a cadastral buildings data import, then runs the
''' Report25VerificaContributoAlloggiativo check on a BackgroundWorker while showing progress and
''' allowing cancellation. Load opens the database connections and fills the import combo. The start
''' button validates the inputs, locks them and passes six values to the worker, which returns a
''' success flag and an error message. The completion handler unlocks the form and reports the
''' outcome. Progress events raised from the worker thread are marshalled back to the UI thread, and
''' the form cannot close while the worker is busy.
''' </summary>
Public Class frmEnterpriseReport25

    ''' <summary>
    ''' One instance is shared by both threads: the worker runs the check on it, while the UI thread
    ''' reads its counters, handles its progress event and requests cancellation through it.
    ''' </summary>
    Private WithEvents myElab As New Report25VerificaContributoAlloggiativo()

    Private Sub frmEnterpriseReport25_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both connections are opened before RiempiCombo runs its query, so the combo is filled
        ' only after both initialisations.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Call RiempiCombo()
    End Sub

    'carica le date di estrazione dati da SISTER
    Public Sub RiempiCombo()

        ' Each row's description is TipologiaEstrazione followed by " del <DataElaborazione>" when
        ' DataSelezione is null, otherwise " al <DataSelezione>", then " (<NumeroRecord> record)".
        ' The combo shows Descrizione and keeps IDImport as its value.
        ComboRiempi(cmbPVFlussoCatastoFabbricati, _
                Catasto.RicercaRiepilogoFlussi( _
                      "IDImport," & _
                    DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", _
                        DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), _
                        DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), _
                          "' ('", DB.fCnStr("NumeroRecord"), "' record)'") _
                    & " AS Descrizione" _
                , "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)

    End Sub

    Private Sub frmEnterpriseReport25_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Blocking the close keeps the form alive for RunWorkerCompleted, which updates its
        ' controls. The user has to cancel through btnAnnullaElaborazione and wait for the worker
        ' to finish.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
            ' The label only signals that cancellation is pending. RunWorkerCompleted reports the
            ' final state by checking ElaborazioneAnnullata.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Only the year filter and the file name are required, and text made only of spaces counts as
    ''' empty. The remaining filters and the combo may be left blank.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        'Controllo parametri inseriti dall'utente
        If txtFiltroAnno.Text.Trim = "" Then
            MessageBox.Show("Impostare il filtro anno", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroAnno.Focus()
            Return False
        End If
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Focus goes to the button because the file name is set through the save dialog.
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function


    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If ControllaParametri() Then
            ' Inputs are locked and the start button is hidden, so values can't change mid-run and
            ' a second run can't start.
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtFiltroFascia.Enabled = False
            txtFiltroAnno.Enabled = False
            txtFiltroCodiceRelazioneFiglio.Enabled = False
            txtIntervalliComponentiSuperficie.Enabled = False
            cmbPVFlussoCatastoFabbricati.Enabled = False

            ' The array order must match the positional arguments read in DoWork: fascia, anno,
            ' codice relazione, intervalli, IDImport, file name. All values are read here on the
            ' UI thread.
            bckElaborazione.RunWorkerAsync(New Object() {txtFiltroFascia.Text, txtFiltroAnno.Text, txtFiltroCodiceRelazioneFiglio.Text, txtIntervalliComponentiSuperficie.Text, ComboOttieniValore(cmbPVFlussoCatastoFabbricati), txtNomeFile.Text})
        End If

    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Exceptions are caught and returned as {False, message}, so the completion handler
            ' reports them through e.Result.
            myElab.AvviaVerificaEvasione(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5))
            ' True only means no exception was thrown; a cancelled run also returns True and is
            ' told apart later.
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtFiltroFascia.Enabled = True
        txtFiltroAnno.Enabled = True
        txtFiltroCodiceRelazioneFiglio.Enabled = True
        txtIntervalliComponentiSuperficie.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True

        ' The file name is cleared after every run, so the next run needs a new choice from the
        ' dialog.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & ControlChars.CrLf & _
                                " - Verificate " & myElab.NumeroRecordElaborare & " domande " & _
                                " - Generati " & myElab.NumeroErrori & " errori ", _
                                 "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If Me.InvokeRequired Then
            ' Invoke calls this same method again on the UI thread and waits for it, so the worker
            ' pauses until the controls are updated.
            Me.Invoke(New Report25VerificaContributoAlloggiativo.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so the new Value is checked against the current total.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso del della domanda " & myElab.ProgressoCorrente.ToString() & _
                   " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori "

            ' VB's "/" divides in floating point, so integers don't truncate. For example, 37 of
            ' 150 gives 24.666…, which is rounded to 24.67 and shown as "24.67%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
        End If
    End Sub

End Class
