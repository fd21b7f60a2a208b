''' <summary>
''' Windows form that collects the report parameters, validates them and runs myElab's
''' AvviaVerificaAgevolazioniUltraottantenni on a BackgroundWorker so the UI stays responsive. The
''' start button packs the field values into an object array for DoWork, which returns a success
''' flag and message that RunWorkerCompleted uses to restore the controls and report the outcome.
''' Progress events from myElab are raised on the worker thread and marshalled back to the UI
''' thread. Closing the form is refused while the worker is busy.
''' </summary>
Public Class frmEnterpriseReport08

#Region "Routine Form"

    ''' <summary>
    ''' WithEvents routes myElab's AvanzamentoElaborazione event to the progress handler. After the
    ''' run, the completion handler reads this same instance for its counts and its cancel flag.
    ''' </summary>
    Private WithEvents myElab As New Report08ControlloAliquoteAgevolateUltraottantenni

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        ' The text is only overwritten when the dialog is confirmed, so cancelling keeps the
        ' previous path.
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then txtNomeFile.Text = dlgSalvaFile.FileName
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The worker is not cancelled directly. When the call returns, the completion handler
            ' checks ElaborazioneAnnullata to show the cancellation message instead of the success
            ' summary.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Checks run in order and stop at the first failure, after a message and moving focus to the
    ''' offending control. Only the year and the output file are checked; the other fields go to the
    ''' worker unvalidated.
    ''' </summary>
    Function ControllaParametri() As Boolean

        If txtPVAnnoVerifica.Text = "" Then
            MessageBox.Show("Anno di verifica è un campo obbligatorio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoVerifica.Focus()
            Return False
        ElseIf txtPVAnnoVerifica.Text.Trim <> "" And (Not Fn.isLong(txtPVAnnoVerifica.Text, False) OrElse Fn.cnInt(txtPVAnnoVerifica.Text) < 1900) Then
            MessageBox.Show("Anno di verifica non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoVerifica.Focus()
            Return False
        ElseIf txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function


#Region "Elaborazione Asyncrona"
    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then
            ' The inputs are locked so the values already passed to the worker cannot be edited
            ' mid-run; the completion handler unlocks them.
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtPVAnnoVerifica.Enabled = False
            txtPVLetteraDa.Enabled = False
            txtPVLetteraA.Enabled = False
            txtPVCodiceFiscale.Enabled = False
            ' The array order must match the e.Argument indexes in DoWork: year, income limit,
            ' letter from, letter to, fiscal code, file name.
            bckElaborazione.RunWorkerAsync(New Object() {txtPVAnnoVerifica.Text, txtPVMaxImportoRedditoEsenzione.Text, txtPVLetteraDa.Text, txtPVLetteraA.Text, txtPVCodiceFiscale.Text, txtNomeFile.Text})
        End If
    End Sub
    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork

        ' Catching here means e.Result is always set. Reading e.Result after an unhandled worker
        ' exception would throw in RunWorkerCompleted.
        Try
            myElab.AvviaVerificaAgevolazioniUltraottantenni(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5))
            e.Result = New Object() {True, ""}
        Catch eccezzione As Exception
            e.Result = New Object() {False, eccezzione.Message}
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
        ' Clearing the file name forces a new path choice before the next run passes
        ' ControllaParametri.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""


        ' Element 0 is the success flag. A successful return may still be a user cancellation, so
        ' the flag is checked next.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine & " - Verificate " & myElab.NumeroRecordElaborare & " agevolazioni " _
                                & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        If InvokeRequired Then
            ' Re-enters this same handler synchronously on the UI thread through a parameterless
            ' delegate. The worker waits until the controls are updated.
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else

            ' Maximum is set before Value because ProgressBar rejects a Value outside its range.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso dell'agevolzione " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori "

            ' For example, 37 of 200 records gives 18.5, which is shown as "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))

        End If


    End Sub

#End Region

    Private Sub frmEnterpriseReport1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Apertura connessioni
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        ' Both database connections are opened when the form loads, before any run can start.
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    End Sub


    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing is refused while the worker runs, since its progress handler still invokes onto
        ' this form.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If

    End Sub


End Class
