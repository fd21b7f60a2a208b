''' <summary>
''' A Windows Forms dialog that runs the building-permit analysis in the background and reports its
''' progress and outcome. On load it opens the database connections and fills the import-flow combo.
''' The start button checks that an output file was chosen, locks the inputs and hands the four date
''' texts, the selected flow value and the file name to a BackgroundWorker, which calls myElab. The
''' progress event from myElab is marshalled to the UI thread to update the bar and labels. On
''' completion the inputs are unlocked and a message is shown, and the form cannot close while the
''' worker is busy.
''' </summary>
Public Class frmEnterpriseReport14

    'Gestione dello stato della form
    Private WithEvents myElab As New Report14PraticheEdilizie

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        'Dialog Salvataggio file
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen path is all that ControllaParametri requires before a run can start.
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The label changes at once, but the run ends only when AvviaAnalisiPraticheEdilizie
            ' returns and RunWorkerCompleted fires, which then reads ElaborazioneAnnullata.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Function ControllaParametri() As Boolean

        ' Only the file name is checked here; Trim makes a blank or whitespace-only path count as
        ' missing, while dates and flow are passed on as text.
        If txtNomeFile.Text.Trim = vbNullString Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If ControllaParametri() Then
            'Inizializzazione finestra
            btnAnnullaElaborazione.Visible = True
            ' Inputs are locked so their values cannot change during the run; RunWorkerCompleted
            ' restores them.
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            cmbPVFlussoCatastoFabbricati.Enabled = False
            txtPVDataInizioDal.Enabled = False
            txtPVDataInizioAl.Enabled = False
            txtPVDataFineDal.Enabled = False
            txtPVDataFineAl.Enabled = False

            'Avvio Elaborazione Asicrona
            bckElaborazione.RunWorkerAsync(New Object() {txtPVDataInizioDal.Text, txtPVDataInizioAl.Text, txtPVDataFineDal.Text, txtPVDataFineAl.Text, ComboOttieniValore(cmbPVFlussoCatastoFabbricati), txtNomeFile.Text})
        End If

    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        'Effettua l'elaborazione 
        Try
            ' The argument indices must match the array built in the start handler: start-from,
            ' start-to, end-from, end-to, flow value, file name.
            myElab.AvviaAnalisiPraticheEdilizie(CStr(e.Argument(0)), CStr(e.Argument(1)), CStr(e.Argument(2)), CStr(e.Argument(3)), CStr(e.Argument(4)), CStr(e.Argument(5)))
            ' Exceptions are caught here so e.Result always exists: index 0 is the success flag
            ' and index 1 the error message.
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        'Ripristino lo stato della form
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        txtPVDataInizioDal.Enabled = True
        txtPVDataInizioAl.Enabled = True
        txtPVDataFineDal.Enabled = True
        txtPVDataFineAl.Enabled = True

        ' Clearing the path forces a new destination to be chosen before the next run.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A cancelled run also returns True from DoWork, so ElaborazioneAnnullata is what
        ' separates it from a completed one.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" + vbCrLf + _
                " - Verificate " & myElab.NumeroRecordElaborare & " immobili " & _
                " - Generati " & myElab.NumeroErrori & " errori " _
                , "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " + e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If Me.InvokeRequired Then
            ' The handler re-invokes itself on the UI thread through a parameterless delegate type
            ' declared on Report01VerificaEsenzione.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so the new value falls within the bar's range.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso del dettaglio " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori"
            ' Example: 25 of 200 records gives 25 / 200 * 100 = 12.5, shown as "12.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))

        End If
    End Sub

    Private Sub frmEnterpriseReport1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
        RiempiCombo()
    End Sub

    ''' <summary>
    ''' The description joins the extraction type with " del " and the processing date when
    ''' DataSelezione is null, otherwise with " al " and the selection date, then the record count
    ''' in parentheses; IDImport is the item value.
    ''' </summary>
    Sub RiempiCombo()
        'Popola il combo box 
        ComboRiempi(cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," & DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' The first flow is preselected whenever the query returns any rows.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then cmbPVFlussoCatastoFabbricati.SelectedIndex = 0

    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the worker runs, because RunWorkerCompleted still has to update
        ' this form's controls.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

End Class
