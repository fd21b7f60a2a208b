' Runs the search side of the agevolazioni form. ControllaFiltri validates the filter controls,
' Cerca passes them by position to Richieste.Ricerca, and the returned table is bound to
' grdAgevolazioni and formatted by SettaGriglia. Selecting a grid row clears the detail panel with
' SvuotaDati before ScaricaDati reloads it, so every detail control must be reset there or the
' previous record's values survive. AbilitaComandiOggetti enables either the grid and search
' commands or the detail editors, according to CrudContainer1.OperazioneRichiesta. FormClosing
' refuses to close outside search mode and aborts the ISEE and data-bank threads if they are still
' alive.
Imports UIElements
Imports GALLAREX.Enterprise.Agevolazioni
Imports System.Threading

Partial Public Class frmEnterpriseAgevolazioni
    Inherits GallarexForm

    ''' <summary>
    ''' Resets every filter control to its empty or first state; it does not run a new search, so
    ''' the grid keeps the last results until btnCerca is pressed.
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroAnnoRiferimento.Clear()
        txtFiltroCodiceFiscale.Clear()
        txtFiltroCognome.Clear()
        txtFiltroDataProtocollo.Text = ""
        txtFiltroIndirizzo.Clear()
        txtFiltroNome.Clear()
        txtFiltroNumProtocollo.Clear()
        ' These three combos are set to index 0 without a count check, so they must already hold
        ' at least one item when the button is pressed.
        cmbFiltroMotivazione.SelectedIndex = 0
        cmbFiltroEsito.SelectedIndex = 0
        ' Direzione and Servizio are guarded because their lists can be empty, and setting
        ' SelectedIndex 0 on an empty combo throws.
        If cmbFiltroDirezione.Items.Count > 0 Then cmbFiltroDirezione.SelectedIndex = 0
        If cmbFiltroServizio.Items.Count > 0 Then cmbFiltroServizio.SelectedIndex = 0
        txtFiltroNumeroDomanda.Clear()
        txtFiltroDataDomanda.Text = ""
        txtFiltroNumeroComponentiNucleo.Clear()
        cmbFiltroDatiDelCAF.SelectedIndex = 0
        cmbFiltroProvenienza.Text = ""
        chkFiltroDiversamenteAbili.Checked = False
        chkFiltroDomPresentata.Checked = False
        txtFiltroIdentifIMM.Text = String.Empty
        txtFiltroCodUI.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Switches the form between browsing and editing. In Ricerca the grid, search, duplicate and
    ''' print commands are on and every detail editor is off. Nuovo and Modifica set exactly the
    ''' opposite and are identical to each other. Any other OperazioneRichiesta value changes
    ''' nothing. A new detail control must be added to all three branches, or it stays in whatever
    ''' state it had.
    ''' </summary>
    Public Sub AbilitaComandiOggetti()

        Select Case CrudContainer1.OperazioneRichiesta

            ' Browsing mode: the record is shown read-only and only navigation, search,
            ' duplication and printing are available.
            Case OperazioneRichiestaForm.Ricerca

                btnCerca.Enabled = True
                grdAgevolazioni.Enabled = True
                btnDuplica.Enabled = True

                txtAnnoRiferimento.Enabled = False
                txtCodiceFiscale.Enabled = False
                txtCognome.Enabled = False
                txtDataProtocollo.Enabled = False
                chkDomandaPersonalizzata.Enabled = False
                chkDomPresentata.Enabled = False
                txtIndirizzo.Enabled = False
                txtNome.Enabled = False
                txtNote.Enabled = False
                txtNumProtocollo.Enabled = False
                txtNumeroDomanda.Enabled = False
                txtDataDomanda.Enabled = False
                cmbDirezione.Enabled = False
                cmbServizio.Enabled = False
                txtDataNascita.Enabled = False
                txtSesso.Enabled = False
                cmbStatoCivile.Enabled = False
                cmbStato.Enabled = False
                txtNumeroComponentiNucleo.Enabled = False
                txtNumeroDiversamenteAbili.Enabled = False
                chkMaggiorazioneEntrambiGenit.Enabled = False
                chkCAFCalcolaISEE.Enabled = False
                txtCanoneLocazione.Enabled = False
                txtMutuoResiduo.Enabled = False
                txtErogato.Enabled = False
                txtCodiceFiscaleGenitore.Enabled = False
                txtRecapitoTelefonico.Enabled = False
                cmbProvenienza.Enabled = False
                txtIdentifIMM.Enabled = False
                txtCodUI.Enabled = False

                ' The declaration, ISEE and CS blocks below follow the same rule as the personal
                ' data: locked while browsing.
                chkCompilaDichiarazione.Enabled = False
                txtRedditi.Enabled = False
                txtRendPatrMob.Enabled = False
                txtISP.Enabled = False
                txtScalaEquivalenza.Enabled = False
                txtDetrazioni.Enabled = False
                txtPatrMobil.Enabled = False
                txtDetrPatrMob.Enabled = False
                txtPatrimImmob.Enabled = False
                txtDetrPatrImmob.Enabled = False

                txtAnnoISEE.Enabled = False
                txtDataISEE.Enabled = False
                txtAnnoCatasto.Enabled = False
                cmbEsitoCalcolatoAutomatico.Enabled = False
                txtISEE.Enabled = False
                ' The ISEE calculation link follows the editors, so a calculation can only be
                ' started from an editing mode.
                lnkCalcolaISEE.Enabled = False

                txtCSRedditi.Enabled = False
                txtCSRendPatrMob.Enabled = False
                txtCSISP.Enabled = False
                txtCSScalaEquivalenza.Enabled = False
                txtCSDetrazioni.Enabled = False
                txtCSPatrMobil.Enabled = False
                txtCSDetrPatrMob.Enabled = False
                txtCSPatrimImmob.Enabled = False
                txtCSDetrPatrImmob.Enabled = False
                chkCSConConiuge.Enabled = False

                cmbMotivazione.Enabled = False
                cmbEsito.Enabled = False
                txtEsitoNote.Enabled = False
                chkEsitoNotificata.Enabled = False
                ' Printing is enabled only in this branch, so it is unavailable while a record is
                ' being created or changed.
                btnStampa.Enabled = True

            ' Disabling the grid stops the user from selecting another row while editing. A new
            ' selection would run SvuotaDati and ScaricaDati and overwrite the unsaved input.
            Case OperazioneRichiestaForm.Nuovo

                btnCerca.Enabled = False
                grdAgevolazioni.Enabled = False
                btnDuplica.Enabled = False

                txtAnnoRiferimento.Enabled = True
                txtCodiceFiscale.Enabled = True
                txtCognome.Enabled = True
                txtDataProtocollo.Enabled = True
                chkDomandaPersonalizzata.Enabled = True
                chkDomPresentata.Enabled = True
                txtIndirizzo.Enabled = True
                txtNome.Enabled = True
                txtNote.Enabled = True
                txtNumProtocollo.Enabled = True
                txtNumeroDomanda.Enabled = True
                txtDataDomanda.Enabled = True
                cmbDirezione.Enabled = True
                cmbServizio.Enabled = True
                txtDataNascita.Enabled = True
                txtSesso.Enabled = True
                cmbStatoCivile.Enabled = True
                cmbStato.Enabled = True
                txtNumeroComponentiNucleo.Enabled = True
                txtNumeroDiversamenteAbili.Enabled = True
                chkMaggiorazioneEntrambiGenit.Enabled = True
                chkCAFCalcolaISEE.Enabled = True
                txtCanoneLocazione.Enabled = True
                txtMutuoResiduo.Enabled = True
                txtErogato.Enabled = True
                txtCodiceFiscaleGenitore.Enabled = True
                txtRecapitoTelefonico.Enabled = True
                cmbProvenienza.Enabled = True
                txtIdentifIMM.Enabled = True
                txtCodUI.Enabled = True

                chkCompilaDichiarazione.Enabled = True
                txtRedditi.Enabled = True
                txtRendPatrMob.Enabled = True
                txtISP.Enabled = True
                txtScalaEquivalenza.Enabled = True
                txtDetrazioni.Enabled = True
                txtPatrMobil.Enabled = True
                txtDetrPatrMob.Enabled = True
                txtPatrimImmob.Enabled = True
                txtDetrPatrImmob.Enabled = True

                txtAnnoISEE.Enabled = True
                txtDataISEE.Enabled = True
                txtAnnoCatasto.Enabled = True
                cmbEsitoCalcolatoAutomatico.Enabled = True
                txtISEE.Enabled = True
                lnkCalcolaISEE.Enabled = True

                txtCSRedditi.Enabled = True
                txtCSRendPatrMob.Enabled = True
                txtCSISP.Enabled = True
                txtCSScalaEquivalenza.Enabled = True
                txtCSDetrazioni.Enabled = True
                txtCSPatrMobil.Enabled = True
                txtCSDetrPatrMob.Enabled = True
                txtCSPatrimImmob.Enabled = True
                txtCSDetrPatrImmob.Enabled = True
                chkCSConConiuge.Enabled = True

                cmbMotivazione.Enabled = True
                cmbEsito.Enabled = True
                txtEsitoNote.Enabled = True
                chkEsitoNotificata.Enabled = True
                btnStampa.Enabled = False

            ' Same settings as Nuovo: editing an existing record locks navigation and unlocks
            ' every detail editor in the same way.
            Case OperazioneRichiestaForm.Modifica

                btnCerca.Enabled = False
                grdAgevolazioni.Enabled = False
                btnDuplica.Enabled = False

                txtAnnoRiferimento.Enabled = True
                txtCodiceFiscale.Enabled = True
                txtCognome.Enabled = True
                txtDataProtocollo.Enabled = True
                chkDomandaPersonalizzata.Enabled = True
                chkDomPresentata.Enabled = True
                txtIndirizzo.Enabled = True
                txtNome.Enabled = True
                txtNote.Enabled = True
                txtNumProtocollo.Enabled = True
                txtNumeroDomanda.Enabled = True
                txtDataDomanda.Enabled = True
                cmbDirezione.Enabled = True
                cmbServizio.Enabled = True
                txtDataNascita.Enabled = True
                txtSesso.Enabled = True
                cmbStatoCivile.Enabled = True
                cmbStato.Enabled = True
                txtNumeroComponentiNucleo.Enabled = True
                txtNumeroDiversamenteAbili.Enabled = True
                chkMaggiorazioneEntrambiGenit.Enabled = True
                chkCAFCalcolaISEE.Enabled = True
                txtCanoneLocazione.Enabled = True
                txtMutuoResiduo.Enabled = True
                txtErogato.Enabled = True
                txtCodiceFiscaleGenitore.Enabled = True
                txtRecapitoTelefonico.Enabled = True
                cmbProvenienza.Enabled = True
                txtIdentifIMM.Enabled = True
                txtCodUI.Enabled = True

                chkCompilaDichiarazione.Enabled = True
                txtRedditi.Enabled = True
                txtRendPatrMob.Enabled = True
                txtISP.Enabled = True
                txtScalaEquivalenza.Enabled = True
                txtDetrazioni.Enabled = True
                txtPatrMobil.Enabled = True
                txtDetrPatrMob.Enabled = True
                txtPatrimImmob.Enabled = True
                txtDetrPatrImmob.Enabled = True

                txtAnnoISEE.Enabled = True
                txtDataISEE.Enabled = True
                txtAnnoCatasto.Enabled = True
                cmbEsitoCalcolatoAutomatico.Enabled = True
                txtISEE.Enabled = True
                lnkCalcolaISEE.Enabled = True

                txtCSRedditi.Enabled = True
                txtCSRendPatrMob.Enabled = True
                txtCSISP.Enabled = True
                txtCSScalaEquivalenza.Enabled = True
                txtCSDetrazioni.Enabled = True
                txtCSPatrMobil.Enabled = True
                txtCSDetrPatrMob.Enabled = True
                txtCSPatrimImmob.Enabled = True
                txtCSDetrPatrImmob.Enabled = True
                chkCSConConiuge.Enabled = True

                cmbMotivazione.Enabled = True
                cmbEsito.Enabled = True
                txtEsitoNote.Enabled = True
                chkEsitoNotificata.Enabled = True
                ' Print stays off during editing, matching the Nuovo branch.
                btnStampa.Enabled = False

        End Select
        
    End Sub

    ''' <summary>
    ''' Clearing must come before loading. Fields that ScaricaDati does not set are then blank,
    ''' instead of holding values from the previously selected record.
    ''' </summary>
    Private Sub grdAgevolazioni_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAgevolazioni.SelectionChanged
        SvuotaDati()
        ScaricaDati()
    End Sub

    ''' <summary>
    ''' The search runs only when every filter that is checked is valid. ControllaFiltri has already
    ''' shown the message and moved focus when it returns False.
    ''' </summary>
    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        If ControllaFiltri() = True Then
            Cerca()
        End If
    End Sub

    ''' <summary>
    ''' Closing is handled in two stages: first the edit-mode guard, then stopping the background
    ''' threads.
    ''' </summary>
    Private Sub frmEnterpriseAgevolazioni_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' In Nuovo or Modifica the close is cancelled so unsaved edits are not lost. Exit Sub also
        ' skips the thread aborts, so any running thread continues while the form stays open.
        If CrudContainer1.OperazioneRichiesta <> OperazioneRichiestaForm.Ricerca Then
            MessageBox.Show("Impossibile uscire: terminare la modifica", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If

        ' Each thread field can be Nothing if that thread was never created. Abort is called only
        ' on a thread that is still alive.
        If thCalcoloISEE IsNot Nothing Then
            If thCalcoloISEE.IsAlive Then thCalcoloISEE.Abort()
        End If

        If thDettaglioBancheDati IsNot Nothing Then
            If thDettaglioBancheDati.IsAlive Then thDettaglioBancheDati.Abort()
        End If

    End Sub

    ''' <summary>
    ''' Builds a new Richieste for each search and replaces tblRichiesteAgevolazioni with its
    ''' result. The arguments are positional, so their order must match Ricerca's parameter list
    ''' exactly. Text filters are passed as typed; only year and dates were validated beforehand.
    ''' Motivazione and Esito pass the value read by Fn.ComboOttieniValore. EsitoCalcolatoAutomatico
    ''' and DatiDelCAF pass their SelectedIndex, so the item order of those two combos is part of
    ''' the search contract.
    ''' </summary>
    Public Sub Cerca()
        Dim RichiesteAgevolazioni = New GALLAREX.Enterprise.Agevolazioni.Richieste
        tblRichiesteAgevolazioni = RichiesteAgevolazioni.Ricerca( _
             elencoCampiRicerca _
            , "AnnoRiferimento,NumeroProtocollo,CodiceFiscale", "", _
             txtFiltroAnnoRiferimento.Text, _
             txtFiltroCodiceFiscale.Text, _
             txtFiltroCognome.Text, _
             txtFiltroNome.Text, _
             txtFiltroIndirizzo.Text, _
             txtFiltroNumProtocollo.Text, _
             txtFiltroDataProtocollo.Text, _
             Fn.ComboOttieniValore(cmbFiltroMotivazione), _
             Fn.ComboOttieniValore(cmbFiltroEsito), _
             cmbFiltroDomandaPersonalizzata.Text, _
             cmbFiltroDirezione.Text, _
             cmbFiltroServizio.Text, _
             txtFiltroNumeroDomanda.Text, _
             txtFiltroDataDomanda.Text, _
             txtFiltroNumeroComponentiNucleo.Text, _
             cmbFiltroEsitoCalcolatoAutomatico.SelectedIndex, _
             cmbFiltroDatiDelCAF.SelectedIndex, _
             cmbFiltroProvenienza.Text, _
             chkFiltroDiversamenteAbili.Checked, _
             chkFiltroDomPresentata.Checked, _
             txtFiltroIdentifIMM.Text, _
             txtFiltroCodUI.Text, _
             "")
        ' Rebinding replaces the grid contents. The table is also kept in the form field for other
        ' code that reads the current results.
        grdAgevolazioni.DataSource = tblRichiesteAgevolazioni
        ' The counter shows the number of rows returned by this search, for example 0 when nothing
        ' matched.
        lblNumeroElementi.Text = (tblRichiesteAgevolazioni.Rows.Count).ToString
        ' Must run after binding. The grid columns come from the new table, so formatting them
        ' earlier would find nothing to adjust.
        SettaGriglia()
    End Sub

    ''' <summary>
    ''' Formats the columns produced by the current data source. Each column is looked up by name
    ''' and touched only if present. A result table without a column is therefore skipped rather
    ''' than causing a null reference. Widths are in pixels, and headers replace the raw column
    ''' names.
    ''' </summary>
    Public Sub SettaGriglia()

        With Me.grdAgevolazioni

            ' The ID column is hidden but stays in the bound row, so code reading the selected row
            ' can still reach it.
            If .Columns("IDRichiestaAgevolazione") IsNot Nothing Then .Columns("IDRichiestaAgevolazione").Visible = False
            If .Columns("Tipo") IsNot Nothing Then .Columns("Tipo").HeaderText = "Tipo"
            If .Columns("Tipo") IsNot Nothing Then .Columns("Tipo").Width = 80
            If .Columns("AnnoRiferimento") IsNot Nothing Then .Columns("AnnoRiferimento").HeaderText = "Anno rif."
            If .Columns("AnnoRiferimento") IsNot Nothing Then .Columns("AnnoRiferimento").Width = 79
            If .Columns("NumeroProtocollo") IsNot Nothing Then .Columns("NumeroProtocollo").HeaderText = "N°Prot."
            If .Columns("NumeroProtocollo") IsNot Nothing Then .Columns("NumeroProtocollo").Width = 65
            If .Columns("DataProt") IsNot Nothing Then .Columns("DataProt").HeaderText = "Data Prot."
            If .Columns("DataProt") IsNot Nothing Then .Columns("DataProt").Width = 80
            If .Columns("NumeroDomanda") IsNot Nothing Then .Columns("NumeroDomanda").HeaderText = "N°Domanda"
            If .Columns("NumeroDomanda") IsNot Nothing Then .Columns("NumeroDomanda").Width = 65
            If .Columns("DataDom") IsNot Nothing Then .Columns("DataDom").HeaderText = "Data dom."
            If .Columns("DataDom") IsNot Nothing Then .Columns("DataDom").Width = 80
            If .Columns("CodiceFiscale") IsNot Nothing Then .Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
            If .Columns("CodiceFiscale") IsNot Nothing Then .Columns("CodiceFiscale").Width = 125
            If .Columns("Cognome") IsNot Nothing Then .Columns("Cognome").HeaderText = "Cognome"
            If .Columns("Cognome") IsNot Nothing Then .Columns("Cognome").Width = 125
            If .Columns("Nome") IsNot Nothing Then .Columns("Nome").HeaderText = "Nome"
            If .Columns("Nome") IsNot Nothing Then .Columns("Nome").Width = 95
            If .Columns("DataNas") IsNot Nothing Then .Columns("DataNas").HeaderText = "DataNascita"
            If .Columns("DataNas") IsNot Nothing Then .Columns("DataNas").Width = 80
            If .Columns("Indirizzo") IsNot Nothing Then .Columns("Indirizzo").HeaderText = "Indirizzo"
            If .Columns("Indirizzo") IsNot Nothing Then .Columns("Indirizzo").Width = 115

            If .Columns("NumeroComponentiNucleo") IsNot Nothing Then .Columns("NumeroComponentiNucleo").HeaderText = "N°Com.Nucleo"
            If .Columns("NumeroComponentiNucleo") IsNot Nothing Then .Columns("NumeroComponentiNucleo").Width = 80

            If .Columns("DescrizioneAgevolazioneMotivazione") IsNot Nothing Then .Columns("DescrizioneAgevolazioneMotivazione").HeaderText = "Motivazione"
            If .Columns("DescrizioneAgevolazioneMotivazione") IsNot Nothing Then .Columns("DescrizioneAgevolazioneMotivazione").Width = 135
            If .Columns("DescrizioneAgevolazioneEsito") IsNot Nothing Then .Columns("DescrizioneAgevolazioneEsito").HeaderText = "Esito finale"
            If .Columns("DescrizioneAgevolazioneEsito") IsNot Nothing Then .Columns("DescrizioneAgevolazioneEsito").Width = 135
            ' Column names containing spaces must match the table's column names character for
            ' character, or the check silently skips them.
            If .Columns("Calcolo Con Coniugi") IsNot Nothing Then
                .Columns("Calcolo Con Coniugi").Width = 60
                .Columns("Calcolo Con Coniugi").HeaderText = "Calcolo Coniugi Esterni"
            End If

            ' Only the width is set here; the header keeps the column name from the table.
            If .Columns("Numero Nuclei") IsNot Nothing Then .Columns("Numero Nuclei").Width = 60

        End With

    End Sub

    ''' <summary>
    ''' Validates only the year and the two date filters, in that order, and stops at the first
    ''' failure with a message and focus on that field. Empty filters always pass. For example,
    ''' "2023" in the year passes, while "20a3" fails if Fn.isLong rejects it. Because VB's And
    ''' evaluates both sides, Fn.isLong and Fn.IsDate also receive empty text and must accept it
    ''' without throwing.
    ''' </summary>
    Public Function ControllaFiltri() As Boolean
        If txtFiltroAnnoRiferimento.Text <> "" And Not Fn.isLong(txtFiltroAnnoRiferimento.Text, False) Then
            MessageBox.Show("Filtro anno riferimento non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroAnnoRiferimento.Focus()
            Return False
        ElseIf txtFiltroDataProtocollo.Text <> "" And Not Fn.IsDate(txtFiltroDataProtocollo.Text, Fn.FormatoData.Completo) Then
            MessageBox.Show("Filtro data protocollo non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroDataProtocollo.Focus()
            Return False
        ElseIf txtFiltroDataDomanda.Text <> "" And Not Fn.IsDate(txtFiltroDataDomanda.Text, Fn.FormatoData.Completo) Then
            MessageBox.Show("Filtro data domanda non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroDataDomanda.Focus()
            Return False
        Else
            ' Reached only when all three checks pass, including when every filter is empty.
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clears the main ISEE declaration inputs together with the computed ISR, ISE and
    ''' calculated-ISEE fields. txtRedditi and txtISEE are not cleared here; SvuotaDati clears them
    ''' separately before calling this.
    ''' </summary>
    Public Sub SvuotaDatiDichiarazioneISEE()
        txtRendPatrMob.Clear()
        txtDetrazioni.Clear()
        txtPatrMobil.Clear()
        txtDetrPatrMob.Clear()
        txtPatrimImmob.Clear()
        txtDetrPatrImmob.Clear()
        txtScalaEquivalenza.Clear()
        txtISR.Clear()
        txtISE.Clear()
        txtISEECalcolato.Clear()
        txtISP.Clear()
        txtAnnoISEE.Clear()
        txtDataISEE.Text = ""
    End Sub

    ''' <summary>
    ''' Same reset for the CS declaration block, including its spouse checkbox. txtCSRedditi is
    ''' cleared by the caller.
    ''' </summary>
    Public Sub SvuotaDatiDichiarazioneISEECS()
        txtCSRendPatrMob.Clear()
        txtCSDetrazioni.Clear()
        txtCSPatrMobil.Clear()
        txtCSDetrPatrMob.Clear()
        txtCSPatrimImmob.Clear()
        txtCSDetrPatrImmob.Clear()
        txtCSScalaEquivalenza.Clear()
        txtCSISR.Clear()
        txtCSISE.Clear()
        txtCSISEE.Clear()
        txtCSISP.Clear()
        chkCSConConiuge.Checked = False
    End Sub

    ''' <summary>
    ''' Puts the detail panel into its blank state before a record is loaded. Not everything becomes
    ''' empty: chkCAFCalcolaISEE and chkCompilaDichiarazione are set checked, and the combos go to
    ''' index 0. Those combos therefore need at least one item. Requisiti and other-database flags
    ''' are reset through their own routines.
    ''' </summary>
    Public Sub SvuotaDati()
        txtAnnoRiferimento.Clear()
        txtCodiceFiscale.Clear()
        txtCognome.Clear()
        txtDataProtocollo.Text = ""
        txtEsitoNote.Clear()
        txtIndirizzo.Clear()
        txtNome.Clear()
        txtNote.Clear()
        txtNumProtocollo.Clear()
        txtNumeroDomanda.Clear()
        txtDataDomanda.Text = ""
        cmbDirezione.Text = ""
        cmbServizio.Text = ""
        txtDataNascita.Text = ""
        txtSesso.Clear()
        cmbStatoCivile.Text = ""
        cmbStato.Text = ""
        txtNumeroComponentiNucleo.Clear()
        txtNumeroDiversamenteAbili.Clear()
        txtErogato.Clear()
        txtCodiceFiscaleGenitore.Clear()
        txtRecapitoTelefonico.Clear()
        cmbProvenienza.Text = ""
        chkDomPresentata.Checked = False
        txtIdentifIMM.Text = String.Empty
        txtCodUI.Text = String.Empty

        chkCSConConiuge.Checked = False
        txtAnnoCatasto.Clear()
        ' Index 0 is set without a count check, so this combo must be populated before any row
        ' selection.
        cmbEsitoCalcolatoAutomatico.SelectedIndex = 0

        chkMaggiorazioneEntrambiGenit.Checked = False
        ' Unlike the other checkboxes, this one is checked after a reset.
        chkCAFCalcolaISEE.Checked = True
        txtCanoneLocazione.Text = ""
        txtMutuoResiduo.Text = ""

        ' The income and ISEE result boxes sit outside SvuotaDatiDichiarazioneISEE, so they are
        ' cleared here before the block reset.
        txtRedditi.Clear()
        txtISEE.Clear()
        SvuotaDatiDichiarazioneISEE()

        txtCSRedditi.Clear()
        SvuotaDatiDichiarazioneISEECS()

        chkEsitoNotificata.Checked = False
        ' Index 0 on these combos requires them to be populated, as with
        ' cmbEsitoCalcolatoAutomatico.
        cmbEsito.SelectedIndex = 0
        cmbMotivazione.SelectedIndex = 0

        chkCompilaDichiarazione.Checked = True
        chkDomandaPersonalizzata.Checked = False
        ' Requisiti are cleared through their own objects, not through controls, so the repeater
        ' shows empty values too.
        SvuotaDatiRequisitiControllabili()

        SvuotaDatiAltreBancheDati()

        ' The error links are hidden because no calculation results remain after the reset.
        lnkISEEErrori.Visible = False
        lnkREQErrori.Visible = False

        ' The summary labels show "-" as a placeholder until new values are written to them.
        lblRiepMaxAnnDetrCanoneLocaz.Text = "-"
        lblRiepMaxAnnDetrPatrImmob.Text = "-"
        lblRiepDetrMaxRendPatrMob.Text = "-"
        lblRiepDetrPatrMobiliare.Text = "-"
        ' The year field was just cleared, so the warning icon is shown with a prompt to type a
        ' reference year.
        pbxAnnoWarning.Visible = True
        ToolTip1.SetToolTip(pbxAnnoWarning, "Digitare un anno di riferimento")
    End Sub

    ''' <summary>
    ''' Does nothing when no requisiti are bound. Otherwise each IRequisito clears its own data, and
    ''' MostraRequisiti redraws them from the same list. The CType requires the DataSource to be a
    ''' List(Of IRequisito); any other collection type makes the cast throw.
    ''' </summary>
    Public Sub SvuotaDatiRequisitiControllabili()
        If repRequisiti.DataSource IsNot Nothing Then
            For Each requisito As IRequisito In repRequisiti.DataSource
                requisito.SvuotaDati()
            Next
            MostraRequisiti(CType(repRequisiti.DataSource, List(Of IRequisito)))
        End If
    End Sub

    ''' <summary>
    ''' Unchecks the five other-database flags. It is called from SvuotaDati so these flags never
    ''' carry over between records.
    ''' </summary>
    Public Sub SvuotaDatiAltreBancheDati()
        chkABDLocazioni.Checked = False
        chkABDSuccessioni.Checked = False
        chkABDUtenzeElettriche.Checked = False
        chkABDUtenzeGas.Checked = False
        chkABDVariazioniImmobiliari.Checked = False
    End Sub
    
End Class
