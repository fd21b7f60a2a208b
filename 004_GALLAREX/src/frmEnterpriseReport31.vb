' Collects a variation-note year count, an ICI declaration year and an output file path, then runs
' the check in myElab on the bckElaborazione background worker. Each step is kept in step with
' that run. The input controls are locked while it runs. Progress events from myElab are
' marshalled back to the UI thread to drive the bar and labels. Cancelling calls myElab.Annulla,
' and closing the form is refused until the worker finishes.
Imports UIElement

Public Class frmEnterpriseReport31

#Region "Proprietà"

    ''' <summary>
    ''' Shared by the UI thread and the worker: DoWork calls AvviaVerifica on it, its progress event
    ''' updates the form, and its counters are read again after completion for the summary.
    ''' </summary>
    Private WithEvents myElab As New GALLAREX.Enterprise.Report.Report31VerificaGestionaleICINoteVariazione()

#End Region

    ''' <summary>
    ''' Bound through the Handles clause, so the mismatched name has no effect; both connections are
    ''' opened before any run can start.
    ''' </summary>
    Private Sub frmEnterpriseReport20_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Inizializzo la connessione al database
        InizializzaConnessioneDatabase()

        'Inizializzo la connessione al database
        InizializzaConnessioneDatabaseProdotti()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        ' The path is only filled through the save dialog, so an empty box means no file has been
        ' chosen yet.
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Annulla only requests the stop; the buttons are restored later by
            ' RunWorkerCompleted, which then reports the run as cancelled through
            ' ElaborazioneAnnullata.
            myElab.Annulla()

            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Controlla la valorizzazzione e la validità dei parametri del report
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        'Controllo la presenza del nome file
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Focus goes to the browse button rather than the text box because the path comes from
            ' the dialog.
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        'Controllo del parametro numero di anni da individuare (Note di variazione)
        If txtAnnoNoteVariazioneICI.Text.Trim = "" Or Not IsLong(txtAnnoNoteVariazioneICI.Text, False) Then
            MessageBox.Show("Inserire un valore valido per il numero di anni da segnalare come non movimentato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoNoteVariazioneICI.Focus()
            Exit Sub
        End If

        'Controllo del parametro numero di anni da individuare (Gestionale ICI)
        If txtAnnoDichiarazioneICI.Text.Trim = "" Or Not IsLong(txtAnnoDichiarazioneICI.Text, False) Then
            MessageBox.Show("Inserire un valore valido per l'anno di dichiarazione ICI", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoDichiarazioneICI.Focus()
            Exit Sub
        End If

        'Controllo del nome file
        If Not ControllaParametri() Then
            Exit Sub
        End If

        'Disabilitazione pulsanti
        gpbxParametriVerifica.Enabled = False
        btnAnnullaElaborazione.Visible = True
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False

        'Avvio elaborazione
        bckElaborazione.RunWorkerAsync(New Object() {txtAnnoNoteVariazioneICI.Text, txtAnnoDichiarazioneICI.Text, txtNomeFile.Text})
    End Sub
    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            myElab.AvviaVerifica(CType(e.Argument(0), String), CType(e.Argument(1), String), CType(e.Argument(2), String))
            ' Result is always a two-item array {success flag, error message}, so completion never
            ' has to inspect e.Error.
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub
    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        'Abilitazione pulsanti
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        gpbxParametriVerifica.Enabled = True


        'Refresh dei controlli
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        'Visualizzazione messaggio di esito elaborazione
        If CType(e.Result(0), Boolean) = True Then
            'Verifica se elaborazione annullata
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.NumeroRecordElaborare & " immobili da note di variazione di cui " & vbCrLf & "       " & myElab.ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto & " immobili incrociati con identificativo completo" & vbCrLf & "       " & myElab.ProgressivoVerificaImmobileIncrociatiIdentificativoParziale & " immobili incrociati con identificativo parziale" & vbCrLf & "       " & myElab.ProgressivoVerificaAltreCasistiche & " immobili di altre casistiche" & vbCrLf & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''Evento aggiornamento stato elaborazione d'indagine
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        'Gestione del caso in cui il thread che scatena l'evento
        'è differente da quello che gestisce i controlli
        If InvokeRequired Then
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
            Exit Sub
        End If

        'Aggiornamento stato avanzamento lavoro
        pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
        pbxStatoElaborazione.Value = myElab.ProgressoCorrente
        lblMessaggio.Text = "Riga " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori di cui " & myElab.ProgressivoVerificaImmobileIncrociatiConIdentificativoCompleto & " incrociati con identificativo completo," & myElab.ProgressivoVerificaImmobileIncrociatiIdentificativoParziale & " incrociati con identificativo parziale," & myElab.ProgressivoVerificaAltreCasistiche & " di altre casistiche"
        ' VB's / divides as floating point, so 25 of 200 records gives 0.125 × 100 = 12.5, shown
        ' as "12.50%".
        lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100), 2))
    End Sub
    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Controllo se opzione può essere eseguita
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If
    End Sub


End Class
