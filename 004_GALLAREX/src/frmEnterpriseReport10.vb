Imports GALLAREX.TipoConnessioneDatabase
Imports GALLAREX.Dichiarazioni


''' <summary>
''' Maschera per l'utilizzo  da parte dell'utente dell'esportazione
''' degli accertamenti IMU
''' </summary>
''' <remarks></remarks>
Public Class frmEnterpriseReport10
    Inherits GALLAREX.GallarexForm

    ''' <summary>
    ''' One instance serves every run of this form, and its counters are read after completion for
    ''' the final message.
    ''' </summary>
    Private WithEvents myElab As New Report10EstrazioneIMU
    ''' <summary>
    ''' This tracks the last bulk action, not the real cell state. True means the next SEL/DESEL
    ''' click unchecks every row. After manual edits, a click may therefore set the state that is
    ''' already there.
    ''' </summary>
    Private selezionate As Boolean = True

    ''' <summary>
    ''' Gestisce l'evento di conferma della maschera
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Gestisce l'evento di annullamento della maschera
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Gestisce l'evento di scelta del nome del file CSV
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        ' The previous file name is kept when the dialog is cancelled.
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Salva il file
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub
    ''' <summary>
    ''' Gestisce l'evento click sull'annulla elaborazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click

        ' Annulla is only called after the user confirms.
        If (MessageBox.Show( _
            "Annullare l'elaborazione?", _
            "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                = Windows.Forms.DialogResult.Yes) Then

            'Si chiede all'elaboratore di annullare l'estrazione
            myElab.Annulla()
            ' This only records the request. The buttons and fields are restored when the worker
            ' actually completes.
            lblMessaggio.Text = "Annullamento in corso"
        End If

    End Sub
    ''' <summary>
    ''' Controlla i parametri per avviare l'elaborazione
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ControllaParametri() As Boolean

        'Controlla l'anno di verifica
        If txtPVAnno.Text.Trim = "" Then
            ' Checks run in order and stop at the first failure, focusing the offending field. The
            ' year is required. The income and property bounds may be left empty, but when filled
            ' they must pass Fn.isDouble.
            MessageBox.Show("Impostare l'anno da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf Not Fn.isLong(txtPVAnno.Text, False) Then
            MessageBox.Show("L'anno da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf Not Fn.isDouble(txtPVImmobiliDA.Text.Trim) And Not txtPVImmobiliDA.Text.Trim = "" Then
            MessageBox.Show("Il valore di partenza del numero di immobili deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVImmobiliDA.Focus()
            Return False
        ElseIf Not Fn.isDouble(txtPVImmobiliA.Text.Trim) And Not txtPVImmobiliA.Text.Trim = "" Then
            MessageBox.Show("Il valore di arrivo del numero di immobili deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVImmobiliA.Focus()
            Return False
        ElseIf Not Fn.isDouble(txtPVRedditoDa.Text.Trim) And Not txtPVRedditoDa.Text.Trim = "" Then
            MessageBox.Show("Il valore di partenza del reddito deve essere un importo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVRedditoDa.Focus()
            Return False
        ElseIf Not Fn.isDouble(txtPVRedditoA.Text.Trim) And Not txtPVRedditoA.Text.Trim = "" Then
            MessageBox.Show("Il valore  massimo del reddito deve essere un importo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVRedditoA.Focus()
            Return False
        ElseIf txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        Else
            'Tutti i controlli sono andati a buon fine :)
            Return True
        End If


    End Function
    ''' <summary>
    ''' Avvia l'elaborazione dell'esportazione degli accertamenti IMU
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click

        'Controlla i parametri di esportazione
        If Not ControllaParametri() Then Exit Sub

        'Si abilita il tasto annulla elaborazione e si disabilita quello per avviare l'elaborazione
        btnAnnullaElaborazione.Visible = True
        ' The start and cancel buttons share the same location and size, so toggling visibility
        ' makes one replace the other.
        btnAvviaElaborazione.Visible = False

        'Disabilita i controlli del pannello
        btnSalvaNome.Enabled = False
        ' Every control disabled here is re-enabled in bckElaborazione_RunWorkerCompleted, and the
        ' two lists must be kept in step.
        txtPVAnno.Enabled = False
        txtPVRedditoDa.Enabled = False
        txtPVRedditoA.Enabled = False
        txtPVImmobiliDA.Enabled = False
        txtPVImmobiliA.Enabled = False
        cmbPVTipoPersona.Enabled = False
        chkPVAlmenoAbitazionePrincipale.Enabled = False
        chkPVSoloRedditiProprietario.Enabled = False
        chkPVConagevolazione.Enabled = False
        chkPVConMinoriAnni.Enabled = False
        txtPVMinoriAnni.Enabled = False
        chkFiltraCategorie.Enabled = False
        grdFiltroCategorie.Enabled = False

        ' The worker gets plain values read here on the UI thread, including the category list,
        ' because controls must not be read from the background thread. The array order must match
        ' the indexes 0 to 12 used in bckElaborazione_DoWork.
        bckElaborazione.RunWorkerAsync(New Object() {txtPVAnno.Text, _
                                                     txtPVRedditoDa.Text, _
                                                     txtPVRedditoA.Text, _
                                                     txtPVImmobiliDA.Text, _
                                                     txtPVImmobiliA.Text, _
                                                     cmbPVTipoPersona.SelectedIndex, _
                                                     chkPVSoloRedditiProprietario.Checked, _
                                                     chkPVAlmenoAbitazionePrincipale.Checked, _
                                                     OttieniCategorieFiltro(), _
                                                     chkPVConagevolazione.Checked, _
                                                     chkPVConMinoriAnni.Checked, txtPVMinoriAnni.Text, _
                                                     txtNomeFile.Text})
    End Sub
    ''' <summary>
    ''' Esegue l'estrazione nel thread di background
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        ' Every outcome sets e.Result to a two-element array. RunWorkerCompleted reads e.Result(0)
        ' unconditionally, and an exception left to escape would make that read throw instead.
        Try

            ' Arguments are positional. Adding or moving a parameter means changing both this call
            ' and the array built in btnAvviaElaborazione_Click.
            myElab.AvviaEstrazione(e.Argument(0), _
                                   e.Argument(1), _
                                   e.Argument(2), _
                                   e.Argument(3), _
                                   e.Argument(4), _
                                   e.Argument(5), _
                                   e.Argument(6), _
                                   e.Argument(7), _
                                   e.Argument(8), _
                                   e.Argument(9), _
                                   e.Argument(10), _
                                   e.Argument(11), _
                                   e.Argument(12))

            'Valorizza l'oggetto esito
            e.Result = New Object() {True, ""}

        Catch ex As Exception
            'Valorizza l'oggetto esito in caso di errore
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub
    ''' <summary>
    ''' Gestisce l'evento seguente al completamento della elaborazione
    ''' dell'estrazione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        'Reimposta lo stato dei pulsanti processo
        btnAnnullaElaborazione.Visible = False
        ' Mirrors the list disabled in btnAvviaElaborazione_Click.
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtPVAnno.Enabled = True
        txtPVRedditoDa.Enabled = True
        txtPVRedditoA.Enabled = True
        txtPVImmobiliDA.Enabled = True
        txtPVImmobiliA.Enabled = True
        cmbPVTipoPersona.Enabled = True
        chkFiltraCategorie.Enabled = True
        grdFiltroCategorie.Enabled = True
        chkPVAlmenoAbitazionePrincipale.Enabled = True
        chkPVSoloRedditiProprietario.Enabled = True
        chkPVConagevolazione.Enabled = True
        chkPVConMinoriAnni.Enabled = True
        txtPVMinoriAnni.Enabled = True

        'Reimposta i campi visuali di elaborazione
        txtNomeFile.Clear()
        ' The file name was cleared just above, so the next run must choose a destination again,
        ' since ControllaParametri rejects an empty name.
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        'Controlla l'esito della elaborazione
        If e.Result(0) Then

            ' Cancellation is requested through myElab.Annulla, not through the worker's
            ' CancellationPending, so a cancelled run still reports success in e.Result(0). Only
            ' this flag tells the two apart.
            If myElab.ElaborazioneAnnullata Then
                'Elaborazione annullata
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                'Elaborazione conclusa con successo
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                                        " - Verificate " & myElab.NumeroRecordElaborare & " accoppiate soggetto/immobile " & _
                                        " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            'Si sono verificati degli errori in fase di esportazione
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, _
                            "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' Gestisce l'evento di aggiornamento stato dell'analisi
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        'Controlla se occorre richiamare tramite delegato
        If Me.InvokeRequired Then
            ' The event is raised on the worker thread, so the update is marshalled to the UI
            ' thread. Invoke is synchronous, so the worker waits until the controls are updated.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value, because a Value outside the Minimum to Maximum range
            ' throws.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso della riga " & myElab.ProgressoCorrente.ToString & " di " _
                                & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori "
            ' For example, row 250 of 1000 shows "25.00%". The division is floating-point, so zero
            ' records to process give NaN rather than an exception.
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100), 2))
        End If


    End Sub
    ''' <summary>
    ''' Gestisce l'evento di caricamento della maschera
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseReport10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The connections are opened before RiempiCombo, which loads the categories through
        ' Catasto.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        'Gestisce l'evento inizializzazione
        RiempiCombo()

        'Setta come predefinito il tipo di persona fisica
        cmbPVTipoPersona.SelectedIndex = 1

    End Sub
    ''' <summary>
    ''' The grid data must expose the columns "ID" and "DescCategoria", which are referenced by name
    ''' here and in OttieniCategorieFiltro.
    ''' </summary>
    Public Sub RiempiCombo()

        'Riempie griglia di selezione delle categorie
        Fn.GrigliaRiempi(grdFiltroCategorie, Catasto.OttieniFabbricatiCategorie("", True))

        'Setta le proprietà della griglia
        grdFiltroCategorie.Columns("ID").Visible = False
        grdFiltroCategorie.Columns("DescCategoria").Width = 145
        grdFiltroCategorie.Columns("DescCategoria").HeaderText = "Categoria"
        grdFiltroCategorie.Columns("DescCategoria").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFiltroCategorie.Columns("DescCategoria").ReadOnly = True

        'Seleziona tutte le categorie della griglia
        For Each myRow As DataGridViewRow In grdFiltroCategorie.Rows
            ' Cells(0) is taken to be the Sel checkbox column. Starting with every row checked
            ' matches selezionate = True.
            myRow.Cells(0).Value = True
        Next

    End Sub
    ''' <summary>
    ''' Gestisce gli avvisi per la chiusura della maschera
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing is refused while the worker runs, because its completion handler still updates
        ' this form's controls and reads myElab.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If

    End Sub

    Private Sub btnSelezionaDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelezionaDeseleziona.Click
        SelezionaDeseleziona()
    End Sub
    ''' <summary>
    ''' Gestisce l'evento di seleziona o deseleziona le categorie
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelezionaDeseleziona()

        grdFiltroCategorie.ClearSelection()

        For Each myRow As DataGridViewRow In grdFiltroCategorie.Rows
            'Imposta la selezione della categoria
            If selezionate Then
                myRow.Cells(0).Value = False
            Else
                myRow.Cells(0).Value = True
            End If
        Next

        'Inverte lo stato di selezione delle categorie
        selezionate = Not selezionate

        'Aggiorna la griglia
        grdFiltroCategorie.RefreshEdit()

    End Sub
    ''' <summary>
    ''' Ottiene l'elenco delle categorie da filtrare
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OttieniCategorieFiltro() As String

        'Se non si deve filtrare allora non si deve 
        'impostare alcuna categoria
        If Not chkFiltraCategorie.Checked Then
            ' An empty string means no category filter at all.
            Return ""
        Else

            Dim tutte As Boolean = True
            Dim sFiltro As String = ""
            'Aggiunge manualmente una per una le categorie catastali selezionate nel filtro
            For Each myRow As DataGridViewRow In grdFiltroCategorie.Rows
                'Aggiunge la categoria solo se è selezionata. Nel caso venga trovata una non selezionata allora non vengono impostate tutte
                If myRow.Cells(0).Value = False Then
                    ' A single unchecked row is enough to switch from "no filter" to the explicit
                    ' quoted list built from the checked rows.
                    tutte = False
                Else
                    'Aggiunge nell'elenco
                    sFiltro = sFiltro & "'" & myRow.Cells("ID").Value.ToString & "',"
                End If
            Next

            'Se sono selezionate tutte le categorie non si imposta alcun filtro
            If tutte Then
                ' When every row is checked, the result is the same empty string as an unchecked
                ' filter box, so no category restriction is passed on.
                Return ""
            Else
                'Rimuove, in caso ci siano elementi, l'ultima virgola
                If sFiltro = "" Then
                    'Nessuna categoria selezionata: filtro che non trova alcuna categoria
                    Return "'ççççççç'"
                Else
                    ' Drops the trailing comma. For example, checked rows with ID 4 and 7 build
                    ' "'4','7'," and return "'4','7'".
                    Return sFiltro.Substring(0, sFiltro.Length - 1)
                End If

            End If

        End If

    End Function

End Class
