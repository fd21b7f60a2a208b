' Drives a Windows Forms screen for browsing, creating, editing and deleting accertamento records,
' and for printing and exporting them. The constructor opens the database connection, fills the
' combos, sets which controls are enabled and can run a first search. From then on the crud
' container's New, Edit, Save, Cancel and Delete events move the form between browse and edit
' modes. In browse mode, selecting a grid row loads that record into the detail fields through
' ScaricaDati. In edit mode, the grid is disabled, so the selected row stays fixed until Save
' reloads the grid and reselects the saved record by its ID.
Imports Orm.Data
Imports UIElement.Controlli
Imports GALLAREX.Model.Moduli.Accertamenti
Imports Updater

Namespace Forms.Moduli.Accertamenti
Public Class frmCruscotto

    ''' <summary>
    ''' Passed to the license check in crud_OnNewCommand; when that check returns True, creating a
    ''' new record is refused.
    ''' </summary>
    Public Property LimitaFunzionalitaSubscription As Boolean = False

    ''' <summary>
    ''' eseguiCerca = False builds the form without filling the grid. A caller that fills the fields
    ''' straight away through Comando can use this.
    ''' </summary>
    Public Sub New(Optional ByVal eseguiCerca As Boolean = True)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Inizializziamo DB
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)

        ' Eseguire le eventuali aggiunte di inizializzazione dopo la chiamata a InitializeComponent().

        'Riempiamo le combo
        RiempiCombo()

        ' Runs after RiempiCombo and before Cerca, so the controls match the crud container's
        ' current operation before any row is selected.
        AbilitaComandiOggetti()

        ' When Cerca binds the grid here, grdAccertamenti_SelectionChanged may fire and load the
        ' first selected row into the fields.
        If eseguiCerca Then
            'Cerchiamo in automatico
            Cerca()
        End If

        ' Read once at construction and reused by every later New command, so a default stato
        ' changed in the database takes effect only when the form is built again.
        IDStatoPredefinitoNuovo = (New GALLAREX.Model.Moduli.Accertamenti.Stato(Dichiarazioni.DB)).OttieniIDPredefinito

        ' Default responsabile for new records, applied to cmbResponsabile together with the
        ' default stato in crud_OnNewCommand.
        IDUtentePredefinitoNuovo = (New Utente).OttieniIDPredefinitoAccertamenti
    End Sub

    Private Sub frmCruscotto_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Default stato ID for new records, selected in cmbStato each time New is pressed.
    ''' </summary>
    Private Property IDStatoPredefinitoNuovo As String
    Private Property IDUtentePredefinitoNuovo As String

    ''' <summary>
    ''' Opens a new record prefilled from external data. The name fields are first reshaped
    ''' according to the length of the fiscal code. A 16-character (personal) code splits a combined
    ''' name on its first space. A shorter code, such as an 11-digit partita IVA, keeps the name as
    ''' a denomination. Codes longer than 16 characters leave all names as given.
    ''' </summary>
    Public Sub Comando(ByVal codProdotto As String, ByVal codFiscale As String, ByVal denominazione As String, ByVal cognome As String, ByVal nome As String, ByVal sez As String, ByVal foglio As String, ByVal numero As String, ByVal denom As String, ByVal subalt As String, ByVal indirizzo As String, ByVal civico As String, ByVal categoria As String, ByVal rendita As String)
        'Gestiamo i dati in entrata
        If codFiscale.Trim.Length = 16 Then
            ' Splitting runs only when no first name was supplied, so an explicit nome is never
            ' overwritten.
            If nome.Trim = "" Then
                ' Only the first space splits: "ROSSI MARIO" gives cognome "ROSSI" and nome
                ' "MARIO", while "DE LUCA MARIO" gives cognome "DE" and nome "LUCA MARIO".
                If cognome.Trim <> "" And cognome.Contains(" ") Then
                    'cognome percheè conferma che sono soggetto persona
                    nome = cognome.Substring(cognome.IndexOf(" ") + 1)
                    cognome = cognome.Substring(0, cognome.IndexOf(" "))
                ElseIf denominazione.Trim <> "" And denominazione.Contains(" ") Then
                    'denominazione in quanto soggetto non fisico quindi lo storpio
                    nome = denominazione.Substring(denominazione.IndexOf(" ") + 1)
                    ' The denomination text is split like a personal name and then emptied, so for
                    ' this code the record holds it only as cognome and nome.
                    cognome = denominazione.Substring(0, denominazione.IndexOf(" "))
                    denominazione = ""
                End If
            End If

            ' Covers a denomination with no space, which the split above skips. "ALFA" with an
            ' empty cognome becomes cognome "ALFA" and denominazione "".
            If cognome.Trim = "" AndAlso denominazione.Trim <> "" Then
                cognome = denominazione
                denominazione = ""
            End If


        ElseIf codFiscale.Trim.Length < 16 Then
            ' For a non-personal code an empty denomination is taken from cognome, and cognome is
            ' then emptied, so the name is shown in the denomination field.
            If denominazione.Trim = "" Then
                denominazione = cognome
                cognome = ""
            End If
        End If


        ' Switches the form to new-record mode before any field is written. The form's new-record
        ' path clears the fields with SvuotaDati, so writing them first would have them wiped.
        crud.DoCommand(CRUDContainer.CommandType.NewCommand)

        ' Only the subject and first-property fields are filled; everything else stays as the
        ' new-record path left it.
        txtCodiceFiscalePartita.Text = codFiscale
        txtDenominazione.Text = denominazione
        txtCognome.Text = cognome
        txtNome.Text = nome

        txtSezione.Text = sez
        txtFoglio.Text = foglio
        txtNumero.Text = numero
        txtDenominatore.Text = denom
        txtSubalterno.Text = subalt
        txtIndirizzoImmobile.Text = indirizzo
        txtCivicoImmobile.Text = civico
        txtCategoria.Text = categoria
        txtRendita.Text = rendita
    End Sub

    ''' <summary>
    ''' Throws away unsaved edits by clearing the fields and reloading the selected row from the
    ''' database, then returns the controls to the state of the current operation.
    ''' </summary>
    Private Sub crud_OnCancelCommand(ByRef result As Boolean) Handles crud.OnCancelCommand
        SvuotaDati()
        ScaricaDati()
        AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Setting result to False tells the crud container the command did not happen.
    ''' </summary>
    Private Sub crud_OnDeleteCommand(ByRef result As Boolean) Handles crud.OnDeleteCommand
        'Per prima cosa controlliamo se effettivamente almeno un oggetto è selezionato
        If grdAccertamenti.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            result = False
            Exit Sub
        End If

        'Chiediamo se voleva eliminarlo
        If MessageBox.Show("Sicuro di voler eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            result = False
            Exit Sub
        End If

        'Eliminiamo l'oggetto
        Dim Accertamento As New GALLAREX.Model.Moduli.Accertamenti.Accertamento(Dichiarazioni.DB)

        ' The record is identified by the IDAccertamento cell of the first selected row; any other
        ' selected rows are ignored.
        Accertamento.GetFromDatabase(New GALLAREX.Model.Moduli.Accertamenti.Accertamento With {.IDAccertamento = grdAccertamenti.SelectedRows(0).Cells("IDAccertamento").Value})

        'Lo eliminiamo
        Accertamento.Delete()
        ' Delete is followed by SaveChanges, which commits the removal; the search that follows
        ' then refreshes the grid without it.
        Accertamento.SaveChanges()

        'Ricerchiamo 
        Call Cerca()
    End Sub

    ''' <summary>
    ''' No data is loaded here: the fields already hold the selected row from ScaricaDati, and this
    ''' only unlocks them and focuses the year.
    ''' </summary>
    Private Sub crud_OnEditCommand(ByRef result As Boolean) Handles crud.OnEditCommand
        'Per prima cosa controlliamo se effettivamente almeno un oggetto è selezionato
        If grdAccertamenti.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            result = False
            Exit Sub
        End If

        Call AbilitaComandiOggetti()
        txtAnnoRiferimento.Focus()
    End Sub

    ''' <summary>
    ''' Refused when the license check reports the function is not available for the subscription;
    ''' result = False keeps the form in its current mode.
    ''' </summary>
    Private Sub crud_OnNewCommand(ByRef result As Boolean) Handles crud.OnNewCommand
        If LicenseManager.License.ShowSubscriptionNotAvailableFunction(LimitaFunzionalitaSubscription) Then
            result = False
            Exit Sub
        End If

        ' Clearing resets cmbStato and cmbResponsabile to no selection; the defaults read in the
        ' constructor are applied next.
        SvuotaDati()
        AbilitaComandiOggetti()

        ComboSelezionaValore(cmbStato, IDStatoPredefinitoNuovo)
        ComboSelezionaValore(cmbResponsabile, IDUtentePredefinitoNuovo)

        txtAnnoRiferimento.Focus()
    End Sub

    ''' <summary>
    ''' Builds the entity from the form and saves it as an insert or an update. It then rebinds the
    ''' grid and reselects the saved row. Invalid data stops the save with result = False, and the
    ''' form stays in edit mode.
    ''' </summary>
    Private Sub crud_OnSaveCommand(ByRef result As Boolean) Handles crud.OnSaveCommand
        If Not ValidaDati() Then
            result = False
            Exit Sub
        End If

        ' A fresh entity is saved as a new record; only in Modifica mode is it first loaded from
        ' the database.
        Dim Accertamento As New GALLAREX.Model.Moduli.Accertamenti.Accertamento(Dichiarazioni.DB)

        'Controlliamo se dobbiamo recuperare il vecchio
        If crud.OldOperazioneRichiesta = OperazioneRichiestaForm.Modifica Then
            ' Safe to read the selection here because AbilitaComandiOggetti disables the grid in
            ' Modifica mode, so the row chosen before editing is still the selected one.
            Accertamento.GetFromDatabase(New GALLAREX.Model.Moduli.Accertamenti.Accertamento With {.IDAccertamento = grdAccertamenti.SelectedRows(0).Cells("IDAccertamento").Value})
        End If

        ' Every numeric and date field below was checked by ValidaDati, so these conversions only
        ' see blank or well-formed text.
        Accertamento.AnnoRiferimento = CnInt32N(txtAnnoRiferimento.Text)
        Accertamento.fIDMotivazione = CnInt32N(ComboOttieniValore(cmbMotivazione))
        ' Reads the selected value of each combo, not its displayed text.
        Accertamento.fIDStato = CnInt32N(ComboOttieniValore(cmbStato))

        Accertamento.CodiceFiscale = txtCodiceFiscalePartita.Text
        Accertamento.Denominazione = txtDenominazione.Text
        Accertamento.Cognome = txtCognome.Text
        Accertamento.Nome = txtNome.Text
        Accertamento.DataNascita = CnDateN(txtDataNascita.Text)
        Accertamento.LuogoNascita = txtLuogoNascita.Text
        Accertamento.Indirizzo = txtIndirizzo.Text
        Accertamento.IndirizzoStorico = txtIndirizzoStorico.Text
        Accertamento.CAP = txtCAP.Text
        Accertamento.Comune = txtComune.Text
        Accertamento.Provincia = txtProvincia.Text
        Accertamento.NoteAggiuntive = txtNote.Text

        Accertamento.DataLettera = CnDateN(txtDataLettera.Text)
        Accertamento.Protocollo = txtNumeroProtocollo.Text

        Accertamento.Sezione = txtSezione.Text
        Accertamento.Foglio = txtFoglio.Text
        Accertamento.Numero = txtNumero.Text
        Accertamento.Denominatore = txtDenominatore.Text
        Accertamento.Subalterno = txtSubalterno.Text
        Accertamento.IndirizzoImmobile = txtIndirizzoImmobile.Text
        Accertamento.CivicoImmobile = txtCivicoImmobile.Text
        Accertamento.Rendita = CnDoubleN(txtRendita.Text)
        Accertamento.Categoria = txtCategoria.Text

        Accertamento.Sezione2 = txtSezione2.Text
        Accertamento.Foglio2 = txtFoglio2.Text
        Accertamento.Numero2 = txtNumero2.Text
        Accertamento.Denominatore2 = txtDenominatore2.Text
        Accertamento.Subalterno2 = txtSubalterno2.Text
        Accertamento.IndirizzoImmobile2 = txtIndirizzoImmobile2.Text
        Accertamento.CivicoImmobile2 = txtCivicoImmobile2.Text
        Accertamento.Rendita2 = CnDoubleN(txtRendita2.Text)
        Accertamento.Categoria2 = txtCategoria2.Text

        Accertamento.Sezione3 = txtSezione3.Text
        Accertamento.Foglio3 = txtFoglio3.Text
        Accertamento.Numero3 = txtNumero3.Text
        Accertamento.Denominatore3 = txtDenominatore3.Text
        Accertamento.Subalterno3 = txtSubalterno3.Text
        Accertamento.IndirizzoImmobile3 = txtIndirizzoImmobile3.Text
        Accertamento.CivicoImmobile3 = txtCivicoImmobile3.Text
        Accertamento.Rendita3 = CnDoubleN(txtRendita3.Text)
        Accertamento.Categoria3 = txtCategoria3.Text

        Accertamento.Sezione4 = txtSezione4.Text
        Accertamento.Foglio4 = txtFoglio4.Text
        Accertamento.Numero4 = txtNumero4.Text
        Accertamento.Denominatore4 = txtDenominatore4.Text
        Accertamento.Subalterno4 = txtSubalterno4.Text
        Accertamento.IndirizzoImmobile4 = txtIndirizzoImmobile4.Text
        Accertamento.CivicoImmobile4 = txtCivicoImmobile4.Text
        Accertamento.Rendita4 = CnDoubleN(txtRendita4.Text)
        Accertamento.Categoria4 = txtCategoria4.Text

        ' Both period years are converted with the double helper, although ValidaDati checked them
        ' as whole numbers.
        Accertamento.AnnoDa = CnDoubleN(txtPeriodoDa.Text)
        Accertamento.AnnoA = CnDoubleN(txtPeriodoA.Text)

        ' Runs only after the reference year and both period years are set on the entity, and
        ' before it is saved.
        Accertamento.FormattaAnni()

        ' Stores the combo's text, not a selected value, so a name typed in the combo is saved as
        ' is. Such a name appears in the list only after the combo is refilled.
        Accertamento.DenominazioneResponsabile = cmbResponsabile.Text

        ' For a new record, IDAccertamento is read from the entity after this call to find the row
        ' again in the reloaded grid.
        Accertamento.SaveChanges()

        'Ricerchiamo 
        Call Cerca()
        ' Cerca rebinds the grid, so the saved record is selected again by its ID; that selection
        ' change reloads it into the fields.
        GrigliaSelezionaValore(grdAccertamenti, "IDAccertamento", Accertamento.IDAccertamento)
        Call AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Search errors, such as bad filter values rejected by the query, are shown as a message
    ''' instead of propagating.
    ''' </summary>
    Private Sub btnCerca_Click(sender As System.Object, e As System.EventArgs) Handles btnCerca.Click
        Try
            Call Cerca()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Only resets the filter controls; the grid keeps its current results until the next search.
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(sender As System.Object, e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroCodice.Clear()
        txtFiltroNote.Clear()
        ComboSelezionaValore(cmbFiltroMotivazione, "")
        ComboSelezionaValore(cmbFiltroStato, "")
        txtFiltroAnno.Clear()
        txtFiltroCodiceFiscalePartitaIVA.Clear()
        txtFiltroCognome.Clear()
        txtFiltroNome.Clear()
        txtFiltroDenominazione.Clear()
    End Sub

    ''' <summary>
    ''' Fires on every selection change, including the ones caused by rebinding the grid in Cerca,
    ''' so the detail fields always show the current row or stay blank.
    ''' </summary>
    Private Sub grdAccertamenti_SelectionChanged(sender As Object, e As System.EventArgs) Handles grdAccertamenti.SelectionChanged
        'Per prima cosa svuotiamo i dati
        SvuotaDati()

        'Scarichiamo i dati dell'oggetto selezionato
        ScaricaDati()
    End Sub

    ''' <summary>
    ''' Valida i dati inseriti
    ''' </summary>
    Function ValidaDati() As Boolean
        ' Accepts either a numeric reference year or a complete numeric period. With year "2020"
        ' and an empty period, the first group is False and the check passes. With an empty year
        ' and period 2015–2018, the second group is False and the check passes. With an empty
        ' year, Da "2015" and A empty, both groups are True and the save is refused.
        If (txtAnnoRiferimento.Text.Trim = "" Or Not isLong(txtAnnoRiferimento.Text)) And (txtPeriodoDa.Text.Trim = "" Or Not isLong(txtPeriodoDa.Text.Trim) Or txtPeriodoA.Text.Trim = "" Or Not isLong(txtPeriodoA.Text.Trim)) Then
            MessageBox.Show("Inserire un anno di riferimento valido o un periodo di riferimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoRiferimento.Focus()
            Return False
        End If

        If cmbMotivazione.SelectedIndex < 0 Then
            MessageBox.Show("Selezionare una motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbMotivazione.Focus()
            Return False
        End If


        ' After trimming, the code must be exactly 11 or 16 characters; nothing else about its
        ' content is checked.
        If (txtCodiceFiscalePartita.Text.Trim = "" Or (txtCodiceFiscalePartita.Text.Trim.Length <> 11 And txtCodiceFiscalePartita.Text.Trim.Length <> 16)) Then
            MessageBox.Show("Inserire Codice Fiscale o Partita IVA valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodiceFiscalePartita.Focus()
            Return False
        End If

        ' The date of birth is optional; only non-blank text must parse as a date.
        If txtDataNascita.Text.Trim <> "" And Not IsDate(txtDataNascita.Text) Then
            MessageBox.Show("Inserire una data di nascita valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataNascita.Focus()
            Return False
        End If

        ' A stato is mandatory, while the responsabile may be left empty.
        If cmbStato.SelectedIndex < 0 Then
            MessageBox.Show("Selezionare uno stato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbStato.Focus()
            Return False
        End If


        If txtDataLettera.Text.Trim <> "" And Not IsDate(txtDataLettera.Text) Then
            MessageBox.Show("Inserire una data di lettera valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataLettera.Focus()
            Return False
        End If

        ' Checked on its own because the year-or-period rule above passes with a valid year even
        ' when a period field holds text such as "abc".
        If txtPeriodoDa.Text.Trim <> "" And Not isLong(txtPeriodoDa.Text) Then
            MessageBox.Show("Inserire una Periodo DA valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPeriodoDa.Focus()
            Return False
        End If

        If txtPeriodoA.Text.Trim <> "" And Not isLong(txtPeriodoA.Text) Then
            MessageBox.Show("Inserire una Periodo A valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPeriodoA.Focus()
            Return False
        End If

        ' Each of the four rendita fields is optional but must be numeric when filled, because
        ' Save converts it to a number.
        If txtRendita.Text.Trim <> "" And Not isDouble(txtRendita.Text) Then
            MessageBox.Show("Inserire una rendita valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRendita.Focus()
            Return False
        End If

        If txtRendita2.Text.Trim <> "" And Not isDouble(txtRendita2.Text) Then
            MessageBox.Show("Inserire una rendita valida per l'immobile 2", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRendita2.Focus()
            Return False
        End If

        If txtRendita3.Text.Trim <> "" And Not isDouble(txtRendita3.Text) Then
            MessageBox.Show("Inserire una rendita valida per l'immobile 3", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRendita3.Focus()
            Return False
        End If

        If txtRendita4.Text.Trim <> "" And Not isDouble(txtRendita4.Text) Then
            MessageBox.Show("Inserire una rendita valida per l'immobile 4", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRendita4.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The filter combos and the edit combos are filled from the same queries and differ only in
    ''' the fifth ComboRiempi argument.
    ''' </summary>
    Sub RiempiCombo()
        'Riempiamo la combo motivazioni FILTRI
        ComboRiempi(cmbFiltroMotivazione, New GALLAREX.Model.Moduli.Accertamenti.Motivazione(Dichiarazioni.DB).Cerca("IDMotivazione,DescrizioneMotivazione", "DescrizioneMotivazione", "", "", ""), "DescrizioneMotivazione", "IDMotivazione", True, True)

        'Riempiamo la combo motivazioni
        ComboRiempi(cmbMotivazione, New GALLAREX.Model.Moduli.Accertamenti.Motivazione(Dichiarazioni.DB).Cerca("IDMotivazione,DescrizioneMotivazione", "DescrizioneMotivazione", "", "", ""), "DescrizioneMotivazione", "IDMotivazione", False, True)

        'Riempiamo la combo stati FILTRI
        ComboRiempi(cmbFiltroStato, New GALLAREX.Model.Moduli.Accertamenti.Stato(Dichiarazioni.DB).Cerca("IDStato,DescrizioneStato", "", "", ""), "DescrizioneStato", "IDStato", True, True)

        'Riempiamo la combo stati
        ComboRiempi(cmbStato, New GALLAREX.Model.Moduli.Accertamenti.Stato(Dichiarazioni.DB).Cerca("IDStato,DescrizioneStato", "", "", ""), "DescrizioneStato", "IDStato", False, True)

        'Riempiamo la combo responsabili
        RiempiComboResponsabile()
    End Sub

    ''' <summary>
    ''' Lists each responsabile name already stored on some accertamento once, sorted by name.
    ''' Display and value are the same column, so the name itself is the value.
    ''' </summary>
    Sub RiempiComboResponsabile()
        'Riempiamo la combo responsabili
        ComboRiempi(cmbResponsabile, New GALLAREX.Model.Moduli.Accertamenti.Accertamento(DB).Cerca("DISTINCT DenominazioneResponsabile", "DenominazioneResponsabile", "", "", "", "", "", "", "", "", ""), "DenominazioneResponsabile", "DenominazioneResponsabile", False, True)
    End Sub

    ''' <summary>
    ''' Sets enabled state from crud.OperazioneRichiesta. Ricerca allows browsing with read-only
    ''' fields. Nuovo and Modifica unlock the fields and lock the grid, search, preview and bulk
    ''' PDF. Any other operation leaves every control as it was.
    ''' </summary>
    Sub AbilitaComandiOggetti()
        Select Case crud.OperazioneRichiesta
            ' Buttons not listed in either branch, such as the CSV export and cross-search
            ' buttons, keep whatever state they had.
            Case OperazioneRichiestaForm.Ricerca
                'Abilitiamo bottone cerca e legenda dello Stato,btnSalva,btnAnnulla,btnColora
                btnCerca.Enabled = True
                'Abilitiamo la griglia
                grdAccertamenti.Enabled = True

                'Disabilitiamo estremi accertamento
                txtAnnoRiferimento.Enabled = False
                cmbMotivazione.Enabled = False
                cmbStato.Enabled = False

                'Disabilitiamo dati anagrafici
                txtCodiceFiscalePartita.Enabled = False
                txtDenominazione.Enabled = False
                txtCognome.Enabled = False
                txtNome.Enabled = False
                txtDataNascita.Enabled = False
                txtLuogoNascita.Enabled = False
                btnRilevaDaAnagrafe.Enabled = False
                txtIndirizzo.Enabled = False
                btnIndirizzoDaStoricoEAnagrafe.Enabled = False
                txtIndirizzoStorico.Enabled = False
                btnIndirizzoDaAnagrafeStorica.Enabled = False
                txtCAP.Enabled = False
                txtComune.Enabled = False
                txtProvincia.Enabled = False
                txtNote.Enabled = False

                'Disabilitiamo dati lettera
                txtDataLettera.Enabled = False
                txtNumeroProtocollo.Enabled = False

                'Disabilitiamo responsabile
                cmbResponsabile.Enabled = False

                'Disabilitiamo dati catastali immobile 1
                txtSezione.Enabled = False
                txtFoglio.Enabled = False
                txtNumero.Enabled = False
                txtDenominatore.Enabled = False
                txtSubalterno.Enabled = False
                txtIndirizzoImmobile.Enabled = False
                txtCivicoImmobile.Enabled = False
                txtRendita.Enabled = False
                txtCategoria.Enabled = False

                'Disabilitiamo dati catastali immobile 2
                txtSezione2.Enabled = False
                txtFoglio2.Enabled = False
                txtNumero2.Enabled = False
                txtDenominatore2.Enabled = False
                txtSubalterno2.Enabled = False
                txtIndirizzoImmobile2.Enabled = False
                txtCivicoImmobile2.Enabled = False
                txtRendita2.Enabled = False
                txtCategoria2.Enabled = False

                'Disabilitiamo dati catastali immobile 3
                txtSezione3.Enabled = False
                txtFoglio3.Enabled = False
                txtNumero3.Enabled = False
                txtDenominatore3.Enabled = False
                txtSubalterno3.Enabled = False
                txtIndirizzoImmobile3.Enabled = False
                txtCivicoImmobile3.Enabled = False
                txtRendita3.Enabled = False
                txtCategoria3.Enabled = False

                'Disabilitiamo dati catastali immobile 4
                txtSezione4.Enabled = False
                txtFoglio4.Enabled = False
                txtNumero4.Enabled = False
                txtDenominatore4.Enabled = False
                txtSubalterno4.Enabled = False
                txtIndirizzoImmobile4.Enabled = False
                txtCivicoImmobile4.Enabled = False
                txtRendita4.Enabled = False
                txtCategoria4.Enabled = False

                'Disabilitiamo dati periodi
                txtPeriodoDa.Enabled = False
                txtPeriodoA.Enabled = False


                'Abilitiamo bottone anteprima
                btnAnteprimaModello.Enabled = True
                'Abilitiamo bottone pdf massivi
                btnPDFMassivi.Enabled = True

            ' The grid is disabled here so the selection cannot move during an edit; the Save
            ' handler depends on this to find the record being modified.
            Case OperazioneRichiestaForm.Nuovo, OperazioneRichiestaForm.Modifica
                'Disabilitiamo bottone cerca e legenda dello Stato,btnSalva,btnAnnulla,btnColora
                btnCerca.Enabled = False
                'Disabilitiamo la griglia
                grdAccertamenti.Enabled = False

                'Abilitiamo estremi accertamento
                txtAnnoRiferimento.Enabled = True
                cmbMotivazione.Enabled = True
                cmbStato.Enabled = True

                'Abilitiamo dati anagrafici
                txtCodiceFiscalePartita.Enabled = True
                txtDenominazione.Enabled = True
                txtCognome.Enabled = True
                txtNome.Enabled = True
                txtDataNascita.Enabled = True
                txtLuogoNascita.Enabled = True
                btnRilevaDaAnagrafe.Enabled = True
                txtIndirizzo.Enabled = True
                btnIndirizzoDaStoricoEAnagrafe.Enabled = True
                txtIndirizzoStorico.Enabled = True
                btnIndirizzoDaAnagrafeStorica.Enabled = True
                txtCAP.Enabled = True
                txtComune.Enabled = True
                txtProvincia.Enabled = True
                txtNote.Enabled = True

                'Abilitiamo dati lettera
                txtDataLettera.Enabled = True
                txtNumeroProtocollo.Enabled = True

                'Abilitiamo responsabile
                cmbResponsabile.Enabled = True

                'Abilitiamo dati catastali immobile 1
                txtSezione.Enabled = True
                txtFoglio.Enabled = True
                txtNumero.Enabled = True
                txtDenominatore.Enabled = True
                txtSubalterno.Enabled = True
                txtIndirizzoImmobile.Enabled = True
                txtCivicoImmobile.Enabled = True
                txtRendita.Enabled = True
                txtCategoria.Enabled = True

                'Abilitiamo dati catastali immobile 2
                txtSezione2.Enabled = True
                txtFoglio2.Enabled = True
                txtNumero2.Enabled = True
                txtDenominatore2.Enabled = True
                txtSubalterno2.Enabled = True
                txtIndirizzoImmobile2.Enabled = True
                txtCivicoImmobile2.Enabled = True
                txtRendita2.Enabled = True
                txtCategoria2.Enabled = True

                'Abilitiamo dati catastali immobile 3
                txtSezione3.Enabled = True
                txtFoglio3.Enabled = True
                txtNumero3.Enabled = True
                txtDenominatore3.Enabled = True
                txtSubalterno3.Enabled = True
                txtIndirizzoImmobile3.Enabled = True
                txtCivicoImmobile3.Enabled = True
                txtRendita3.Enabled = True
                txtCategoria3.Enabled = True

                'Abilitiamo dati catastali immobile 4
                txtSezione4.Enabled = True
                txtFoglio4.Enabled = True
                txtNumero4.Enabled = True
                txtDenominatore4.Enabled = True
                txtSubalterno4.Enabled = True
                txtIndirizzoImmobile4.Enabled = True
                txtCivicoImmobile4.Enabled = True
                txtRendita4.Enabled = True
                txtCategoria4.Enabled = True

                'Abilitiamo dati periodi
                txtPeriodoDa.Enabled = True
                txtPeriodoA.Enabled = True

                'Disabilitiamo bottone anteprima
                btnAnteprimaModello.Enabled = False
                'Disabilitiamo bottone Pdf Massivi
                btnPDFMassivi.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Clears every detail field. It ends by reloading the responsabile list, so a name saved since
    ''' the last fill becomes selectable.
    ''' </summary>
    Sub SvuotaDati()

        'Svuotiamo estremi accertamento
        txtAnnoRiferimento.Clear()
        cmbMotivazione.SelectedIndex = -1
        cmbStato.SelectedIndex = -1

        'Svuotiamo dati anagrafici
        txtCodiceFiscalePartita.Clear()
        txtDenominazione.Clear()
        txtCognome.Clear()
        txtNome.Clear()
        txtDataNascita.Text = ""
        txtLuogoNascita.Clear()
        txtIndirizzo.Clear()
        txtIndirizzoStorico.Clear()
        txtCAP.Clear()
        txtComune.Clear()
        txtProvincia.Clear()
        txtNote.Clear()

        'Svuotiamo dati lettera
        txtDataLettera.Text = ""
        txtNumeroProtocollo.Clear()

        'Svuotiamo responsabile
        cmbResponsabile.SelectedIndex = -1

        'Svuotiamo dati catastali immobile 1
        txtSezione.Clear()
        txtFoglio.Clear()
        txtNumero.Clear()
        txtDenominatore.Clear()
        txtSubalterno.Clear()
        txtIndirizzoImmobile.Clear()
        txtCivicoImmobile.Clear()
        txtRendita.Clear()
        txtCategoria.Clear()

        'Svuotiamo dati catastali immobile 2
        txtSezione2.Clear()
        txtFoglio2.Clear()
        txtNumero2.Clear()
        txtDenominatore2.Clear()
        txtSubalterno2.Clear()
        txtIndirizzoImmobile2.Clear()
        txtCivicoImmobile2.Clear()
        txtRendita2.Clear()
        txtCategoria2.Clear()

        'Svuotiamo dati catastali immobile 3
        txtSezione3.Clear()
        txtFoglio3.Clear()
        txtNumero3.Clear()
        txtDenominatore3.Clear()
        txtSubalterno3.Clear()
        txtIndirizzoImmobile3.Clear()
        txtCivicoImmobile3.Clear()
        txtRendita3.Clear()
        txtCategoria3.Clear()

        'Svuotiamo dati catastali immobile 4
        txtSezione4.Clear()
        txtFoglio4.Clear()
        txtNumero4.Clear()
        txtDenominatore4.Clear()
        txtSubalterno4.Clear()
        txtIndirizzoImmobile4.Clear()
        txtCivicoImmobile4.Clear()
        txtRendita4.Clear()
        txtCategoria4.Clear()

        'Svuotiamo dati periodi
        txtPeriodoDa.Clear()
        txtPeriodoA.Clear()

        'Svucotiamo combo responsabili
        cmbResponsabile.Text = String.Empty

        'Riempiamo combo responsabili
        Call RiempiComboResponsabile()

    End Sub

    ''' <summary>
    ''' Fills the grid with the records matching the filter controls, sorted by year and then
    ''' motivazione. The filters are passed by position, so their order must match the Cerca
    ''' signature of the model.
    ''' </summary>
    Sub Cerca()
        'Settiamo la sorgente
        Dim Accertamento As New GALLAREX.Model.Moduli.Accertamenti.Accertamento(Dichiarazioni.DB)

        ' The column list must contain every column that SettaGriglia addresses by name, or that
        ' method fails on the missing column.
        grdAccertamenti.DataSource = Accertamento.Cerca("IDAccertamento,AnnoRiferimento,DescrizioneMotivazione,CodiceFiscale,Cognome,Nome,Denominazione,Indirizzo", "AnnoRiferimento,DescrizioneMotivazione", txtFiltroCodice.Text, ComboOttieniValore(cmbFiltroStato), ComboOttieniValore(cmbFiltroMotivazione), txtFiltroNote.Text, txtFiltroAnno.Text, txtFiltroCodiceFiscalePartitaIVA.Text, txtFiltroCognome.Text, txtFiltroNome.Text, txtFiltroDenominazione.Text)

        'Settiamo la griglia
        SettaGriglia()
    End Sub

    ''' <summary>
    ''' Loads the record of the first selected grid row into the detail fields. With no selection it
    ''' returns and leaves the fields as SvuotaDati left them.
    ''' </summary>
    Sub ScaricaDati()
        If grdAccertamenti.SelectedRows.Count = 0 Then Exit Sub

        Dim Accertamento As New GALLAREX.Model.Moduli.Accertamenti.Accertamento(Dichiarazioni.DB)

        Accertamento.GetFromDatabase(New GALLAREX.Model.Moduli.Accertamenti.Accertamento With {.IDAccertamento = grdAccertamenti.SelectedRows(0).Cells("IDAccertamento").Value})

        With Accertamento
            'Scarichiamo estremi accertamento
            txtAnnoRiferimento.Text = If(.AnnoRiferimento, "")
            ComboSelezionaValore(cmbMotivazione, If(.fIDMotivazione, ""))
            ComboSelezionaValore(cmbStato, If(.fIDStato, ""))

            'Scarichiamo dati anagrafici
            txtCodiceFiscalePartita.Text = .CodiceFiscale
            txtDenominazione.Text = .Denominazione
            txtCognome.Text = .Cognome
            txtNome.Text = .Nome
            txtLuogoNascita.Text = .LuogoNascita
            ' Dates, rendite and period years go through cnStr to turn the stored values back into
            ' text.
            txtDataNascita.Text = cnStr(Accertamento.DataNascita)
            txtIndirizzo.Text = .Indirizzo
            txtIndirizzoStorico.Text = .IndirizzoStorico
            txtCAP.Text = .CAP
            txtComune.Text = .Comune
            txtProvincia.Text = .Provincia
            txtNote.Text = .NoteAggiuntive

            'Scarichiamo dati lettera
            txtDataLettera.Text = cnStr(Accertamento.DataLettera)
            txtNumeroProtocollo.Text = .Protocollo

            'Scarichiamo dati catastali immobile 1
            txtSezione.Text = .Sezione
            txtFoglio.Text = .Foglio
            txtNumero.Text = .Numero
            txtDenominatore.Text = .Denominatore
            txtSubalterno.Text = .Subalterno
            txtIndirizzoImmobile.Text = .IndirizzoImmobile
            txtCivicoImmobile.Text = .CivicoImmobile
            txtRendita.Text = cnStr(Accertamento.Rendita)
            txtCategoria.Text = .Categoria

            'Scarichiamo dati catastali immobile 2
            txtSezione2.Text = .Sezione2
            txtFoglio2.Text = .Foglio2
            txtNumero2.Text = .Numero2
            txtDenominatore2.Text = .Denominatore2
            txtSubalterno2.Text = .Subalterno2
            txtIndirizzoImmobile2.Text = .IndirizzoImmobile2
            txtCivicoImmobile2.Text = .CivicoImmobile2
            txtRendita2.Text = cnStr(Accertamento.Rendita2)
            txtCategoria2.Text = .Categoria2

            'Scarichiamo dati catastali immobile 3
            txtSezione3.Text = .Sezione3
            txtFoglio3.Text = .Foglio3
            txtNumero3.Text = .Numero3
            txtDenominatore3.Text = .Denominatore3
            txtSubalterno3.Text = .Subalterno3
            txtIndirizzoImmobile3.Text = .IndirizzoImmobile3
            txtCivicoImmobile3.Text = .CivicoImmobile3
            txtRendita3.Text = cnStr(Accertamento.Rendita3)
            txtCategoria3.Text = .Categoria3

            'Scarichiamo dati catastali immobile 4
            txtSezione4.Text = .Sezione4
            txtFoglio4.Text = .Foglio4
            txtNumero4.Text = .Numero4
            txtDenominatore4.Text = .Denominatore4
            txtSubalterno4.Text = .Subalterno4
            txtIndirizzoImmobile4.Text = .IndirizzoImmobile4
            txtCivicoImmobile4.Text = .CivicoImmobile4
            txtRendita4.Text = cnStr(Accertamento.Rendita4)
            txtCategoria4.Text = .Categoria4

            'Scarichiamo responsabile 
            cmbResponsabile.Text = .DenominazioneResponsabile

            'Scarichiamo periodi
            txtPeriodoDa.Text = cnStr(Accertamento.AnnoDa)
            txtPeriodoA.Text = cnStr(Accertamento.AnnoA)
        End With
    End Sub

    ''' <summary>
    ''' Applies fixed widths and headers to the eight columns Cerca selects; it must run after the
    ''' DataSource is set, because the columns exist only after binding.
    ''' </summary>
    Sub SettaGriglia()
        'Settiamo la grdAccertamenti
        With grdAccertamenti
            .Columns("IDAccertamento").Width = 63
            .Columns("IDAccertamento").HeaderText = "Codice"
            .Columns("AnnoRiferimento").Width = 60
            .Columns("AnnoRiferimento").HeaderText = "Anno"
            .Columns("DescrizioneMotivazione").Width = 130
            .Columns("DescrizioneMotivazione").HeaderText = "Motivazione"
            .Columns("CodiceFiscale").Width = 100
            .Columns("CodiceFiscale").HeaderText = "Cod.Fisc/P.IVA"
            .Columns("Cognome").Width = 150
            .Columns("Cognome").HeaderText = "Cognome"
            .Columns("Nome").Width = 140
            .Columns("Nome").HeaderText = "Nome"
            .Columns("Denominazione").Width = 155
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Indirizzo").Width = 145
            .Columns("Indirizzo").HeaderText = "Indirizzo"
        End With
    End Sub

    ''' <summary>
    ''' Previews the document for the first selected record. The button is disabled during the call
    ''' to block repeat clicks and enabled again afterwards. Errors are caught as messages, so the
    ''' button is always re-enabled.
    ''' </summary>
    Private Sub btnAnteprimaModello_Click(sender As System.Object, e As System.EventArgs) Handles btnAnteprimaModello.Click
        If grdAccertamenti.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        btnAnteprimaModello.Enabled = False

        Try
            'Dobbiamo costruire i parametri dell'accertamento selezionato
            Call GALLAREX.Model.Moduli.Accertamenti.Accertamento.AnteprimaPDF(grdAccertamenti.SelectedRows(0).Cells("IDAccertamento").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        btnAnteprimaModello.Enabled = True
    End Sub

    ''' <summary>
    ''' Exports every record bound to the grid, meaning the whole current search result rather than
    ''' just the selected rows, into a folder the user picks.
    ''' </summary>
    Private Sub btnPDFMassivi_Click(sender As System.Object, e As System.EventArgs) Handles btnPDFMassivi.Click
        If grdAccertamenti.Rows.Count = 0 Then
            MessageBox.Show("Nessun accertamento presente in griglia", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            Dim FolderBrowserTmp As New FolderBrowserDialog

            'Impostiamo la descrizione
            FolderBrowserTmp.Description = "Selezionare una cartella dove verranno salvati i file di output"

            ' Cancelling the folder choice ends the export with no message.
            If FolderBrowserTmp.ShowDialog() = DialogResult.Cancel Then Exit Sub

            Dim tmp As New frmEsportazioneMassiva
            tmp.AccertamentiEsportare = grdAccertamenti.DataSource
            tmp.Percorso = FolderBrowserTmp.SelectedPath

            ' Processing is started before the dialog is shown, so the dialog opens with the work
            ' already begun.
            tmp.AvviaElaborazion()

            tmp.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cross-search window with the current fiscal code copied into both of its fiscal
    ''' code filters.
    ''' </summary>
    Private Sub btnRicercaIncrociata_Click(sender As Object, e As EventArgs) Handles btnRicercaIncrociata.Click
        Dim Finestra As New frmRicercaIncrociata
        Finestra.txtRCFFiltroCodiceFiscalePIVA.Text = txtCodiceFiscalePartita.Text
        Finestra.txtRDIFiltroCodiceFiscalePIVA.Text = txtCodiceFiscalePartita.Text


        Finestra.ShowDialog()

    End Sub

    ''' <summary>
    ''' Fills the residence address, CAP, comune and provincia for the current fiscal code. It first
    ''' uses the most recent accertamento of that code that has a non-blank address, ordered by
    ''' reference year and then letter date. Only when none is found does it query the annual
    ''' resident registry.
    ''' </summary>
    Private Sub btnIndirizzoDaStoricoEAnagrafe_Click(sender As Object, e As EventArgs) Handles btnIndirizzoDaStoricoEAnagrafe.Click
        If String.IsNullOrWhiteSpace(txtCodiceFiscalePartita.Text) Then
            MessageBox.Show("Specificare un codice fiscale valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim strIndirizzo As String = String.Empty
        Dim strDenominazione As String = String.Empty
        Dim strCiviciNumeri As String = String.Empty
        Dim strNumeroInterno As String = String.Empty
        Dim strCodiceComuneCatastale As String = String.Empty
        Dim strQualificazione As String = String.Empty
        Dim strCAP As String = String.Empty
        Dim strComune As String = String.Empty
        Dim strProvincia As String = String.Empty

        Dim FoundSomething As Boolean = False

        'Cerchiamo prima tra gli accertamenti l'ultimo inserito
        Dim Accertamento As New GALLAREX.Model.Moduli.Accertamenti.Accertamento(Dichiarazioni.DB)

        ' Only the fiscal code filter is set, so the top row is the latest accertamento for that
        ' code under the descending sort.
        Dim DTAccertamenti As DataTable = Accertamento.Cerca("Indirizzo,CAP,Comune,Provincia", "AnnoRiferimento DESC,DataLettera DESC", "", "", "", "", "", txtCodiceFiscalePartita.Text.Trim, "", "", "")

        If DTAccertamenti.Rows.Count > 0 AndAlso DTAccertamenti.Rows(0).Item("Indirizzo").ToString.Trim <> "" Then
            strIndirizzo = DTAccertamenti.Rows(0).Item("Indirizzo").ToString
            strCAP = DTAccertamenti.Rows(0).Item("CAP").ToString
            strComune = DTAccertamenti.Rows(0).Item("Comune").ToString
            strProvincia = DTAccertamenti.Rows(0).Item("Provincia").ToString

            FoundSomething = True
        End If

        'Connessione al Database
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)

        ' The registry is queried with an empty year argument, unlike the historic-address
        ' handler, which passes the reference year.
        If Not FoundSomething AndAlso AnagrafeResidentiFilesAnnuali.OttieniIndirizzo(txtCodiceFiscalePartita.Text, strIndirizzo, strDenominazione, strCiviciNumeri, strNumeroInterno, strCodiceComuneCatastale, strQualificazione, strCAP, strComune, strProvincia, "") Then
            FoundSomething = True
        End If

        'Connessione al Database
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)

        If Not FoundSomething Then
            MessageBox.Show("Informazioni anagrafiche non trovate", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' When the address came from an accertamento, only strIndirizzo is filled and the other
        ' address parts stay empty strings.
        txtIndirizzo.Text = AnagrafeResidentiFilesAnnuali.FormattaIndirizzo(strIndirizzo, strDenominazione, strCiviciNumeri, strNumeroInterno, strCodiceComuneCatastale, strQualificazione)
        txtCAP.Text = strCAP
        txtComune.Text = strComune
        txtProvincia.Text = strProvincia
    End Sub

    ''' <summary>
    ''' Passes the grid itself to the export form, so the export works on the rows as currently
    ''' shown.
    ''' </summary>
    Private Sub btnEsportaCSV_Click(sender As Object, e As EventArgs) Handles btnEsportaCSV.Click
        Dim tmp As New frmEsportCSV
        tmp.DatiExport = grdAccertamenti
        tmp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fills only the historic address field, asking the resident registry for the fiscal code in
    ''' the reference year; CAP, comune and provincia are not touched.
    ''' </summary>
    Private Sub btnIndirizzoDaStorico_Click(sender As Object, e As EventArgs) Handles btnIndirizzoDaAnagrafeStorica.Click
        If String.IsNullOrWhiteSpace(txtCodiceFiscalePartita.Text) Then
            MessageBox.Show("Specificare un codice fiscale valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCodiceFiscalePartita.Focus()
            Exit Sub
        End If

        ' The year text is passed to the registry lookup unchecked, so it only has to be non-blank
        ' here.
        If String.IsNullOrWhiteSpace(txtAnnoRiferimento.Text) Then
            MessageBox.Show("Specificare un anno di riferimento per cui ottenere l'indirizzo storico", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoRiferimento.Focus()
            Exit Sub
        End If

        Dim strIndirizzo As String = String.Empty
        Dim strDenominazione As String = String.Empty
        Dim strCiviciNumeri As String = String.Empty
        Dim strNumeroInterno As String = String.Empty
        Dim strCodiceComuneCatastale As String = String.Empty
        Dim strQualificazione As String = String.Empty
        Dim strCAP As String = String.Empty
        Dim strComune As String = String.Empty
        Dim strProvincia As String = String.Empty

        'Connessione al Database
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)

        If AnagrafeResidentiFilesAnnuali.OttieniIndirizzo(txtCodiceFiscalePartita.Text, strIndirizzo, strDenominazione, strCiviciNumeri, strNumeroInterno, strCodiceComuneCatastale, strQualificazione, strCAP, strComune, strProvincia, txtAnnoRiferimento.Text) Then
            txtIndirizzoStorico.Text = AnagrafeResidentiFilesAnnuali.FormattaIndirizzo(strIndirizzo, strDenominazione, strCiviciNumeri, strNumeroInterno, strCodiceComuneCatastale, strQualificazione)
        Else
            MessageBox.Show("Informazioni anagrafiche non trovate per l'anno di riferimento " & txtAnnoRiferimento.Text, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        'Connessione al Database
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
    End Sub

    ''' <summary>
    ''' Fills place and date of birth from a 16-character personal fiscal code; 11-character codes
    ''' are refused here.
    ''' </summary>
    Private Sub btnRilevaDaAnagrafe_Click(sender As Object, e As EventArgs) Handles btnRilevaDaAnagrafe.Click
        If String.IsNullOrWhiteSpace(txtCodiceFiscalePartita.Text) Or txtCodiceFiscalePartita.Text.Trim.Length <> 16 Then
            MessageBox.Show("E' necessario digitare un codice fiscale o partita iva valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCodiceFiscalePartita.Focus()
            Exit Sub
        End If

        ' Characters 12 to 15 of an Italian fiscal code are the cadastral code of the place of
        ' birth; for example, "RSSMRA80A01H501U" gives "H501", which is looked up as a comune
        ' name.
        txtLuogoNascita.Text = New Comune().OttieniNomeDaCatastale(txtCodiceFiscalePartita.Text.Substring(11, 4))
        txtDataNascita.Text = AnagrafeValidaService.EstraiDataNascitaCF(txtCodiceFiscalePartita.Text)
    End Sub
End Class
End Namespace
