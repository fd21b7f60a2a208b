Partial Class frmAttivita
    Inherits GallarexForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabCercaAttivita = New System.Windows.Forms.TabPage
        Me.lnkStatistiche = New System.Windows.Forms.LinkLabel
        Me.cbxDaFare = New System.Windows.Forms.CheckBox
        Me.grdAttivita = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbFiltroSettore = New System.Windows.Forms.ComboBox
        Me.Label110 = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.txtFiltroDataAssegnazioneAl = New GALLAREX.cntMaskedDateTimePicker
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.txtFiltroDataAssegnazioneDal = New GALLAREX.cntMaskedDateTimePicker
        Me.cmbFiltroTributo = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.cbxScadute = New System.Windows.Forms.CheckBox
        Me.txtFiltroDataScadenza = New GALLAREX.cntMaskedDateTimePicker
        Me.cmbFiltroAttivita = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtFiltroSoggettoCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtFiltroSoggettoDenominazione = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbFiltroResponsabile = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtFiltroAnno = New System.Windows.Forms.MaskedTextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFiltroProtocolloTributi = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbFiltroAttivitaStato = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtFiltroProtocolloGenerale = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.btnCerca = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.tabDettaglioAttività = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gbxResponsabileFunzionario = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.cbxAttivitaMensile = New System.Windows.Forms.CheckBox
        Me.btnDuplicaAttivita = New System.Windows.Forms.Button
        Me.lblIntestazioneFunzionarioResponsabile = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioPartitaIvaFR = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioIndirizzoFR = New System.Windows.Forms.TextBox
        Me.Label103 = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioCodiceFiscaleFR = New System.Windows.Forms.TextBox
        Me.Label104 = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioDenominazioneFR = New System.Windows.Forms.TextBox
        Me.Label105 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.btnCambiResponsabili = New System.Windows.Forms.Button
        Me.txtOrePreviste = New System.Windows.Forms.MaskedTextBox
        Me.lblIDAttivita = New System.Windows.Forms.Label
        Me.txtProtocolloGenerale = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.btnEliminaFunzionario = New System.Windows.Forms.Button
        Me.cntResponsabileProcedimento = New GALLAREX.cntUtente
        Me.btnAnnullaFunzionario = New System.Windows.Forms.Button
        Me.txtQuantitaOperazioni = New System.Windows.Forms.MaskedTextBox
        Me.btnSalvaFunzionario = New System.Windows.Forms.Button
        Me.cmbAtto = New System.Windows.Forms.ComboBox
        Me.btnModificaFunzionario = New System.Windows.Forms.Button
        Me.cmbTributo = New System.Windows.Forms.ComboBox
        Me.btnNuovoFunzionario = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label187 = New System.Windows.Forms.Label
        Me.txtDescrizioneOperazioni = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtDataAssegnazione = New GALLAREX.cntMaskedDateTimePicker
        Me.txtAnnoRiferimento = New System.Windows.Forms.MaskedTextBox
        Me.cmbAttivita = New System.Windows.Forms.ComboBox
        Me.txtProtocolloUfficioTributi = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtDataPresaCarico = New GALLAREX.cntMaskedDateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbStatoAvanzamento = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblIDResponsabileProcedimento = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtDataScadenza = New GALLAREX.cntMaskedDateTimePicker
        Me.txtDataChiusuraAttivita = New GALLAREX.cntMaskedDateTimePicker
        Me.gbxResponsabileProcedimento = New System.Windows.Forms.GroupBox
        Me.lblIntestazioneResponsabileProcedimento = New System.Windows.Forms.Label
        Me.cmbStatoAvanzamentoResponsabile = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtDataChiusuraAttivitaResponsabile = New GALLAREX.cntMaskedDateTimePicker
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtDataInizioAttivita = New GALLAREX.cntMaskedDateTimePicker
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtRappresentanteLegalePartitaIva = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDifensoreTecnicoPartitaIva = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtRicorrenteSostitutivoPartitaIva = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioPartitaIva = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtRappresentanteLegaleIndirizzo = New System.Windows.Forms.TextBox
        Me.btnAnnullaResponsabile = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.btnSalvaResponsabile = New System.Windows.Forms.Button
        Me.txtRappresentanteLegaleCodiceFiscale = New System.Windows.Forms.TextBox
        Me.btnModificaResponsabile = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtRappresentanteLegaleDenominazione = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtDifensoreTecnicoIndirizzo = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtDifensoreTecnicoCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtDifensoreTecnicoDenominazione = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtRicorrenteSostitutivoIndirizzo = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtRicorrenteSostitutivoCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtRicorrenteSostitutivoDenominazione = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioIndirizzo = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtSoggettoDestinatarioDenominazione = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.btnAttivitaSeleziona = New System.Windows.Forms.Button
        Me.txtProtocolloAttivitaAssociata = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNotePratica = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.cntReferente = New GALLAREX.cntUtente
        Me.Label54 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label61 = New System.Windows.Forms.Label
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button5 = New System.Windows.Forms.Button
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.TextBox27 = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.TextBox28 = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.TextBox29 = New System.Windows.Forms.TextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.TextBox30 = New System.Windows.Forms.TextBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.TextBox31 = New System.Windows.Forms.TextBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.TextBox32 = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.TextBox33 = New System.Windows.Forms.TextBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.TextBox34 = New System.Windows.Forms.TextBox
        Me.Label92 = New System.Windows.Forms.Label
        Me.TextBox35 = New System.Windows.Forms.TextBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.TextBox36 = New System.Windows.Forms.TextBox
        Me.Label95 = New System.Windows.Forms.Label
        Me.TextBox37 = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.TextBox38 = New System.Windows.Forms.TextBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.MaskedDateTimePicker7 = New GALLAREX.cntMaskedDateTimePicker
        Me.MaskedDateTimePicker8 = New GALLAREX.cntMaskedDateTimePicker
        Me.MaskedDateTimePicker9 = New GALLAREX.cntMaskedDateTimePicker
        Me.MaskedDateTimePicker10 = New GALLAREX.cntMaskedDateTimePicker
        Me.MaskedDateTimePicker11 = New GALLAREX.cntMaskedDateTimePicker
        Me.MaskedDateTimePicker12 = New GALLAREX.cntMaskedDateTimePicker
        Me.MaskedDateTimePicker13 = New GALLAREX.cntMaskedDateTimePicker
        Me.MaskedDateTimePicker14 = New GALLAREX.cntMaskedDateTimePicker
        Me.TabControl1.SuspendLayout()
        Me.tabCercaAttivita.SuspendLayout()
        CType(Me.grdAttivita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDettaglioAttività.SuspendLayout()
        Me.gbxResponsabileFunzionario.SuspendLayout()
        Me.gbxResponsabileProcedimento.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabCercaAttivita)
        Me.TabControl1.Controls.Add(Me.tabDettaglioAttività)
        Me.TabControl1.Location = New System.Drawing.Point(1, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(853, 664)
        Me.TabControl1.TabIndex = 0
        '
        'tabCercaAttivita
        '
        Me.tabCercaAttivita.Controls.Add(Me.lnkStatistiche)
        Me.tabCercaAttivita.Controls.Add(Me.cbxDaFare)
        Me.tabCercaAttivita.Controls.Add(Me.grdAttivita)
        Me.tabCercaAttivita.Controls.Add(Me.GroupBox1)
        Me.tabCercaAttivita.Controls.Add(Me.PictureBox1)
        Me.tabCercaAttivita.Location = New System.Drawing.Point(4, 22)
        Me.tabCercaAttivita.Name = "tabCercaAttivita"
        Me.tabCercaAttivita.Size = New System.Drawing.Size(845, 638)
        Me.tabCercaAttivita.TabIndex = 0
        Me.tabCercaAttivita.Text = "Elenco attività assegnate         "
        Me.tabCercaAttivita.UseVisualStyleBackColor = True
        '
        'lnkStatistiche
        '
        Me.lnkStatistiche.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lnkStatistiche.AutoSize = True
        Me.lnkStatistiche.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStatistiche.Location = New System.Drawing.Point(376, 606)
        Me.lnkStatistiche.Name = "lnkStatistiche"
        Me.lnkStatistiche.Size = New System.Drawing.Size(124, 20)
        Me.lnkStatistiche.TabIndex = 91
        Me.lnkStatistiche.TabStop = True
        Me.lnkStatistiche.Text = "STATISTICHE"
        '
        'cbxDaFare
        '
        Me.cbxDaFare.AutoSize = True
        Me.cbxDaFare.Checked = True
        Me.cbxDaFare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxDaFare.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDaFare.Location = New System.Drawing.Point(760, 30)
        Me.cbxDaFare.Name = "cbxDaFare"
        Me.cbxDaFare.Size = New System.Drawing.Size(64, 18)
        Me.cbxDaFare.TabIndex = 89
        Me.cbxDaFare.Text = "Da fare"
        Me.cbxDaFare.UseVisualStyleBackColor = True
        '
        'grdAttivita
        '
        Me.grdAttivita.AllowUserToAddRows = False
        Me.grdAttivita.AllowUserToDeleteRows = False
        Me.grdAttivita.AllowUserToResizeRows = False
        Me.grdAttivita.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAttivita.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAttivita.Location = New System.Drawing.Point(6, 162)
        Me.grdAttivita.MultiSelect = False
        Me.grdAttivita.Name = "grdAttivita"
        Me.grdAttivita.ReadOnly = True
        Me.grdAttivita.RowHeadersVisible = False
        Me.grdAttivita.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAttivita.Size = New System.Drawing.Size(832, 435)
        Me.grdAttivita.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbFiltroSettore)
        Me.GroupBox1.Controls.Add(Me.Label110)
        Me.GroupBox1.Controls.Add(Me.Label108)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataAssegnazioneAl)
        Me.GroupBox1.Controls.Add(Me.Label107)
        Me.GroupBox1.Controls.Add(Me.Label106)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataAssegnazioneDal)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroTributo)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.cbxScadute)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataScadenza)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroAttivita)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSoggettoCodiceFiscale)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSoggettoDenominazione)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroResponsabile)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtFiltroProtocolloTributi)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroAttivitaStato)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.txtFiltroProtocolloGenerale)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.btnCerca)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(831, 153)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtri ricerca"
        '
        'cmbFiltroSettore
        '
        Me.cmbFiltroSettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroSettore.FormattingEnabled = True
        Me.cmbFiltroSettore.Location = New System.Drawing.Point(7, 68)
        Me.cmbFiltroSettore.Name = "cmbFiltroSettore"
        Me.cmbFiltroSettore.Size = New System.Drawing.Size(213, 21)
        Me.cmbFiltroSettore.TabIndex = 95
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(5, 55)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(48, 14)
        Me.Label110.TabIndex = 94
        Me.Label110.Text = "Settore"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(399, 112)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(16, 13)
        Me.Label108.TabIndex = 93
        Me.Label108.Text = "Al"
        '
        'txtFiltroDataAssegnazioneAl
        '
        Me.txtFiltroDataAssegnazioneAl.Location = New System.Drawing.Point(396, 121)
        Me.txtFiltroDataAssegnazioneAl.Name = "txtFiltroDataAssegnazioneAl"
        Me.txtFiltroDataAssegnazioneAl.Size = New System.Drawing.Size(109, 28)
        Me.txtFiltroDataAssegnazioneAl.TabIndex = 92
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(280, 112)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(23, 13)
        Me.Label107.TabIndex = 91
        Me.Label107.Text = "Dal"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(280, 100)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(110, 14)
        Me.Label106.TabIndex = 90
        Me.Label106.Text = "Data assegnazione"
        '
        'txtFiltroDataAssegnazioneDal
        '
        Me.txtFiltroDataAssegnazioneDal.Location = New System.Drawing.Point(277, 121)
        Me.txtFiltroDataAssegnazioneDal.Name = "txtFiltroDataAssegnazioneDal"
        Me.txtFiltroDataAssegnazioneDal.Size = New System.Drawing.Size(109, 28)
        Me.txtFiltroDataAssegnazioneDal.TabIndex = 89
        '
        'cmbFiltroTributo
        '
        Me.cmbFiltroTributo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbFiltroTributo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbFiltroTributo.FormattingEnabled = True
        Me.cmbFiltroTributo.Location = New System.Drawing.Point(569, 69)
        Me.cmbFiltroTributo.Name = "cmbFiltroTributo"
        Me.cmbFiltroTributo.Size = New System.Drawing.Size(251, 21)
        Me.cmbFiltroTributo.TabIndex = 88
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(566, 57)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(46, 14)
        Me.Label30.TabIndex = 87
        Me.Label30.Text = "Tributo"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(630, 12)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(85, 14)
        Me.Label35.TabIndex = 86
        Me.Label35.Text = "Data scadenza"
        '
        'cbxScadute
        '
        Me.cbxScadute.AutoSize = True
        Me.cbxScadute.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxScadute.Location = New System.Drawing.Point(632, 47)
        Me.cbxScadute.Name = "cbxScadute"
        Me.cbxScadute.Size = New System.Drawing.Size(111, 18)
        Me.cbxScadute.TabIndex = 73
        Me.cbxScadute.Text = "Attività scadute"
        Me.cbxScadute.UseVisualStyleBackColor = True
        '
        'txtFiltroDataScadenza
        '
        Me.txtFiltroDataScadenza.Location = New System.Drawing.Point(626, 22)
        Me.txtFiltroDataScadenza.Name = "txtFiltroDataScadenza"
        Me.txtFiltroDataScadenza.Size = New System.Drawing.Size(109, 28)
        Me.txtFiltroDataScadenza.TabIndex = 85
        '
        'cmbFiltroAttivita
        '
        Me.cmbFiltroAttivita.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbFiltroAttivita.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbFiltroAttivita.FormattingEnabled = True
        Me.cmbFiltroAttivita.Location = New System.Drawing.Point(246, 69)
        Me.cmbFiltroAttivita.Name = "cmbFiltroAttivita"
        Me.cmbFiltroAttivita.Size = New System.Drawing.Size(298, 21)
        Me.cmbFiltroAttivita.TabIndex = 84
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(243, 56)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 14)
        Me.Label32.TabIndex = 83
        Me.Label32.Text = "Attività"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(158, 112)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(76, 13)
        Me.Label29.TabIndex = 78
        Me.Label29.Text = "Codice Fiscale"
        '
        'txtFiltroSoggettoCodiceFiscale
        '
        Me.txtFiltroSoggettoCodiceFiscale.Location = New System.Drawing.Point(161, 125)
        Me.txtFiltroSoggettoCodiceFiscale.MaxLength = 16
        Me.txtFiltroSoggettoCodiceFiscale.Name = "txtFiltroSoggettoCodiceFiscale"
        Me.txtFiltroSoggettoCodiceFiscale.Size = New System.Drawing.Size(110, 20)
        Me.txtFiltroSoggettoCodiceFiscale.TabIndex = 77
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(5, 112)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 13)
        Me.Label28.TabIndex = 76
        Me.Label28.Text = "Denominazione"
        '
        'txtFiltroSoggettoDenominazione
        '
        Me.txtFiltroSoggettoDenominazione.Location = New System.Drawing.Point(9, 125)
        Me.txtFiltroSoggettoDenominazione.Name = "txtFiltroSoggettoDenominazione"
        Me.txtFiltroSoggettoDenominazione.Size = New System.Drawing.Size(145, 20)
        Me.txtFiltroSoggettoDenominazione.TabIndex = 75
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(3, 98)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(126, 14)
        Me.Label27.TabIndex = 74
        Me.Label27.Text = "Soggetto destinatario"
        '
        'cmbFiltroResponsabile
        '
        Me.cmbFiltroResponsabile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroResponsabile.FormattingEnabled = True
        Me.cmbFiltroResponsabile.Location = New System.Drawing.Point(323, 26)
        Me.cmbFiltroResponsabile.Name = "cmbFiltroResponsabile"
        Me.cmbFiltroResponsabile.Size = New System.Drawing.Size(157, 21)
        Me.cmbFiltroResponsabile.TabIndex = 72
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(321, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(163, 14)
        Me.Label18.TabIndex = 71
        Me.Label18.Text = "Responsabile procedimento"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Location = New System.Drawing.Point(246, 27)
        Me.txtFiltroAnno.Mask = "0000"
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(50, 20)
        Me.txtFiltroAnno.TabIndex = 69
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(244, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 14)
        Me.Label17.TabIndex = 70
        Me.Label17.Text = "Anno rif."
        '
        'txtFiltroProtocolloTributi
        '
        Me.txtFiltroProtocolloTributi.Location = New System.Drawing.Point(120, 27)
        Me.txtFiltroProtocolloTributi.Name = "txtFiltroProtocolloTributi"
        Me.txtFiltroProtocolloTributi.Size = New System.Drawing.Size(100, 20)
        Me.txtFiltroProtocolloTributi.TabIndex = 68
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(117, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(111, 14)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Protocollo Uff. Trib."
        '
        'cmbFiltroAttivitaStato
        '
        Me.cmbFiltroAttivitaStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroAttivitaStato.FormattingEnabled = True
        Me.cmbFiltroAttivitaStato.Location = New System.Drawing.Point(503, 26)
        Me.cmbFiltroAttivitaStato.Name = "cmbFiltroAttivitaStato"
        Me.cmbFiltroAttivitaStato.Size = New System.Drawing.Size(121, 21)
        Me.cmbFiltroAttivitaStato.TabIndex = 66
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(500, 13)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(113, 14)
        Me.Label40.TabIndex = 65
        Me.Label40.Text = "Stato Avanzamento"
        '
        'txtFiltroProtocolloGenerale
        '
        Me.txtFiltroProtocolloGenerale.Location = New System.Drawing.Point(9, 27)
        Me.txtFiltroProtocolloGenerale.Name = "txtFiltroProtocolloGenerale"
        Me.txtFiltroProtocolloGenerale.Size = New System.Drawing.Size(100, 20)
        Me.txtFiltroProtocolloGenerale.TabIndex = 12
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(4, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(102, 14)
        Me.Label39.TabIndex = 11
        Me.Label39.Text = "Protocollo Gener."
        '
        'btnCerca
        '
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Location = New System.Drawing.Point(684, 110)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(136, 34)
        Me.btnCerca.TabIndex = 0
        Me.btnCerca.Text = "&CERCA"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictureBox1.Image = My.Resources.Resources.Camembert_64
        Me.PictureBox1.Location = New System.Drawing.Point(327, 596)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(54, 43)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 90
        Me.PictureBox1.TabStop = False
        '
        'tabDettaglioAttività
        '
        Me.tabDettaglioAttività.Controls.Add(Me.Panel1)
        Me.tabDettaglioAttività.Controls.Add(Me.gbxResponsabileFunzionario)
        Me.tabDettaglioAttività.Controls.Add(Me.gbxResponsabileProcedimento)
        Me.tabDettaglioAttività.Location = New System.Drawing.Point(4, 22)
        Me.tabDettaglioAttività.Name = "tabDettaglioAttività"
        Me.tabDettaglioAttività.Size = New System.Drawing.Size(845, 638)
        Me.tabDettaglioAttività.TabIndex = 1
        Me.tabDettaglioAttività.Text = "Dettaglio Attività                                 "
        Me.tabDettaglioAttività.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Red
        Me.Panel1.ForeColor = System.Drawing.Color.Red
        Me.Panel1.Location = New System.Drawing.Point(3, 312)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(838, 13)
        Me.Panel1.TabIndex = 77
        '
        'gbxResponsabileFunzionario
        '
        Me.gbxResponsabileFunzionario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxResponsabileFunzionario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label7)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label55)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.cbxAttivitaMensile)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.btnDuplicaAttivita)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.lblIntestazioneFunzionarioResponsabile)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtSoggettoDestinatarioPartitaIvaFR)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label59)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label60)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtSoggettoDestinatarioIndirizzoFR)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label103)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtSoggettoDestinatarioCodiceFiscaleFR)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label104)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtSoggettoDestinatarioDenominazioneFR)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label105)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label33)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label34)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label56)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.btnCambiResponsabili)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtOrePreviste)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.lblIDAttivita)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtProtocolloGenerale)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label20)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.btnEliminaFunzionario)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.cntResponsabileProcedimento)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.btnAnnullaFunzionario)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtQuantitaOperazioni)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.btnSalvaFunzionario)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.cmbAtto)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.btnModificaFunzionario)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.cmbTributo)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.btnNuovoFunzionario)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label5)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtNote)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label187)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtDescrizioneOperazioni)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label58)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label57)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label8)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtDataAssegnazione)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtAnnoRiferimento)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.cmbAttivita)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtProtocolloUfficioTributi)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label21)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtDataPresaCarico)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label4)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label3)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label2)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label1)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label14)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.cmbStatoAvanzamento)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label16)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label26)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.lblIDResponsabileProcedimento)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label31)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.Label22)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtDataScadenza)
        Me.gbxResponsabileFunzionario.Controls.Add(Me.txtDataChiusuraAttivita)
        Me.gbxResponsabileFunzionario.Location = New System.Drawing.Point(5, 1)
        Me.gbxResponsabileFunzionario.Name = "gbxResponsabileFunzionario"
        Me.gbxResponsabileFunzionario.Size = New System.Drawing.Size(835, 318)
        Me.gbxResponsabileFunzionario.TabIndex = 76
        Me.gbxResponsabileFunzionario.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(342, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 13)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Respons. Procedimento:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(329, 104)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(107, 13)
        Me.Label55.TabIndex = 376
        Me.Label55.Text = "Data chiusura attivita"
        '
        'cbxAttivitaMensile
        '
        Me.cbxAttivitaMensile.AutoSize = True
        Me.cbxAttivitaMensile.Location = New System.Drawing.Point(245, 116)
        Me.cbxAttivitaMensile.Name = "cbxAttivitaMensile"
        Me.cbxAttivitaMensile.Size = New System.Drawing.Size(78, 17)
        Me.cbxAttivitaMensile.TabIndex = 374
        Me.cbxAttivitaMensile.Text = "Att.Mensile"
        Me.cbxAttivitaMensile.UseVisualStyleBackColor = True
        '
        'btnDuplicaAttivita
        '
        Me.btnDuplicaAttivita.Location = New System.Drawing.Point(23, 281)
        Me.btnDuplicaAttivita.Name = "btnDuplicaAttivita"
        Me.btnDuplicaAttivita.Size = New System.Drawing.Size(75, 24)
        Me.btnDuplicaAttivita.TabIndex = 373
        Me.btnDuplicaAttivita.TabStop = False
        Me.btnDuplicaAttivita.Text = "&DUPLICA"
        Me.btnDuplicaAttivita.UseVisualStyleBackColor = True
        '
        'lblIntestazioneFunzionarioResponsabile
        '
        Me.lblIntestazioneFunzionarioResponsabile.AutoSize = True
        Me.lblIntestazioneFunzionarioResponsabile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntestazioneFunzionarioResponsabile.ForeColor = System.Drawing.Color.Navy
        Me.lblIntestazioneFunzionarioResponsabile.Location = New System.Drawing.Point(274, 3)
        Me.lblIntestazioneFunzionarioResponsabile.Name = "lblIntestazioneFunzionarioResponsabile"
        Me.lblIntestazioneFunzionarioResponsabile.Size = New System.Drawing.Size(11, 15)
        Me.lblIntestazioneFunzionarioResponsabile.TabIndex = 372
        Me.lblIntestazioneFunzionarioResponsabile.Text = "-"
        '
        'txtSoggettoDestinatarioPartitaIvaFR
        '
        Me.txtSoggettoDestinatarioPartitaIvaFR.Location = New System.Drawing.Point(483, 254)
        Me.txtSoggettoDestinatarioPartitaIvaFR.MaxLength = 11
        Me.txtSoggettoDestinatarioPartitaIvaFR.Name = "txtSoggettoDestinatarioPartitaIvaFR"
        Me.txtSoggettoDestinatarioPartitaIvaFR.Size = New System.Drawing.Size(127, 20)
        Me.txtSoggettoDestinatarioPartitaIvaFR.TabIndex = 364
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(480, 242)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(32, 13)
        Me.Label59.TabIndex = 370
        Me.Label59.Text = "P.Iva"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(12, 261)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(107, 13)
        Me.Label60.TabIndex = 369
        Me.Label60.Text = "Soggetto destinatario"
        '
        'txtSoggettoDestinatarioIndirizzoFR
        '
        Me.txtSoggettoDestinatarioIndirizzoFR.Location = New System.Drawing.Point(637, 254)
        Me.txtSoggettoDestinatarioIndirizzoFR.MaxLength = 100
        Me.txtSoggettoDestinatarioIndirizzoFR.Name = "txtSoggettoDestinatarioIndirizzoFR"
        Me.txtSoggettoDestinatarioIndirizzoFR.Size = New System.Drawing.Size(185, 20)
        Me.txtSoggettoDestinatarioIndirizzoFR.TabIndex = 365
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(634, 242)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(45, 13)
        Me.Label103.TabIndex = 368
        Me.Label103.Text = "Indirizzo"
        '
        'txtSoggettoDestinatarioCodiceFiscaleFR
        '
        Me.txtSoggettoDestinatarioCodiceFiscaleFR.Location = New System.Drawing.Point(328, 254)
        Me.txtSoggettoDestinatarioCodiceFiscaleFR.MaxLength = 16
        Me.txtSoggettoDestinatarioCodiceFiscaleFR.Name = "txtSoggettoDestinatarioCodiceFiscaleFR"
        Me.txtSoggettoDestinatarioCodiceFiscaleFR.Size = New System.Drawing.Size(127, 20)
        Me.txtSoggettoDestinatarioCodiceFiscaleFR.TabIndex = 363
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(325, 242)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(73, 13)
        Me.Label104.TabIndex = 367
        Me.Label104.Text = "Codice fiscale"
        '
        'txtSoggettoDestinatarioDenominazioneFR
        '
        Me.txtSoggettoDestinatarioDenominazioneFR.Location = New System.Drawing.Point(125, 254)
        Me.txtSoggettoDestinatarioDenominazioneFR.MaxLength = 100
        Me.txtSoggettoDestinatarioDenominazioneFR.Name = "txtSoggettoDestinatarioDenominazioneFR"
        Me.txtSoggettoDestinatarioDenominazioneFR.Size = New System.Drawing.Size(183, 20)
        Me.txtSoggettoDestinatarioDenominazioneFR.TabIndex = 362
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(122, 242)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(174, 13)
        Me.Label105.TabIndex = 366
        Me.Label105.Text = "Nome e cognome o denominazione"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Red
        Me.Label33.Location = New System.Drawing.Point(564, 23)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(9, 9)
        Me.Label33.TabIndex = 95
        Me.Label33.Text = "*"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Red
        Me.Label34.Location = New System.Drawing.Point(713, 55)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(9, 9)
        Me.Label34.TabIndex = 94
        Me.Label34.Text = "*"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(45, 55)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(9, 9)
        Me.Label56.TabIndex = 92
        Me.Label56.Text = "*"
        '
        'btnCambiResponsabili
        '
        Me.btnCambiResponsabili.Location = New System.Drawing.Point(707, 103)
        Me.btnCambiResponsabili.Name = "btnCambiResponsabili"
        Me.btnCambiResponsabili.Size = New System.Drawing.Size(124, 23)
        Me.btnCambiResponsabili.TabIndex = 86
        Me.btnCambiResponsabili.Text = "Lista cambi effettuati"
        Me.btnCambiResponsabili.UseVisualStyleBackColor = True
        '
        'txtOrePreviste
        '
        Me.txtOrePreviste.Location = New System.Drawing.Point(653, 111)
        Me.txtOrePreviste.Mask = "0000"
        Me.txtOrePreviste.Name = "txtOrePreviste"
        Me.txtOrePreviste.Size = New System.Drawing.Size(50, 20)
        Me.txtOrePreviste.TabIndex = 84
        '
        'lblIDAttivita
        '
        Me.lblIDAttivita.AutoSize = True
        Me.lblIDAttivita.Location = New System.Drawing.Point(723, 24)
        Me.lblIDAttivita.Name = "lblIDAttivita"
        Me.lblIDAttivita.Size = New System.Drawing.Size(0, 13)
        Me.lblIDAttivita.TabIndex = 83
        Me.lblIDAttivita.Visible = False
        '
        'txtProtocolloGenerale
        '
        Me.txtProtocolloGenerale.Location = New System.Drawing.Point(111, 20)
        Me.txtProtocolloGenerale.MaxLength = 20
        Me.txtProtocolloGenerale.Name = "txtProtocolloGenerale"
        Me.txtProtocolloGenerale.Size = New System.Drawing.Size(100, 20)
        Me.txtProtocolloGenerale.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(273, 20)
        Me.Label20.TabIndex = 82
        Me.Label20.Text = "FUNZIONARIO RESPONSABILE"
        '
        'btnEliminaFunzionario
        '
        Me.btnEliminaFunzionario.Location = New System.Drawing.Point(577, 281)
        Me.btnEliminaFunzionario.Name = "btnEliminaFunzionario"
        Me.btnEliminaFunzionario.Size = New System.Drawing.Size(75, 24)
        Me.btnEliminaFunzionario.TabIndex = 81
        Me.btnEliminaFunzionario.TabStop = False
        Me.btnEliminaFunzionario.Text = "&ELIMINA"
        Me.btnEliminaFunzionario.UseVisualStyleBackColor = True
        '
        'cntResponsabileProcedimento
        '
        Me.cntResponsabileProcedimento.IDUtenteSelezionato = Nothing
        Me.cntResponsabileProcedimento.Location = New System.Drawing.Point(460, 78)
        Me.cntResponsabileProcedimento.Name = "cntResponsabileProcedimento"
        Me.cntResponsabileProcedimento.Size = New System.Drawing.Size(371, 28)
        Me.cntResponsabileProcedimento.TabIndex = 6
        Me.cntResponsabileProcedimento.VisualizzaUtenti = GALLAREX.Utente.TipoUtentiVisualizzati.Responsabili
        '
        'btnAnnullaFunzionario
        '
        Me.btnAnnullaFunzionario.Location = New System.Drawing.Point(481, 281)
        Me.btnAnnullaFunzionario.Name = "btnAnnullaFunzionario"
        Me.btnAnnullaFunzionario.Size = New System.Drawing.Size(75, 24)
        Me.btnAnnullaFunzionario.TabIndex = 80
        Me.btnAnnullaFunzionario.TabStop = False
        Me.btnAnnullaFunzionario.Text = "&ANNULLA"
        Me.btnAnnullaFunzionario.UseVisualStyleBackColor = True
        '
        'txtQuantitaOperazioni
        '
        Me.txtQuantitaOperazioni.Location = New System.Drawing.Point(537, 112)
        Me.txtQuantitaOperazioni.Mask = "0000"
        Me.txtQuantitaOperazioni.Name = "txtQuantitaOperazioni"
        Me.txtQuantitaOperazioni.Size = New System.Drawing.Size(50, 20)
        Me.txtQuantitaOperazioni.TabIndex = 9
        '
        'btnSalvaFunzionario
        '
        Me.btnSalvaFunzionario.Location = New System.Drawing.Point(385, 281)
        Me.btnSalvaFunzionario.Name = "btnSalvaFunzionario"
        Me.btnSalvaFunzionario.Size = New System.Drawing.Size(75, 24)
        Me.btnSalvaFunzionario.TabIndex = 79
        Me.btnSalvaFunzionario.TabStop = False
        Me.btnSalvaFunzionario.Text = "&SALVA"
        Me.btnSalvaFunzionario.UseVisualStyleBackColor = True
        '
        'cmbAtto
        '
        Me.cmbAtto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAtto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAtto.FormattingEnabled = True
        Me.cmbAtto.Items.AddRange(New Object() {"Dichiarazione ICI", "...", "...", "Provvedimento Discarico", "....", "..."})
        Me.cmbAtto.Location = New System.Drawing.Point(460, 217)
        Me.cmbAtto.Name = "cmbAtto"
        Me.cmbAtto.Size = New System.Drawing.Size(316, 21)
        Me.cmbAtto.TabIndex = 13
        '
        'btnModificaFunzionario
        '
        Me.btnModificaFunzionario.Location = New System.Drawing.Point(289, 281)
        Me.btnModificaFunzionario.Name = "btnModificaFunzionario"
        Me.btnModificaFunzionario.Size = New System.Drawing.Size(75, 24)
        Me.btnModificaFunzionario.TabIndex = 78
        Me.btnModificaFunzionario.TabStop = False
        Me.btnModificaFunzionario.Text = "&MODIFICA"
        Me.btnModificaFunzionario.UseVisualStyleBackColor = True
        '
        'cmbTributo
        '
        Me.cmbTributo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbTributo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbTributo.FormattingEnabled = True
        Me.cmbTributo.Items.AddRange(New Object() {"ICI", "TARSU", "TARIFFA RIFIUTI", ".....", "....."})
        Me.cmbTributo.Location = New System.Drawing.Point(134, 217)
        Me.cmbTributo.Name = "cmbTributo"
        Me.cmbTributo.Size = New System.Drawing.Size(285, 21)
        Me.cmbTributo.TabIndex = 12
        '
        'btnNuovoFunzionario
        '
        Me.btnNuovoFunzionario.Location = New System.Drawing.Point(193, 281)
        Me.btnNuovoFunzionario.Name = "btnNuovoFunzionario"
        Me.btnNuovoFunzionario.Size = New System.Drawing.Size(75, 24)
        Me.btnNuovoFunzionario.TabIndex = 77
        Me.btnNuovoFunzionario.TabStop = False
        Me.btnNuovoFunzionario.Text = "&NUOVO"
        Me.btnNuovoFunzionario.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(94, 225)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Tributo:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(134, 173)
        Me.txtNote.MaxLength = 500
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(642, 34)
        Me.txtNote.TabIndex = 11
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(104, 171)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(33, 13)
        Me.Label187.TabIndex = 74
        Me.Label187.Text = "Note:"
        '
        'txtDescrizioneOperazioni
        '
        Me.txtDescrizioneOperazioni.Location = New System.Drawing.Point(134, 142)
        Me.txtDescrizioneOperazioni.MaxLength = 250
        Me.txtDescrizioneOperazioni.Name = "txtDescrizioneOperazioni"
        Me.txtDescrizioneOperazioni.Size = New System.Drawing.Size(642, 20)
        Me.txtDescrizioneOperazioni.TabIndex = 10
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(21, 149)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(116, 13)
        Me.Label58.TabIndex = 72
        Me.Label58.Text = "Descrizione operazioni:"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(441, 120)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(98, 13)
        Me.Label57.TabIndex = 68
        Me.Label57.Text = "Quantità operazioni"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Data assegnazione"
        '
        'txtDataAssegnazione
        '
        Me.txtDataAssegnazione.Location = New System.Drawing.Point(11, 113)
        Me.txtDataAssegnazione.Name = "txtDataAssegnazione"
        Me.txtDataAssegnazione.Size = New System.Drawing.Size(109, 28)
        Me.txtDataAssegnazione.TabIndex = 7
        '
        'txtAnnoRiferimento
        '
        Me.txtAnnoRiferimento.Location = New System.Drawing.Point(726, 51)
        Me.txtAnnoRiferimento.Mask = "0000"
        Me.txtAnnoRiferimento.Name = "txtAnnoRiferimento"
        Me.txtAnnoRiferimento.Size = New System.Drawing.Size(50, 20)
        Me.txtAnnoRiferimento.TabIndex = 4
        '
        'cmbAttivita
        '
        Me.cmbAttivita.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAttivita.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAttivita.FormattingEnabled = True
        Me.cmbAttivita.Location = New System.Drawing.Point(111, 51)
        Me.cmbAttivita.Name = "cmbAttivita"
        Me.cmbAttivita.Size = New System.Drawing.Size(508, 21)
        Me.cmbAttivita.TabIndex = 3
        '
        'txtProtocolloUfficioTributi
        '
        Me.txtProtocolloUfficioTributi.Location = New System.Drawing.Point(343, 21)
        Me.txtProtocolloUfficioTributi.MaxLength = 20
        Me.txtProtocolloUfficioTributi.Name = "txtProtocolloUfficioTributi"
        Me.txtProtocolloUfficioTributi.Size = New System.Drawing.Size(100, 20)
        Me.txtProtocolloUfficioTributi.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(223, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(114, 13)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "N.Protocollo Uff.Tributi"
        '
        'txtDataPresaCarico
        '
        Me.txtDataPresaCarico.Location = New System.Drawing.Point(570, 15)
        Me.txtDataPresaCarico.Name = "txtDataPresaCarico"
        Me.txtDataPresaCarico.Size = New System.Drawing.Size(108, 28)
        Me.txtDataPresaCarico.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Attività"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(630, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Anno di riferimento"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(473, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Data presa in carico"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Protocollo Generale"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(431, 225)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 79
        Me.Label14.Text = "Atto:"
        '
        'cmbStatoAvanzamento
        '
        Me.cmbStatoAvanzamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatoAvanzamento.FormattingEnabled = True
        Me.cmbStatoAvanzamento.Location = New System.Drawing.Point(111, 80)
        Me.cmbStatoAvanzamento.Name = "cmbStatoAvanzamento"
        Me.cmbStatoAvanzamento.Size = New System.Drawing.Size(217, 21)
        Me.cmbStatoAvanzamento.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 83)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 13)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Stato avanzamento"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(592, 119)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 13)
        Me.Label26.TabIndex = 85
        Me.Label26.Text = "Ore previste"
        '
        'lblIDResponsabileProcedimento
        '
        Me.lblIDResponsabileProcedimento.AutoSize = True
        Me.lblIDResponsabileProcedimento.Location = New System.Drawing.Point(652, 86)
        Me.lblIDResponsabileProcedimento.Name = "lblIDResponsabileProcedimento"
        Me.lblIDResponsabileProcedimento.Size = New System.Drawing.Size(45, 13)
        Me.lblIDResponsabileProcedimento.TabIndex = 87
        Me.lblIDResponsabileProcedimento.Text = "Label27"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(643, 112)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(12, 15)
        Me.Label31.TabIndex = 90
        Me.Label31.Text = "*"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(126, 104)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(119, 13)
        Me.Label22.TabIndex = 58
        Me.Label22.Text = "Data scadenza prevista"
        '
        'txtDataScadenza
        '
        Me.txtDataScadenza.Location = New System.Drawing.Point(124, 113)
        Me.txtDataScadenza.Name = "txtDataScadenza"
        Me.txtDataScadenza.Size = New System.Drawing.Size(114, 28)
        Me.txtDataScadenza.TabIndex = 8
        '
        'txtDataChiusuraAttivita
        '
        Me.txtDataChiusuraAttivita.Location = New System.Drawing.Point(327, 113)
        Me.txtDataChiusuraAttivita.Name = "txtDataChiusuraAttivita"
        Me.txtDataChiusuraAttivita.Size = New System.Drawing.Size(114, 28)
        Me.txtDataChiusuraAttivita.TabIndex = 375
        '
        'gbxResponsabileProcedimento
        '
        Me.gbxResponsabileProcedimento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxResponsabileProcedimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gbxResponsabileProcedimento.Controls.Add(Me.lblIntestazioneResponsabileProcedimento)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.cmbStatoAvanzamentoResponsabile)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label19)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label24)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtDataChiusuraAttivitaResponsabile)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label23)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtDataInizioAttivita)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label25)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRappresentanteLegalePartitaIva)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label9)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtDifensoreTecnicoPartitaIva)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label10)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRicorrenteSostitutivoPartitaIva)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label11)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtSoggettoDestinatarioPartitaIva)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label12)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRappresentanteLegaleIndirizzo)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.btnAnnullaResponsabile)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label37)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.btnSalvaResponsabile)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRappresentanteLegaleCodiceFiscale)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.btnModificaResponsabile)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label38)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRappresentanteLegaleDenominazione)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label41)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label42)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtDifensoreTecnicoIndirizzo)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label43)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtDifensoreTecnicoCodiceFiscale)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label44)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtDifensoreTecnicoDenominazione)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label45)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label46)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRicorrenteSostitutivoIndirizzo)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label47)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRicorrenteSostitutivoCodiceFiscale)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label48)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtRicorrenteSostitutivoDenominazione)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label49)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label50)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtSoggettoDestinatarioIndirizzo)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label51)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtSoggettoDestinatarioCodiceFiscale)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label52)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtSoggettoDestinatarioDenominazione)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label53)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.btnAttivitaSeleziona)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtProtocolloAttivitaAssociata)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label6)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.txtNotePratica)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label13)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label36)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label109)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.cntReferente)
        Me.gbxResponsabileProcedimento.Controls.Add(Me.Label54)
        Me.gbxResponsabileProcedimento.Location = New System.Drawing.Point(5, 325)
        Me.gbxResponsabileProcedimento.Name = "gbxResponsabileProcedimento"
        Me.gbxResponsabileProcedimento.Size = New System.Drawing.Size(835, 315)
        Me.gbxResponsabileProcedimento.TabIndex = 75
        Me.gbxResponsabileProcedimento.TabStop = False
        '
        'lblIntestazioneResponsabileProcedimento
        '
        Me.lblIntestazioneResponsabileProcedimento.AutoSize = True
        Me.lblIntestazioneResponsabileProcedimento.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntestazioneResponsabileProcedimento.ForeColor = System.Drawing.Color.Navy
        Me.lblIntestazioneResponsabileProcedimento.Location = New System.Drawing.Point(295, 3)
        Me.lblIntestazioneResponsabileProcedimento.Name = "lblIntestazioneResponsabileProcedimento"
        Me.lblIntestazioneResponsabileProcedimento.Size = New System.Drawing.Size(11, 15)
        Me.lblIntestazioneResponsabileProcedimento.TabIndex = 371
        Me.lblIntestazioneResponsabileProcedimento.Text = "-"
        '
        'cmbStatoAvanzamentoResponsabile
        '
        Me.cmbStatoAvanzamentoResponsabile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatoAvanzamentoResponsabile.FormattingEnabled = True
        Me.cmbStatoAvanzamentoResponsabile.Location = New System.Drawing.Point(594, 18)
        Me.cmbStatoAvanzamentoResponsabile.Name = "cmbStatoAvanzamentoResponsabile"
        Me.cmbStatoAvanzamentoResponsabile.Size = New System.Drawing.Size(217, 21)
        Me.cmbStatoAvanzamentoResponsabile.TabIndex = 368
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(494, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(99, 13)
        Me.Label19.TabIndex = 369
        Me.Label19.Text = "Stato avanzamento"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(264, 26)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(107, 13)
        Me.Label24.TabIndex = 62
        Me.Label24.Text = "Data chiusura attivita"
        '
        'txtDataChiusuraAttivitaResponsabile
        '
        Me.txtDataChiusuraAttivitaResponsabile.Location = New System.Drawing.Point(366, 13)
        Me.txtDataChiusuraAttivitaResponsabile.Name = "txtDataChiusuraAttivitaResponsabile"
        Me.txtDataChiusuraAttivitaResponsabile.Size = New System.Drawing.Size(114, 28)
        Me.txtDataChiusuraAttivitaResponsabile.TabIndex = 14
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(11, 26)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 13)
        Me.Label23.TabIndex = 60
        Me.Label23.Text = "Data inizio attivita"
        '
        'txtDataInizioAttivita
        '
        Me.txtDataInizioAttivita.Location = New System.Drawing.Point(107, 16)
        Me.txtDataInizioAttivita.Name = "txtDataInizioAttivita"
        Me.txtDataInizioAttivita.Size = New System.Drawing.Size(109, 28)
        Me.txtDataInizioAttivita.TabIndex = 13
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Red
        Me.Label25.Location = New System.Drawing.Point(6, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(292, 20)
        Me.Label25.TabIndex = 370
        Me.Label25.Text = "RESPONSABILE PROCEDIMENTO"
        '
        'txtRappresentanteLegalePartitaIva
        '
        Me.txtRappresentanteLegalePartitaIva.Location = New System.Drawing.Point(482, 260)
        Me.txtRappresentanteLegalePartitaIva.MaxLength = 11
        Me.txtRappresentanteLegalePartitaIva.Name = "txtRappresentanteLegalePartitaIva"
        Me.txtRappresentanteLegalePartitaIva.Size = New System.Drawing.Size(127, 20)
        Me.txtRappresentanteLegalePartitaIva.TabIndex = 32
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(479, 248)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 367
        Me.Label9.Text = "P.Iva"
        '
        'txtDifensoreTecnicoPartitaIva
        '
        Me.txtDifensoreTecnicoPartitaIva.Location = New System.Drawing.Point(482, 221)
        Me.txtDifensoreTecnicoPartitaIva.MaxLength = 11
        Me.txtDifensoreTecnicoPartitaIva.Name = "txtDifensoreTecnicoPartitaIva"
        Me.txtDifensoreTecnicoPartitaIva.Size = New System.Drawing.Size(127, 20)
        Me.txtDifensoreTecnicoPartitaIva.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(479, 209)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 13)
        Me.Label10.TabIndex = 365
        Me.Label10.Text = "P.Iva"
        '
        'txtRicorrenteSostitutivoPartitaIva
        '
        Me.txtRicorrenteSostitutivoPartitaIva.Location = New System.Drawing.Point(482, 183)
        Me.txtRicorrenteSostitutivoPartitaIva.MaxLength = 11
        Me.txtRicorrenteSostitutivoPartitaIva.Name = "txtRicorrenteSostitutivoPartitaIva"
        Me.txtRicorrenteSostitutivoPartitaIva.Size = New System.Drawing.Size(127, 20)
        Me.txtRicorrenteSostitutivoPartitaIva.TabIndex = 24
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(479, 171)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 13)
        Me.Label11.TabIndex = 363
        Me.Label11.Text = "P.Iva"
        '
        'txtSoggettoDestinatarioPartitaIva
        '
        Me.txtSoggettoDestinatarioPartitaIva.Location = New System.Drawing.Point(482, 146)
        Me.txtSoggettoDestinatarioPartitaIva.MaxLength = 11
        Me.txtSoggettoDestinatarioPartitaIva.Name = "txtSoggettoDestinatarioPartitaIva"
        Me.txtSoggettoDestinatarioPartitaIva.Size = New System.Drawing.Size(127, 20)
        Me.txtSoggettoDestinatarioPartitaIva.TabIndex = 20
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(479, 133)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 13)
        Me.Label12.TabIndex = 361
        Me.Label12.Text = "P.Iva"
        '
        'txtRappresentanteLegaleIndirizzo
        '
        Me.txtRappresentanteLegaleIndirizzo.Location = New System.Drawing.Point(636, 260)
        Me.txtRappresentanteLegaleIndirizzo.MaxLength = 100
        Me.txtRappresentanteLegaleIndirizzo.Name = "txtRappresentanteLegaleIndirizzo"
        Me.txtRappresentanteLegaleIndirizzo.Size = New System.Drawing.Size(185, 20)
        Me.txtRappresentanteLegaleIndirizzo.TabIndex = 33
        '
        'btnAnnullaResponsabile
        '
        Me.btnAnnullaResponsabile.Location = New System.Drawing.Point(476, 286)
        Me.btnAnnullaResponsabile.Name = "btnAnnullaResponsabile"
        Me.btnAnnullaResponsabile.Size = New System.Drawing.Size(75, 24)
        Me.btnAnnullaResponsabile.TabIndex = 41
        Me.btnAnnullaResponsabile.TabStop = False
        Me.btnAnnullaResponsabile.Text = "ANN&ULLA"
        Me.btnAnnullaResponsabile.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(633, 248)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 13)
        Me.Label37.TabIndex = 358
        Me.Label37.Text = "Indirizzo"
        '
        'btnSalvaResponsabile
        '
        Me.btnSalvaResponsabile.Location = New System.Drawing.Point(380, 286)
        Me.btnSalvaResponsabile.Name = "btnSalvaResponsabile"
        Me.btnSalvaResponsabile.Size = New System.Drawing.Size(75, 24)
        Me.btnSalvaResponsabile.TabIndex = 40
        Me.btnSalvaResponsabile.TabStop = False
        Me.btnSalvaResponsabile.Text = "SA&LVA"
        Me.btnSalvaResponsabile.UseVisualStyleBackColor = True
        '
        'txtRappresentanteLegaleCodiceFiscale
        '
        Me.txtRappresentanteLegaleCodiceFiscale.Location = New System.Drawing.Point(327, 260)
        Me.txtRappresentanteLegaleCodiceFiscale.MaxLength = 16
        Me.txtRappresentanteLegaleCodiceFiscale.Name = "txtRappresentanteLegaleCodiceFiscale"
        Me.txtRappresentanteLegaleCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtRappresentanteLegaleCodiceFiscale.TabIndex = 31
        '
        'btnModificaResponsabile
        '
        Me.btnModificaResponsabile.Location = New System.Drawing.Point(284, 286)
        Me.btnModificaResponsabile.Name = "btnModificaResponsabile"
        Me.btnModificaResponsabile.Size = New System.Drawing.Size(75, 24)
        Me.btnModificaResponsabile.TabIndex = 39
        Me.btnModificaResponsabile.TabStop = False
        Me.btnModificaResponsabile.Text = "M&ODIFICA"
        Me.btnModificaResponsabile.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(324, 248)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(73, 13)
        Me.Label38.TabIndex = 356
        Me.Label38.Text = "Codice fiscale"
        '
        'txtRappresentanteLegaleDenominazione
        '
        Me.txtRappresentanteLegaleDenominazione.Location = New System.Drawing.Point(124, 260)
        Me.txtRappresentanteLegaleDenominazione.MaxLength = 100
        Me.txtRappresentanteLegaleDenominazione.Name = "txtRappresentanteLegaleDenominazione"
        Me.txtRappresentanteLegaleDenominazione.Size = New System.Drawing.Size(183, 20)
        Me.txtRappresentanteLegaleDenominazione.TabIndex = 30
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(121, 248)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(174, 13)
        Me.Label41.TabIndex = 354
        Me.Label41.Text = "Nome e cognome o denominazione"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(11, 228)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(90, 13)
        Me.Label42.TabIndex = 353
        Me.Label42.Text = "Difensore tecnico"
        '
        'txtDifensoreTecnicoIndirizzo
        '
        Me.txtDifensoreTecnicoIndirizzo.Location = New System.Drawing.Point(636, 221)
        Me.txtDifensoreTecnicoIndirizzo.MaxLength = 100
        Me.txtDifensoreTecnicoIndirizzo.Name = "txtDifensoreTecnicoIndirizzo"
        Me.txtDifensoreTecnicoIndirizzo.Size = New System.Drawing.Size(185, 20)
        Me.txtDifensoreTecnicoIndirizzo.TabIndex = 29
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(633, 209)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(45, 13)
        Me.Label43.TabIndex = 351
        Me.Label43.Text = "Indirizzo"
        '
        'txtDifensoreTecnicoCodiceFiscale
        '
        Me.txtDifensoreTecnicoCodiceFiscale.Location = New System.Drawing.Point(327, 221)
        Me.txtDifensoreTecnicoCodiceFiscale.MaxLength = 16
        Me.txtDifensoreTecnicoCodiceFiscale.Name = "txtDifensoreTecnicoCodiceFiscale"
        Me.txtDifensoreTecnicoCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtDifensoreTecnicoCodiceFiscale.TabIndex = 27
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(324, 209)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(73, 13)
        Me.Label44.TabIndex = 349
        Me.Label44.Text = "Codice fiscale"
        '
        'txtDifensoreTecnicoDenominazione
        '
        Me.txtDifensoreTecnicoDenominazione.Location = New System.Drawing.Point(124, 221)
        Me.txtDifensoreTecnicoDenominazione.MaxLength = 100
        Me.txtDifensoreTecnicoDenominazione.Name = "txtDifensoreTecnicoDenominazione"
        Me.txtDifensoreTecnicoDenominazione.Size = New System.Drawing.Size(183, 20)
        Me.txtDifensoreTecnicoDenominazione.TabIndex = 26
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(121, 209)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(174, 13)
        Me.Label45.TabIndex = 347
        Me.Label45.Text = "Nome e cognome o denominazione"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(11, 181)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(108, 26)
        Me.Label46.TabIndex = 346
        Me.Label46.Text = "Ricorr. Responsabile" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Procedimento sostitu."
        '
        'txtRicorrenteSostitutivoIndirizzo
        '
        Me.txtRicorrenteSostitutivoIndirizzo.Location = New System.Drawing.Point(636, 183)
        Me.txtRicorrenteSostitutivoIndirizzo.MaxLength = 100
        Me.txtRicorrenteSostitutivoIndirizzo.Name = "txtRicorrenteSostitutivoIndirizzo"
        Me.txtRicorrenteSostitutivoIndirizzo.Size = New System.Drawing.Size(185, 20)
        Me.txtRicorrenteSostitutivoIndirizzo.TabIndex = 25
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(633, 171)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(45, 13)
        Me.Label47.TabIndex = 344
        Me.Label47.Text = "Indirizzo"
        '
        'txtRicorrenteSostitutivoCodiceFiscale
        '
        Me.txtRicorrenteSostitutivoCodiceFiscale.Location = New System.Drawing.Point(327, 183)
        Me.txtRicorrenteSostitutivoCodiceFiscale.MaxLength = 16
        Me.txtRicorrenteSostitutivoCodiceFiscale.Name = "txtRicorrenteSostitutivoCodiceFiscale"
        Me.txtRicorrenteSostitutivoCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtRicorrenteSostitutivoCodiceFiscale.TabIndex = 23
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(324, 171)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(73, 13)
        Me.Label48.TabIndex = 342
        Me.Label48.Text = "Codice fiscale"
        '
        'txtRicorrenteSostitutivoDenominazione
        '
        Me.txtRicorrenteSostitutivoDenominazione.Location = New System.Drawing.Point(124, 183)
        Me.txtRicorrenteSostitutivoDenominazione.MaxLength = 100
        Me.txtRicorrenteSostitutivoDenominazione.Name = "txtRicorrenteSostitutivoDenominazione"
        Me.txtRicorrenteSostitutivoDenominazione.Size = New System.Drawing.Size(183, 20)
        Me.txtRicorrenteSostitutivoDenominazione.TabIndex = 22
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(121, 171)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(174, 13)
        Me.Label49.TabIndex = 340
        Me.Label49.Text = "Nome e cognome o denominazione"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(11, 153)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(107, 13)
        Me.Label50.TabIndex = 339
        Me.Label50.Text = "Soggetto destinatario"
        '
        'txtSoggettoDestinatarioIndirizzo
        '
        Me.txtSoggettoDestinatarioIndirizzo.Location = New System.Drawing.Point(636, 146)
        Me.txtSoggettoDestinatarioIndirizzo.MaxLength = 100
        Me.txtSoggettoDestinatarioIndirizzo.Name = "txtSoggettoDestinatarioIndirizzo"
        Me.txtSoggettoDestinatarioIndirizzo.Size = New System.Drawing.Size(185, 20)
        Me.txtSoggettoDestinatarioIndirizzo.TabIndex = 21
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(633, 133)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(45, 13)
        Me.Label51.TabIndex = 337
        Me.Label51.Text = "Indirizzo"
        '
        'txtSoggettoDestinatarioCodiceFiscale
        '
        Me.txtSoggettoDestinatarioCodiceFiscale.Location = New System.Drawing.Point(327, 146)
        Me.txtSoggettoDestinatarioCodiceFiscale.MaxLength = 16
        Me.txtSoggettoDestinatarioCodiceFiscale.Name = "txtSoggettoDestinatarioCodiceFiscale"
        Me.txtSoggettoDestinatarioCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtSoggettoDestinatarioCodiceFiscale.TabIndex = 19
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(324, 133)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(73, 13)
        Me.Label52.TabIndex = 335
        Me.Label52.Text = "Codice fiscale"
        '
        'txtSoggettoDestinatarioDenominazione
        '
        Me.txtSoggettoDestinatarioDenominazione.Location = New System.Drawing.Point(124, 146)
        Me.txtSoggettoDestinatarioDenominazione.MaxLength = 100
        Me.txtSoggettoDestinatarioDenominazione.Name = "txtSoggettoDestinatarioDenominazione"
        Me.txtSoggettoDestinatarioDenominazione.Size = New System.Drawing.Size(183, 20)
        Me.txtSoggettoDestinatarioDenominazione.TabIndex = 18
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(121, 133)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(174, 13)
        Me.Label53.TabIndex = 333
        Me.Label53.Text = "Nome e cognome o denominazione"
        '
        'btnAttivitaSeleziona
        '
        Me.btnAttivitaSeleziona.Location = New System.Drawing.Point(317, 93)
        Me.btnAttivitaSeleziona.Name = "btnAttivitaSeleziona"
        Me.btnAttivitaSeleziona.Size = New System.Drawing.Size(121, 23)
        Me.btnAttivitaSeleziona.TabIndex = 71
        Me.btnAttivitaSeleziona.Text = "Seleziona attività..."
        Me.btnAttivitaSeleziona.UseVisualStyleBackColor = True
        '
        'txtProtocolloAttivitaAssociata
        '
        Me.txtProtocolloAttivitaAssociata.Location = New System.Drawing.Point(13, 94)
        Me.txtProtocolloAttivitaAssociata.MaxLength = 500
        Me.txtProtocolloAttivitaAssociata.Name = "txtProtocolloAttivitaAssociata"
        Me.txtProtocolloAttivitaAssociata.Size = New System.Drawing.Size(305, 20)
        Me.txtProtocolloAttivitaAssociata.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Attività associata"
        '
        'txtNotePratica
        '
        Me.txtNotePratica.Location = New System.Drawing.Point(113, 46)
        Me.txtNotePratica.MaxLength = 500
        Me.txtNotePratica.Multiline = True
        Me.txtNotePratica.Name = "txtNotePratica"
        Me.txtNotePratica.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotePratica.Size = New System.Drawing.Size(580, 37)
        Me.txtNotePratica.TabIndex = 16
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(77, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Note"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(11, 267)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(114, 13)
        Me.Label36.TabIndex = 360
        Me.Label36.Text = "Rappresentante legale"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(452, 83)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(54, 13)
        Me.Label109.TabIndex = 373
        Me.Label109.Text = "Referente"
        '
        'cntReferente
        '
        Me.cntReferente.IDUtenteSelezionato = Nothing
        Me.cntReferente.Location = New System.Drawing.Point(450, 92)
        Me.cntReferente.Name = "cntReferente"
        Me.cntReferente.Size = New System.Drawing.Size(371, 28)
        Me.cntReferente.TabIndex = 372
        Me.cntReferente.VisualizzaUtenti = GALLAREX.Utente.TipoUtentiVisualizzati.ResponsabiliReferenti
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(93, 113)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(196, 20)
        Me.Label54.TabIndex = 332
        Me.Label54.Text = "Dati anagrafici soggetti"
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(763, 668)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(90, 31)
        Me.btnChiudi.TabIndex = 43
        Me.btnChiudi.TabStop = False
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(708, 308)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(121, 23)
        Me.Button4.TabIndex = 131
        Me.Button4.Text = "Stampa"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(440, 240)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(152, 13)
        Me.Label61.TabIndex = 130
        Me.Label61.Text = "Associa descrizione documenti"
        '
        'DataGridView3
        '
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.DataGridView3.Location = New System.Drawing.Point(443, 253)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(386, 55)
        Me.DataGridView3.TabIndex = 129
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Descrizione1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descrizione2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(577, 458)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(121, 23)
        Me.Button5.TabIndex = 128
        Me.Button5.Text = "Seleziona attività..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(113, 461)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(458, 20)
        Me.TextBox15.TabIndex = 127
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(20, 468)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(87, 13)
        Me.Label62.TabIndex = 126
        Me.Label62.Text = "Attività associata"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(249, 437)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton1.TabIndex = 125
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "No"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(191, 437)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(34, 17)
        Me.RadioButton2.TabIndex = 124
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Si"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(38, 443)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(140, 13)
        Me.Label63.TabIndex = 123
        Me.Label63.Text = "Provvedimento sospensione"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(666, 405)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(30, 13)
        Me.Label64.TabIndex = 121
        Me.Label64.Text = "Data"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(660, 379)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(39, 13)
        Me.Label65.TabIndex = 120
        Me.Label65.Text = "Rata 5"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(699, 372)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(88, 20)
        Me.TextBox16.TabIndex = 119
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(495, 404)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(30, 13)
        Me.Label66.TabIndex = 117
        Me.Label66.Text = "Data"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(500, 379)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(39, 13)
        Me.Label67.TabIndex = 116
        Me.Label67.Text = "Rata 4"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(539, 372)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(88, 20)
        Me.TextBox18.TabIndex = 115
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(340, 405)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(30, 13)
        Me.Label68.TabIndex = 113
        Me.Label68.Text = "Data"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(345, 379)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(39, 13)
        Me.Label69.TabIndex = 112
        Me.Label69.Text = "Rata 3"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(384, 372)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(88, 20)
        Me.TextBox19.TabIndex = 111
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(159, 404)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(30, 13)
        Me.Label70.TabIndex = 109
        Me.Label70.Text = "Data"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(162, 379)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(39, 13)
        Me.Label71.TabIndex = 108
        Me.Label71.Text = "Rata 2"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(201, 372)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(88, 20)
        Me.TextBox20.TabIndex = 107
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(6, 404)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(30, 13)
        Me.Label72.TabIndex = 105
        Me.Label72.Text = "Data"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(3, 383)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(39, 13)
        Me.Label73.TabIndex = 104
        Me.Label73.Text = "Rata 1"
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(697, 337)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(88, 20)
        Me.TextBox21.TabIndex = 101
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(421, 344)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(46, 13)
        Me.Label74.TabIndex = 100
        Me.Label74.Text = "Interessi"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(44, 376)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(88, 20)
        Me.TextBox22.TabIndex = 103
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(645, 344)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(47, 13)
        Me.Label75.TabIndex = 102
        Me.Label75.Text = "Sansioni"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(501, 337)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(88, 20)
        Me.TextBox23.TabIndex = 99
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(229, 346)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(57, 13)
        Me.Label76.TabIndex = 98
        Me.Label76.Text = "Addizionali"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(309, 339)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(88, 20)
        Me.TextBox24.TabIndex = 97
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(152, 48)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(91, 13)
        Me.Label77.TabIndex = 96
        Me.Label77.Text = "UtResponsabileProcedimento loggato"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(41, 49)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(111, 13)
        Me.Label78.TabIndex = 95
        Me.Label78.Text = "UtResponsabileProcedimento presa in carico"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(33, 346)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(78, 13)
        Me.Label79.TabIndex = 94
        Me.Label79.Text = "Importo dovuto"
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(113, 339)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(88, 20)
        Me.TextBox25.TabIndex = 93
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(114, 318)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(127, 20)
        Me.Label80.TabIndex = 92
        Me.Label80.Text = "Dati economici"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(146, 251)
        Me.TextBox26.Multiline = True
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(281, 51)
        Me.TextBox26.TabIndex = 91
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(33, 254)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(30, 13)
        Me.Label81.TabIndex = 90
        Me.Label81.Text = "Note"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(33, 232)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(114, 13)
        Me.Label82.TabIndex = 89
        Me.Label82.Text = "Rappresentante legale"
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(544, 225)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(285, 20)
        Me.TextBox27.TabIndex = 88
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(541, 209)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(45, 13)
        Me.Label83.TabIndex = 87
        Me.Label83.Text = "Indirizzo"
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(349, 225)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(164, 20)
        Me.TextBox28.TabIndex = 86
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(346, 209)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(73, 13)
        Me.Label84.TabIndex = 85
        Me.Label84.Text = "Codice fiscale"
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(146, 225)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(183, 20)
        Me.TextBox29.TabIndex = 84
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(143, 209)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(174, 13)
        Me.Label85.TabIndex = 83
        Me.Label85.Text = "Nome e cognome o denominazione"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(33, 193)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(90, 13)
        Me.Label86.TabIndex = 82
        Me.Label86.Text = "Difensore tecnico"
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(544, 186)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(285, 20)
        Me.TextBox30.TabIndex = 81
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(541, 170)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(45, 13)
        Me.Label87.TabIndex = 80
        Me.Label87.Text = "Indirizzo"
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(349, 186)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(164, 20)
        Me.TextBox31.TabIndex = 79
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(346, 170)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(73, 13)
        Me.Label88.TabIndex = 78
        Me.Label88.Text = "Codice fiscale"
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(146, 186)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(183, 20)
        Me.TextBox32.TabIndex = 77
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(143, 170)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(174, 13)
        Me.Label89.TabIndex = 76
        Me.Label89.Text = "Nome e cognome o denominazione"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(33, 155)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(106, 13)
        Me.Label90.TabIndex = 75
        Me.Label90.Text = "RicorrResponsabileProcedimento sostitutivo"
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(544, 148)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(285, 20)
        Me.TextBox33.TabIndex = 74
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(541, 132)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(45, 13)
        Me.Label91.TabIndex = 73
        Me.Label91.Text = "Indirizzo"
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(349, 148)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(164, 20)
        Me.TextBox34.TabIndex = 72
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(346, 132)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(73, 13)
        Me.Label92.TabIndex = 71
        Me.Label92.Text = "Codice fiscale"
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(146, 148)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(183, 20)
        Me.TextBox35.TabIndex = 70
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(143, 132)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(174, 13)
        Me.Label93.TabIndex = 69
        Me.Label93.Text = "Nome e cognome o denominazione"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(33, 118)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(107, 13)
        Me.Label94.TabIndex = 68
        Me.Label94.Text = "Soggetto destinatario"
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(544, 111)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(285, 20)
        Me.TextBox36.TabIndex = 67
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(541, 95)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(45, 13)
        Me.Label95.TabIndex = 66
        Me.Label95.Text = "Indirizzo"
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(349, 111)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(164, 20)
        Me.TextBox37.TabIndex = 65
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(346, 95)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(73, 13)
        Me.Label96.TabIndex = 64
        Me.Label96.Text = "Codice fiscale"
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(146, 111)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(183, 20)
        Me.TextBox38.TabIndex = 63
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(143, 95)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(174, 13)
        Me.Label97.TabIndex = 62
        Me.Label97.Text = "Nome e cognome o denominazione"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(115, 63)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(196, 20)
        Me.Label98.TabIndex = 61
        Me.Label98.Text = "Dati anagrafici soggetti"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(593, 5)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(174, 13)
        Me.Label99.TabIndex = 59
        Me.Label99.Text = "Data convocazione in commissione"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(384, 4)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(153, 13)
        Me.Label100.TabIndex = 57
        Me.Label100.Text = "Data notifica ricorso al comune"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(218, 5)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(133, 13)
        Me.Label101.TabIndex = 55
        Me.Label101.Text = "Data notifica atto al ricorso"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(44, 22)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2.TabIndex = 54
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(41, 6)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(92, 13)
        Me.Label102.TabIndex = 53
        Me.Label102.Text = "Scelta tributo/atto"
        '
        'MaskedDateTimePicker7
        '
        Me.MaskedDateTimePicker7.Location = New System.Drawing.Point(696, 398)
        Me.MaskedDateTimePicker7.Name = "MaskedDateTimePicker7"
        Me.MaskedDateTimePicker7.Size = New System.Drawing.Size(160, 28)
        Me.MaskedDateTimePicker7.TabIndex = 122
        '
        'MaskedDateTimePicker8
        '
        Me.MaskedDateTimePicker8.Location = New System.Drawing.Point(531, 398)
        Me.MaskedDateTimePicker8.Name = "MaskedDateTimePicker8"
        Me.MaskedDateTimePicker8.Size = New System.Drawing.Size(136, 28)
        Me.MaskedDateTimePicker8.TabIndex = 118
        '
        'MaskedDateTimePicker9
        '
        Me.MaskedDateTimePicker9.Location = New System.Drawing.Point(376, 398)
        Me.MaskedDateTimePicker9.Name = "MaskedDateTimePicker9"
        Me.MaskedDateTimePicker9.Size = New System.Drawing.Size(135, 28)
        Me.MaskedDateTimePicker9.TabIndex = 114
        '
        'MaskedDateTimePicker10
        '
        Me.MaskedDateTimePicker10.Location = New System.Drawing.Point(195, 398)
        Me.MaskedDateTimePicker10.Name = "MaskedDateTimePicker10"
        Me.MaskedDateTimePicker10.Size = New System.Drawing.Size(136, 28)
        Me.MaskedDateTimePicker10.TabIndex = 110
        '
        'MaskedDateTimePicker11
        '
        Me.MaskedDateTimePicker11.Location = New System.Drawing.Point(38, 398)
        Me.MaskedDateTimePicker11.Name = "MaskedDateTimePicker11"
        Me.MaskedDateTimePicker11.Size = New System.Drawing.Size(137, 28)
        Me.MaskedDateTimePicker11.TabIndex = 106
        '
        'MaskedDateTimePicker12
        '
        Me.MaskedDateTimePicker12.Location = New System.Drawing.Point(592, 21)
        Me.MaskedDateTimePicker12.Name = "MaskedDateTimePicker12"
        Me.MaskedDateTimePicker12.Size = New System.Drawing.Size(160, 28)
        Me.MaskedDateTimePicker12.TabIndex = 60
        '
        'MaskedDateTimePicker13
        '
        Me.MaskedDateTimePicker13.Location = New System.Drawing.Point(387, 21)
        Me.MaskedDateTimePicker13.Name = "MaskedDateTimePicker13"
        Me.MaskedDateTimePicker13.Size = New System.Drawing.Size(160, 28)
        Me.MaskedDateTimePicker13.TabIndex = 58
        '
        'MaskedDateTimePicker14
        '
        Me.MaskedDateTimePicker14.Location = New System.Drawing.Point(221, 21)
        Me.MaskedDateTimePicker14.Name = "MaskedDateTimePicker14"
        Me.MaskedDateTimePicker14.Size = New System.Drawing.Size(160, 28)
        Me.MaskedDateTimePicker14.TabIndex = 56
        '
        'frmAttivita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(856, 700)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmAttivita"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Attività"
        Me.TabControl1.ResumeLayout(False)
        Me.tabCercaAttivita.ResumeLayout(False)
        Me.tabCercaAttivita.PerformLayout()
        CType(Me.grdAttivita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDettaglioAttività.ResumeLayout(False)
        Me.gbxResponsabileFunzionario.ResumeLayout(False)
        Me.gbxResponsabileFunzionario.PerformLayout()
        Me.gbxResponsabileProcedimento.ResumeLayout(False)
        Me.gbxResponsabileProcedimento.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
