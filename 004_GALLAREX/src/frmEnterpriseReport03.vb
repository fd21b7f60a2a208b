' Lets the user set cadastral filters, a building flow, a list of companies to exclude and an
' output file, then runs the property analysis of Report03AnalisiImmobiliCatasto on the
' bckElaborazione BackgroundWorker. The click handler packs the inputs into an argument array that
' DoWork unpacks by position. Progress events from the analysis object are marshalled onto the UI
' thread. When the work completes, the form unlocks its controls and reports the counters read
' from the same analysis object.
Imports GALLAREX.Report03AnalisiImmobiliCatasto

Public Class frmEnterpriseReport03
    ''' <summary>
    ''' WithEvents routes AvanzamentoElaborazione to myElab_AvanzamentoElaborazione. The same
    ''' instance is read after the run for its counters and cancellation flag, so it must not be
    ''' replaced while a run is in progress.
    ''' </summary>
    Private WithEvents myElab As New Report03AnalisiImmobiliCatasto
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        'Mostra il dialog per la scelta del percorso e del nome file
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Memorizza il percorso del file
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The worker is not stopped here. Its end is reported through RunWorkerCompleted,
            ' which reads ElaborazioneAnnullata to choose the cancelled message instead of the
            ' summary.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Only the output path is checked. A path that is empty or all spaces fails and moves focus to
    ''' the browse button, while empty filter fields pass unchanged to the analysis.
    ''' </summary>
    Public Function ControllaParametri() As Boolean

        'Verifica che il nome del file d'output sia diverso dalla stringa vuota
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        'Controlla parametri
        If ControllaParametri() = False Then Return

        'Disabilita e visualizza pulsanti
        btnAnnullaElaborazione.Visible = True
        ' Hiding the start button prevents a second RunWorkerAsync call while the worker is busy,
        ' which BackgroundWorker rejects with an exception.
        btnAvviaElaborazione.Visible = False

        ' The inputs are locked so the screen keeps matching the values already copied into the
        ' argument array.
        btnSfogliaElencoAziendeEscludere.Enabled = False
        btnSalvaNome.Enabled = False
        txtFiltroFoglio.Enabled = False
        txtFiltroNumero.Enabled = False
        txtFiltroSezione.Enabled = False
        txtFiltroSubalterno.Enabled = False
        txtFiltroCategoria.Enabled = False
        txtFiltroAnnoAnagrafico.Enabled = False
        cmbPVFlussoCatastoFabbricati.Enabled = False

        'Fa partire lo RunWorkerAsync
        Me.bckElaborazione.RunWorkerAsync(New Object() {txtFiltroSezione.Text, txtFiltroFoglio.Text, txtFiltroNumero.Text, txtFiltroSubalterno.Text, txtFiltroCategoria.Text, Fn.ComboOttieniValore(cmbPVFlussoCatastoFabbricati), txtFiltroAnnoAnagrafico.Text, txtNomeFileElencoAziendeEscludere.Text, txtNomeFile.Text})

    End Sub

    'Funzione che realizza l'elaborazione in un thread apposito
    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        ' Positions 0 to 8 of e.Argument follow the order in which btnAvviaElaborazione_Click
        ' packed them: section, sheet, number, subordinate, category, flow ID, registry year,
        ' exclusion list path, output path. Reordering either side silently swaps the filters.
        Try
            'Avvia elaborazione
            myElab.AvviaAnalisiImmobiliCatasto(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7), e.Argument(8))
            'Restituisce OK e nessuna stringa di errore
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            'Restituisce KO e la stringa di errore restituita
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    'Funzione che gestisce la terminazione del thread
    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        'Riabilita e disabilita i pulsanti
        btnAnnullaElaborazione.Visible = False
        ' The completion handler runs on the UI thread, so the controls locked before the start
        ' can be re-enabled directly.
        btnAvviaElaborazione.Visible = True
        'Abilita bottoni
        btnSalvaNome.Enabled = True
        txtFiltroFoglio.Enabled = True
        txtFiltroNumero.Enabled = True
        txtFiltroSezione.Enabled = True
        txtFiltroSubalterno.Enabled = True
        btnSfogliaElencoAziendeEscludere.Enabled = True
        txtFiltroCategoria.Enabled = True
        txtFiltroAnnoAnagrafico.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        'Resetta il percorso del file
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""
        'Visualizza messaggio sullo stato dell'elaborazione
        If CBool(e.Result(0)) Then
            ' A cancelled run still returns True in e.Result(0), so the cancellation flag is
            ' checked inside the success branch.
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ' The counters are read after the worker has ended, so they hold the final totals
                ' of the run.
                MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine & " - Verificate " & myElab.NumeroRecordElaborare & " immobili in catasto " & " - Rilevati " & myElab.NumeroImmobiliPresentiGestionale & " immobili presenti in gestionale " & vbNewLine & " - Rilevati " & myElab.NumeroImmobiliNonPresentiGestionale & " immobili NON presenti in gestionale " & vbNewLine & " - Rilevati " & myElab.NumeroImmobiliEsclusiDallaVerifica() & " immobili/soggetti esclusi dalla verifica " & vbNewLine & " - Esportati " & myElab.NumeroAccertamenti & " accertamenti per immobili/soggetti NON presenti in gestionale " & vbNewLine & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            ' Only ex.Message reaches the user, and the exception itself is not kept.
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    'Funzione che gestisce lo stato di avanzamento dell'elaborazione e visualizza le eventuali eccezioni
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        ' The event is raised on the worker thread. Invoke re-enters this same method on the UI
        ' thread and blocks the worker until the labels are updated.
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else

            ' Maximum is assigned before Value so that Value stays within the range a ProgressBar
            ' accepts.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente

            lblMessaggio.Text = "Analisi in corso dell'immobile " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", riscontrati " & myElab.NumeroImmobiliPresentiGestionale.ToString & " immobili in gestionale Tarsu, " & myElab.NumeroImmobiliNonPresentiGestionale.ToString & " non presenti di cui " & myElab.NumeroAccertamenti.ToString & " accertamenti," & myElab.NumeroImmobiliEsclusiDallaVerifica & " numero immobili/soggetti esclusi dalla verifica con " & myElab.NumeroErrori.ToString & " errori"
            ' For example, record 37 of 200 gives 37 / 200 * 100 = 18.5, which is shown as
            ' "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(CDbl(myElab.ProgressoCorrente) / CDbl(myElab.NumeroRecordElaborare) * 100, 2))

        End If

    End Sub

    Private Sub frmEnterpriseReport1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The database connections are opened before RiempiCombo, because the combo is filled by a
        ' query on the import flows.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        RiempiCombo()

    End Sub

    'Funzione che riempie il combo dei flussi e delle date di ultima elaborazione del flusso
    Public Sub RiempiCombo()

        'Riempie combo con i flussi presenti nel database
        Fn.ComboRiempi(cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," & DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' With no flows in the database the combo is left without a selection, and that is the
        ' state ComboOttieniValore reads at start.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then cmbPVFlussoCatastoFabbricati.SelectedIndex = 0

    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the worker runs, so the user has to wait for completion or
        ' cancel first.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub btnSfogliaElencoAziendeEscludere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaElencoAziendeEscludere.Click
        If dlgApriFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' This path is passed to the analysis at argument position 7.
            txtNomeFileElencoAziendeEscludere.Text = dlgApriFile.FileName
        End If
    End Sub
End Class
