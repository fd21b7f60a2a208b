' Collects an input file, an optional flow filter and an output path, then runs the elaboration of
' myElab on the bckElaborazione background worker so the form stays responsive. While it runs, the
' start button and the inputs are disabled and the cancel button is shown. Progress events from
' myElab are marshalled to the UI thread to update the bar and labels. On completion the controls
' are restored and a cancelled, successful or failed outcome is reported, and closing the form is
' refused while the worker is busy.
Imports LogicLayer.VenditaProdotto
Imports LogicLayer
Imports DataLayer
Imports Orm.Data

Public Class frmEnterpriseReport16

    ''' <summary>
    ''' One instance is shared by the worker thread and the UI handlers, which read its counters and
    ''' cancel flag; it is reused for every run.
    ''' </summary>
    Private WithEvents myElab As New Report16IncrociaAvvisiConCodiceStradario

    Private Sub frmEnterpriseReport1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both connections are set up before RiempiCombo fills the flow combo.
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        Call Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
        RiempiCombo()
    End Sub

    Public Sub RiempiCombo()

        ' The combo displays NomeFile and holds IDImport as its value; that value becomes the
        ' second worker argument.
        Fn.ComboRiempi(cmbFiltroFlussoPIVA, PartiteIVA.OttieniRiepilogoFlussi, "NomeFile", "IDImport", True, True)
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

        If dlgSalvaFile.ShowDialog = DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

#Region "AVANZAMENTO"
    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Function ControllaParametri() As Boolean
        ' Only the output path is checked; the input file and the combo selection are passed as
        ' they are.
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If Not ControllaParametri() Then
            Exit Sub
        End If

        ' Inputs stay locked until RunWorkerCompleted re-enables them, so the parameters cannot
        ' change mid-run.
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSfogliaElencoAziendeEscludere.Enabled = False
        btnSalvaNome.Enabled = False
        cmbFiltroFlussoPIVA.Enabled = False

        ' DoWork reads this array by index, so the order must stay: input path, combo value,
        ' output path.
        bckElaborazione.RunWorkerAsync(New Object() {txtNomeFileInput.Text, Fn.ComboOttieniValore(cmbFiltroFlussoPIVA), txtNomeFile.Text})
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            myElab.AvviaVerificaElenco(e.Argument(0), e.Argument(1), e.Argument(2))
            ' The outcome travels as {success, message} because exceptions are caught here instead
            ' of reaching e.Error, and RunWorkerCompleted reads e.Result(0) and e.Result(1).
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        btnSfogliaElencoAziendeEscludere.Enabled = True
        cmbFiltroFlussoPIVA.Enabled = True


        ' Clearing the output path makes ControllaParametri demand a new one before the next run.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' True only means no exception was thrown; ElaborazioneAnnullata then separates a
        ' cancelled run from a finished one.
        If CBool(e.Result(0)) = True Then

            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.NumeroRecordElaborare & " righe in gestionale tarsu" & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        ' The event is raised on the worker thread, so Invoke re-enters this same method on the UI
        ' thread and waits for it.
        If Me.InvokeRequired Then
            Dim d As New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione)
            Me.Invoke(d)
        Else
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso della riga " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori"
            ' For example, 25 of 200 rows gives 0.125 * 100 = 12.5, shown as "12.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))

        End If

    End Sub

#End Region

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cancelling the close keeps the worker from outliving the form; the user must cancel or
        ' wait for the run to finish.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If

    End Sub
    Private Sub btnSfogliaElencoAziendeEscludere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaElencoAziendeEscludere.Click
        ' The chosen file becomes the first argument passed to AvviaVerificaElenco.
        If dlgApriFile.ShowDialog = DialogResult.OK Then
            txtNomeFileInput.Text = dlgApriFile.FileName
        End If
    End Sub
End Class
