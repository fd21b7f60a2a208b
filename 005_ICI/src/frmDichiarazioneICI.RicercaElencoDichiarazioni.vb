Partial Public Class frmDichiarazioneICI
    Inherits ICIForm

#Region "Proprieta"
    ''' <summary>
    ''' Indica se la dichiarazione corrente puo' essere modificata
    ''' </summary>
    ''' <remarks>Piu' precisamente se e' gestibile o meno.
    ''' La gestibilita' risulta utile a indicare se e' possibile o meno modificare qualche caratteristica della dichiarazione.</remarks>
    Public Property PuoModificareDichiarazione() As Boolean
        Get
            Return mPuoModificare
        End Get
        Set(ByVal value As Boolean)
            mPuoModificare = value
        End Set
    End Property
#End Region

#Region "Enumerazioni"
    ''' <summary>
    ''' Flag su che tipo di dichiarazione (estratta dal database o solo di riferimento) si sta visualizzando
    ''' </summary>
    Public Property StatoVisualizzazioneDichiarazioneCorrente() As StatoVisualizzazioneDichiarazione
        Get
            Return mStatoVisualizzazioneDichiarazioneCorrente
        End Get
        Set(ByVal value As StatoVisualizzazioneDichiarazione)
            mStatoVisualizzazioneDichiarazioneCorrente = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Imposta i flag per poter o meno gestire i campi della dichiarazione in particolari
    ''' condizioni (es. modifica da parte dell'utente)
    ''' </summary>
    Public Sub SettaOggettiModificaDichiarazione()
        ' Both branches set the same controls to opposite states. A new editable control must be
        ' added to both.
        If Not PuoModificareDichiarazione Then
            'Se non posso modificare la dichiarazione imposto a false i flag per la modifica
            txtCodiceFiscale.ReadOnly = True
            txtTelefonoPrefisso.ReadOnly = True
            txtTelefonoNumero.ReadOnly = True
            txtMail.ReadOnly = True
            txtCognome.ReadOnly = True
            txtNome.ReadOnly = True
            txtDataNascita.ReadOnly = True
            rdbFemmina.Enabled = False
            rdbMaschio.Enabled = False
            rdbSessoNonSpecificato.Enabled = False
            txtNascitaComune.ReadOnly = True
            txtNascitaProvincia.ReadOnly = True

            txtDomicilioIndirizzo.ReadOnly = True
            txtCap.ReadOnly = True
            txtComuneDomicilio.ReadOnly = True
            txtProvinciaDomicilio.ReadOnly = True

            btnAggiungiContitolare.Visible = False
            btnRimuoviContitolare.Visible = False
            btnAggiungiImmobile.Visible = False
            btnRimuoviImmobile.Visible = False
            btnDuplicaImmobile.Visible = False

            ' A read-only return shows the year as a label and an editable one as a text box.
            ' CaricaDichiarazione fills both.
            txtDichiarazioneAnno.Visible = False
            lblDichiarazioneAnno.Visible = True
            btnEliminaDichiarazione.Visible = False
            btnSalvaDichiarazione.Visible = False
        Else
            'Se posso modificare la dichiarazione ripristino true i flag per la modifica
            txtCodiceFiscale.ReadOnly = False
            txtTelefonoPrefisso.ReadOnly = False
            txtTelefonoNumero.ReadOnly = False
            txtMail.ReadOnly = False
            txtCognome.ReadOnly = False
            txtNome.ReadOnly = False
            txtDataNascita.ReadOnly = False
            rdbFemmina.Enabled = True
            rdbMaschio.Enabled = True
            rdbSessoNonSpecificato.Enabled = True
            txtNascitaComune.ReadOnly = False
            txtNascitaProvincia.ReadOnly = False

            txtDomicilioIndirizzo.ReadOnly = False
            txtCap.ReadOnly = False
            txtComuneDomicilio.ReadOnly = False
            txtProvinciaDomicilio.ReadOnly = False

            btnAggiungiContitolare.Visible = True
            btnRimuoviContitolare.Visible = True
            btnAggiungiImmobile.Visible = True
            btnRimuoviImmobile.Visible = True
            btnDuplicaImmobile.Visible = True

            txtDichiarazioneAnno.Visible = True
            lblDichiarazioneAnno.Visible = False
            btnEliminaDichiarazione.Visible = True
            btnSalvaDichiarazione.Visible = True
        End If
    End Sub

#Region "Gestione Interfaccia Ricerca Elenco Dichiarazioni"
    Private Sub frmDichiarazioneICI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Verifico se l'utente e' abilitato a vedere i dati delle occorrenze di Report 31
        'Se non e' abilitato non posso filtrare per questo dato
        If Not Gallarex.Enterprise Then
            cmbFiltroReport31Casistica.Visible = False
            lblFiltroReport31.Visible = False
        End If

        'In ogni caso visualizzo la pagina di ricerca
        tabcEsterno.SelectedIndex = 0

        'Inizializzazione interfaccia
        CaricaFiltroAnno()
        CaricaFiltroReport31()

        'Primo elemento delle combobox selezionato di default
        cmbFiltroConvalida.SelectedIndex = 0
        cmbFiltroTipoDichiarazione.SelectedIndex = 0

        'Bottone di avvio esportazione massiva PDF visibile solo se abilitato dalla configurazione del prodotto:
        btnEsportazionePDFAvvia.Visible = LicenseManager.ProductConfiguration.Current.EsportazioneMassivaPDFAbilitata
    End Sub

    Public Sub CaricaFiltroReport31()
        Fn.ComboRiempi(cmbFiltroReport31Casistica, Tipologiche.Report31TipoDichiarazione(), "DescrizioneTipoDichiarazione", "IDTipoDichiarazione", True, True)
    End Sub

    ''' <summary>
    ''' La stessa gestione e' presente nella funzione di duplicazione dell'anno (su frmIci.DuplicazioneAnno), se dovessero esserci modifiche
    ''' e' necessario apportarle anche li.
    ''' </summary>
    Public Sub CaricaFiltroAnno()
        ' The flag stays raised through the refill and the SelectedIndex changes below. It is
        ' lowered only at the end of the method.
        eventoIndesideratocmbAnnoDichiarazione = True
        ' The current year is saved before the refill replaces the items, so it can be reselected
        ' afterwards.
        Dim MonitoraggioAnno As String = Fn.ComboOttieniValore(cmbAnnoDichiarazione)
        'Inserisco anno
        Fn.ComboRiempi(cmbAnnoDichiarazione, Tipologiche.AnniFlussi(), "Anno", "Anno", False, True)
        'Inserisco regola di default se necessario inserisco anno corrente e anno precedente
        If cmbAnnoDichiarazione.Items.Count = 0 Then
            ' Fallback when no years come back: previous year first, then current. Index 0
            ' therefore picks the previous year.
            cmbAnnoDichiarazione.Items.Add((Date.Now.Year - 1).ToString)
            cmbAnnoDichiarazione.Items.Add((Date.Now.Year.ToString))
            cmbAnnoDichiarazione.SelectedIndex = 0
        Else
            'Sposto al piu' recente (l'utente potrebbe voler lavorare nell'anno corrente, l'amministrativo vuole lavorare sugli arretrati)
            cmbAnnoDichiarazione.SelectedIndex = cmbAnnoDichiarazione.Items.Count - 1
        End If
        'Reimposto l'anno precedentemente usato se possibile
        If MonitoraggioAnno <> "" Then Fn.ComboSelezionaValore(cmbAnnoDichiarazione, MonitoraggioAnno)
        eventoIndesideratocmbAnnoDichiarazione = False
    End Sub

    Private Sub btnCercaIntestatario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCercaIntestatario.Click

        'Controllo che sia stato selezionato l'anno su cui si sta lavorando
        If cmbAnnoDichiarazione.Text = "" Then
            MessageBox.Show("Selezionare un anno per cui eseguire la dichiarazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cmbAnnoDichiarazione.Focus()
            Exit Sub
        End If

        'Visualizzo i campi del caricamento
        CaricamentoMostra()

        'Carico l'elenco delle dichiarazioni
        'La ricerca delle dichiarazioni deve avvenire indipendentemente se il
        'contribuente possiede o meno l'immobile in quel determinato anno
        Dim dt As DataTable = mngEsploraRicerca.DichiarazioneIntestatarioRicerca( _
                                txtIntestatarioFiltroCodiceFiscale.Text, _
                                txtIntestatarioFiltroCognome.Text, _
                                txtIntestatarioFiltroNome.Text, _
                                txtIntestatarioFiltroDataNascita.Text, _
                                txtIntestatarioFiltroComune.Text, _
                                cmbAnnoDichiarazione.Text, _
                                cmbFiltroConvalida.SelectedIndex, _
                                cmbFiltroTipoDichiarazione.SelectedIndex, _
                                chkFiltroSoggettiAttivi.Checked, _
                                cmbFiltroScartato.SelectedIndex, _
                                CStr(Fn.ComboOttieniValore(cmbFiltroReport31Casistica)))
        ' The check columns of the previous search go, so the new binding makes DichValidata and
        ' DichScartata again and the check columns below are added once.
        grdIntestatario.Columns.Clear()
        Fn.GrigliaRiempi(grdIntestatario, dt)

        'Trasformo le colonne Validato Scarta da contenuto testuale a visualizzazione
        AggiungiCheckValidato()
        ' Both check columns are added after the grid is filled and bind by DataPropertyName to
        ' DichValidata and DichScartata. "Si" shows as checked and "No" as unchecked.
        AggiungiCheckScartaDichiarazioni()

        'Disabilito la modifica di tutti i campi della griglia tranne Scarta e Validato
        DisabilitaModificaCampi()

        'Visualizzo il numero di elementi ottenuti
        lblIntestatarioNumero.Text = grdIntestatario.Rows.Count.ToString & " elementi visualizzati"

        'La griglia degli intestati potrebbe contenere piu' elementi del possibile (a video)
        SettaGrigliaIntestatario()

        CaricamentoNascondi()

    End Sub

    Public Sub DisabilitaModificaCampi()

        Dim objColonna As DataGridViewColumn
        For Each objColonna In grdIntestatario.Columns
            ' Only the two check columns stay editable, and they are also made not sortable.
            If objColonna.Name <> "Validato" And objColonna.Name <> "Scarta" Then
                objColonna.ReadOnly = True
            Else
                objColonna.ReadOnly = False
                objColonna.SortMode = DataGridViewColumnSortMode.NotSortable
            End If
        Next

    End Sub

    ''' <summary>
    ''' Nasconde e forza la riconversione del dato come checkBox (visibile)
    ''' </summary>
    ''' <remarks>IMPORTANTE: to testo in questi indici su ICI = Si o No su altri database
    ''' possono essere anche altri indici, questa parte va rivista instanziandovi anche
    ''' la variabile relativa</remarks>
    Public Sub AggiungiCheckValidato()

        'Aggiungo la colonna checkbool visibile
        Dim objCheckBoxColonna As New DataGridViewCheckBoxColumn
        With objCheckBoxColonna
            .Name = "Validato"
            .TrueValue = "Si"
            .FalseValue = "No"
            ' Both check columns ask for display position 0, so their order on screen depends on
            ' which one is added last.
            .DisplayIndex = 0
            .Width = 60
            .DataPropertyName = "DichValidata"
        End With
        grdIntestatario.Columns.Add(objCheckBoxColonna)

    End Sub

    ''' <summary>
    ''' Nasconde e forza la riconversione del dato come checkBox (visibile)
    ''' </summary>
    ''' <remarks>IMPORTANTE: to testo in questi indici su ICI = Si o No su altri database
    ''' possono essere anche altri indici, questa parte va rivista instanziandovi anche
    ''' la variabile relativa</remarks>
    Public Sub AggiungiCheckScartaDichiarazioni()

        'Aggiungo la colonna checkbool visibile
        Dim objCheckBoxColonna As New DataGridViewCheckBoxColumn
        With objCheckBoxColonna
            .Name = "Scarta"
            .TrueValue = "Si"
            .FalseValue = "No"
            .DisplayIndex = 0
            ' SettaGrigliaIntestatario later sets this width to 48.
            .Width = 45
            .DataPropertyName = "DichScartata"
        End With
        grdIntestatario.Columns.Add(objCheckBoxColonna)

    End Sub

    Public Sub SettaGrigliaIntestatario()

        With grdIntestatario
            'Setto l'ampiezza della colonna dell'elenco degli intestatari
            .Columns("Validato").Width = 60
            .Columns("Validato").HeaderText = "Convalida"
            .Columns("Scarta").Width = 48
            .Columns("Scarta").HeaderText = "Scarta"
            'Nascondo colonne contenenti info non utili all'utente in prima battuta
            .Columns("TipoPersona").Visible = False
            .Columns("sesso").Visible = False
            .Columns("datanascita").Visible = False
            .Columns("luogonascitasede").Visible = False
            .Columns("CasisticaReport31").Visible = False
            'Setto l'ampiezza di tutte le colonne visibili e le loro intestazioni
            .Columns("TipoDichiarazione").HeaderText = "Tipo dichiar."
            .Columns("TipoDichiarazione").Width = 90
            .Columns("TipoPersonaDescrizione").HeaderText = "Tipo persona"
            .Columns("TipoPersonaDescrizione").Width = 93
            .Columns("CodiceFiscale").HeaderText = "C.F. o P.IVA"
            .Columns("CodiceFiscale").Width = 120
            .Columns("Cognome").HeaderText = "Cognome o Denominazione"
            .Columns("Cognome").Width = 160
            .Columns("Nome").HeaderText = "Nome"
            .Columns("Nome").Width = 93
            .Columns("SessoDescrizione").HeaderText = "Sesso"
            .Columns("SessoDescrizione").Width = 40
            .Columns("DataPersona").HeaderText = "Nato il"
            .Columns("DataPersona").Width = 70
            .Columns("comune").HeaderText = "Com.nascita/Sede"
            .Columns("comune").Width = 108
            .Columns("provincia").HeaderText = "Prov."
            .Columns("provincia").Width = 40
            'Nascondo le colonne legate alla visualizzazione degli scarti e delle dichiarazioni convalidate
            .Columns("DichValidata").Visible = False
            .Columns("DichScartata").Visible = False
            'Nascondo colonna dichiarazione utente
            .Columns("IDDichiarazioneUtente").Visible = False
        End With

    End Sub

    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        ' Refresh and Update paint the panel right away. The search that follows runs on the UI
        ' thread, and the panel would not appear until it finished.
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub

    Private Sub btnCompilaDichiarazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompilaDichiarazione.Click
        'Controllo se ho selezionato un soggetto
        If grdIntestatario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una persona per cui compilare la dichiarazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        CaricamentoMostra()

        'Svuoto l'interfaccia della maschera della dichiarazione
        SvuotaInterfacciaDichiarazione()

        'Carico la dichiarazione
        CaricaDichiarazione(Me.grdIntestatario.SelectedRows(0))

        'Vado alla prima scheda
        Me.tabcWizard.SelectedIndex = 0
        'In tabcEsterno passo alla scheda di modifica della dichiarazione
        Me.tabcEsterno.SelectedIndex = 1

        CaricamentoNascondi()

    End Sub

    ''' <summary>
    ''' Fills the detail page from one search-grid row. It expects SvuotaInterfacciaDichiarazione to
    ''' have run first, because the co-owner and property rows are added, not replaced.
    ''' </summary>
    Public Sub CaricaDichiarazione(ByVal rigaDichiarazione As DataGridViewRow)
        'Il numero di elementi presenti nella griglia della lista delle persone per cui
        'fare la dichiarazione corrisponde alla lista delle dichiarazioni che sono caricate
        'La dichiarazione in questione dovra' essere scelta dalla combo associata all'intestatario

        'Istanzio la dichiarazione
        Dim dich As New Dichiarazione
        'Carico l'anno per cui si sta lavorando
        Me.lblDichiarazioneAnno.Text = Me.cmbAnnoDichiarazione.Text
        Me.txtDichiarazioneAnno.Text = Me.cmbAnnoDichiarazione.Text

        'Istanzio la dichiarazione sulla base che sia una Dichiarazione utente oppure la dichiarazione originale
        If rigaDichiarazione.Cells("IDDichiarazioneUtente").Value.ToString <> "" Then
            dich.CaricaDichiarazioneUtente(rigaDichiarazione.Cells("IDDichiarazioneUtente").Value.ToString)
            Me.StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.ModificaDichiarazioneUtente
        Else
            dich.CaricaDichiarazione(rigaDichiarazione.Cells("TipoPersona").Value.ToString, _
                                     rigaDichiarazione.Cells("CodiceFiscale").Value.ToString, _
                                     rigaDichiarazione.Cells("Cognome").Value.ToString, _
                                     rigaDichiarazione.Cells("Nome").Value.ToString, _
                                     rigaDichiarazione.Cells("Sesso").Value.ToString, _
                                     rigaDichiarazione.Cells("DataNascita").Value.ToString, _
                                     rigaDichiarazione.Cells("luogonascitasede").Value.ToString, _
                                     cmbAnnoDichiarazione.Text, _
                                     chkFiltroSoggettiAttivi.Checked)
            Me.StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.VisualizzazioneDichiarazioneOriginale
        End If

        'Carico il contribuente
        CaricaContribuente(dich, rigaDichiarazione)

        'Carico il dichiarante
        CaricaDichiarante(dich)

        Me.cbxVisionata.Checked = dich.Convalidata

        Me.cbxScartata.Checked = dich.Scartata

        Dim contit As Contitolare
        For Each contit In dich.Contitolari
            'Creo, associo e inserisco il tag
            Dim nuovaRiga As DataGridViewRow
            nuovaRiga = New DataGridViewRow
            Dim rigaContitolare As Integer = Me.grdContitolare.Rows.Add(nuovaRiga)
            With Me.grdContitolare.Rows(rigaContitolare)
                .Cells("Lotto").Value = contit.Lotto
                .Cells("Tipo").Value = contit.TipoPersonaDescrizione
                .Cells("CodiceFiscale").Value = contit.CodiceFiscale
                .Cells("Ragione sociale").Value = contit.Cognome
                .Cells("Nome").Value = contit.Nome
                ' Only the grid shows the percentage: 50 becomes "50%". The value itself stays on
                ' the object in Tag.
                .Cells("Possesso").Value = contit.Possesso & "%"
                .Cells("Titolarita").Value = contit.TitolaritaFavoreDescrizione
                ' The row's Tag holds the Contitolare. The detail dialog reads it back from the
                ' selected row, so Tag and cells must stay on the same row.
                .Tag = contit
                ' Cell 0 is the first of the three fixed columns.
                .Cells(0).Value = True
            End With
        Next

        Dim imm As Immobile
        For Each imm In dich.Immobili
            'Creo, associo e inserisco il tag
            Dim nuovaRiga As DataGridViewRow
            nuovaRiga = New DataGridViewRow
            Dim rigaImmobile As Integer = Me.grdImmobili.Rows.Add(nuovaRiga)
            With Me.grdImmobili.Rows(rigaImmobile)
                .Cells("Lotto").Value = imm.Lotto
                .Cells("Immobile").Value = imm.FlagImmobileDescrizione
                .Cells("Categoria").Value = imm.CategoriaQualita
                .Cells("sezioneCensuaria").Value = imm.Sezione
                .Cells("Foglio").Value = imm.Foglio
                .Cells("Numero").Value = imm.Particella
                .Cells("Subalterno").Value = imm.Subalterno
                .Cells("Possesso").Value = imm.Possesso & "%"
                .Cells("Diritto").Value = imm.Diritto
                .Cells("Titolarita").Value = imm.TitolaritaFavoreDescrizione
                .Cells("Report31Casistica").Value = imm.Report31CasisticaDescrizione
                .Tag = imm
                .Cells(0).Value = True
            End With
        Next

        'Visualizzo il numero di contitolari e immobili associati
        Me.lblNumeroContitolari.Text = Me.grdContitolare.Rows.Count.ToString
        Me.lblNumeroImmobili.Text = Me.grdImmobili.Rows.Count.ToString

        ' Editing is allowed for every return type whose text is not exactly "Originale". The
        ' comparison is case sensitive.
        Me.PuoModificareDichiarazione = (rigaDichiarazione.Cells("TipoDichiarazione").Value.ToString <> "Originale")
        ' This must run after CaricaContribuente, because both set Enabled on the gender radio
        ' buttons and the last call wins.
        Me.SettaOggettiModificaDichiarazione()

    End Sub

    ''' <summary>
    ''' Only the tab changes. The detail page keeps its data until the next return is opened.
    ''' </summary>
    Private Sub btnIndietro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndietro.Click
        'In tabcEsterno vado a passare alla scheda di ricerca della dichiarazione
        Me.tabcEsterno.SelectedIndex = 0
    End Sub

    Public Sub SvuotaInterfacciaDichiarazione()

        Me.txtDichiarazioneAnno.Clear()
        'Svuoto griglia intestatario
        Me.txtCodiceFiscale.Clear()
        Me.txtTelefonoNumero.Clear()
        Me.txtTelefonoPrefisso.Clear()
        Me.txtCognome.Clear()
        Me.txtNome.Clear()
        Me.txtDataNascita.Text = ""
        Me.rdbFemmina.Checked = False
        Me.rdbMaschio.Checked = False
        ' Unspecified is the default gender until a contributor is loaded.
        Me.rdbSessoNonSpecificato.Checked = True
        Me.rdbFemmina.Enabled = True
        Me.rdbMaschio.Enabled = True
        Me.rdbSessoNonSpecificato.Enabled = True
        Me.txtDataNascita.Enabled = True
        Me.txtNascitaComune.Clear()
        Me.txtNascitaProvincia.Clear()
        Me.txtMail.Clear()
        'Svuoto griglia domicilio
        Me.txtDomicilioIndirizzo.Clear()
        Me.txtCap.Clear()
        Me.txtComuneDomicilio.Clear()
        Me.txtProvinciaDomicilio.Clear()

        'Svuoto griglia denunciante
        Me.txtDenuncianteCodiceFiscale.Clear()
        Me.txtDenuncianteNatura.Clear()
        Me.txtDenuncianteCognome.Clear()
        Me.txtDenuncianteDomicilio.Clear()
        Me.txtDenuncianteCAP.Clear()
        Me.txtDenuncianteComune.Clear()
        Me.txtDenuncianteProvincia.Clear()
        Me.txtDenuncianteMail.Clear()
        Me.txtDenunciantePrefisso.Clear()
        Me.txtDenuncianteMail.Clear()

        'Svuoto la griglia dei contitolari
        Me.lblNumeroContitolari.Text = "0"
        'Ricostruisco la griglia deicontitolari all'inizio e poi la svuoto
        If Me.grdContitolare.Columns.Count = 3 Then
            Me.grdContitolare.Columns.Add("Lotto", "Lotto")
            Me.grdContitolare.Columns.Add("Tipo", "Tipo")
            Me.grdContitolare.Columns.Add("CodiceFiscale", "Codice Fiscale")
            Me.grdContitolare.Columns.Add("Ragione sociale", "Ragione sociale")
            Me.grdContitolare.Columns.Add("Nome", "Nome")
            Me.grdContitolare.Columns.Add("Titolarita", "Titolarita")
            Me.grdContitolare.Columns.Add("Possesso", "Possesso")
        End If
        Me.grdContitolare.Rows.Clear()

        'Svuoto la griglia degli immobili
        Me.lblNumeroImmobili.Text = "0"
        'Ricostruisco la griglia all'inizio e poi la svuoto
        If Me.grdImmobili.Columns.Count = 3 Then
            Me.grdImmobili.Columns.Add("Lotto", "Lotto")
            Me.grdImmobili.Columns.Add("Immobile", "Immobile")
            Me.grdImmobili.Columns.Add("Categoria", "Categoria")
            Me.grdImmobili.Columns.Add("sezioneCensuaria", "Sezione")
            Me.grdImmobili.Columns.Add("Foglio", "Foglio")
            Me.grdImmobili.Columns.Add("Numero", "Numero")
            Me.grdImmobili.Columns.Add("Subalterno", "Subalterno")
            Me.grdImmobili.Columns.Add("Titolarita", "Titolarita")
            Me.grdImmobili.Columns.Add("Possesso", "Possesso")
            Me.grdImmobili.Columns.Add("Diritto", "Diritto")
            Me.grdImmobili.Columns.Add("Report31Casistica", "Report31 - Casistica")
        End If
        Me.grdImmobili.Rows.Clear()

        SettaGriglieContitolariImmobili()
    End Sub

    ''' <summary>
    ''' TipoPersona "0" loads the natural person fields. Any other value loads only code and
    ''' denomination, and disables birth date and gender.
    ''' </summary>
    Public Sub CaricaContribuente(ByVal dich As Dichiarazione, ByVal rigaDichiarazione As DataGridViewRow)
        If rigaDichiarazione.Cells("TipoPersona").Value.ToString = "0" Then
            'Carica Persona Fisica
            Me.txtCodiceFiscale.Text = dich.ContribuenteInfo.CodiceFiscale
            Me.txtCognome.Text = dich.ContribuenteInfo.Denominazione
            Me.txtNome.Text = dich.ContribuenteInfo.Nome
            Me.txtDataNascita.Text = dich.ContribuenteInfo.DataNascita
            ' "0" and "1" both select male, "2" selects female, and anything else, including
            ' empty, selects unspecified.
            If dich.ContribuenteInfo.Sesso = "0" Or dich.ContribuenteInfo.Sesso = "1" Then
                Me.rdbMaschio.Checked = True
            ElseIf dich.ContribuenteInfo.Sesso = "2" Then
                Me.rdbFemmina.Checked = True
            Else
                Me.rdbSessoNonSpecificato.Checked = True
            End If
            Me.txtNascitaComune.Text = dich.ContribuenteInfo.ComuneNascita
            Me.txtNascitaProvincia.Text = dich.ContribuenteInfo.ProvinciaNascita

            Me.txtDataNascita.Enabled = True
            Me.rdbFemmina.Enabled = True
            Me.rdbMaschio.Enabled = True
            Me.rdbSessoNonSpecificato.Enabled = True

            Me.txtDomicilioIndirizzo.Text = dich.ContribuenteInfo.Indirizzo
            Me.txtComuneDomicilio.Text = dich.ContribuenteInfo.ComuneResidenza
            Me.txtProvinciaDomicilio.Text = dich.ContribuenteInfo.ProvinciaResidenza
            Me.txtCap.Text = dich.ContribuenteInfo.CapResidenza
            Me.txtTelefonoPrefisso.Text = dich.ContribuenteInfo.Prefisso
            Me.txtTelefonoNumero.Text = dich.ContribuenteInfo.Numero
            Me.txtMail.Text = dich.ContribuenteInfo.Mail
        Else
            'Carica Persona Giuridica
            Me.txtCodiceFiscale.Text = dich.ContribuenteInfo.CodiceFiscale
            Me.txtCognome.Text = dich.ContribuenteInfo.Denominazione

            Me.txtDataNascita.Enabled = False
            Me.rdbFemmina.Enabled = False
            Me.rdbMaschio.Enabled = False
            Me.rdbSessoNonSpecificato.Enabled = True
            ' A legal person always shows unspecified gender. It is the only radio button left
            ' enabled.
            Me.rdbSessoNonSpecificato.Checked = True

            Me.txtDomicilioIndirizzo.Text = dich.ContribuenteInfo.Indirizzo
            Me.txtComuneDomicilio.Text = dich.ContribuenteInfo.ComuneResidenza
            Me.txtProvinciaDomicilio.Text = dich.ContribuenteInfo.ProvinciaResidenza
            Me.txtCap.Text = dich.ContribuenteInfo.CapResidenza
            Me.txtTelefonoPrefisso.Text = dich.ContribuenteInfo.Prefisso
            Me.txtTelefonoNumero.Text = dich.ContribuenteInfo.Numero
            Me.txtMail.Text = dich.ContribuenteInfo.Mail
        End If
    End Sub

    Public Sub CaricaDichiarante(ByVal dich As Dichiarazione)
        txtDenuncianteCAP.Text = dich.DichiaranteInfo.CapResidenza
        txtDenuncianteCodiceFiscale.Text = dich.DichiaranteInfo.CodiceFiscale
        txtDenuncianteCognome.Text = dich.DichiaranteInfo.Denominazione
        txtDenuncianteComune.Text = dich.DichiaranteInfo.ComuneResidenza
        txtDenuncianteDomicilio.Text = dich.DichiaranteInfo.Indirizzo
        txtDenuncianteMail.Text = dich.DichiaranteInfo.Mail
        txtDenuncianteNatura.Text = dich.DichiaranteInfo.Natura
        txtDenuncianteNome.Text = dich.DichiaranteInfo.Nome
        txtDenuncianteNumero.Text = dich.DichiaranteInfo.Numero
        txtDenunciantePrefisso.Text = dich.DichiaranteInfo.Prefisso
        txtDenuncianteProvincia.Text = dich.DichiaranteInfo.ProvinciaResidenza
    End Sub
#End Region

    ''' <summary>
    ''' The three fixed columns come first. Column 1 moves the selected row up and column 2 moves it
    ''' down. Clicks on any other column, or on the header (RowIndex -1), do nothing.
    ''' </summary>
    Private Sub grdContitolare_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdContitolare.CellClick
        If e.RowIndex > -1 Then
            If e.ColumnIndex = 1 Then
                ' The first row cannot move up. The row object itself is reinserted, so its Tag
                ' travels with it.
                If Me.grdContitolare.SelectedRows(0).Index = 0 Then Exit Sub
                Dim r As DataGridViewRow = Me.grdContitolare.SelectedRows(0)
                Dim row As Integer = r.Index - 1
                Me.grdContitolare.Rows.Remove(r)
                ' Rows A, B, C with A selected and moved down: row = 1, removing A leaves B, C,
                ' and inserting at 1 gives B, A, C. The index is taken before Remove, so the
                ' arithmetic depends on that order.
                Me.grdContitolare.Rows.Insert(row, r)
                Me.grdContitolare.Rows(row).Selected = True
            ElseIf e.ColumnIndex = 2 Then
                ' The last row cannot move down.
                If Me.grdContitolare.SelectedRows(0).Index = Me.grdContitolare.Rows.Count - 1 Then Exit Sub
                Dim r As DataGridViewRow = Me.grdContitolare.SelectedRows(0)
                Dim row As Integer = r.Index + 1
                Me.grdContitolare.Rows.Remove(r)
                Me.grdContitolare.Rows.Insert(row, r)
                Me.grdContitolare.Rows(row).Selected = True
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same up and down reordering as the co-owner grid: column 1 up, column 2 down. The Tag
    ''' holding the Immobile stays on the moved row.
    ''' </summary>
    Private Sub grdImmobili_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdImmobili.CellClick
        If e.RowIndex > -1 Then
            If e.ColumnIndex = 1 Then
                If Me.grdImmobili.SelectedRows(0).Index = 0 Then Exit Sub
                Dim r As DataGridViewRow = Me.grdImmobili.SelectedRows(0)
                Dim row As Integer = r.Index - 1
                Me.grdImmobili.Rows.Remove(r)
                Me.grdImmobili.Rows.Insert(row, r)
                Me.grdImmobili.Rows(row).Selected = True
            ElseIf e.ColumnIndex = 2 Then
                If Me.grdImmobili.SelectedRows(0).Index = Me.grdImmobili.Rows.Count - 1 Then Exit Sub
                Dim r As DataGridViewRow = Me.grdImmobili.SelectedRows(0)
                Dim row As Integer = r.Index + 1
                Me.grdImmobili.Rows.Remove(r)
                Me.grdImmobili.Rows.Insert(row, r)
                Me.grdImmobili.Rows(row).Selected = True
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub btnVisualizza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizza.Click
        If Me.grdContitolare.SelectedRows.Count > 0 Then

            Dim frmCont As New frmDichiarazioneContitolari

            'Se lo stato della dichiarazione e' convalidata non posso modificarla se non nei campi non determinanti
            frmCont.btnConferma.Visible = Me.PuoModificareDichiarazione

            frmCont.AnnoDichiarazione = Me.cmbAnnoDichiarazione.Text
            ' The dialog receives the object stored in the row's Tag. After OK the cells are
            ' rewritten from the dialog's ContitolareAssociato.
            frmCont.ContitolareAssociato = CType(Me.grdContitolare.SelectedRows(0).Tag, Contitolare)

            If frmCont.ShowDialog() = Windows.Forms.DialogResult.OK Then
                With Me.grdContitolare.SelectedRows(0)
                    .Cells("CodiceFiscale").Value = frmCont.ContitolareAssociato.CodiceFiscale
                    .Cells("Possesso").Value = frmCont.ContitolareAssociato.Possesso & "%"
                    .Cells("Lotto").Value = frmCont.ContitolareAssociato.Lotto
                    .Cells("Ragione sociale").Value = frmCont.ContitolareAssociato.Cognome
                    .Cells("Nome").Value = frmCont.ContitolareAssociato.Nome
                    .Cells("Titolarita").Value = frmCont.ContitolareAssociato.FlagPossedutoDescrizione
                    .Cells("Tipo").Value = frmCont.ContitolareAssociato.TipoPersonaDescrizione
                End With
            End If

        End If
    End Sub

    Private Sub btnVisualizzaImmobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaImmobile.Click
        'Visualizzazione immobile
        If Me.grdImmobili.SelectedRows.Count > 0 Then

            Dim frmImmo As New frmDichiarazioneImmobili()

            'Se lo stato della dichiarazione e' convalidata non posso modificarla se non nei campi non determinanti
            frmImmo.btnConferma.Visible = Me.PuoModificareDichiarazione

            frmImmo.AnnoDichiarazione = Me.cmbAnnoDichiarazione.Text
            ' The dialog receives the Immobile stored in the row's Tag. After OK only the cells
            ' listed below are rewritten.
            frmImmo.ImmobileAssociato = CType(Me.grdImmobili.SelectedRows(0).Tag, Immobile)

            If frmImmo.ShowDialog() = Windows.Forms.DialogResult.OK Then
                With Me.grdImmobili.SelectedRows(0)
                    .Cells("Lotto").Value = frmImmo.ImmobileAssociato.Lotto
                    .Cells("sezioneCensuaria").Value = frmImmo.ImmobileAssociato.Sezione
                    .Cells("Foglio").Value = frmImmo.ImmobileAssociato.Foglio
                    .Cells("Numero").Value = frmImmo.ImmobileAssociato.Particella
                    .Cells("Subalterno").Value = frmImmo.ImmobileAssociato.Subalterno
                    .Cells("Possesso").Value = frmImmo.ImmobileAssociato.Possesso & "%"
                    .Cells("Immobile").Value = frmImmo.ImmobileAssociato.FlagImmobileDescrizione
                    .Cells("Titolarita").Value = frmImmo.ImmobileAssociato.FlagAcquistoDescrizione
                End With
            End If
        End If
    End Sub

#Region "Stampa Dichiarazione"
    Private Sub btnStampaDichiarazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaDichiarazione.Click
        Dim nuovaStampa As New frmStampaDichiarazione
        With nuovaStampa
            ' For a legal person the name is empty, so Trim removes the trailing space left by the
            ' concatenation.
            .Denominazione = (txtCognome.Text & " " & txtNome.Text).Trim
            .CodiceFiscalePartitaPiva = Me.txtCodiceFiscale.Text
            .DataSetDichiarazione = PreparaDataSet()
            .AnnoDichiarazione = cmbAnnoDichiarazione.Text
            .CaricaStampa(0)
            .ShowDialog()
        End With
    End Sub
#End Region

End Class
