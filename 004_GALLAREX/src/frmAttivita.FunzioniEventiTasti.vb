' Runs the activity form: it fills the lookup combos, checks search filters and the detail fields,
' and turns button clicks into changes of form state for the two editing roles. Loading fills
' every combo, puts both the clerk (Funzionario) and manager (Responsabile) panels into search
' mode, selects the user's default sector and runs the first search. Choosing a grid row clears
' the detail fields and reloads them from the selection. The New, Modify and Save handlers set the
' shared fields tipoOperazione, tipoUtenteModifica and statoForm. ControllaDati reads
' tipoUtenteModifica, so the handler that sets it must run before validation. Role checks go
' through Sicurezza before any panel is unlocked.
Partial Public Class frmAttivita
    Inherits GallarexForm

#Region "Funzioni Private"

    ''' <summary>
    ''' Checks the detail fields in a fixed order and stops at the first failure: it shows a
    ''' message, moves focus to the offending control and returns False. It returns True only if
    ''' every check passes. The order matters: each DateTime.Parse further down runs only on text
    ''' that an earlier ValidaData branch has already accepted, so moving a parse above its
    ''' validation check could make it throw on bad input.
    ''' </summary>
    Public Function ControllaDati() As Boolean
        If txtDataPresaCarico.Text = "" Then
            MessageBox.Show("La data di presa in carico è un campo obbligatorio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataPresaCarico.Focus()
            Return False
        ElseIf (txtDataPresaCarico.Text <> "") And (Fn.ValidaData(txtDataPresaCarico.Text) = False) Then
            MessageBox.Show("La data di presa in carico non è accettabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataPresaCarico.Focus()
            Return False
        ElseIf (Fn.ComboTestoEsiste(cmbAttivita) = False) Then
            MessageBox.Show("Il tipo di attivita inserito non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbAttivita.Focus()
            Return False
        ElseIf Fn.ComboOttieniValore(cmbAttivita) = "" Then
            MessageBox.Show("Selezionare la tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbAttivita.Focus()
            Return False
        ElseIf txtAnnoRiferimento.Text = "" Then
            MessageBox.Show("L'anno di riferimento è un campo obbligatorio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoRiferimento.Focus()
            Return False
        ElseIf (Fn.ComboOttieniValore(cmbStatoAvanzamento) = "") And (tipoUtenteModifica = TipoUtente.Funzionario) And (Fn.ComboOttieniValore(cmbStatoAvanzamentoResponsabile) = "") Then
            MessageBox.Show("Selezionare uno stato per l'attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbStatoAvanzamento.Focus()
            Return False
        ElseIf (Fn.ComboOttieniValore(cmbStatoAvanzamento) = "100") And (cntResponsabileProcedimento.IDUtenteSelezionato <> "") Then
            MessageBox.Show("Lo stato da assegnare non può avere un responsabile procedimento o una data di assegnazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbStatoAvanzamento.Focus()
            Return False
        ElseIf (Fn.ComboOttieniValore(cmbStatoAvanzamento) = "200") And (txtDataAssegnazione.Text.Trim = "") Then
            MessageBox.Show("Per lo stato assegnata è necessario specificare una data di assegnazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazione.Focus()
            Return False
        ElseIf (txtDataAssegnazione.Text <> "") And (Fn.ValidaData(txtDataAssegnazione.Text) = False) Then
            MessageBox.Show("La data di assegnazione non è accettabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazione.Focus()
            Return False
        ElseIf (txtDataAssegnazione.Text <> "") And (txtDataPresaCarico.Text <> "") AndAlso _
                DateTime.Parse(txtDataAssegnazione.Text).CompareTo(DateTime.Parse(txtDataPresaCarico.Text)) < 0 Then
            MessageBox.Show("La data di assegnazione deve essere maggiore o uguale alla data di presa in carico", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazione.Focus()
            Return False
        ElseIf (txtDataAssegnazione.Text <> "") And (cntResponsabileProcedimento.IDUtenteSelezionato = "") Then
            MessageBox.Show("Se data assegnazione valorizzata è necessario scegliere un responsabile di procedimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cntResponsabileProcedimento.Focus()
            Return False
        ElseIf txtOrePreviste.Text.Trim = "" Then
            MessageBox.Show("Inserire il numero delle ore previste", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtOrePreviste.Focus()
            Return False
        ElseIf (txtDataScadenza.Text <> "") And (Fn.ValidaData(txtDataScadenza.Text) = False) Then
            MessageBox.Show("La data di scadenza non è accettabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataScadenza.Focus()
            Return False
        ElseIf (txtDataScadenza.Text <> "") And (txtDataAssegnazione.Text <> "") AndAlso _
                DateTime.Parse(txtDataScadenza.Text).CompareTo(DateTime.Parse(txtDataAssegnazione.Text)) < 0 Then
            MessageBox.Show("La data di scadenza deve essere maggiore o uguale alla data di assegnazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataScadenza.Focus()
            Return False

        ElseIf (cbxAttivitaMensile.Checked) AndAlso (txtDataAssegnazione.Text = "") Then
            MessageBox.Show("Un attivita mensile deve avere una data di assegnazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazione.Focus()
            Return False
        ElseIf (cbxAttivitaMensile.Checked) AndAlso (DateTime.Parse(txtDataAssegnazione.Text).Day() <> 1) Then
            MessageBox.Show("Un attivita mensile deve avere una data di assegnazione che parte dal primo giorno del mese", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazione.Focus()
            Return False
        ElseIf (cbxAttivitaMensile.Checked) AndAlso (txtDataScadenza.Text = "") Then
            MessageBox.Show("Un attivita mensile deve avere una data di scadenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataScadenza.Focus()
            Return False
        ElseIf (cbxAttivitaMensile.Checked) AndAlso (DateTime.Parse(txtDataScadenza.Text).Day() <> DateTime.DaysInMonth(DateTime.Parse(txtDataScadenza.Text).Year, DateTime.Parse(txtDataScadenza.Text).Month)) Then
            MessageBox.Show("Un attivita mensile deve avere una data di scadenza che arriva all'ultimo giorno del mese", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataScadenza.Focus()
            Return False


        ElseIf (Fn.ComboTestoEsiste(cmbTributo) = False) And (cmbTributo.Text.Trim <> "") Then
            MessageBox.Show("Il tributo inserito non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbTributo.Focus()
            Return False
        ElseIf (Fn.ComboTestoEsiste(cmbAtto) = False) And (cmbAtto.Text.Trim <> "") Then
            MessageBox.Show("L'atto inserito non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbAtto.Focus()
            Return False

        ElseIf (txtDataInizioAttivita.Text = "") And (tipoUtenteModifica = TipoUtente.Responsabile) Then
            MessageBox.Show("Selezionare la data di inizio attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInizioAttivita.Focus()
            Return False
        ElseIf (txtDataInizioAttivita.Text <> "") And (Fn.ValidaData(txtDataInizioAttivita.Text) = False) Then
            MessageBox.Show("La data di inizio attivita non è accettabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInizioAttivita.Focus()
            Return False
        ElseIf (txtDataAssegnazione.Text <> "") And (txtDataInizioAttivita.Text <> "") AndAlso _
                DateTime.Parse(txtDataAssegnazione.Text).CompareTo(DateTime.Parse(txtDataInizioAttivita.Text)) > 0 Then
            MessageBox.Show("La data di inizio attività deve essere maggiore o uguale alla data di assegnazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInizioAttivita.Focus()
            Return False


        ElseIf (txtDataChiusuraAttivitaResponsabile.Text <> "") And (Fn.ValidaData(txtDataChiusuraAttivitaResponsabile.Text) = False) Then
            MessageBox.Show("La data di chiusura dell'attività non è accettabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataChiusuraAttivitaResponsabile.Focus()
            Return False

        ElseIf (Fn.ComboOttieniValore(cmbStatoAvanzamento) = "400") And (txtDataChiusuraAttivita.Text = "") And (tipoUtenteModifica <> TipoUtente.Responsabile) Then
            MessageBox.Show("Per lo stato di un'attività conclusa è necessario specificare una data di chiusura", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataChiusuraAttivita.Focus()
            Return False
        ElseIf (Fn.ComboOttieniValore(cmbStatoAvanzamentoResponsabile) = "400") And (txtDataChiusuraAttivitaResponsabile.Text = "") And (tipoUtenteModifica = TipoUtente.Responsabile) Then
            MessageBox.Show("Per lo stato di un'attività conclusa è necessario specificare una data di chiusura", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataChiusuraAttivitaResponsabile.Focus()
            Return False
        ElseIf (txtDataInizioAttivita.Text <> "") And (txtDataChiusuraAttivitaResponsabile.Text <> "") AndAlso _
                DateTime.Parse(txtDataInizioAttivita.Text).CompareTo(DateTime.Parse(txtDataChiusuraAttivitaResponsabile.Text)) > 0 Then
            MessageBox.Show("La data di chiusura attività deve essere maggiore o uguale alla data d'inizio attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataChiusuraAttivitaResponsabile.Focus()
            Return False

        ElseIf (Fn.ComboOttieniValore(cmbStatoAvanzamentoResponsabile) = "") And (tipoUtenteModifica = TipoUtente.Responsabile) Then
            MessageBox.Show("Selezionare uno stato per l'attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbStatoAvanzamentoResponsabile.Focus()
            Return False

        ElseIf (Fn.ComboOttieniValore(cmbStatoAvanzamento) <> "") AndAlso _
               ((Fn.ComboOttieniValore(cmbStatoAvanzamento) = AttivitaStato.Stato.Assegnata) And _
                (cntResponsabileProcedimento.IDUtenteSelezionato = "")) Then

            MessageBox.Show("Per lo stato attività assegnata è obbligatorio definire il responsabile procedimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cntResponsabileProcedimento.Focus()
            Return False

        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Fills every lookup combo from its manager object, passing the display column first and the
    ''' value column second. The three state combos query the same table with different second
    ''' arguments, so each shows its own list. The activity filter is filled last, after
    ''' cmbFiltroSettore, because it reads that combo's selected value.
    ''' </summary>
    Private Sub CaricaCombo()
        Dim mgrAttivitaStato As New AttivitaStato
        Dim mgrAttivitaTipo As New AttivitaTipo
        Dim mgrTributo As New Tributo
        Dim mgrUtente As New Utente
        Dim mgrSettore As New Settori

        Fn.ComboRiempi(cmbFiltroAttivitaStato, mgrAttivitaStato.Ricerca("", "0"), "descrizione", "idattivitastato", True, True)
        Fn.ComboRiempi(cmbStatoAvanzamento, mgrAttivitaStato.Ricerca("", "1"), "descrizione", "idattivitastato", True, True)
        Fn.ComboRiempi(cmbStatoAvanzamentoResponsabile, mgrAttivitaStato.Ricerca("", "2"), "descrizione", "idattivitastato", True, True)
        Fn.ComboRiempi(cmbAttivita, mgrAttivitaTipo.Ricerca("", ""), "settoreattivita", "idtipoattivita", True, True)
        Fn.ComboRiempi(cmbTributo, mgrTributo.Ricerca(""), "nome", "idtributo", True, True)
        Fn.ComboRiempi(cmbFiltroTributo, mgrTributo.Ricerca(""), "nome", "idtributo", True, True)
        Fn.ComboRiempi(cmbFiltroResponsabile, mgrUtente.OttieniLista, "descrizione", "idutente", True, True)
        Fn.ComboRiempi(cmbFiltroSettore, mgrSettore.Ricerca(""), "descrizione", "idsettore", True, True)
        CaricaComboFiltroAttivita()


    End Sub

    ''' <summary>
    ''' Fills the activity filter from the sector selected in cmbFiltroSettore. With no sector it
    ''' searches with an empty sector and shows the "settoreattivita" column; with a sector it shows
    ''' only "descrizione", since the sector is already implied by the filter.
    ''' </summary>
    Sub CaricaComboFiltroAttivita()
        Dim mgrAttivitaTipo As New AttivitaTipo
        Dim IDSettoreAttivita As String

        IDSettoreAttivita = Fn.ComboOttieniValore(cmbFiltroSettore)
        If IDSettoreAttivita = "" Then
            Fn.ComboRiempi(cmbFiltroAttivita, mgrAttivitaTipo.Ricerca("", IDSettoreAttivita), "settoreattivita", "idtipoattivita", True, True)
        Else
            Fn.ComboRiempi(cmbFiltroAttivita, mgrAttivitaTipo.Ricerca("", IDSettoreAttivita), "descrizione", "idtipoattivita", True, True)
        End If
    End Sub

    ''' <summary>
    ''' Loads the activity type chosen in cmbAttivita and copies its default hours into the expected
    ''' hours box. If the default is blank, whatever the user already typed is kept.
    ''' </summary>
    Sub CaricaOreDefaultAttivitaSelezionata()
        Dim mgrAttivitaTipo As New AttivitaTipo

        mgrAttivitaTipo.Carica(Fn.ComboOttieniValore(cmbAttivita))
        If mgrAttivitaTipo.OreDefault.Trim <> "" Then
            txtOrePreviste.Text = mgrAttivitaTipo.OreDefault
        End If
    End Sub

    ''' <summary>
    ''' Keeps the deed combo in step with the tax combo. When a tax is selected, its deeds are
    ''' loaded. When none is selected, the items and the typed text are cleared, so no deed from an
    ''' earlier tax remains.
    ''' </summary>
    Private Sub CaricaAttiTributo()
        Dim mgrAtto As New Atto

        If Fn.ComboOttieniValore(cmbTributo) <> "" Then
            Fn.ComboRiempi(cmbAtto, mgrAtto.Ricerca("", Fn.ComboOttieniValore(cmbTributo)), "nome", "idatto", True, True)
        Else
            cmbAtto.Items.Clear()
            cmbAtto.Text = ""
        End If
    End Sub

#End Region

#Region "Funzioni Pubbliche"

    ''' <summary>
    ''' Validates only the filters that are filled in; AndAlso skips ValidaData for empty boxes. The
    ''' first failure shows a message, moves focus and returns False, which stops btnCerca_Click
    ''' from searching. The tax filter fails only for non-empty text that matches no entry.
    ''' </summary>
    Public Function ControllaFiltroRicerca() As Boolean
        If (txtFiltroDataScadenza.Text <> "") AndAlso (Fn.ValidaData(txtFiltroDataScadenza.Text) = False) Then
            MessageBox.Show("Il filtro di ricerca per data scadenza non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroDataScadenza.Focus()
            Return False
        ElseIf (txtFiltroDataAssegnazioneDal.Text <> "") AndAlso (Fn.ValidaData(txtFiltroDataAssegnazioneDal.Text) = False) Then
            MessageBox.Show("Il filtro di ricerca per data assegnazione dal non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroDataAssegnazioneDal.Focus()
            Return False
        ElseIf (txtFiltroDataAssegnazioneAl.Text <> "") AndAlso (Fn.ValidaData(txtFiltroDataAssegnazioneAl.Text) = False) Then
            MessageBox.Show("Il filtro di ricerca per data assegnazione al non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroDataAssegnazioneAl.Focus()
            Return False
        ElseIf (Fn.ComboTestoEsiste(cmbFiltroTributo) = False) And (cmbFiltroTributo.Text.Trim <> "") Then
            MessageBox.Show("Il filtro di ricerca per tributo inserito non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbFiltroTributo.Focus()
            Return False
        Else
            Return True
        End If

    End Function

#End Region

#Region "Eventi Form"

    ''' <summary>
    ''' Initialises the database connection before any combo queries run.
    ''' </summary>
    Private Sub frmAttivita_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim connDb As Orm.Data.OrmDb = Nothing
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, connDb)


        ' The header shows the current user's name only for users who have the clerk function
        ' enabled.
        If Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.AttivitaFunzionario) Then
            lblIntestazioneFunzionarioResponsabile.Text = Sicurezza.UtenteInformazioni.Cognome & " " & Sicurezza.UtenteInformazioni.Nome
        End If

        ' Any exception while filling combos, setting the panels or running the first search is
        ' shown as a plain message, so the form still opens.
        Try
            CaricaCombo()

            ' Both role panels start in search mode. The default sector is then selected after
            ' CaricaCombo has filled the sector combo, and only after that does the first search
            ' run.
            SettaInterfaccia(StatoForm.Ricerca, TipoUtente.Funzionario)
            SettaInterfaccia(StatoForm.Ricerca, TipoUtente.Responsabile)

            Fn.ComboSelezionaValore(cmbFiltroSettore, Sicurezza.UtenteInformazioni.SettoreDefault)

            Call Cerca()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

#End Region

#Region "Procedure Tasti"

    ''' <summary>
    ''' An invalid filter stops the search; the message and focus come from ControllaFiltroRicerca.
    ''' </summary>
    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        If ControllaFiltroRicerca() Then
            Call Cerca()
        End If
    End Sub

#End Region

#Region "Gestione Grd"

    ''' <summary>
    ''' Reloads the detail fields only while eventoSelezioneGrd is True. While it is False, changes
    ''' to the selection leave the fields as they are. The fields are cleared before ScaricaDati
    ''' fills them again.
    ''' </summary>
    Private Sub dgvAttivitaTipi_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAttivita.SelectionChanged
        If eventoSelezioneGrd Then
            SvuotaInterfaccia()
            ScaricaDati()
        End If
    End Sub

#End Region

#Region "Funzionario"

    ''' <summary>
    ''' Sets tipoUtenteModifica to Funzionario so that ControllaDati applies the clerk rules. The
    ''' clerk panel is switched to edit mode before the fields are cleared for a new record.
    ''' </summary>
    Private Sub btnNuovoFunzionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoFunzionario.Click
        If Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.AttivitaFunzionario) = False Then
            MessageBox.Show("Privilegi insufficienti", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            SettaInterfaccia(StatoForm.Modifica, TipoUtente.Funzionario)
            tipoOperazione = OperazioneRichiestaForm.Nuovo
            tipoUtenteModifica = TipoUtente.Funzionario
            SvuotaInterfaccia()
            txtProtocolloGenerale.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Cancelling clears the fields, puts the manager panel back in search mode and reloads the row
    ''' still selected in the grid, which throws away any unsaved edits.
    ''' </summary>
    Private Sub btnAnnullaResponsabile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaResponsabile.Click
        SvuotaInterfaccia()
        SettaInterfaccia(StatoForm.Ricerca, TipoUtente.Responsabile)
        ScaricaDati()
    End Sub

#End Region

#Region "Funione Responsabile"

    ''' <summary>
    ''' Runs only when an activity is loaded. The user must hold either the procedure manager
    ''' function or the referent function. The user must also be the recorded procedure manager or
    ''' referent of this activity, and both IDs are read from mgrAttivita.
    ''' </summary>
    Private Sub btnModificaResponsabile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaResponsabile.Click
        If lblIDAttivita.Text.Trim() <> "" Then

            If (Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.AttivitaResponsabileProcedimento) = False) And _
                (Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.AttivitaReferente) = False) Then

                MessageBox.Show("Privilegi insufficienti", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ElseIf (Sicurezza.UtenteInformazioni.IDUtente <> mgrAttivita.OttieniIdResponsabileProcedimento(lblIDAttivita.Text)) And (Sicurezza.UtenteInformazioni.IDUtente <> mgrAttivita.OttieniIdUtenteReferente(lblIDAttivita.Text)) Then
                MessageBox.Show("Attività non di competenza", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ElseIf lblIDAttivita.Text <> "" Then
                SettaInterfaccia(StatoForm.Modifica, TipoUtente.Responsabile)
                tipoOperazione = OperazioneRichiestaForm.Modifica
                txtProtocolloGenerale.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The ID is copied before anything else because it is still needed after SvuotaInterfaccia
    ''' runs. tipoUtenteModifica is set before ControllaDati so the manager rules apply. AndAlso
    ''' makes sure Modifica runs only after validation passes. After a save, the form returns to
    ''' search mode and the same activity is reloaded by its ID.
    ''' </summary>
    Private Sub btnSalvaResponsabile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaResponsabile.Click
        Dim lblIDAttivitaTmp As String = lblIDAttivita.Text
        tipoUtenteModifica = TipoUtente.Responsabile

        If ControllaDati() AndAlso Me.Modifica Then
            statoForm = StatoForm.Ricerca
            SettaInterfaccia(StatoForm.Ricerca, TipoUtente.Responsabile)
            SvuotaInterfaccia()
            CaricaAttivita(lblIDAttivitaTmp)
        End If
    End Sub

#End Region

#Region "Eventi Tasti"

    ''' <summary>
    ''' Stops with a message when no activity is loaded or the user lacks the clerk function.
    ''' Otherwise, after confirmation, it deletes the activity whose ID is in the first cell of the
    ''' first selected grid row, clears the fields and deselects that row.
    ''' </summary>
    Private Sub btnEliminaFunzionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFunzionario.Click

        If lblIDAttivita.Text = "" Then
            MessageBox.Show("Nessuna attività da eliminare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.AttivitaFunzionario) = False Then
            MessageBox.Show("Privilegi insufficienti", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If grdAttivita.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                mgrAttivita.Elimina(grdAttivita.SelectedRows(0).Cells(0).Value.ToString)
                SvuotaInterfaccia()
                grdAttivita.SelectedRows(0).Selected = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each change of tax reloads the deed list, so a deed can only be chosen from the selected
    ''' tax.
    ''' </summary>
    Private Sub cmbTributo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTributo.SelectedIndexChanged
        CaricaAttiTributo()
    End Sub

    ''' <summary>
    ''' During Selecting, SelectedIndex is still the current tab. Leaving tab 0 is therefore
    ''' cancelled while statoForm is Modifica, which keeps an unfinished insert or edit on screen.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        If TabControl1.SelectedIndex = 0 And statoForm = GALLAREX.StatoForm.Modifica Then
            e.Cancel = True
            MessageBox.Show("E necessario completare la modifica o l'inserimento prima di poter proseguire", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The chosen activity's description is copied only when the dialog closes with OK; any other
    ''' result leaves the linked protocol box unchanged.
    ''' </summary>
    Private Sub btnAttivitaSeleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttivitaSeleziona.Click
        Dim frmSeleziona As New frmAttivitaSeleziona


        If frmSeleziona.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtProtocolloAttivitaAssociata.Text = frmSeleziona.DescrizioneAttivitaSelezionata
        End If

    End Sub

    ''' <summary>
    ''' Without a loaded activity, the button does nothing and shows no message. With one, it
    ''' unlocks the clerk panel for editing.
    ''' </summary>
    Private Sub btnModificaFunzionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaFunzionario.Click
        If Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.AttivitaFunzionario) = False Then
            MessageBox.Show("Privilegi insufficienti", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            If lblIDAttivita.Text <> "" Then
                SettaInterfaccia(StatoForm.Modifica, TipoUtente.Funzionario)
                tipoOperazione = OperazioneRichiestaForm.Modifica
                txtProtocolloGenerale.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the manager's cancel, but it resets the clerk panel to search mode before reloading
    ''' the selected row.
    ''' </summary>
    Private Sub btnAnnullaFunzionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaFunzionario.Click
        SvuotaInterfaccia()
        SettaInterfaccia(StatoForm.Ricerca, TipoUtente.Funzionario)
        ScaricaDati()
    End Sub

#End Region


End Class
