''' <summary>
''' Lets the user pick an output file and a set of parameters, then runs myElab's cadastral subject
''' analysis on a BackgroundWorker so the form stays responsive. The start click checks the file
''' name, locks the inputs and passes eight values as an object array; DoWork unpacks them by
''' position and stores a {success, message} pair as its result. Progress events from myElab are
''' marshalled to the UI thread to drive the progress bar and labels. On completion the inputs are
''' unlocked and the outcome is shown as a cancellation, a success with counters, or the error text;
''' closing is refused while the worker runs.
''' </summary>
Public Class frmEnterpriseReport26
    Inherits GallarexForm

    ''' <summary>
    ''' Declared WithEvents so myElab_AvanzamentoElaborazione can handle its progress event; the
    ''' single instance is reused for every run and is read after completion for the cancellation
    ''' flag and the counters.
    ''' </summary>
    Private WithEvents myElab As Report26VerificaImmobiliCatastoDichiarazioniAnalitiche = New Report26VerificaImmobiliCatastoDichiarazioniAnalitiche

    Private Sub frmEnterpriseReport26_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckElaborazione.IsBusy = True Then
            'Elaborazione in corso: blocco l'uscita
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling the close keeps the form alive while the worker may still raise progress
            ' updates against its controls.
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

    ''' <summary>
    ''' The path is copied into txtNomeFile only when the dialog is confirmed, so dismissing it
    ''' keeps any previously chosen path.
    ''' </summary>
    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        Dim Risultato As DialogResult

        'Mostra il dialogo per la scelta del percorso di salvataggio
        Risultato = dlgSalvaFile.ShowDialog()
        'Confermata selezione
        If Risultato = Windows.Forms.DialogResult.OK Then
            'usa dlgSalvaFile.FileName per il percorso completo
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If

    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        'Chiedo ulteriore conferma
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            'Processo effettivo di Annullamento
            myElab.Annulla()
            ' The label only reports the request: the worker keeps going until myElab stops, and
            ' RunWorkerCompleted later clears this text.
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Only the output path is required; a blank or whitespace-only path shows a message, moves
    ''' focus to the browse button and returns False, while the other parameter boxes are passed on
    ''' even if empty.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        'Devo aver valorizzato tutti i parametri
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function


    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        'Controllo la valorizzazione dei parametri necessari
        'Avvio il processo
        If ControllaParametri() = True Then
            ' Inputs are locked so the parameters cannot change during a run; RunWorkerCompleted
            ' re-enables exactly this set.
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            cmbPVFlussoCatastoFabbricati.Enabled = False
            txtPVAnnoRedditi.Enabled = False
            txtPVAnnoAnagrafe.Enabled = False
            txtPVCodiceComune.Enabled = False
            txtPVNumeroFigliConAnni.Enabled = False
            txtPVFiltroCodiceFiscale.Enabled = False
            txtPVPartiDaRiga.Enabled = False

            ' The array order is the contract with DoWork: index 0 is the combo's selected value,
            ' 1 to 6 are the parameter boxes, 7 is the output path. Values are read here on the UI
            ' thread so the worker never touches controls.
            bckElaborazione.RunWorkerAsync(New Object() {  Fn.ComboOttieniValore(cmbPVFlussoCatastoFabbricati) _
                                                         , txtPVAnnoRedditi.Text _
                                                         , txtPVAnnoAnagrafe.Text _
                                                         , txtPVCodiceComune.Text _
                                                         , txtPVNumeroFigliConAnni.Text _
                                                         , txtPVFiltroCodiceFiscale.Text _
                                                         , txtPVPartiDaRiga.Text _
                                                         , txtNomeFile.Text _
                                                         })
        End If
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Runs synchronously on the worker thread; each argument position must match the array
            ' built in btnAvviaElaborazione_Click.
            myElab.AvviaAnalisiSoggettiCatasto(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7))

            e.Result = New Object() {True, ""}
        Catch ex As Exception
            ' Turning the exception into {False, message} gives RunWorkerCompleted a two-element
            ' result to read instead of relying on e.Error.
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        'Sblocca tutti i controlli
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        txtPVAnnoRedditi.Enabled = True
        txtPVAnnoAnagrafe.Enabled = True
        txtPVCodiceComune.Enabled = True
        txtPVNumeroFigliConAnni.Enabled = True
        txtPVFiltroCodiceFiscale.Enabled = True
        txtPVPartiDaRiga.Enabled = True

        ' Clearing the path means the next run needs a new file choice before ControllaParametri
        ' lets it start.
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        'Lancio conferma elaborazione
        If e.Result(0) Then
            ' A cancelled run still ends without an exception, so only myElab's flag tells it
            ' apart from a completed one.
            If myElab.ElaborazioneAnnullata = True Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                             " - Verificate " & myElab.NumeroRecordElaborare & " soggetti " & _
                             " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            'e.Result(1) contiene il messaggio di errore
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub


    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' The event is raised on the worker thread; Invoke re-enters this method on the UI thread,
        ' where InvokeRequired is False and the else branch runs.
        If InvokeRequired Then
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so the new value is never above the bar's current
            ' maximum, which the ProgressBar would reject.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso del dettaglio " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & _
                                " con " & myElab.NumeroErrori.ToString & " errori"

            ' Example: 37 of 200 records gives 37 / 200 * 100 = 18.5, rounded to two places and
            ' shown as "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100), 2))
        End If
    End Sub

    Private Sub frmEnterpriseReport1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both connections are opened before RiempiCombo runs its query.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)

        RiempiCombo()
    End Sub

    ''' <summary>
    ''' Loads the import flows with IDImport as the value and a SQL-built description: type, then "
    ''' al " plus DataSelezione, or " del " plus DataElaborazione when DataSelezione is NULL, then
    ''' the record count in brackets.
    ''' </summary>
    Sub RiempiCombo()

        'Riempimento combo riepilogo caricamenti
        ComboRiempi(cmbPVFlussoCatastoFabbricati, _
                    Catasto.RicercaRiepilogoFlussi("IDImport," & DB.Concat("TipologiaEstrazione", _
                                                                   DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), _
                                                                                                  DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), _
                                                                   "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' Selecting index 0 on an empty combo would throw, so the first flow is preselected only
        ' when the query returned rows.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then
            cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
        End If

    End Sub

End Class
