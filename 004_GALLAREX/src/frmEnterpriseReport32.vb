' A Windows form that runs a background verification report over a configurable number of years
' and writes it to a file the user picks. Loading the form sets up the database connections. The
' start button validates the inputs, locks the parameter controls and hands the year count and
' path to a BackgroundWorker, which calls the report object and packs a success flag and message
' into its result. Progress events from the report object are marshalled to the UI thread to drive
' the bar and labels. On completion the controls are restored and the outcome (cancelled, finished
' or failed) is shown, while closing the form is refused during a run.
Imports Utility
Imports LogicaBusiness.Sistema
Imports Utility.StringheConnessione
Imports SmartETL.Data
Imports Orm.Data
Imports System.Data.SqlClient
Imports LogicaBusiness.Catasto
Imports UIElement
Imports GALLAREX.Enterprise.Report

Partial Public Class frmEnterpriseReport32
    Inherits GALLAREX.GallarexForm

    ''' <summary>
    ''' The report object's progress event feeds the bar during a run, and its counters and
    ''' cancellation flag are read again once the worker completes.
    ''' </summary>
    Private WithEvents myElab As New GALLAREX.Enterprise.Report.Report32VerificaCompratoriNoteVariazioneAnagrafeResidenti

    Private Sub frmEnterpriseReport32_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click

        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' This only requests cancellation: the worker runs until the report object stops, and
            ' the completion handler then tells a cancelled run apart through
            ' ElaborazioneAnnullata.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only path is rejected and focus moves to the browse button; the path
    ''' is not otherwise checked here.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        ' Or evaluates both operands, so the numeric check also runs on blank text; the year count
        ' must pass before the path is checked.
        If txtAnnoNoteVariazioneICI.Text.Trim = "" Or Not Fn.isLong(txtAnnoNoteVariazioneICI.Text) Then
            MessageBox.Show("Inserire un valore valido per il numero di anni da segnalare come non movimentato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoNoteVariazioneICI.Focus()
            Exit Sub
        End If

        If Not ControllaParametri() Then
            Exit Sub
        End If

        ' Locking the parameters and swapping the start and cancel buttons keeps inputs fixed
        ' while the worker is running.
        gpbxParametriVerifica.Enabled = False
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False

        ' DoWork reads index 0 as the year count and index 1 as the file path, passing both as raw
        ' text.
        bckElaborazione.RunWorkerAsync(New Object() {txtAnnoNoteVariazioneICI.Text, txtNomeFile.Text})


    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork

        Try
            ' This runs on the worker thread, so any exception is caught and returned in Result
            ' rather than reaching the UI directly.
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1))

            ' Index 0 is the success flag and index 1 the error text; a cancelled run also ends
            ' here with True.
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try


    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        gpbxParametriVerifica.Enabled = True

        ' Clearing the path forces a new file choice before the next run can pass
        ' ControllaParametri.
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        If CBool(e.Result(0)) = True Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & ControlChars.NewLine & _
                                " - Verificate " & myElab.NumeroRecordElaborare & ControlChars.NewLine & _
                                " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        'se la funzione viene chiamata da un thread diverso da quello principale,
        'rimanda l'esecuzione al thread della GUI
        If InvokeRequired Then
            ' Re-runs this handler on the UI thread through a delegate type declared on
            ' Report01VerificaEsenzione; Invoke blocks the worker until the update finishes.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
            Exit Sub
        End If

        ' Maximum is set before Value because a Value above Maximum throws; for example, 50 of 200
        ' records sets the bar to 50/200 and the label to 25.00%.
        pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
        pbxStatoElaborazione.Value = myElab.ProgressoCorrente

        'Mostra numero riga
        lblMessaggio.Text = "Riga " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori"
        'Mostra percentuale
        lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))

    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the form, and its running worker, alive until the run ends.
    ''' </summary>
    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

End Class
