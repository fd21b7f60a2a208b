''' <summary>
''' A Windows form that gathers the parameters for a verification run: a cadastral buildings import
''' flow, a check year, a list of payment years and an output file path. It then runs that
''' verification through the shared myElab object on a BackgroundWorker. On load it opens the
''' database connections and fills the flow combo. The start button validates the input, locks the
''' inputs and passes four values to DoWork. DoWork returns a success flag and message. Progress
''' events from myElab are marshalled back to the UI thread. RunWorkerCompleted unlocks the controls
''' and reports the counts that myElab holds.
''' </summary>
Public Class frmEnterpriseReport18

    ''' <summary>
    ''' WithEvents lets myElab_AvanzamentoElaborazione receive progress events, and the same
    ''' instance is read again after completion for its counters and cancellation flag.
    ''' </summary>
    Private WithEvents myElab As New Report18CatastoGestionaleICIDovutoFabbricati

    Private Sub frmEnterpriseReport1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both connections are opened before RiempiCombo, because the combo is filled by a
        ' database query.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        RiempiCombo()
        ' The years are appended to whatever the box already holds, giving the current year and
        ' the four before it, comma separated, with no trailing comma: for year Y the result is
        ' "Y-4,Y-3,Y-2,Y-1,Y".
        For nY As Integer = Date.Now.Year - 4 To Date.Now.Year
            txtPVAnniVersamenti.Text &= nY.ToString & If(nY <> Date.Now.Year, ",", "")
        Next

    End Sub


    Public Sub RiempiCombo()
        ' The SQL builds each item's text as TipologiaEstrazione plus " del <DataElaborazione>"
        ' when DataSelezione is null, otherwise " al <DataSelezione>", then " (<NumeroRecord>
        ' record)". IDImport is kept as the item value.
        Fn.ComboRiempi(cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," + DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataSelezione,DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' Defaults to the last row returned; an empty result leaves nothing selected.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then cmbPVFlussoCatastoFabbricati.SelectedIndex = cmbPVFlussoCatastoFabbricati.Items.Count - 1
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If (dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        ' Annulla only signals the running elaboration, and the worker keeps going until it
        ' returns, so the final outcome is read from ElaborazioneAnnullata on completion.
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Public Function ControllaParametri(
                            ) As Boolean

        'Controllo campo Anno
        If txtPVAnno.Text.Trim = "" Then
            ' Checks run in order and stop at the first failure, moving focus to the control to
            ' correct.
            MessageBox.Show("Impostare un anno di verifica", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        End If
        If Not Fn.isLong(txtPVAnno.Text, False) Then
            MessageBox.Show("Anno di verifica non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        End If
        ' The range is inclusive: 2006 and 2014 pass, 2005 and 2015 fail. The payment-years text
        ' and the combo selection are not checked here.
        If Fn.cnInt(txtPVAnno.Text) < 2006 Or Fn.cnInt(txtPVAnno.Text) > 2014 Then
            MessageBox.Show("Anno di verifica non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        End If

        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        ControllaParametri = True

    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If ControllaParametri() = False Then Exit Sub

        ' The inputs are locked so they cannot change while the worker runs, and swapping the
        ' buttons prevents a second RunWorkerAsync on a busy worker.
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False
        cmbPVFlussoCatastoFabbricati.Enabled = False
        txtPVAnno.Enabled = False
        txtPVAnniVersamenti.Enabled = False

        ' The control values are read here on the UI thread. Their order (flow ID, file path,
        ' year, payment years) must match the indexes used in DoWork.
        bckElaborazione.RunWorkerAsync(New Object() {Fn.ComboOttieniValore(cmbPVFlussoCatastoFabbricati), txtNomeFile.Text, txtPVAnno.Text, txtPVAnniVersamenti.Text})

    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork

        Try
            ' Any exception is caught and turned into {False, message}, so the completion handler
            ' relies on e.Result rather than e.Error.
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3))
            e.Result = {True, ""}
        Catch ex As Exception
            e.Result = {False, ex.Message}
        End Try

    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        ' The file name is cleared, so ControllaParametri forces a new path to be chosen before
        ' the next run.
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        txtPVAnno.Enabled = True
        txtPVAnniVersamenti.Enabled = True
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A True result covers both a finished and a cancelled run, and ElaborazioneAnnullata
        ' tells them apart.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.NumeroRecordElaborare & " righe in gestionale tarsu - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If Me.InvokeRequired Then
            ' The event arrives on the worker thread, so the method re-invokes itself on the UI
            ' thread through a parameterless delegate before touching controls.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so the value stays within range. For example, 250 of
            ' 1000 shows "25.00%" (the decimal separator follows the current culture).
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso degli immobili/soggetti " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", riscontrati " & myElab.ProgressivoVerifica & " immobili/soggetti non presenti in gestionale con " & myElab.NumeroErrori.ToString & " errori"
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
        End If
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while the worker is busy, so the user must wait or cancel first.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

End Class
