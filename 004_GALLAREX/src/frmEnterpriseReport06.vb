' Collects the filters for a check on subsidised leases (verification year, letter range, tax
' code, output file and a flag) and runs the check on a background worker. The start button
' validates the inputs, locks them and passes the values to the worker as an object array. The
' worker hands them to the shared myElab object, which raises progress events that are marshalled
' back to the UI thread. On completion the form unlocks its controls and reports success,
' cancellation or the error. Closing is refused while the worker is busy.
Imports System.IO

Public Class frmEnterpriseReport06
    Inherits gallarexForm
    ''' <summary>
    ''' Shared by the worker thread and the UI. WithEvents lets the progress handler below receive
    ''' its events, and its counters are read again after completion.
    ''' </summary>
    Private WithEvents myElab As New Report06ControlloLocazioneAgevolata

    ''' <summary>
    ''' Sets DialogResult before closing, so a caller using ShowDialog receives OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' ControllaParametri requires this text to be non-blank, and it is cleared after every run, so
    ''' a new file must be chosen each time.
    ''' </summary>
    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

#Region "Gestione delle barra di stato"

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Annulla only asks for a stop. The outcome is reported later through
            ' ElaborazioneAnnullata when the worker completes.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' The year is optional: blank passes, otherwise it must be an integer of at least 1900 ("1899"
    ''' fails, "2015" passes). A file name is required. Focus goes to the offending control and True
    ''' is returned only when both checks pass.
    ''' </summary>
    Function ControllaParametri() As Boolean

        'Controlli dei sulla pagina di inserimento dati
        If txtPVAnnoVerifica.Text.Trim <> "" And (Not (Fn.isLong(txtPVAnnoVerifica.Text, False)) OrElse Fn.cnInt(txtPVAnnoVerifica.Text) < 1900) Then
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

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then

            ' Swaps the buttons and locks the text inputs for the length of the run.
            ' RunWorkerCompleted undoes each of these settings.
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtPVAnnoVerifica.Enabled = False
            txtPVLetteraDa.Enabled = False
            txtPVLetteraA.Enabled = False
            txtPVCodiceFiscale.Enabled = False

            ' Avvia l'elaborazione
            bckElaborazione.RunWorkerAsync(New Object() {txtPVAnnoVerifica.Text, txtPVLetteraDa.Text, txtPVLetteraA.Text, txtPVCodiceFiscale.Text, txtNomeFile.Text, chkFiltroCodiceFiscaleComodatario.Checked})

        End If
    End Sub

    Private Sub bckElaborazione_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' The argument order matches the array built in the start handler: year, first letter,
            ' last letter, tax code, file name, flag.
            myElab.AvviaVerificaAgevolazioniLocazione(e.Argument(0), _
                                          e.Argument(1), _
                                          e.Argument(2), _
                                          e.Argument(3), _
                                          e.Argument(4), _
                                          e.Argument(5) _
                                          )

            ' The result is a pair {success, message}. Catching here means the completion handler
            ' reads e.Result rather than e.Error.
            e.Result = New Object() {True, ""}

        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It restores the controls, clears the file name and progress display,
    ''' then reports the outcome.
    ''' </summary>
    Private Sub bckElaborazione_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtPVAnnoVerifica.Enabled = True
        txtPVLetteraDa.Enabled = True
        txtPVLetteraA.Enabled = True
        txtPVCodiceFiscale.Enabled = True

        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        If e.Result(0) Then

            ' A cancelled run still returns normally, so the flag separates it from a finished
            ' one.
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                                " - Verificate " & myElab.NumeroRecordElaborare & " agevolazioni " & _
                                " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' The event is raised on the worker thread. Invoke re-enters this method on the UI thread,
        ' where the Else branch updates the controls.
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))

        Else

            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente

            lblMessaggio.Text = "Analisi in corso dell'agevolzione " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & _
                " con " & myElab.NumeroErrori.ToString & " errori "
            ' For example, 25 of 200 records gives 25 / 200 * 100 = 12.5, shown as "12.50%".
            lblPercentuale.Text = String.Format("{0:F2}", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2)) & "%"
        End If

    End Sub

#End Region

    Private Sub frmEnterpriseReport1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both database connections are opened at load, before any run can start.
        Call InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        Call InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' Cancelling the close keeps the form open while the worker is busy, so the user must
            ' wait or cancel the run first.
            e.Cancel = True
            Exit Sub
        End If
    End Sub

End Class
