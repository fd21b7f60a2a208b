' Collects a residence-check year, two filter choices, a tax-code filter and an output file path,
' then runs the Report34 check on a background worker. The input is validated first. The controls'
' values are packed into an array that the worker unpacks. Progress reaches the form through the
' processor's event. The completion handler restores the controls and reads the processor's
' counters and cancel flag. The single myElab instance is shared by the UI thread and the worker
' thread, and the database connections are opened on Load before any run.
Imports System.Windows.Forms
Imports Orm
Imports Orm.Data
Public Class frmEnterpriseReport34
    Inherits GallarexForm

#Region "Form Eventi"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' One processor is reused across runs, and WithEvents lets the progress handler below
    ''' subscribe to it.
    ''' </summary>
    Private WithEvents myElab As New Enterprise.Report.Report34VerificaPrimaCasaSemplificato

    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click
        If Me.dlgSalvaFile.ShowDialog() = DialogResult.OK Then

            Me.txtNomeFile.Text = Me.dlgSalvaFile.FileName

        End If

    End Sub

    Private Sub btnAnnullaElaborazione_Click(sender As Object, e As EventArgs) Handles btnAnnullaElaborazione.Click

        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' This only asks the processor to stop. The worker keeps running until AvviaVerifica
            ' returns, and the completion handler then checks ElaborazioneAnnullata.
            Me.myElab.Annulla()
            Me.lblMessaggio.Text = "Annullamento in corso"
        End If

    End Sub

    ''' <summary>
    ''' Stops at the first failing check, moving focus to the offending control. The year must be
    ''' non-blank and accepted by Fn.isLong, and a file path must have been chosen.
    ''' </summary>
    Function ControllaParametri() As Boolean

        If Me.txtVerificaResidenzaAnno.Text.Trim = "" OrElse Fn.isLong(Me.txtVerificaResidenzaAnno.Text.Trim, False) = False Then
            MessageBox.Show("Inserire un anno di verifica residenza valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtVerificaResidenzaAnno.Focus()
            Return False
        End If

        If Me.txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub btnAvviaElaborazione_Click(sender As Object, e As EventArgs) Handles btnAvviaElaborazione.Click

        If Me.ControllaParametri() Then

            ' Swaps the start and cancel buttons and locks the inputs while the worker runs.
            Me.btnAnnullaElaborazione.Visible = True
            Me.btnAvviaElaborazione.Visible = False
            Me.btnSalvaNome.Enabled = False
            Me.txtVerificaResidenzaAnno.Enabled = False
            Me.txtFiltroCodFiscalePIVA.Enabled = False

            ' Control values are read here on the UI thread. Their order in the array (year text,
            ' reference-year index, tax-code filter, include index, path) must match the indexes
            ' DoWork reads.
            Me.bckElaborazione.RunWorkerAsync(New Object() {Me.txtVerificaResidenzaAnno.Text, Me.cmbFiltroResidenzaAnnoRiferimento.SelectedIndex, Me.txtFiltroCodFiscalePIVA.Text, Me.cmbIncludiCFPIVA.SelectedIndex, Me.txtNomeFile.Text})

        End If

    End Sub

    Private Sub bckElaborazione_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try

            Me.myElab.AvviaVerifica(CStr(e.Argument(0)), CInt(e.Argument(1)), CStr(e.Argument(2)), CInt(e.Argument(3)), CStr(e.Argument(4)))

            ' The result is a two-element array of success flag and message. The catch turns any
            ' exception into {False, message}, so the completion handler reads only e.Result.
            e.Result = New Object() {True, ""}

        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        Me.btnAnnullaElaborazione.Visible = False
        Me.btnAvviaElaborazione.Visible = True
        Me.btnSalvaNome.Enabled = True
        Me.txtVerificaResidenzaAnno.Enabled = True
        Me.txtFiltroCodFiscalePIVA.Enabled = True
        ' Clearing the path means the next run fails ControllaParametri until a file is chosen
        ' again.
        Me.txtNomeFile.Clear()
        Me.lblPercentuale.Text = ""
        Me.pbxStatoElaborazione.Value = 0
        Me.lblMessaggio.Text = ""

        If CBool(e.Result(0)) Then

            ' A cancelled run still arrives with success True because AvviaVerifica returned
            ' normally. Only this flag tells the two cases apart.
            If Me.myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & Me.myElab.NumeroRecordElaborare & " soggetti intestatari " & " - Generati " & Me.myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

#End Region

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' Evita errori di cross thread
        If Me.InvokeRequired Then
            ' Re-enters this same method on the UI thread, and the worker waits until Invoke
            ' returns.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else

            Me.pbxStatoElaborazione.Maximum = Me.myElab.NumeroRecordElaborare
            Me.pbxStatoElaborazione.Value = Me.myElab.ProgressoCorrente
            Me.lblMessaggio.Text = "Analisi in corso del soggetto " & Me.myElab.ProgressoCorrente.ToString & " di " & Me.myElab.NumeroRecordElaborare.ToString & " con " & Me.myElab.NumeroErrori.ToString & " errori "
            ' With 37 of 150 processed, 37/150*100 = 24.666..., which rounds to 24.67 and shows as
            ' "24.67%".
            Me.lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((CDbl(Me.myElab.ProgressoCorrente) / CDbl(Me.myElab.NumeroRecordElaborare)) * 100, 2))

        End If

    End Sub

    Private Sub frmEnterpriseReport34_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both database connections are set up here, before any run can start.
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        Call Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)


        ' Index 0 is preselected, so a first run passes index 0 for both combos to the worker.
        Me.cmbIncludiCFPIVA.SelectedIndex = 0
        Me.cmbFiltroResidenzaAnnoRiferimento.SelectedIndex = 0
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is refused while the worker is busy, because its completion handler writes to
        ' this form's controls.
        If Me.bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If

    End Sub

End Class
