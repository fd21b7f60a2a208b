' Collects the parameters for a tax-evasion check for one year, runs it on a BackgroundWorker and
' reports its progress and final counts. The start button validates the input, turns the
' semicolon-separated list of fiscal codes to exclude into an array, locks the parameter controls
' and passes everything to the worker as one positional object array. The worker calls the shared
' myElab instance, whose progress event updates the bar and labels on the UI thread. The
' completion handler unlocks the controls and shows either the counters, the cancellation notice
' or the error text.
Imports GALLAREX.DataExporter
Imports System.ComponentModel

Public Class frmEnterpriseReport02

    ''' <summary>
    ''' Declared WithEvents so myElab_AvanzamentoElaborazione can handle its progress event; the
    ''' same instance serves every run, and its counters are read after completion.
    ''' </summary>
    Private WithEvents myElab As New Report02VerificaEvasoriTarsu
    ''' <summary>
    ''' Holds the validated exclusion list for the current run, or Nothing when the text box is
    ''' empty; it is passed as the last worker argument.
    ''' </summary>
    Public CFEscludere() As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        ' Cancellation only asks myElab to stop; the worker keeps running until
        ' AvviaVerificaEvasione returns, and the completion handler then reads
        ' ElaborazioneAnnullata.
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message, focuses the
    ''' control to fix and returns False: a missing year, a non-numeric year, then a missing output
    ''' file name.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        '1. Controllo che l'anno da verificare sia stato inserito
        If txtPVAnno.Text.Trim = "" Then
            MessageBox.Show("Impostare l'anno da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf Not Fn.isLong(txtPVAnno.Text, False) Then
            MessageBox.Show("L'anno da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Validation happens entirely on the UI thread before any control is locked, so a rejected
    ''' fiscal code leaves the form editable and starts nothing.
    ''' </summary>
    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then
            'converto in array la lista dei codici fiscali separati da ;
            If txtCfDaEscludere.Text.Length > 0 Then
                ' A trailing or doubled separator yields empty entries, such as "A;;B;" splitting
                ' into "A", "", "B", ""; the next statement removes them.
                CFEscludere = txtCfDaEscludere.Text.Split(";"c)

                'rimuovo i valori nulli ed i vuoti
                CFEscludere = (From x In CFEscludere Where Not String.IsNullOrEmpty(x) Select x).ToArray
                ' Only lengths 11 to 16 pass; "ABC" (3) or a 17-character string stops the start
                ' with a message. A blank entry such as " " survives the empty-string filter and
                ' is rejected here as length 1.
                For i = 0 To CFEscludere.Length - 1
                    If (CFEscludere(i).Length > 0 AndAlso CFEscludere(i).Length < 11) OrElse (CFEscludere(i).Length > 0 AndAlso CFEscludere(i).Length > 16) Then
                        MessageBox.Show(String.Format("Codice fiscale non valido: {0}", CFEscludere(i)), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                Next

            Else
                CFEscludere = Nothing
            End If


            'attivo il tasto di annullamento
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False

            'disabilito la parametrizzazione di elaborazione
            btnSalvaNome.Enabled = False
            txtPVAnno.Enabled = False

            ' These controls are re-enabled in bckElaborazione_RunWorkerCompleted; the two lists
            ' must be kept in step.
            txtPVAnnoUtenza.Enabled = False
            txtPVLetteraDa.Enabled = False
            txtPVLetteraA.Enabled = False
            txtPVCodiceFiscale.Enabled = False
            cmbPVFlussoCatastoFabbricati.Enabled = False
            chkIncrociaImmobileProprietarioContrattoLocazione.Enabled = False
            chkUtenzeDomestiche.Enabled = False
            chkNucleiSenzaDenunce.Enabled = False

            ' The order of this array is the order of the arguments in bckElaborazione_DoWork, so
            ' adding or moving a parameter means changing both places.
            Dim params() As Object = {txtPVAnno.Text,
                                   txtPVLetteraDa.Text,
                                   txtPVLetteraA.Text,
                                   txtPVCodiceFiscale.Text,
                                   Fn.ComboOttieniValore(cmbPVFlussoCatastoFabbricati),
                                   txtNomeFileElencoNucleiIncludere.Text,
                                   chkIncrociaImmobileProprietarioContrattoLocazione.Checked,
                                   txtPVAnnoUtenza.Text,
                                   chkUtenzeDomestiche.Checked,
                                   txtNomeFile.Text,
                                   chkNucleiSenzaDenunce.Checked,
                                   CFEscludere}

            ' RunWorkerAsync throws if the worker is already busy; hiding the start button above
            ' is what prevents a second run.
            bckElaborazione.RunWorkerAsync(params)
        End If
    End Sub

    ''' <summary>
    ''' Every exception is caught and returned as {False, message}, so the completion handler always
    ''' receives a two-element result and never has to check e.Error.
    ''' </summary>
    Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Dim result() As Object
        Try
            myElab.AvviaVerificaEvasione(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7), e.Argument(8), e.Argument(9), e.Argument(10), e.Argument(11))
            result = {True, ""}
            e.Result = result
        Catch ex As Exception
            result = {False, ex.Message}
            e.Result = result
        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        'dopo aver terminato ri-abilito la parametrizzazione e resetto gli indicatori x l'utente
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True

        btnSalvaNome.Enabled = True
        txtPVAnno.Enabled = True

        txtPVAnnoUtenza.Enabled = True
        txtPVLetteraDa.Enabled = True
        txtPVLetteraA.Enabled = True
        txtPVCodiceFiscale.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        chkIncrociaImmobileProprietarioContrattoLocazione.Enabled = True
        chkUtenzeDomestiche.Enabled = True
        chkNucleiSenzaDenunce.Enabled = True

        ' Clearing the file name forces a new choice before the next run, since ControllaParametri
        ' rejects an empty name.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A cancelled run still reports True here, because cancellation ends AvviaVerificaEvasione
        ' normally; the ElaborazioneAnnullata flag tells the two outcomes apart.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine &
                                " - Verificate " & myElab.NumeroRecordElaborare & " denunce " &
                                " - Esportati " & myElab.NumeroNucleiNonIscritti & " accertamenti " &
                                " - Esportati " & myElab.NumeroNucleiVerificare & " verifiche " &
                                " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            'qualcosa è andato storto', visualizzo messaggio'
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' The event can be raised from the worker thread, so the handler re-invokes itself on the UI
    ''' thread before touching any control.
    ''' </summary>
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If InvokeRequired Then
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is reset on each event because NumeroRecordElaborare is only known once the
            ' run has started.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso del nucleo familiare " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", riscontrati " & myElab.NumeroNucleiNonIscritti.ToString & " nuclei non iscritti, " & myElab.NumeroNucleiVerificare.ToString & " verifiche con " & myElab.NumeroErrori.ToString & " errori "
            ' With ProgressoCorrente 37 and NumeroRecordElaborare 200 the "/" operator gives
            ' 0.185, which becomes 18.5 and is shown as "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))
        End If
    End Sub

    ''' <summary>
    ''' Both connections are opened before RiempiCombo, whose query is built through
    ''' Dichiarazioni.DB.
    ''' </summary>
    Private Sub frmEnterpriseReport1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'connessione db report
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)

        'connessione db prodotti
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)

        'riempio la combo della lista dei flussi
        RiempiCombo()
    End Sub

    ''' <summary>
    ''' The value of each item is IDImport. The text is built in SQL as the extraction type, then "
    ''' del " and the processing date when DataSelezione is null or " al " and the selection date
    ''' otherwise, then the record count in parentheses.
    ''' </summary>
    Public Sub RiempiCombo()
        'carico la combo dei flussi caricati in tabella Catasto
        Fn.ComboRiempi(cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," & Dichiarazioni.DB.Concat("TipologiaEstrazione", Dichiarazioni.DB.IIf("DataSelezione IS NULL", Dichiarazioni.DB.Concat("' del '", Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fDateR("DataElaborazione"))), Dichiarazioni.DB.Concat("' al '", Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fDateR("DataSelezione")))), "' ('", Dichiarazioni.DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is blocked while the worker runs, so the user must wait or cancel first;
        ' otherwise the completion handler would touch disposed controls.
        If bckElaborazione.IsBusy Then
            System.Windows.Forms.MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            e.Cancel = True
            Return
        End If
    End Sub

    Private Sub btnSfogliaElencoSoggettiIncludere_Click(sender As Object, e As EventArgs) Handles btnSfogliaElencoSoggettiIncludere.Click
        If dlgApriFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFileElencoNucleiIncludere.Text = dlgApriFile.FileName
        End If
    End Sub
End Class
