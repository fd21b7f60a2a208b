' Runs a verification job in the background from a Windows Forms dialog and shows its progress. On
' load, the form initialises the two database connections. The start button validates the year
' value and the output file name, locks the parameter controls and hands both values to a
' BackgroundWorker, whose DoWork calls myElab. Progress events from myElab are marshalled onto the
' UI thread to drive the bar and labels. The completion handler restores the controls and reports
' the outcome, and closing is refused while the worker is busy.
Imports Orm.Data
Imports SharedUtils.SharedUtils
Imports GALLAREX.Enterprise.Report
Imports GALLAREX.Enterprise.Base

Public Class frmEnterpriseReport33

    ''' <summary>
    ''' Shared by the UI thread and the worker thread; after completion its counters and
    ''' cancellation flag are read to build the final message.
    ''' </summary>
    WithEvents myElab As New Report33VerificaQuadroRM

    Private Sub frmEnterpriseReport33_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--------inizializzazione connessione database
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The form never calls CancelAsync on bckElaborazione; a cancelled run is told apart
            ' only later, through ElaborazioneAnnullata.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Fails for an empty or whitespace-only name and moves focus to the browse button so the user
    ''' can pick a file.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        ' Or does not short-circuit, so isLong is evaluated even when the text is blank.
        If txtAnnoDichiarazioni.Text.Trim = "" Or Not isLong(txtAnnoDichiarazioni.Text) Then
            MessageBox.Show("Inserire un valore valido per il numero di anni da segnalare come non movimentato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoDichiarazioni.Focus()
            Return
        End If

        If Not ControllaParametri() Then
            Return
        End If

        '----disabilitazione controlli pre elaborazione
        gpbxParametriVerifica.Enabled = False
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False

        '----avvio elaborazione
        bckElaborazione.RunWorkerAsync(New Object() {txtAnnoDichiarazioni.Text, txtNomeFile.Text})
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Any exception is turned into a {False, message} pair instead of escaping, so
            ' RunWorkerCompleted can always read e.Result(0) as the success flag.
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1))
            '----esito positivo
            e.Result = New [Object]() {True, ""}
        Catch ex As Exception
            '----esito negativo
            e.Result = New [Object]() {False, ex.Message}
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        '----ripristino stato form
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        gpbxParametriVerifica.Enabled = True
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A cancelled run throws nothing and still yields True, which is why the cancellation flag
        ' is checked inside this branch.
        If CBool(e.Result(0)) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.NumeroRecordElaborare & vbCrLf & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " + e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If Me.InvokeRequired Then
            ' Re-enters this same handler on the UI thread; the delegate must be parameterless to
            ' match the handler.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so that Value stays within the bar's range.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente

            lblMessaggio.Text = "Riga " + myElab.ProgressoCorrente.ToString + " di " + myElab.NumeroRecordElaborare.ToString + " con " + myElab.NumeroErrori.ToString + " errori"
            ' With 25 of 200 rows, this computes 25 / 200 * 100 = 12.5, which is shown as
            ' "12.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100), 2))
        End If
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is blocked while the worker runs because its progress and completion handlers
        ' still update controls on this form.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

End Class
