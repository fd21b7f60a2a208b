''' <summary>
''' Collects and validates the parameters for an exemption check, runs the check on a
''' BackgroundWorker and reports its progress and outcome. On Load the two database connections are
''' opened and the combo and grid are filled; the start button validates the fields, locks them and
''' passes thirteen values to the worker, which calls AvviaVerificaEsenzione on the shared myElab
''' object. myElab raises progress events from the worker thread, and they are marshalled back to
''' the form. When the worker finishes, the controls are unlocked and a single summary message is
''' built from myElab's counters. The form cannot be closed while the worker is still busy.
''' </summary>
Public Class frmEnterpriseReport01
    ''' <summary>
    ''' Oggetto che gestisce l'elaborazione
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents myElab As New Report01VerificaEsenzione


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaNome.Click
        ' The chosen path is only copied into the text box; ControllaParametri later requires it
        ' to be non-empty before a run can start.
        If dlgSalvaFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' Permette di annullare l'operazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAnnullaElaborazione_Click(sender As Object, e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Annulla only asks myElab to stop; the worker still finishes normally, and
            ' RunWorkerCompleted tells a cancelled run apart from a completed one through
            ' ElaborazioneAnnullata.
            myElab.Annulla()

            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Controlla la validità dei parametri
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ControllaParametri() As Boolean
        'Controllo anno
        If txtPVAnnoDenunce.Text.Trim <> "" And Not Fn.isLong(txtPVAnnoDenunce.Text, False) Then
            ' The year of the declarations and both dates are optional: each is checked only when
            ' filled, so an empty field passes, while "abc" fails and "2019" passes.
            MessageBox.Show("L'anno da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoDenunce.Focus()
            Return False
        End If
        'Controllo date
        If txtPVDataInizioDenuncia.Text.Trim <> "" And Not Fn.IsDate(txtPVDataInizioDenuncia.Text, Fn.FormatoData.Completo) Then
            ' Dates must match the Fn.FormatoData.Completo format expected by Fn.IsDate; each
            ' failing check focuses its own field and stops at the first error.
            MessageBox.Show("Data della denuncia non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVDataInizioDenuncia.Focus()
            Return False
        End If
        If txtPVDataFineDenuncia.Text.Trim <> "" And Not Fn.IsDate(txtPVDataFineDenuncia.Text, Fn.FormatoData.Completo) Then
            MessageBox.Show("Data fine della denuncia non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVDataFineDenuncia.Focus()
            Return False
        End If
        'Controllo anno nucleo
        If txtPVAnnoNucleoFamiliare.Text.Trim = "" OrElse Not Fn.isLong(txtPVAnnoNucleoFamiliare.Text, False) Then
            ' Unlike the declaration year, the family-unit year is required: it fails both when it
            ' is empty and when it is not a whole number.
            MessageBox.Show("Impostare un anno di verifica nucleo familiare valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoNucleoFamiliare.Focus()
            Return False
        End If
        'Controllo anno
        If txtPVAnnoRedditi.Text.Trim = "" Then
            ' The income year is required; an empty value is rejected here before the numeric
            ' check that follows.
            MessageBox.Show("Impostare l'anno dei redditi da verificare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoRedditi.Focus()
            Return False
        End If
        If txtPVAnnoRedditi.Text.Trim <> "" And Not Fn.isLong(txtPVAnnoRedditi.Text, False) Then
            MessageBox.Show("L'anno dei redditi deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoRedditi.Focus()
            Return False
        End If
        'Controllo reddito
        If txtPVMaxImportoRedditoEsenzione.Text.Trim = "" Then
            ' The maximum income is required and must be accepted by Fn.isDouble; the text is
            ' trimmed before that check.
            MessageBox.Show("Impostare il valore massimo di reddito per l'esenzione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVMaxImportoRedditoEsenzione.Focus()
            Return False
        ElseIf Not Fn.isDouble(txtPVMaxImportoRedditoEsenzione.Text.Trim) Then
            MessageBox.Show("Il valore massimo di reddito per l'esenzione deve essere un importo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVMaxImportoRedditoEsenzione.Focus()
            Return False
        End If
        'Controllo casella di testo nome file
        If txtNomeFile.Text.Trim = "" Then
            ' The button is focused instead of the text box because the file name is filled only
            ' through the save dialog.
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Avvia l'elaborazione in un thread in bakcground, mostrando la progress bar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAvviaElaborazione_Click(sender As Object, e As System.EventArgs) Handles btnAvviaElaborazione.Click
        'Controllo parametri
        If ControllaParametri() = False Then
            Exit Sub
        End If
        ' Every input is disabled so that the values read into the argument array cannot be
        ' changed while the worker runs; RunWorkerCompleted enables them again.
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False
        txtPVAnnoDenunce.Enabled = False
        txtPVMaxImportoRedditoEsenzione.Enabled = False
        cmbPVTipoEsenzione.Enabled = False
        txtPVLetteraDa.Enabled = False
        txtPVLetteraA.Enabled = False
        txtPVCodiceFiscale.Enabled = False
        txtPVDataInizioDenuncia.Enabled = False
        txtPVDataFineDenuncia.Enabled = False
        txtPVAnnoRedditi.Enabled = False
        txtPVAnnoNucleoFamiliare.Enabled = False
        cmbPVFlussoCatastoFabbricati.Enabled = False
        'Avvia elaborazione
        bckElaborazione.RunWorkerAsync(New Object() {txtPVAnnoDenunce.Text, _
                                                    txtPVMaxImportoRedditoEsenzione.Text, _
                                                    Fn.ComboOttieniValore(cmbPVTipoEsenzione), _
                                                    txtPVLetteraDa.Text, _
                                                    txtPVLetteraA.Text, _
                                                    txtPVCodiceFiscale.Text, _
                                                    Fn.ComboOttieniValore(cmbPVFlussoCatastoFabbricati), _
                                                    OttieniFlussoFabbricatiFiltro(), _
                                                    txtPVDataInizioDenuncia.Text, _
                                                    txtPVDataFineDenuncia.Text, _
                                                    txtPVAnnoRedditi.Text, _
                                                    txtPVAnnoNucleoFamiliare.Text, _
                                                    txtNomeFile.Text})
    End Sub


    ''' <summary>
    ''' Esegue l'elaborazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bckElaborazione_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        ' The argument array built in btnAvviaElaborazione_Click is passed on by position, indices
        ' 0 to 12, so any change to its order must be matched in both places. An exception is not
        ' allowed to escape: it becomes a {False, message} result that RunWorkerCompleted reads,
        ' while {True, ""} means the call returned, whether it finished or was cancelled.
        Try
            'Eseguo l'elaborazione
            myElab.AvviaVerificaEsenzione(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7), e.Argument(8), e.Argument(9), e.Argument(10), e.Argument(11), e.Argument(12))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        ' This runs on the UI thread, so the controls can be touched directly; it mirrors the
        ' disabling done before the start.
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtPVAnnoDenunce.Enabled = True
        txtPVMaxImportoRedditoEsenzione.Enabled = True
        txtPVLetteraDa.Enabled = True
        txtPVLetteraA.Enabled = True
        txtPVCodiceFiscale.Enabled = True
        txtPVDataInizioDenuncia.Enabled = True
        txtPVDataFineDenuncia.Enabled = True
        txtPVAnnoRedditi.Enabled = True
        txtPVAnnoNucleoFamiliare.Enabled = True
        cmbPVTipoEsenzione.Enabled = True
        ' The file name is cleared after each run, so ControllaParametri forces a new file to be
        ' chosen before the next one.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""
        cmbPVFlussoCatastoFabbricati.Enabled = True
        'Verifica esito dell'elaborazione 
        If e.Result(0) Then
            ' Cancellation also produces a True result, so this flag is what tells a
            ' user-cancelled run apart from a completed one.
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.NumeroRecordElaborare & " denunce " & " - Esportati " & myElab.NumeroEsenzioniNonValide & " accertamenti " & " - Esportati " & myElab.NumeroEsenzioniVerificare & " verifiche " & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' Result(1) holds the message of the exception caught in DoWork.
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


    ''' <summary>
    ''' Qui ricevo gli eventi di avanzamento
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' The event is raised from the worker thread; Invoke calls this same method again on the
        ' UI thread and blocks the worker until the controls have been updated.
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf Me.myElab_AvanzamentoElaborazione))
        Else
            ' L'elaborazione ha inviato dei parametri: si possono aggiornare gli stati dei controlli su video.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            ' Maximum is set before Value so that Value never exceeds the current Maximum, which
            ' the ProgressBar would reject.
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso della riga " + myElab.ProgressoCorrente.ToString + " di " + myElab.NumeroRecordElaborare.ToString + ", riscontrati " + myElab.NumeroEsenzioniNonValide.ToString + " accertamenti e " + myElab.NumeroEsenzioniVerificare.ToString + " verifiche con " + myElab.NumeroErrori.ToString + " errori "
            ' The percentage is current over total times 100, rounded to two decimals; for
            ' example, row 37 of 200 shows "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))
        End If
    End Sub

    ''' <summary>
    ''' Both connections are opened before RiempiCombo because the combo and the grid are filled
    ''' from database queries.
    ''' </summary>
    Private Sub frmEnterpriseReport1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'Inizializzo DB termini
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        'Inizializzo TIA produttività
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)

        RiempiCombo()
    End Sub
    ''' <summary>
    ''' Riempi le combo e griglie e setta le colonne
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RiempiCombo()
        'Controllo accertamenti selezionati
        Fn.ComboRiempi(cmbPVTipoEsenzione, myElab.OttieniTipiEsenzione, "DescrizioneEsenzioneRiduzione", "TipoEsenzioneRiduzione", True, True)
        'Flussi catasto immobili
        Dim vstrCampi As String = "IDImport," & Dichiarazioni.DB.Concat("TipologiaEstrazione", Dichiarazioni.DB.IIf("DataSelezione IS NULL", Dichiarazioni.DB.Concat("' del '", Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fDateR("DataElaborazione"))), Dichiarazioni.DB.Concat("' al '", Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fDateR("DataSelezione")))), "' ('", Dichiarazioni.DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione"
        ' The field list gives each import an IDImport and a Descrizione: TipologiaEstrazione
        ' followed by " del " and DataElaborazione when DataSelezione is null, otherwise by " al "
        ' and DataSelezione, then the record count in brackets. The same list feeds the terreni
        ' grid below.
        Fn.ComboRiempi(cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi(vstrCampi, "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        'Flusso catasto terreni
        Fn.GrigliaRiempi(grdFiltroFlussoTerreni, Catasto.RicercaRiepilogoFlussi(vstrCampi, "DataElaborazione", "terr"))
        ' IDImport stays in the grid, though hidden, because OttieniFlussoFabbricatiFiltro reads
        ' it from the selected rows.
        grdFiltroFlussoTerreni.Columns("IDImport").Visible = False
        grdFiltroFlussoTerreni.Columns("Descrizione").Width = 145
        grdFiltroFlussoTerreni.Columns("Descrizione").HeaderText = "Descrizione"
        grdFiltroFlussoTerreni.Columns("Descrizione").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFiltroFlussoTerreni.Columns("Descrizione").ReadOnly = True
        For Each vRiga As DataGridViewRow In grdFiltroFlussoTerreni.Rows
            ' The first cell of each row is set to False so that no import starts selected and the
            ' comparison with True in OttieniFlussoFabbricatiFiltro sees a defined value.
            vRiga.Cells(0).Value = False
        Next
    End Sub

    ''' <summary>
    ''' Permette di ottenere l'elenco dei flussi di dichiarazioni selezionate per importare i terreni
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OttieniFlussoFabbricatiFiltro() As String
        ' Builds a comma-separated list of the IDImport values of the terreni grid rows whose
        ' first cell is True.
        Dim vstrElencoFlussi As String = ""
        For Each vRiga As DataGridViewRow In grdFiltroFlussoTerreni.Rows
            If vRiga.Cells(0).Value = True Then
                ' A comma is added only once the list already holds an ID; for example, with rows
                ' 5 and 9 selected the result is "5,9".
                vstrElencoFlussi &= IIf(vstrElencoFlussi.Trim <> "", ",", "") & vRiga.Cells("IDImport").Value.ToString
            End If
        Next
        ' When no row is selected, "-1" is returned instead of an empty string, so the value
        ' passed to the worker is never empty.
        If vstrElencoFlussi = "" Then vstrElencoFlussi = "-1"
        Return vstrElencoFlussi

    End Function

    Private Sub frmEnterpriseReport1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Controllo Background Worker attivo 
        If bckElaborazione.IsBusy Then
            'Se sono qui per doverlo impedire
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling the close keeps the form alive while the worker still uses its controls
            ' and myElab; the user has to wait or cancel the run first.
            e.Cancel = True

        End If
    End Sub
End Class
