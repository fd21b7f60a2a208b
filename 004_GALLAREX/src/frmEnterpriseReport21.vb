' Runs the verification held in myElab on a BackgroundWorker and writes to a file the user picks.
' The start button checks the file name, disables the inputs and passes the year, the checkbox
' state and the path to the worker. DoWork calls AvviaVerifica and stores a success flag and an
' error message in Result. Progress events from myElab are moved onto the UI thread to update the
' bar and labels. RunWorkerCompleted restores the controls and reports success, cancellation or
' the error, and the form refuses to close while the worker is busy.
Imports GeneriDB


Public Class frmEnterpriseReport21

    ''' <summary>
    ''' WithEvents lets myElab_AvanzamentoElaborazione handle its progress event, and the same
    ''' instance is read after the run for its counters and its cancel flag.
    ''' </summary>
    Private WithEvents myElab As New Report21VerificaEvasoriTarsuGestionaleICI


#Region "gestione form"

    Private Sub frmEnterpriseReport21_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Both connections are set up in automatic mode on load, before any run can start.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    End Sub

    Private Sub frmEnterpriseReport21_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close keeps the form and myElab alive until the worker finishes.
        If Me.bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub btnSalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaNome.Click
        If Me.dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtNomeFile.Text = Me.dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Annulla only asks for a stop, so the worker still completes normally and
            ' RunWorkerCompleted reads ElaborazioneAnnullata to choose the message.
            Me.myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Public Function ControllaParametri() As Boolean
        ' Only the file name is checked, so a blank or whitespace-only path stops the run and
        ' moves focus to the browse button.
        If Me.txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False


            txtAnnoAnagrafeResidenti.Enabled = False

            chkAbitazioniPrincipali.Enabled = False

            ' The values are copied into an array because DoWork reads them by index 0 to 2 on the
            ' worker thread rather than from the controls.
            bckElaborazione.RunWorkerAsync(New Object() {txtAnnoAnagrafeResidenti.Text, chkAbitazioniPrincipali.Checked, txtNomeFile.Text})
        End If
    End Sub

    Private Sub bckElaborazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Exceptions become Result (False, message), so the completed handler gets them as
            ' data and not through e.Error.
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1), e.Argument(2))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub


    Private Sub bckElaborazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True

        txtAnnoAnagrafeResidenti.Enabled = True

        chkAbitazioniPrincipali.Enabled = False

        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' Result(0) is True both after a full run and after a cancelled one, so the cancel flag
        ' decides which message appears.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.NumeroRecordElaborare & " dichiarazioni ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        ' The event is raised on the worker thread, so Invoke calls this method again on the UI
        ' thread, where the Else branch updates the controls.
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))

        Else
            ' Maximum is set before Value so that Value stays inside the range, for example 250
            ' records with 100 done sets 250 and then 100.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente

            lblMessaggio.Text = "Analisi in corso record " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", con " & myElab.NumeroErrori.ToString & " errori "

            ' The percentage is rounded to two decimals, so 37 of 120 records shows 30.83%.
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))

        End If


    End Sub

#End Region


End Class
