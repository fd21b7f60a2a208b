' Collects filter values, a residence-check year, an output file path and a split-row count, then
' hands them to a background worker that runs myElab.AvviaVerificaPrimaCasa. While the worker
' runs, the inputs are locked and the cancel button replaces the start button. Progress events
' from myElab are moved onto the UI thread to drive the progress bar and labels. On completion the
' controls are restored, the file name is cleared, and the form reports success, cancellation or
' the caught error message.
Imports Orm

Public Class frmEnterpriseReport04
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Setting DialogResult before closing lets a caller that used ShowDialog read OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub


    Private Sub btnAnnullaElaborazione_Click(sender As Object, e As EventArgs) Handles btnAnnullaElaborazione.Click
        ' Cancelling only sends a request to myElab. The run actually ends later through
        ' RunWorkerCompleted, which checks ElaborazioneAnnullata to show the cancelled message.
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Function ControllaParametri() As Boolean
        ' Checks run in order and stop at the first failure, focusing the control to correct. The
        ' year must be non-blank and accepted by Fn.IsLong.
        If Not txtVerificaResidenzaAnno.Text.Trim <> "" OrElse Not Fn.IsLong(txtVerificaResidenzaAnno.Text.Trim, False) Then
            MessageBox.Show("Inserire un anno di verifica residenza valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtVerificaResidenzaAnno.Focus()
            Return False
        ElseIf txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        ElseIf Not Fn.IsLong(txtDividiOgni.Text, False) Then
            MessageBox.Show("Inserire un numero di righe per cui dividere il file, corretto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDividiOgni.Focus()
            Return False
        End If
        Return True

    End Function

    Private Sub btnAvviaElaborazione_Click(sender As Object, e As EventArgs) Handles btnAvviaElaborazione.Click
        ' Invalid input leaves every control untouched and starts nothing.
        If ControllaParametri() Then
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False

            ' Inputs stay locked until RunWorkerCompleted re-enables them. The values are copied
            ' into the argument array below, so later edits would not reach the run anyway.
            cmbFiltroAbitazionePrincipale.Enabled = False
            cmbFiltroAgevolazioni.Enabled = False
            txtFiltroSezione.Enabled = False
            txtFiltroFoglio.Enabled = False
            txtFiltroNumero.Enabled = False
            txtFiltroSubalterno.Enabled = False
            txtFiltroIndirizzo.Enabled = False
            chkConcatenaCivico.Enabled = False
            txtVerificaResidenzaAnno.Enabled = False
            txtDividiOgni.Enabled = False
            ' The array's order must match the indexes DoWork reads: 0–6 are filter texts, 7 the
            ' checkbox Boolean, 8 the year, 9 the file path and 10 the split count. Reordering
            ' here requires the same change there.
            bckElaborazione.RunWorkerAsync( _
                {cmbFiltroAbitazionePrincipale.Text, _
                 cmbFiltroAgevolazioni.Text, _
                 txtFiltroSezione.Text, _
                 txtFiltroFoglio.Text, _
                 txtFiltroNumero.Text, _
                 txtFiltroSubalterno.Text, _
                 txtFiltroIndirizzo.Text, _
                 chkConcatenaCivico.Checked, _
                 txtVerificaResidenzaAnno.Text, _
                 txtNomeFile.Text, _
                 txtDividiOgni.Text})
        End If
    End Sub

    Private Sub bckElaborazione_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Runs on the worker thread and passes the arguments by position as Object.
            myElab.AvviaVerificaPrimaCasa(e.Argument(0), _
                                            e.Argument(1), _
                                            e.Argument(2), _
                                            e.Argument(3), _
                                            e.Argument(4), _
                                            e.Argument(5), _
                                            e.Argument(6), _
                                            e.Argument(7), _
                                            e.Argument(8), _
                                            e.Argument(9), _
                                            e.Argument(10))
            ' Any exception is caught and turned into {False, message}, so RunWorkerCompleted only
            ' reads e.Result. A normal return, including a cancelled run, gives {True, ""}.
            e.Result = {True, ""}
        Catch ex As Exception
            e.Result = {False, ex.Message}
        End Try

    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True

        cmbFiltroAbitazionePrincipale.Enabled = True
        cmbFiltroAgevolazioni.Enabled = True
        txtFiltroSezione.Enabled = True
        txtFiltroFoglio.Enabled = True
        txtFiltroNumero.Enabled = True
        txtFiltroSubalterno.Enabled = True
        txtFiltroIndirizzo.Enabled = True
        chkConcatenaCivico.Enabled = True
        txtVerificaResidenzaAnno.Enabled = True
        txtDividiOgni.Enabled = True
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' For example, after a cancel request followed by a clean return, Result(0) is True and
        ' ElaborazioneAnnullata selects the cancelled message.
        If CType(e.Result(0), Boolean) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                                " - Verificate " & myElab.NumeroRecordElaborare & " Immobili/Dichiarazioni " & _
                                " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    ''' <summary>
    ''' This single instance is shared by the UI thread (cancel, progress, completion) and the
    ''' worker thread (DoWork).
    ''' </summary>
    Private WithEvents myElab As New Report04VerificaPrimaCasa
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' The event is raised on the worker thread. Invoke calls this same method again on the UI
        ' thread and blocks the worker until the controls are updated.
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            'CODICE per SEGNALARE avanzamento 
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso dell' immobile/dichiarazione " & (myElab.ProgressoCorrente).ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori "
            ' For example, 25 of 200 gives 12.5, which is shown as "12.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
        End If

    End Sub

    Private Sub frmEnterpriseReport1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both database connections are opened at load, before any run can start.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the worker is busy, because it still uses myElab and raises
        ' progress updates into this form.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub
End Class
