' Runs a VAT-number analysis report from a form. At load, one combo is filled with VAT imports and
' failed-VAT imports, and another with building-cadastre extractions. The start button checks that
' an output file is chosen, locks the inputs and passes eight values to a BackgroundWorker, which
' calls myElab.AvviaVerificaPartiteIVA. Progress events from myElab are marshalled to the UI
' thread to update the bar and labels. The completion handler unlocks the controls and reports
' success, cancellation or error by reading flags and counters on the same myElab instance.
Imports GALLAREX.Report09AnalisiSoggettiPIVA
Imports System.Linq
Imports System.Windows.Forms

Public Class frmEnterpriseReport09


    ''' <summary>
    ''' Oggetto dell'elaborazione
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents myElab As New Report09AnalisiSoggettiPIVA

    ''' <summary>
    ''' Avvio le operazioni di inizializzazione della maschera
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseReport09_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call RiempiCombo()
        ' RiempiCombo switches connection types while it reads, so the Automatica connection is
        ' set again once the combos are filled.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
    End Sub
    ''' <summary>
    ''' Riempie la combo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RiempiCombo()
        Dim dtPIVA As DataTable
        Dim dtPIVAFallite As DataTable
        Dim dt As DataTable


        'Ottiene l'elenco di tutti gli import effettuato di Partita IVA e P.IVA fallite
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        dtPIVA = PartiteIVA.OttieniRiepilogoFlussi()
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        dtPIVAFallite = PartiteIVAStatoFallimentare.OttieniRiepilogoFlussi
        ' Both sources are merged into one two-column string table, so a single combo lists both
        ' kinds of import.
        dt = New DataTable
        dt.Columns.Add("IDImport", GetType(String))
        dt.Columns.Add("Descrizione", GetType(String))
        For Each r In dtPIVA.Rows
            ' The key is the TipoFlusso value joined to the import id as text. The same IDImport
            ' from the two tables therefore gives two different keys, and the key tells the
            ' analysis which kind of flow was chosen.
            dt.Rows.Add(Report09AnalisiSoggettiPIVA.TipoFlusso.PartitaIVA & r("IDImport").ToString, "P.IVA: " & r("NomeFile").ToString & " importato il " & r("FDataImport").ToString)
        Next
        For Each r In dtPIVAFallite.Rows
            dt.Rows.Add(Report09AnalisiSoggettiPIVA.TipoFlusso.PartitaIVAFallite & r("IDImport").ToString, "P.IVA FALL.: " & r("NomeFile").ToString & " importato il " & r("FDataImport").ToString)
        Next

        ComboRiempi(cmbFiltroFlusso, dt, "Descrizione", "IDImport", True, True)

        'Combo dell'estrazione catasto fabbricati
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        ' Builds a Descrizione expression in SQL from TipologiaEstrazione. When DataSelezione is
        ' null it adds " del " and DataElaborazione; otherwise it adds " al " and DataSelezione.
        ' It ends with " (" and NumeroRecord and " record)", for example a type followed by " del
        ' " plus a date and " (500 record)".
        ComboRiempi(cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," & _
                                                                 DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' The first extraction is preselected only when one exists, because setting SelectedIndex
        ' to 0 on an empty combo throws.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then
            cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Imposta che non può chiudere il form se è in corso l'elaborazione
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseReport09_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the worker runs, since the worker still raises progress events
        ' that update this form's controls.
        If bckElaborazione.IsBusy = True Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Setting DialogResult before Close lets a caller that used ShowDialog read the outcome.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Permette di selezionare il file e fornirne il nome
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If

    End Sub

    ''' <summary>
    ''' Annulla l'elaborazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAnnullaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Annulla only requests the stop. The worker keeps going until the analysis returns,
            ' and the completion handler clears this label and uses ElaborazioneAnnullata to tell
            ' a cancel from a success.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Controlla che sia stato immesso un nome di file di salvataggio prima di avviare l'elaborazione
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ControllaParametri() As Boolean

        ' Only the output path is required. A value made only of spaces counts as empty, while the
        ' include and exclude lists and the filters may be left blank.
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Se i dati sono stati caricati, genera l'elaborazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAvviaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If ControllaParametri() Then
            ' The start and cancel buttons swap visibility, so only one of them can be pressed at
            ' a time.
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False

            'Interfaccia utente: disabilita la possibilità di caricare e modificare le estrazioni
            btnSfogliaElencoAziendeEscludere.Enabled = False
            btnSfogliaElencoAziendeIncludere.Enabled = False
            chkFiltroEstrazioneDitteIndividuali.Enabled = False
            txtFiltroEscludiDenominazione.Enabled = False
            txtFiltroCodiceFiscalePiva.Enabled = False
            cmbPVFlussoCatastoFabbricati.Enabled = False
            cmbFiltroFlusso.Enabled = False
            btnSalvaNome.Enabled = False

            'Avvia l'elaborazione
            bckElaborazione.RunWorkerAsync(New Object() {txtNomeFileElencoAziendeEscludere.Text, txtNomeFileElencoAziendeIncludere.Text, ComboOttieniValore(cmbPVFlussoCatastoFabbricati), chkFiltroEstrazioneDitteIndividuali.Checked, txtFiltroEscludiDenominazione.Text, txtFiltroCodiceFiscalePiva.Text, ComboOttieniValore(cmbFiltroFlusso), txtNomeFile.Text})
        End If

    End Sub

    ''' <summary>
    ''' Avvia l'elaborazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bckElaborazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Every exception becomes a result of {False, message}, so the completion handler
            ' always receives a two-item array. A cancelled run still returns True here.
            myElab.AvviaVerificaPartiteIVA(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    ''' <summary>
    ''' Completa l'elaborazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bckElaborazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        'Ripristina lo stato originario del form
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True

        'Interfaccia utente: abilita la possibilità di caricare e modificare le estrazioni
        btnSfogliaElencoAziendeEscludere.Enabled = True
        btnSfogliaElencoAziendeIncludere.Enabled = True
        btnSalvaNome.Enabled = True
        chkFiltroEstrazioneDitteIndividuali.Enabled = True
        txtFiltroEscludiDenominazione.Enabled = True
        txtFiltroCodiceFiscalePiva.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        cmbFiltroFlusso.Enabled = True
        ' The output path and both text filters are cleared, so each run needs a new file choice.
        ' The file lists and combo selections are kept.
        txtNomeFile.Clear()
        txtFiltroEscludiDenominazione.Clear()
        txtFiltroCodiceFiscalePiva.Clear()

        'Svuota il form dai dati	
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""
        ' A True flag covers both a finished run and a cancelled one, so ElaborazioneAnnullata
        ' decides which message is shown.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine & " - Verificate " & CStr(myElab.NumeroRecordElaborare) & " partite IVA ")
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    ''' <summary>
    ''' Aggiorna lo stato di avanzamento
    ''' </summary>
    ''' <remarks></remarks>
    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        ' The event is raised on the worker thread. The handler re-enters itself on the UI thread
        ' through Invoke and returns, so the updates below run only on the UI thread. Invoke
        ' blocks the worker until the update is done.
        If Me.InvokeRequired Then
            Me.Invoke(New AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
            Exit Sub
        End If
        ' Maximum is set before Value so that Value always falls inside the bar's range.
        pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
        pbxStatoElaborazione.Value = myElab.ProgressoCorrente
        lblMessaggio.Text = "Analisi in corso della Partita IVA " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString
        ' The / operator divides in floating point, so 1 of 3 shows "33.33%" and 250 of 1000 shows
        ' "25.00%".
        lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))
    End Sub

    Private Sub btnSfogliaElencoAziendeEscludere_Click(sender As System.Object, e As System.EventArgs) Handles btnSfogliaElencoAziendeEscludere.Click
        ' Both browse buttons share one open-file dialog. The chosen path is only stored in the
        ' text box, and the start button reads it later.
        If dlgApriFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFileElencoAziendeEscludere.Text = dlgApriFile.FileName()
        End If
    End Sub

    Private Sub btnSfogliaElencoAziendeIncludere_Click(sender As System.Object, e As System.EventArgs) Handles btnSfogliaElencoAziendeIncludere.Click
        If dlgApriFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFileElencoAziendeIncludere.Text = dlgApriFile.FileName()
        End If
    End Sub
End Class
