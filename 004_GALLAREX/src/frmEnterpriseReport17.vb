''' <summary>
''' Windows form that runs the Report17 check on a chosen building-cadastre import flow and a year
''' of verification, writing to a file the user picks. The combo is filled on load from the cadastre
''' flow summary. The start button validates the inputs, locks the controls and passes the flow ID,
''' file name and year to a BackgroundWorker, which calls myElab.AvviaVerifica. Progress events from
''' myElab are marshalled back to the UI thread. On completion the controls are restored and the
''' outcome is reported, with cancellation read from myElab's state.
''' </summary>
Public Class frmEnterpriseReport17
    Inherits GallarexForm

    Private WithEvents myElab As New Report17GestionaleICICatastoDovutoVersatoFabbricati

#Region "Gestione Form"

    Private Sub frmEnterpriseReport1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both connections must be set up before RiempiCombo, because it queries the cadastre
        ' data.
        Call InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        Call InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Call Me.RiempiCombo()
    End Sub

    Public Sub RiempiCombo()

        ' Each entry shows TipologiaEstrazione, then " del " and DataElaborazione when
        ' DataSelezione is null, otherwise " al " and DataSelezione, then the record count in
        ' brackets; the stored value is IDImport.
        Call ComboRiempi(cmbPVFlussoCatastoFabbricati, _
            Catasto.RicercaRiepilogoFlussi("IDImport," & _
            DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataSelezione,DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' Preselects the last entry in the list; when there are no flows nothing is selected.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then cmbPVFlussoCatastoFabbricati.SelectedIndex = cmbPVFlussoCatastoFabbricati.Items.Count - 1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub
#Region "Gestione Backgroundworker"

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, moving focus to the control that needs
    ''' fixing.
    ''' </summary>
    Function ControllaParametri() As Boolean

        If txtPVAnno.Text.Trim = "" Then
            MessageBox.Show("Impostare un anno di verifica", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf Not isLong(txtPVAnno.Text, False) Then
            MessageBox.Show("Anno di verifica non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf cnInt(txtPVAnno.Text) < 2006 Or cnInt(txtPVAnno.Text) > 2014 Then
            MessageBox.Show("Anno di verifica non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            cmbPVFlussoCatastoFabbricati.Enabled = False
            txtPVAnno.Enabled = False

            ' Values are read here on the UI thread and packed into an array; DoWork unpacks them
            ' by index, so the order flow ID, file name, year must match the arguments of
            ' AvviaVerifica.
            bckElaborazione.RunWorkerAsync(New Object() {ComboOttieniValore(cmbPVFlussoCatastoFabbricati), txtNomeFile.Text, txtPVAnno.Text})
        End If
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Runs on the worker thread; the exception is caught so RunWorkerCompleted always gets
            ' a readable e.Result instead of e.Error.
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1), e.Argument(2))
            ' Result layout is {success flag, error message}, read by index in RunWorkerCompleted.
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        txtPVAnno.Enabled = True
        ' The file name is cleared after each run, so ControllaParametri forces a new target to be
        ' chosen for the next run.
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A cancelled run still ends without an exception, so the success flag is True and
        ' cancellation is told apart through ElaborazioneAnnullata.
        If CBool(e.Result(0)) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                " - Verificate " & CStr(myElab.NumeroRecordElaborare) & " righe in gestionale tarsu" & _
                " - Generati " & CStr(myElab.NumeroErrori) & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString(), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        ' The event is raised from the worker thread; the handler re-invokes itself on the UI
        ' thread before touching controls.
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else

            ' Maximum is set before Value, so the progress bar accepts the current position.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso della riga " & myElab.ProgressoCorrente.ToString() & _
                    " di " & myElab.NumeroRecordElaborare.ToString() & " con " & myElab.NumeroErrori.ToString & " errori"
            ' Percentage with two decimals, e.g. row 50 of 200 gives 25.00%.
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(CDbl(myElab.ProgressoCorrente) / CDbl(myElab.NumeroRecordElaborare) * 100, 2))

        End If

    End Sub

    ''' <summary>
    ''' Closing is blocked while the worker is busy, so the user must wait or cancel the run first.
    ''' </summary>
    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

#End Region

End Class
