Partial Class frmEsploraCatasto
    Inherits LeggiCatastoForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsploraCatasto))
        Me.tabcntEsploraDati = New System.Windows.Forms.TabControl()
        Me.tabpIntestatario = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblRINumeroTitolarita = New System.Windows.Forms.Label()
        Me.grdRIElencoTitolarita = New System.Windows.Forms.DataGridView()
        Me.ctxMenuSoggettiTitolariCatasto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXSoggettiTitolariCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCruscottoSoggettiTitolariCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnRIFVisStorica = New System.Windows.Forms.Button()
        Me.btnRITVisStorica = New System.Windows.Forms.Button()
        Me.grdRIElencoImmobiliTerreni = New System.Windows.Forms.DataGridView()
        Me.lblRINumeroImmobili = New System.Windows.Forms.Label()
        Me.grdRIElencoImmobiliFabbricati = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtRIFiltroIndicazioniSupplementari = New System.Windows.Forms.TextBox()
        Me.btnRIRiepilogoImmobiliTitolarita = New System.Windows.Forms.Button()
        Me.btnStampaGrigliaIntestatari = New System.Windows.Forms.Button()
        Me.lblRINumeroRisultati = New System.Windows.Forms.Label()
        Me.grdRIIntestatari = New System.Windows.Forms.DataGridView()
        Me.ctxMenuSoggettiCatasto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXSoggettiCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSoggettiGALLAREXCruscottoAccertamenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRICerca = New System.Windows.Forms.Button()
        Me.btnRISvuotaFiltri = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbRIFiltroTipoPersona = New System.Windows.Forms.ComboBox()
        Me.txtRIFiltroComuneNascitaSede = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRIFiltroCodFiscalePIVA = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRIFiltroDataNascita = New cntMaskedDateTimePicker()
        Me.txtRIFiltroNome = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRIFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tabpFabbricato = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnFabbricatiPlanimetrieEsporta = New System.Windows.Forms.Button()
        Me.lblRFPlanimetrieNumeroRisultati = New System.Windows.Forms.Label()
        Me.grdRFElencoPlanimetrie = New System.Windows.Forms.DataGridView()
        Me.ctxMenuFabbricatiTitolari = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXFabbricatiTitolariCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCruscottoFabbricatoTitolariCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblRFTitolaritaNumeroRisultati = New System.Windows.Forms.Label()
        Me.grdRFElencoTitolarita = New System.Windows.Forms.DataGridView()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbRFFiltroDatiMetriciTares = New System.Windows.Forms.ComboBox()
        Me.btnRFVisStorica = New System.Windows.Forms.Button()
        Me.cmbRFFiltroDocfa = New System.Windows.Forms.ComboBox()
        Me.cmbRFFiltroPlanimetria = New System.Windows.Forms.ComboBox()
        Me.txtRFFiltroAnnotazioni = New System.Windows.Forms.TextBox()
        Me.btnRFRiepilogoTitolarita = New System.Windows.Forms.Button()
        Me.btnStampaGrigliaFabbricato = New System.Windows.Forms.Button()
        Me.txtRFFiltroSubaltreno = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtRFFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRFFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdRFFabbricati = New System.Windows.Forms.DataGridView()
        Me.btnRFCerca = New System.Windows.Forms.Button()
        Me.btnRFScuotaFiltri = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbRFFiltroCategoria = New System.Windows.Forms.ComboBox()
        Me.txtRFFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtRFFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkRFFiltroUnitàAbitative = New System.Windows.Forms.CheckBox()
        Me.lblRFNumeroRisultati = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tabpTerreno = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnTerrenoPlanimetrieEsporta = New System.Windows.Forms.Button()
        Me.lblRTPlanimetrieNumeroRisultati = New System.Windows.Forms.Label()
        Me.grdRTElencoPlanimetrie = New System.Windows.Forms.DataGridView()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblRTTitolaritaNumeroRisultati = New System.Windows.Forms.Label()
        Me.grdRTElencoTitolarita = New System.Windows.Forms.DataGridView()
        Me.ctxMenuTerreniTitolari = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXTerreniTitolariCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCruscottoTerrenoTitolariCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnRTVisStorica = New System.Windows.Forms.Button()
        Me.cmbRTFiltroDocfa = New System.Windows.Forms.ComboBox()
        Me.cmbRTFiltroPlanimetria = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtRTFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtRTFiltroAnnotazioni = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnRTRiepilogoTitolarita = New System.Windows.Forms.Button()
        Me.btnStampaGrigliaTerreno = New System.Windows.Forms.Button()
        Me.txtRTFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRTFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtRTFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblRTNumeroRisultati = New System.Windows.Forms.Label()
        Me.grdRTTerreno = New System.Windows.Forms.DataGridView()
        Me.btnRTCerca = New System.Windows.Forms.Button()
        Me.btnRTSvuotaFiltri = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbRTFiltroQualita = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbFlussoFabbricati = New System.Windows.Forms.ComboBox()
        Me.cmbFlussoTerreni = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.lblDocfaConnesso = New System.Windows.Forms.Label()
        Me.lblDocfaNonConnesso = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblTaresConnesso = New System.Windows.Forms.Label()
        Me.lblTaresNonConnesso = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tabcntEsploraDati.SuspendLayout()
        Me.tabpIntestatario.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdRIElencoTitolarita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuSoggettiTitolariCatasto.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdRIElencoImmobiliTerreni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRIElencoImmobiliFabbricati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.grdRIIntestatari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuSoggettiCatasto.SuspendLayout()
        Me.tabpFabbricato.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRFElencoPlanimetrie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuFabbricatiTitolari.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdRFElencoTitolarita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.grdRFFabbricati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpTerreno.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdRTElencoPlanimetrie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdRTElencoTitolarita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuTerreniTitolari.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.grdRTTerreno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabcntEsploraDati
        '
        Me.tabcntEsploraDati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabcntEsploraDati.Controls.Add(Me.tabpIntestatario)
        Me.tabcntEsploraDati.Controls.Add(Me.tabpFabbricato)
        Me.tabcntEsploraDati.Controls.Add(Me.tabpTerreno)
        Me.tabcntEsploraDati.Location = New System.Drawing.Point(3, 34)
        Me.tabcntEsploraDati.Name = "tabcntEsploraDati"
        Me.tabcntEsploraDati.SelectedIndex = 0
        Me.tabcntEsploraDati.Size = New System.Drawing.Size(979, 623)
        Me.tabcntEsploraDati.TabIndex = 0
        '
        'tabpIntestatario
        '
        Me.tabpIntestatario.BackColor = System.Drawing.Color.White
        Me.tabpIntestatario.Controls.Add(Me.GroupBox5)
        Me.tabpIntestatario.Controls.Add(Me.GroupBox3)
        Me.tabpIntestatario.Controls.Add(Me.Panel1)
        Me.tabpIntestatario.Location = New System.Drawing.Point(4, 22)
        Me.tabpIntestatario.Name = "tabpIntestatario"
        Me.tabpIntestatario.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpIntestatario.Size = New System.Drawing.Size(971, 597)
        Me.tabpIntestatario.TabIndex = 0
        Me.tabpIntestatario.Text = "Ricerca intestatario                      "
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.lblRINumeroTitolarita)
        Me.GroupBox5.Controls.Add(Me.grdRIElencoTitolarita)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 468)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(962, 120)
        Me.GroupBox5.TabIndex = 12
        Me.GroupBox5.TabStop = False
        '
        'lblRINumeroTitolarita
        '
        Me.lblRINumeroTitolarita.AutoSize = True
        Me.lblRINumeroTitolarita.BackColor = System.Drawing.Color.White
        Me.lblRINumeroTitolarita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRINumeroTitolarita.Location = New System.Drawing.Point(157, 2)
        Me.lblRINumeroTitolarita.Name = "lblRINumeroTitolarita"
        Me.lblRINumeroTitolarita.Size = New System.Drawing.Size(318, 13)
        Me.lblRINumeroTitolarita.TabIndex = 31
        Me.lblRINumeroTitolarita.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        '
        'grdRIElencoTitolarita
        '
        Me.grdRIElencoTitolarita.AllowUserToAddRows = False
        Me.grdRIElencoTitolarita.AllowUserToDeleteRows = False
        Me.grdRIElencoTitolarita.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRIElencoTitolarita.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdRIElencoTitolarita.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRIElencoTitolarita.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRIElencoTitolarita.ContextMenuStrip = Me.ctxMenuSoggettiTitolariCatasto
        Me.grdRIElencoTitolarita.Location = New System.Drawing.Point(3, 19)
        Me.grdRIElencoTitolarita.MultiSelect = False
        Me.grdRIElencoTitolarita.Name = "grdRIElencoTitolarita"
        Me.grdRIElencoTitolarita.ReadOnly = True
        Me.grdRIElencoTitolarita.RowHeadersVisible = False
        Me.grdRIElencoTitolarita.RowTemplate.Height = 20
        Me.grdRIElencoTitolarita.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIElencoTitolarita.Size = New System.Drawing.Size(956, 95)
        Me.grdRIElencoTitolarita.TabIndex = 30
        '
        'ctxMenuSoggettiTitolariCatasto
        '
        Me.ctxMenuSoggettiTitolariCatasto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXSoggettiTitolariCatasto, Me.btnCruscottoSoggettiTitolariCatasto})
        Me.ctxMenuSoggettiTitolariCatasto.Name = "ctxSoggettiMenu"
        Me.ctxMenuSoggettiTitolariCatasto.Size = New System.Drawing.Size(367, 52)
        '
        'btnGALLAREXSoggettiTitolariCatasto
        '
        Me.btnGALLAREXSoggettiTitolariCatasto.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXSoggettiTitolariCatasto.Name = "btnGALLAREXSoggettiTitolariCatasto"
        Me.btnGALLAREXSoggettiTitolariCatasto.Size = New System.Drawing.Size(366, 24)
        Me.btnGALLAREXSoggettiTitolariCatasto.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'btnCruscottoSoggettiTitolariCatasto
        '
        Me.btnCruscottoSoggettiTitolariCatasto.Image = My.Resources.Resources.gallarex
        Me.btnCruscottoSoggettiTitolariCatasto.Name = "btnCruscottoSoggettiTitolariCatasto"
        Me.btnCruscottoSoggettiTitolariCatasto.Size = New System.Drawing.Size(366, 24)
        Me.btnCruscottoSoggettiTitolariCatasto.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(6, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(142, 15)
        Me.Label25.TabIndex = 29
        Me.Label25.Text = "ELENCO TITOLARITA"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnRIFVisStorica)
        Me.GroupBox3.Controls.Add(Me.btnRITVisStorica)
        Me.GroupBox3.Controls.Add(Me.grdRIElencoImmobiliTerreni)
        Me.GroupBox3.Controls.Add(Me.lblRINumeroImmobili)
        Me.GroupBox3.Controls.Add(Me.grdRIElencoImmobiliFabbricati)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 255)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(962, 212)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        '
        'btnRIFVisStorica
        '
        Me.btnRIFVisStorica.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRIFVisStorica.Location = New System.Drawing.Point(761, 99)
        Me.btnRIFVisStorica.Name = "btnRIFVisStorica"
        Me.btnRIFVisStorica.Size = New System.Drawing.Size(198, 19)
        Me.btnRIFVisStorica.TabIndex = 36
        Me.btnRIFVisStorica.Text = "VISUALIZZAZIONE STORICA"
        Me.btnRIFVisStorica.UseVisualStyleBackColor = True
        '
        'btnRITVisStorica
        '
        Me.btnRITVisStorica.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRITVisStorica.Location = New System.Drawing.Point(761, 193)
        Me.btnRITVisStorica.Name = "btnRITVisStorica"
        Me.btnRITVisStorica.Size = New System.Drawing.Size(198, 19)
        Me.btnRITVisStorica.TabIndex = 35
        Me.btnRITVisStorica.Text = "VISUALIZZAZIONE STORICA"
        Me.btnRITVisStorica.UseVisualStyleBackColor = True
        '
        'grdRIElencoImmobiliTerreni
        '
        Me.grdRIElencoImmobiliTerreni.AllowUserToAddRows = False
        Me.grdRIElencoImmobiliTerreni.AllowUserToDeleteRows = False
        Me.grdRIElencoImmobiliTerreni.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRIElencoImmobiliTerreni.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRIElencoImmobiliTerreni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRIElencoImmobiliTerreni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRIElencoImmobiliTerreni.Location = New System.Drawing.Point(3, 120)
        Me.grdRIElencoImmobiliTerreni.MultiSelect = False
        Me.grdRIElencoImmobiliTerreni.Name = "grdRIElencoImmobiliTerreni"
        Me.grdRIElencoImmobiliTerreni.ReadOnly = True
        Me.grdRIElencoImmobiliTerreni.RowHeadersVisible = False
        Me.grdRIElencoImmobiliTerreni.RowTemplate.Height = 20
        Me.grdRIElencoImmobiliTerreni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIElencoImmobiliTerreni.Size = New System.Drawing.Size(956, 73)
        Me.grdRIElencoImmobiliTerreni.TabIndex = 32
        '
        'lblRINumeroImmobili
        '
        Me.lblRINumeroImmobili.AutoSize = True
        Me.lblRINumeroImmobili.BackColor = System.Drawing.Color.White
        Me.lblRINumeroImmobili.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRINumeroImmobili.Location = New System.Drawing.Point(134, 2)
        Me.lblRINumeroImmobili.Name = "lblRINumeroImmobili"
        Me.lblRINumeroImmobili.Size = New System.Drawing.Size(333, 13)
        Me.lblRINumeroImmobili.TabIndex = 31
        Me.lblRINumeroImmobili.Text = "Doppio click sulla riga dell'intestatario per scaricare i dati"
        '
        'grdRIElencoImmobiliFabbricati
        '
        Me.grdRIElencoImmobiliFabbricati.AllowUserToAddRows = False
        Me.grdRIElencoImmobiliFabbricati.AllowUserToDeleteRows = False
        Me.grdRIElencoImmobiliFabbricati.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRIElencoImmobiliFabbricati.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdRIElencoImmobiliFabbricati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRIElencoImmobiliFabbricati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRIElencoImmobiliFabbricati.Location = New System.Drawing.Point(3, 15)
        Me.grdRIElencoImmobiliFabbricati.MultiSelect = False
        Me.grdRIElencoImmobiliFabbricati.Name = "grdRIElencoImmobiliFabbricati"
        Me.grdRIElencoImmobiliFabbricati.ReadOnly = True
        Me.grdRIElencoImmobiliFabbricati.RowHeadersVisible = False
        Me.grdRIElencoImmobiliFabbricati.RowTemplate.Height = 20
        Me.grdRIElencoImmobiliFabbricati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIElencoImmobiliFabbricati.Size = New System.Drawing.Size(956, 84)
        Me.grdRIElencoImmobiliFabbricati.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(129, 15)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "ELENCO IMMOBILI"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.SeaGreen
        Me.Label13.Location = New System.Drawing.Point(473, 107)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "TERRENI"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.SeaGreen
        Me.Label11.Location = New System.Drawing.Point(473, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "FABBRICATI"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtRIFiltroIndicazioniSupplementari)
        Me.Panel1.Controls.Add(Me.btnRIRiepilogoImmobiliTitolarita)
        Me.Panel1.Controls.Add(Me.btnStampaGrigliaIntestatari)
        Me.Panel1.Controls.Add(Me.lblRINumeroRisultati)
        Me.Panel1.Controls.Add(Me.grdRIIntestatari)
        Me.Panel1.Controls.Add(Me.btnRICerca)
        Me.Panel1.Controls.Add(Me.btnRISvuotaFiltri)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cmbRIFiltroTipoPersona)
        Me.Panel1.Controls.Add(Me.txtRIFiltroComuneNascitaSede)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtRIFiltroCodFiscalePIVA)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtRIFiltroDataNascita)
        Me.Panel1.Controls.Add(Me.txtRIFiltroNome)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtRIFiltroDenominazione)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Location = New System.Drawing.Point(4, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(962, 247)
        Me.Panel1.TabIndex = 0
        '
        'txtRIFiltroIndicazioniSupplementari
        '
        Me.txtRIFiltroIndicazioniSupplementari.Location = New System.Drawing.Point(439, 63)
        Me.txtRIFiltroIndicazioniSupplementari.Name = "txtRIFiltroIndicazioniSupplementari"
        Me.txtRIFiltroIndicazioniSupplementari.Size = New System.Drawing.Size(230, 20)
        Me.txtRIFiltroIndicazioniSupplementari.TabIndex = 32
        '
        'btnRIRiepilogoImmobiliTitolarita
        '
        Me.btnRIRiepilogoImmobiliTitolarita.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRIRiepilogoImmobiliTitolarita.Location = New System.Drawing.Point(714, 67)
        Me.btnRIRiepilogoImmobiliTitolarita.Name = "btnRIRiepilogoImmobiliTitolarita"
        Me.btnRIRiepilogoImmobiliTitolarita.Size = New System.Drawing.Size(198, 32)
        Me.btnRIRiepilogoImmobiliTitolarita.TabIndex = 30
        Me.btnRIRiepilogoImmobiliTitolarita.Text = "RIEPILOGO IMMOBILI/TITOLARITA'"
        Me.btnRIRiepilogoImmobiliTitolarita.UseVisualStyleBackColor = True
        '
        'btnStampaGrigliaIntestatari
        '
        Me.btnStampaGrigliaIntestatari.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGrigliaIntestatari.Image = My.Resources.Resources.Print_32
        Me.btnStampaGrigliaIntestatari.Location = New System.Drawing.Point(911, 67)
        Me.btnStampaGrigliaIntestatari.Name = "btnStampaGrigliaIntestatari"
        Me.btnStampaGrigliaIntestatari.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaGrigliaIntestatari.TabIndex = 29
        Me.btnStampaGrigliaIntestatari.UseVisualStyleBackColor = True
        '
        'lblRINumeroRisultati
        '
        Me.lblRINumeroRisultati.AutoSize = True
        Me.lblRINumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRINumeroRisultati.Location = New System.Drawing.Point(83, 86)
        Me.lblRINumeroRisultati.Name = "lblRINumeroRisultati"
        Me.lblRINumeroRisultati.Size = New System.Drawing.Size(131, 13)
        Me.lblRINumeroRisultati.TabIndex = 28
        Me.lblRINumeroRisultati.Text = "0 elementi visualizzati"
        '
        'grdRIIntestatari
        '
        Me.grdRIIntestatari.AllowUserToAddRows = False
        Me.grdRIIntestatari.AllowUserToDeleteRows = False
        Me.grdRIIntestatari.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRIIntestatari.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdRIIntestatari.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRIIntestatari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRIIntestatari.ContextMenuStrip = Me.ctxMenuSoggettiCatasto
        Me.grdRIIntestatari.Location = New System.Drawing.Point(5, 99)
        Me.grdRIIntestatari.MultiSelect = False
        Me.grdRIIntestatari.Name = "grdRIIntestatari"
        Me.grdRIIntestatari.ReadOnly = True
        Me.grdRIIntestatari.RowHeadersVisible = False
        Me.grdRIIntestatari.RowTemplate.Height = 20
        Me.grdRIIntestatari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIIntestatari.Size = New System.Drawing.Size(951, 143)
        Me.grdRIIntestatari.TabIndex = 26
        '
        'ctxMenuSoggettiCatasto
        '
        Me.ctxMenuSoggettiCatasto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXSoggettiCatasto, Me.btnSoggettiGALLAREXCruscottoAccertamenti})
        Me.ctxMenuSoggettiCatasto.Name = "ctxSoggettiMenu"
        Me.ctxMenuSoggettiCatasto.Size = New System.Drawing.Size(367, 52)
        '
        'btnGALLAREXSoggettiCatasto
        '
        Me.btnGALLAREXSoggettiCatasto.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXSoggettiCatasto.Name = "btnGALLAREXSoggettiCatasto"
        Me.btnGALLAREXSoggettiCatasto.Size = New System.Drawing.Size(366, 24)
        Me.btnGALLAREXSoggettiCatasto.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'btnSoggettiGALLAREXCruscottoAccertamenti
        '
        Me.btnSoggettiGALLAREXCruscottoAccertamenti.Image = My.Resources.Resources.gallarex
        Me.btnSoggettiGALLAREXCruscottoAccertamenti.Name = "btnSoggettiGALLAREXCruscottoAccertamenti"
        Me.btnSoggettiGALLAREXCruscottoAccertamenti.Size = New System.Drawing.Size(366, 24)
        Me.btnSoggettiGALLAREXCruscottoAccertamenti.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'btnRICerca
        '
        Me.btnRICerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRICerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRICerca.Location = New System.Drawing.Point(817, 27)
        Me.btnRICerca.Name = "btnRICerca"
        Me.btnRICerca.Size = New System.Drawing.Size(100, 35)
        Me.btnRICerca.TabIndex = 16
        Me.btnRICerca.Text = "CERCA"
        Me.btnRICerca.UseVisualStyleBackColor = True
        '
        'btnRISvuotaFiltri
        '
        Me.btnRISvuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRISvuotaFiltri.BackgroundImage = My.Resources.Resources.erase1
        Me.btnRISvuotaFiltri.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRISvuotaFiltri.Location = New System.Drawing.Point(916, 27)
        Me.btnRISvuotaFiltri.Name = "btnRISvuotaFiltri"
        Me.btnRISvuotaFiltri.Size = New System.Drawing.Size(40, 35)
        Me.btnRISvuotaFiltri.TabIndex = 15
        Me.btnRISvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(617, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Tipo persona"
        '
        'cmbRIFiltroTipoPersona
        '
        Me.cmbRIFiltroTipoPersona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRIFiltroTipoPersona.FormattingEnabled = True
        Me.cmbRIFiltroTipoPersona.Items.AddRange(New Object() {"", "Persona fisica", "Persona giuridica"})
        Me.cmbRIFiltroTipoPersona.Location = New System.Drawing.Point(620, 29)
        Me.cmbRIFiltroTipoPersona.Name = "cmbRIFiltroTipoPersona"
        Me.cmbRIFiltroTipoPersona.Size = New System.Drawing.Size(181, 21)
        Me.cmbRIFiltroTipoPersona.TabIndex = 11
        '
        'txtRIFiltroComuneNascitaSede
        '
        Me.txtRIFiltroComuneNascitaSede.Location = New System.Drawing.Point(177, 63)
        Me.txtRIFiltroComuneNascitaSede.Name = "txtRIFiltroComuneNascitaSede"
        Me.txtRIFiltroComuneNascitaSede.Size = New System.Drawing.Size(157, 20)
        Me.txtRIFiltroComuneNascitaSede.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(174, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Comune nascita / Sede"
        '
        'txtRIFiltroCodFiscalePIVA
        '
        Me.txtRIFiltroCodFiscalePIVA.Location = New System.Drawing.Point(5, 29)
        Me.txtRIFiltroCodFiscalePIVA.Name = "txtRIFiltroCodFiscalePIVA"
        Me.txtRIFiltroCodFiscalePIVA.Size = New System.Drawing.Size(157, 20)
        Me.txtRIFiltroCodFiscalePIVA.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Cod.Fiscale/P.Iva"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Data nascita"
        '
        'txtRIFiltroDataNascita
        '
        Me.txtRIFiltroDataNascita.Location = New System.Drawing.Point(-1, 60)
        Me.txtRIFiltroDataNascita.Name = "txtRIFiltroDataNascita"
        Me.txtRIFiltroDataNascita.Size = New System.Drawing.Size(119, 27)
        Me.txtRIFiltroDataNascita.TabIndex = 5
        '
        'txtRIFiltroNome
        '
        Me.txtRIFiltroNome.Location = New System.Drawing.Point(439, 29)
        Me.txtRIFiltroNome.Name = "txtRIFiltroNome"
        Me.txtRIFiltroNome.Size = New System.Drawing.Size(157, 20)
        Me.txtRIFiltroNome.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(436, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nome"
        '
        'txtRIFiltroDenominazione
        '
        Me.txtRIFiltroDenominazione.Location = New System.Drawing.Point(177, 29)
        Me.txtRIFiltroDenominazione.Name = "txtRIFiltroDenominazione"
        Me.txtRIFiltroDenominazione.Size = New System.Drawing.Size(237, 20)
        Me.txtRIFiltroDenominazione.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(174, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Cognome o Denominazione"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(2, -1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FILTRI"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(2, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 15)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "RISULTATI"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(436, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(150, 13)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Indicazioni supplementari"
        '
        'tabpFabbricato
        '
        Me.tabpFabbricato.Controls.Add(Me.GroupBox2)
        Me.tabpFabbricato.Controls.Add(Me.GroupBox1)
        Me.tabpFabbricato.Controls.Add(Me.Panel2)
        Me.tabpFabbricato.Location = New System.Drawing.Point(4, 22)
        Me.tabpFabbricato.Name = "tabpFabbricato"
        Me.tabpFabbricato.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpFabbricato.Size = New System.Drawing.Size(971, 597)
        Me.tabpFabbricato.TabIndex = 1
        Me.tabpFabbricato.Text = "Ricerca fabbricato                        "
        Me.tabpFabbricato.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnFabbricatiPlanimetrieEsporta)
        Me.GroupBox2.Controls.Add(Me.lblRFPlanimetrieNumeroRisultati)
        Me.GroupBox2.Controls.Add(Me.grdRFElencoPlanimetrie)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 508)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(962, 89)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'btnFabbricatiPlanimetrieEsporta
        '
        Me.btnFabbricatiPlanimetrieEsporta.Font = New System.Drawing.Font("Verdana", 5.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFabbricatiPlanimetrieEsporta.Location = New System.Drawing.Point(931, 9)
        Me.btnFabbricatiPlanimetrieEsporta.Name = "btnFabbricatiPlanimetrieEsporta"
        Me.btnFabbricatiPlanimetrieEsporta.Size = New System.Drawing.Size(26, 78)
        Me.btnFabbricatiPlanimetrieEsporta.TabIndex = 32
        Me.btnFabbricatiPlanimetrieEsporta.Text = "E" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "S" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "P" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "O" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "R" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A"
        Me.btnFabbricatiPlanimetrieEsporta.UseVisualStyleBackColor = True
        '
        'lblRFPlanimetrieNumeroRisultati
        '
        Me.lblRFPlanimetrieNumeroRisultati.AutoSize = True
        Me.lblRFPlanimetrieNumeroRisultati.BackColor = System.Drawing.Color.White
        Me.lblRFPlanimetrieNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRFPlanimetrieNumeroRisultati.Location = New System.Drawing.Point(167, 2)
        Me.lblRFPlanimetrieNumeroRisultati.Name = "lblRFPlanimetrieNumeroRisultati"
        Me.lblRFPlanimetrieNumeroRisultati.Size = New System.Drawing.Size(318, 13)
        Me.lblRFPlanimetrieNumeroRisultati.TabIndex = 31
        Me.lblRFPlanimetrieNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        '
        'grdRFElencoPlanimetrie
        '
        Me.grdRFElencoPlanimetrie.AllowUserToAddRows = False
        Me.grdRFElencoPlanimetrie.AllowUserToDeleteRows = False
        Me.grdRFElencoPlanimetrie.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRFElencoPlanimetrie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.grdRFElencoPlanimetrie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRFElencoPlanimetrie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRFElencoPlanimetrie.ContextMenuStrip = Me.ctxMenuFabbricatiTitolari
        Me.grdRFElencoPlanimetrie.Location = New System.Drawing.Point(3, 15)
        Me.grdRFElencoPlanimetrie.MultiSelect = False
        Me.grdRFElencoPlanimetrie.Name = "grdRFElencoPlanimetrie"
        Me.grdRFElencoPlanimetrie.ReadOnly = True
        Me.grdRFElencoPlanimetrie.RowHeadersVisible = False
        Me.grdRFElencoPlanimetrie.RowTemplate.Height = 20
        Me.grdRFElencoPlanimetrie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRFElencoPlanimetrie.Size = New System.Drawing.Size(928, 71)
        Me.grdRFElencoPlanimetrie.TabIndex = 30
        '
        'ctxMenuFabbricatiTitolari
        '
        Me.ctxMenuFabbricatiTitolari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXFabbricatiTitolariCatasto, Me.btnCruscottoFabbricatoTitolariCatasto})
        Me.ctxMenuFabbricatiTitolari.Name = "ctxSoggettiMenu"
        Me.ctxMenuFabbricatiTitolari.Size = New System.Drawing.Size(367, 52)
        '
        'btnGALLAREXFabbricatiTitolariCatasto
        '
        Me.btnGALLAREXFabbricatiTitolariCatasto.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXFabbricatiTitolariCatasto.Name = "btnGALLAREXFabbricatiTitolariCatasto"
        Me.btnGALLAREXFabbricatiTitolariCatasto.Size = New System.Drawing.Size(366, 24)
        Me.btnGALLAREXFabbricatiTitolariCatasto.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'btnCruscottoFabbricatoTitolariCatasto
        '
        Me.btnCruscottoFabbricatoTitolariCatasto.Image = My.Resources.Resources.gallarex
        Me.btnCruscottoFabbricatoTitolariCatasto.Name = "btnCruscottoFabbricatoTitolariCatasto"
        Me.btnCruscottoFabbricatoTitolariCatasto.Size = New System.Drawing.Size(366, 24)
        Me.btnCruscottoFabbricatoTitolariCatasto.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.Location = New System.Drawing.Point(6, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(157, 15)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "ELENCO PLANIMETRIE"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblRFTitolaritaNumeroRisultati)
        Me.GroupBox1.Controls.Add(Me.grdRFElencoTitolarita)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 345)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(962, 162)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'lblRFTitolaritaNumeroRisultati
        '
        Me.lblRFTitolaritaNumeroRisultati.AutoSize = True
        Me.lblRFTitolaritaNumeroRisultati.BackColor = System.Drawing.Color.White
        Me.lblRFTitolaritaNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRFTitolaritaNumeroRisultati.Location = New System.Drawing.Point(157, 2)
        Me.lblRFTitolaritaNumeroRisultati.Name = "lblRFTitolaritaNumeroRisultati"
        Me.lblRFTitolaritaNumeroRisultati.Size = New System.Drawing.Size(318, 13)
        Me.lblRFTitolaritaNumeroRisultati.TabIndex = 31
        Me.lblRFTitolaritaNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        '
        'grdRFElencoTitolarita
        '
        Me.grdRFElencoTitolarita.AllowUserToAddRows = False
        Me.grdRFElencoTitolarita.AllowUserToDeleteRows = False
        Me.grdRFElencoTitolarita.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRFElencoTitolarita.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.grdRFElencoTitolarita.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRFElencoTitolarita.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRFElencoTitolarita.ContextMenuStrip = Me.ctxMenuFabbricatiTitolari
        Me.grdRFElencoTitolarita.Location = New System.Drawing.Point(3, 19)
        Me.grdRFElencoTitolarita.MultiSelect = False
        Me.grdRFElencoTitolarita.Name = "grdRFElencoTitolarita"
        Me.grdRFElencoTitolarita.ReadOnly = True
        Me.grdRFElencoTitolarita.RowHeadersVisible = False
        Me.grdRFElencoTitolarita.RowTemplate.Height = 20
        Me.grdRFElencoTitolarita.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRFElencoTitolarita.Size = New System.Drawing.Size(956, 137)
        Me.grdRFElencoTitolarita.TabIndex = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Location = New System.Drawing.Point(6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(142, 15)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "ELENCO TITOLARITA"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.cmbRFFiltroDatiMetriciTares)
        Me.Panel2.Controls.Add(Me.btnRFVisStorica)
        Me.Panel2.Controls.Add(Me.cmbRFFiltroDocfa)
        Me.Panel2.Controls.Add(Me.cmbRFFiltroPlanimetria)
        Me.Panel2.Controls.Add(Me.txtRFFiltroAnnotazioni)
        Me.Panel2.Controls.Add(Me.btnRFRiepilogoTitolarita)
        Me.Panel2.Controls.Add(Me.btnStampaGrigliaFabbricato)
        Me.Panel2.Controls.Add(Me.txtRFFiltroSubaltreno)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtRFFiltroNumero)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.txtRFFiltroFoglio)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.grdRFFabbricati)
        Me.Panel2.Controls.Add(Me.btnRFCerca)
        Me.Panel2.Controls.Add(Me.btnRFScuotaFiltri)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.cmbRFFiltroCategoria)
        Me.Panel2.Controls.Add(Me.txtRFFiltroSezione)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.txtRFFiltroIndirizzo)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.chkRFFiltroUnitàAbitative)
        Me.Panel2.Controls.Add(Me.lblRFNumeroRisultati)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Location = New System.Drawing.Point(4, 7)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(962, 338)
        Me.Panel2.TabIndex = 4
        '
        'cmbRFFiltroDatiMetriciTares
        '
        Me.cmbRFFiltroDatiMetriciTares.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRFFiltroDatiMetriciTares.FormattingEnabled = True
        Me.cmbRFFiltroDatiMetriciTares.Location = New System.Drawing.Point(531, 58)
        Me.cmbRFFiltroDatiMetriciTares.Name = "cmbRFFiltroDatiMetriciTares"
        Me.cmbRFFiltroDatiMetriciTares.Size = New System.Drawing.Size(119, 21)
        Me.cmbRFFiltroDatiMetriciTares.TabIndex = 46
        '
        'btnRFVisStorica
        '
        Me.btnRFVisStorica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRFVisStorica.Location = New System.Drawing.Point(758, 317)
        Me.btnRFVisStorica.Name = "btnRFVisStorica"
        Me.btnRFVisStorica.Size = New System.Drawing.Size(198, 19)
        Me.btnRFVisStorica.TabIndex = 45
        Me.btnRFVisStorica.Text = "VISUALIZZAZIONE STORICA"
        Me.btnRFVisStorica.UseVisualStyleBackColor = True
        '
        'cmbRFFiltroDocfa
        '
        Me.cmbRFFiltroDocfa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRFFiltroDocfa.FormattingEnabled = True
        Me.cmbRFFiltroDocfa.Location = New System.Drawing.Point(263, 57)
        Me.cmbRFFiltroDocfa.Name = "cmbRFFiltroDocfa"
        Me.cmbRFFiltroDocfa.Size = New System.Drawing.Size(119, 21)
        Me.cmbRFFiltroDocfa.TabIndex = 43
        '
        'cmbRFFiltroPlanimetria
        '
        Me.cmbRFFiltroPlanimetria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRFFiltroPlanimetria.FormattingEnabled = True
        Me.cmbRFFiltroPlanimetria.Location = New System.Drawing.Point(397, 58)
        Me.cmbRFFiltroPlanimetria.Name = "cmbRFFiltroPlanimetria"
        Me.cmbRFFiltroPlanimetria.Size = New System.Drawing.Size(119, 21)
        Me.cmbRFFiltroPlanimetria.TabIndex = 41
        '
        'txtRFFiltroAnnotazioni
        '
        Me.txtRFFiltroAnnotazioni.Location = New System.Drawing.Point(5, 57)
        Me.txtRFFiltroAnnotazioni.Name = "txtRFFiltroAnnotazioni"
        Me.txtRFFiltroAnnotazioni.Size = New System.Drawing.Size(230, 20)
        Me.txtRFFiltroAnnotazioni.TabIndex = 39
        '
        'btnRFRiepilogoTitolarita
        '
        Me.btnRFRiepilogoTitolarita.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRFRiepilogoTitolarita.Location = New System.Drawing.Point(714, 58)
        Me.btnRFRiepilogoTitolarita.Name = "btnRFRiepilogoTitolarita"
        Me.btnRFRiepilogoTitolarita.Size = New System.Drawing.Size(198, 32)
        Me.btnRFRiepilogoTitolarita.TabIndex = 37
        Me.btnRFRiepilogoTitolarita.Text = "STAMPA VISURA CATASTALE"
        Me.btnRFRiepilogoTitolarita.UseVisualStyleBackColor = True
        Me.btnRFRiepilogoTitolarita.Visible = False
        '
        'btnStampaGrigliaFabbricato
        '
        Me.btnStampaGrigliaFabbricato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGrigliaFabbricato.Image = My.Resources.Resources.Print_32
        Me.btnStampaGrigliaFabbricato.Location = New System.Drawing.Point(911, 58)
        Me.btnStampaGrigliaFabbricato.Name = "btnStampaGrigliaFabbricato"
        Me.btnStampaGrigliaFabbricato.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaGrigliaFabbricato.TabIndex = 36
        Me.btnStampaGrigliaFabbricato.UseVisualStyleBackColor = True
        '
        'txtRFFiltroSubaltreno
        '
        Me.txtRFFiltroSubaltreno.Location = New System.Drawing.Point(227, 25)
        Me.txtRFFiltroSubaltreno.Name = "txtRFFiltroSubaltreno"
        Me.txtRFFiltroSubaltreno.Size = New System.Drawing.Size(59, 20)
        Me.txtRFFiltroSubaltreno.TabIndex = 34
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(224, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 13)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Subalterno"
        '
        'txtRFFiltroNumero
        '
        Me.txtRFFiltroNumero.Location = New System.Drawing.Point(150, 25)
        Me.txtRFFiltroNumero.Name = "txtRFFiltroNumero"
        Me.txtRFFiltroNumero.Size = New System.Drawing.Size(59, 20)
        Me.txtRFFiltroNumero.TabIndex = 32
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(147, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Numero"
        '
        'txtRFFiltroFoglio
        '
        Me.txtRFFiltroFoglio.Location = New System.Drawing.Point(77, 25)
        Me.txtRFFiltroFoglio.Name = "txtRFFiltroFoglio"
        Me.txtRFFiltroFoglio.Size = New System.Drawing.Size(59, 20)
        Me.txtRFFiltroFoglio.TabIndex = 30
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(74, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Foglio"
        '
        'grdRFFabbricati
        '
        Me.grdRFFabbricati.AllowUserToAddRows = False
        Me.grdRFFabbricati.AllowUserToDeleteRows = False
        Me.grdRFFabbricati.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRFFabbricati.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdRFFabbricati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRFFabbricati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRFFabbricati.Location = New System.Drawing.Point(5, 90)
        Me.grdRFFabbricati.MultiSelect = False
        Me.grdRFFabbricati.Name = "grdRFFabbricati"
        Me.grdRFFabbricati.ReadOnly = True
        Me.grdRFFabbricati.RowHeadersVisible = False
        Me.grdRFFabbricati.RowTemplate.Height = 20
        Me.grdRFFabbricati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRFFabbricati.Size = New System.Drawing.Size(951, 227)
        Me.grdRFFabbricati.TabIndex = 26
        '
        'btnRFCerca
        '
        Me.btnRFCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRFCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRFCerca.Location = New System.Drawing.Point(817, 15)
        Me.btnRFCerca.Name = "btnRFCerca"
        Me.btnRFCerca.Size = New System.Drawing.Size(100, 35)
        Me.btnRFCerca.TabIndex = 16
        Me.btnRFCerca.Text = "CERCA"
        Me.btnRFCerca.UseVisualStyleBackColor = True
        '
        'btnRFScuotaFiltri
        '
        Me.btnRFScuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRFScuotaFiltri.BackgroundImage = My.Resources.Resources.erase1
        Me.btnRFScuotaFiltri.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRFScuotaFiltri.Location = New System.Drawing.Point(916, 15)
        Me.btnRFScuotaFiltri.Name = "btnRFScuotaFiltri"
        Me.btnRFScuotaFiltri.Size = New System.Drawing.Size(40, 35)
        Me.btnRFScuotaFiltri.TabIndex = 15
        Me.btnRFScuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(508, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Categoria"
        '
        'cmbRFFiltroCategoria
        '
        Me.cmbRFFiltroCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRFFiltroCategoria.FormattingEnabled = True
        Me.cmbRFFiltroCategoria.Items.AddRange(New Object() {"", "Persona fisica", "Persona giuridica"})
        Me.cmbRFFiltroCategoria.Location = New System.Drawing.Point(511, 25)
        Me.cmbRFFiltroCategoria.Name = "cmbRFFiltroCategoria"
        Me.cmbRFFiltroCategoria.Size = New System.Drawing.Size(300, 21)
        Me.cmbRFFiltroCategoria.TabIndex = 11
        '
        'txtRFFiltroSezione
        '
        Me.txtRFFiltroSezione.Location = New System.Drawing.Point(5, 25)
        Me.txtRFFiltroSezione.Name = "txtRFFiltroSezione"
        Me.txtRFFiltroSezione.Size = New System.Drawing.Size(59, 20)
        Me.txtRFFiltroSezione.TabIndex = 8
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(2, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "Sezione"
        '
        'txtRFFiltroIndirizzo
        '
        Me.txtRFFiltroIndirizzo.Location = New System.Drawing.Point(305, 25)
        Me.txtRFFiltroIndirizzo.Name = "txtRFFiltroIndirizzo"
        Me.txtRFFiltroIndirizzo.Size = New System.Drawing.Size(194, 20)
        Me.txtRFFiltroIndirizzo.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(302, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(54, 13)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Indirizzo"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(2, -1)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(49, 15)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "FILTRI"
        '
        'chkRFFiltroUnitàAbitative
        '
        Me.chkRFFiltroUnitàAbitative.AutoSize = True
        Me.chkRFFiltroUnitàAbitative.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRFFiltroUnitàAbitative.Location = New System.Drawing.Point(575, 8)
        Me.chkRFFiltroUnitàAbitative.Name = "chkRFFiltroUnitàAbitative"
        Me.chkRFFiltroUnitàAbitative.Size = New System.Drawing.Size(200, 17)
        Me.chkRFFiltroUnitàAbitative.TabIndex = 35
        Me.chkRFFiltroUnitàAbitative.Text = "Unità abitative (Cat. A - Escluso A10)"
        Me.chkRFFiltroUnitàAbitative.UseVisualStyleBackColor = True
        '
        'lblRFNumeroRisultati
        '
        Me.lblRFNumeroRisultati.AutoSize = True
        Me.lblRFNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRFNumeroRisultati.Location = New System.Drawing.Point(83, 78)
        Me.lblRFNumeroRisultati.Name = "lblRFNumeroRisultati"
        Me.lblRFNumeroRisultati.Size = New System.Drawing.Size(131, 13)
        Me.lblRFNumeroRisultati.TabIndex = 28
        Me.lblRFNumeroRisultati.Text = "0 elementi visualizzati"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(2, 76)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 15)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "RISULTATI"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(2, 45)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(73, 13)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "Annotazioni"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(394, 46)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(69, 13)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "Planimetria"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(260, 45)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 13)
        Me.Label38.TabIndex = 44
        Me.Label38.Text = "DOCFA"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(528, 46)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(107, 13)
        Me.Label42.TabIndex = 47
        Me.Label42.Text = "Dati metrici Tares"
        '
        'tabpTerreno
        '
        Me.tabpTerreno.Controls.Add(Me.GroupBox6)
        Me.tabpTerreno.Controls.Add(Me.GroupBox4)
        Me.tabpTerreno.Controls.Add(Me.Panel3)
        Me.tabpTerreno.Location = New System.Drawing.Point(4, 22)
        Me.tabpTerreno.Name = "tabpTerreno"
        Me.tabpTerreno.Size = New System.Drawing.Size(971, 597)
        Me.tabpTerreno.TabIndex = 2
        Me.tabpTerreno.Text = "Ricerca terreno                              "
        Me.tabpTerreno.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.btnTerrenoPlanimetrieEsporta)
        Me.GroupBox6.Controls.Add(Me.lblRTPlanimetrieNumeroRisultati)
        Me.GroupBox6.Controls.Add(Me.grdRTElencoPlanimetrie)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 508)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(962, 86)
        Me.GroupBox6.TabIndex = 16
        Me.GroupBox6.TabStop = False
        '
        'btnTerrenoPlanimetrieEsporta
        '
        Me.btnTerrenoPlanimetrieEsporta.Font = New System.Drawing.Font("Verdana", 5.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTerrenoPlanimetrieEsporta.Location = New System.Drawing.Point(931, 8)
        Me.btnTerrenoPlanimetrieEsporta.Name = "btnTerrenoPlanimetrieEsporta"
        Me.btnTerrenoPlanimetrieEsporta.Size = New System.Drawing.Size(26, 79)
        Me.btnTerrenoPlanimetrieEsporta.TabIndex = 33
        Me.btnTerrenoPlanimetrieEsporta.Text = "E" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "S" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "P" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "O" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "R" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A"
        Me.btnTerrenoPlanimetrieEsporta.UseVisualStyleBackColor = True
        '
        'lblRTPlanimetrieNumeroRisultati
        '
        Me.lblRTPlanimetrieNumeroRisultati.AutoSize = True
        Me.lblRTPlanimetrieNumeroRisultati.BackColor = System.Drawing.Color.White
        Me.lblRTPlanimetrieNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRTPlanimetrieNumeroRisultati.Location = New System.Drawing.Point(167, 2)
        Me.lblRTPlanimetrieNumeroRisultati.Name = "lblRTPlanimetrieNumeroRisultati"
        Me.lblRTPlanimetrieNumeroRisultati.Size = New System.Drawing.Size(318, 13)
        Me.lblRTPlanimetrieNumeroRisultati.TabIndex = 31
        Me.lblRTPlanimetrieNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        '
        'grdRTElencoPlanimetrie
        '
        Me.grdRTElencoPlanimetrie.AllowUserToAddRows = False
        Me.grdRTElencoPlanimetrie.AllowUserToDeleteRows = False
        Me.grdRTElencoPlanimetrie.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRTElencoPlanimetrie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdRTElencoPlanimetrie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRTElencoPlanimetrie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRTElencoPlanimetrie.ContextMenuStrip = Me.ctxMenuFabbricatiTitolari
        Me.grdRTElencoPlanimetrie.Location = New System.Drawing.Point(3, 15)
        Me.grdRTElencoPlanimetrie.MultiSelect = False
        Me.grdRTElencoPlanimetrie.Name = "grdRTElencoPlanimetrie"
        Me.grdRTElencoPlanimetrie.ReadOnly = True
        Me.grdRTElencoPlanimetrie.RowHeadersVisible = False
        Me.grdRTElencoPlanimetrie.RowTemplate.Height = 20
        Me.grdRTElencoPlanimetrie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRTElencoPlanimetrie.Size = New System.Drawing.Size(928, 71)
        Me.grdRTElencoPlanimetrie.TabIndex = 30
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(6, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(157, 15)
        Me.Label36.TabIndex = 29
        Me.Label36.Text = "ELENCO PLANIMETRIE"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.lblRTTitolaritaNumeroRisultati)
        Me.GroupBox4.Controls.Add(Me.grdRTElencoTitolarita)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 346)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(962, 161)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        '
        'lblRTTitolaritaNumeroRisultati
        '
        Me.lblRTTitolaritaNumeroRisultati.AutoSize = True
        Me.lblRTTitolaritaNumeroRisultati.BackColor = System.Drawing.Color.White
        Me.lblRTTitolaritaNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRTTitolaritaNumeroRisultati.Location = New System.Drawing.Point(157, 2)
        Me.lblRTTitolaritaNumeroRisultati.Name = "lblRTTitolaritaNumeroRisultati"
        Me.lblRTTitolaritaNumeroRisultati.Size = New System.Drawing.Size(318, 13)
        Me.lblRTTitolaritaNumeroRisultati.TabIndex = 31
        Me.lblRTTitolaritaNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        '
        'grdRTElencoTitolarita
        '
        Me.grdRTElencoTitolarita.AllowUserToAddRows = False
        Me.grdRTElencoTitolarita.AllowUserToDeleteRows = False
        Me.grdRTElencoTitolarita.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRTElencoTitolarita.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdRTElencoTitolarita.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRTElencoTitolarita.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRTElencoTitolarita.ContextMenuStrip = Me.ctxMenuTerreniTitolari
        Me.grdRTElencoTitolarita.Location = New System.Drawing.Point(3, 19)
        Me.grdRTElencoTitolarita.MultiSelect = False
        Me.grdRTElencoTitolarita.Name = "grdRTElencoTitolarita"
        Me.grdRTElencoTitolarita.ReadOnly = True
        Me.grdRTElencoTitolarita.RowHeadersVisible = False
        Me.grdRTElencoTitolarita.RowTemplate.Height = 20
        Me.grdRTElencoTitolarita.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRTElencoTitolarita.Size = New System.Drawing.Size(956, 136)
        Me.grdRTElencoTitolarita.TabIndex = 30
        '
        'ctxMenuTerreniTitolari
        '
        Me.ctxMenuTerreniTitolari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXTerreniTitolariCatasto, Me.btnCruscottoTerrenoTitolariCatasto})
        Me.ctxMenuTerreniTitolari.Name = "ctxSoggettiMenu"
        Me.ctxMenuTerreniTitolari.Size = New System.Drawing.Size(367, 52)
        '
        'btnGALLAREXTerreniTitolariCatasto
        '
        Me.btnGALLAREXTerreniTitolariCatasto.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXTerreniTitolariCatasto.Name = "btnGALLAREXTerreniTitolariCatasto"
        Me.btnGALLAREXTerreniTitolariCatasto.Size = New System.Drawing.Size(366, 24)
        Me.btnGALLAREXTerreniTitolariCatasto.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'btnCruscottoTerrenoTitolariCatasto
        '
        Me.btnCruscottoTerrenoTitolariCatasto.Image = My.Resources.Resources.gallarex
        Me.btnCruscottoTerrenoTitolariCatasto.Name = "btnCruscottoTerrenoTitolariCatasto"
        Me.btnCruscottoTerrenoTitolariCatasto.Size = New System.Drawing.Size(366, 24)
        Me.btnCruscottoTerrenoTitolariCatasto.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.Location = New System.Drawing.Point(6, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(142, 15)
        Me.Label30.TabIndex = 29
        Me.Label30.Text = "ELENCO TITOLARITA"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnRTVisStorica)
        Me.Panel3.Controls.Add(Me.cmbRTFiltroDocfa)
        Me.Panel3.Controls.Add(Me.cmbRTFiltroPlanimetria)
        Me.Panel3.Controls.Add(Me.Label39)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.txtRTFiltroSezione)
        Me.Panel3.Controls.Add(Me.Label29)
        Me.Panel3.Controls.Add(Me.txtRTFiltroAnnotazioni)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.btnRTRiepilogoTitolarita)
        Me.Panel3.Controls.Add(Me.btnStampaGrigliaTerreno)
        Me.Panel3.Controls.Add(Me.txtRTFiltroSubalterno)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.txtRTFiltroNumero)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.txtRTFiltroFoglio)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.lblRTNumeroRisultati)
        Me.Panel3.Controls.Add(Me.grdRTTerreno)
        Me.Panel3.Controls.Add(Me.btnRTCerca)
        Me.Panel3.Controls.Add(Me.btnRTSvuotaFiltri)
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.cmbRTFiltroQualita)
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Location = New System.Drawing.Point(4, 7)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(962, 338)
        Me.Panel3.TabIndex = 5
        '
        'btnRTVisStorica
        '
        Me.btnRTVisStorica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRTVisStorica.Location = New System.Drawing.Point(758, 317)
        Me.btnRTVisStorica.Name = "btnRTVisStorica"
        Me.btnRTVisStorica.Size = New System.Drawing.Size(198, 19)
        Me.btnRTVisStorica.TabIndex = 49
        Me.btnRTVisStorica.Text = "VISUALIZZAZIONE STORICA"
        Me.btnRTVisStorica.UseVisualStyleBackColor = True
        '
        'cmbRTFiltroDocfa
        '
        Me.cmbRTFiltroDocfa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRTFiltroDocfa.FormattingEnabled = True
        Me.cmbRTFiltroDocfa.Location = New System.Drawing.Point(284, 59)
        Me.cmbRTFiltroDocfa.Name = "cmbRTFiltroDocfa"
        Me.cmbRTFiltroDocfa.Size = New System.Drawing.Size(119, 21)
        Me.cmbRTFiltroDocfa.TabIndex = 47
        '
        'cmbRTFiltroPlanimetria
        '
        Me.cmbRTFiltroPlanimetria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRTFiltroPlanimetria.FormattingEnabled = True
        Me.cmbRTFiltroPlanimetria.Location = New System.Drawing.Point(422, 59)
        Me.cmbRTFiltroPlanimetria.Name = "cmbRTFiltroPlanimetria"
        Me.cmbRTFiltroPlanimetria.Size = New System.Drawing.Size(119, 21)
        Me.cmbRTFiltroPlanimetria.TabIndex = 45
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(419, 47)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(69, 13)
        Me.Label39.TabIndex = 46
        Me.Label39.Text = "Planimetria"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(281, 47)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(48, 13)
        Me.Label40.TabIndex = 48
        Me.Label40.Text = "DOCFA"
        '
        'txtRTFiltroSezione
        '
        Me.txtRTFiltroSezione.Location = New System.Drawing.Point(5, 26)
        Me.txtRTFiltroSezione.Name = "txtRTFiltroSezione"
        Me.txtRTFiltroSezione.Size = New System.Drawing.Size(59, 20)
        Me.txtRTFiltroSezione.TabIndex = 44
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(2, 13)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 43
        Me.Label29.Text = "Sezione"
        '
        'txtRTFiltroAnnotazioni
        '
        Me.txtRTFiltroAnnotazioni.Location = New System.Drawing.Point(612, 26)
        Me.txtRTFiltroAnnotazioni.Name = "txtRTFiltroAnnotazioni"
        Me.txtRTFiltroAnnotazioni.Size = New System.Drawing.Size(203, 20)
        Me.txtRTFiltroAnnotazioni.TabIndex = 41
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(609, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(73, 13)
        Me.Label27.TabIndex = 40
        Me.Label27.Text = "Annotazioni"
        '
        'btnRTRiepilogoTitolarita
        '
        Me.btnRTRiepilogoTitolarita.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRTRiepilogoTitolarita.Location = New System.Drawing.Point(714, 52)
        Me.btnRTRiepilogoTitolarita.Name = "btnRTRiepilogoTitolarita"
        Me.btnRTRiepilogoTitolarita.Size = New System.Drawing.Size(198, 32)
        Me.btnRTRiepilogoTitolarita.TabIndex = 39
        Me.btnRTRiepilogoTitolarita.Text = "RIEPILOGO TITOLARITA'"
        Me.btnRTRiepilogoTitolarita.UseVisualStyleBackColor = True
        '
        'btnStampaGrigliaTerreno
        '
        Me.btnStampaGrigliaTerreno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGrigliaTerreno.Image = My.Resources.Resources.Print_32
        Me.btnStampaGrigliaTerreno.Location = New System.Drawing.Point(911, 52)
        Me.btnStampaGrigliaTerreno.Name = "btnStampaGrigliaTerreno"
        Me.btnStampaGrigliaTerreno.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaGrigliaTerreno.TabIndex = 38
        Me.btnStampaGrigliaTerreno.UseVisualStyleBackColor = True
        '
        'txtRTFiltroSubalterno
        '
        Me.txtRTFiltroSubalterno.Location = New System.Drawing.Point(211, 26)
        Me.txtRTFiltroSubalterno.Name = "txtRTFiltroSubalterno"
        Me.txtRTFiltroSubalterno.Size = New System.Drawing.Size(59, 20)
        Me.txtRTFiltroSubalterno.TabIndex = 34
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(208, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 13)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Subalterno"
        '
        'txtRTFiltroNumero
        '
        Me.txtRTFiltroNumero.Location = New System.Drawing.Point(141, 26)
        Me.txtRTFiltroNumero.Name = "txtRTFiltroNumero"
        Me.txtRTFiltroNumero.Size = New System.Drawing.Size(59, 20)
        Me.txtRTFiltroNumero.TabIndex = 32
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(138, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 13)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "Numero"
        '
        'txtRTFiltroFoglio
        '
        Me.txtRTFiltroFoglio.Location = New System.Drawing.Point(73, 26)
        Me.txtRTFiltroFoglio.Name = "txtRTFiltroFoglio"
        Me.txtRTFiltroFoglio.Size = New System.Drawing.Size(59, 20)
        Me.txtRTFiltroFoglio.TabIndex = 30
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(70, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 13)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Foglio"
        '
        'lblRTNumeroRisultati
        '
        Me.lblRTNumeroRisultati.AutoSize = True
        Me.lblRTNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRTNumeroRisultati.Location = New System.Drawing.Point(83, 71)
        Me.lblRTNumeroRisultati.Name = "lblRTNumeroRisultati"
        Me.lblRTNumeroRisultati.Size = New System.Drawing.Size(131, 13)
        Me.lblRTNumeroRisultati.TabIndex = 28
        Me.lblRTNumeroRisultati.Text = "0 elementi visualizzati"
        '
        'grdRTTerreno
        '
        Me.grdRTTerreno.AllowUserToAddRows = False
        Me.grdRTTerreno.AllowUserToDeleteRows = False
        Me.grdRTTerreno.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRTTerreno.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdRTTerreno.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRTTerreno.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRTTerreno.Location = New System.Drawing.Point(5, 84)
        Me.grdRTTerreno.MultiSelect = False
        Me.grdRTTerreno.Name = "grdRTTerreno"
        Me.grdRTTerreno.ReadOnly = True
        Me.grdRTTerreno.RowHeadersVisible = False
        Me.grdRTTerreno.RowTemplate.Height = 20
        Me.grdRTTerreno.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRTTerreno.Size = New System.Drawing.Size(951, 233)
        Me.grdRTTerreno.TabIndex = 26
        '
        'btnRTCerca
        '
        Me.btnRTCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRTCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRTCerca.Location = New System.Drawing.Point(817, 15)
        Me.btnRTCerca.Name = "btnRTCerca"
        Me.btnRTCerca.Size = New System.Drawing.Size(100, 35)
        Me.btnRTCerca.TabIndex = 16
        Me.btnRTCerca.Text = "CERCA"
        Me.btnRTCerca.UseVisualStyleBackColor = True
        '
        'btnRTSvuotaFiltri
        '
        Me.btnRTSvuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRTSvuotaFiltri.BackgroundImage = My.Resources.Resources.erase1
        Me.btnRTSvuotaFiltri.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRTSvuotaFiltri.Location = New System.Drawing.Point(916, 15)
        Me.btnRTSvuotaFiltri.Name = "btnRTSvuotaFiltri"
        Me.btnRTSvuotaFiltri.Size = New System.Drawing.Size(40, 35)
        Me.btnRTSvuotaFiltri.TabIndex = 15
        Me.btnRTSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(280, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 13)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = "Qualità"
        '
        'cmbRTFiltroQualita
        '
        Me.cmbRTFiltroQualita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRTFiltroQualita.FormattingEnabled = True
        Me.cmbRTFiltroQualita.Location = New System.Drawing.Point(283, 25)
        Me.cmbRTFiltroQualita.Name = "cmbRTFiltroQualita"
        Me.cmbRTFiltroQualita.Size = New System.Drawing.Size(320, 21)
        Me.cmbRTFiltroQualita.TabIndex = 11
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(2, -1)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(49, 15)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "FILTRI"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(2, 69)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(76, 15)
        Me.Label32.TabIndex = 27
        Me.Label32.Text = "RISULTATI"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.Location = New System.Drawing.Point(0, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(135, 13)
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "FLUSSO FABBRICATI:"
        '
        'cmbFlussoFabbricati
        '
        Me.cmbFlussoFabbricati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFlussoFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFlussoFabbricati.FormattingEnabled = True
        Me.cmbFlussoFabbricati.Location = New System.Drawing.Point(135, 2)
        Me.cmbFlussoFabbricati.Name = "cmbFlussoFabbricati"
        Me.cmbFlussoFabbricati.Size = New System.Drawing.Size(357, 20)
        Me.cmbFlussoFabbricati.TabIndex = 14
        '
        'cmbFlussoTerreni
        '
        Me.cmbFlussoTerreni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFlussoTerreni.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFlussoTerreni.FormattingEnabled = True
        Me.cmbFlussoTerreni.Location = New System.Drawing.Point(624, 2)
        Me.cmbFlussoTerreni.Name = "cmbFlussoTerreni"
        Me.cmbFlussoTerreni.Size = New System.Drawing.Size(357, 20)
        Me.cmbFlussoTerreni.TabIndex = 16
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.Location = New System.Drawing.Point(509, 8)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(118, 13)
        Me.Label34.TabIndex = 15
        Me.Label34.Text = "FLUSSO TERRENI:"
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label52)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Location = New System.Drawing.Point(275, 278)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 41
        Me.pnlCaricamento.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(108, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(215, 36)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTENDERE PREGO"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(313, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(119, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox10.Image = My.Resources.Resources.docfa
        Me.PictureBox10.Location = New System.Drawing.Point(798, 26)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(44, 27)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox10.TabIndex = 54
        Me.PictureBox10.TabStop = False
        '
        'lblDocfaConnesso
        '
        Me.lblDocfaConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocfaConnesso.AutoSize = True
        Me.lblDocfaConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblDocfaConnesso.Location = New System.Drawing.Point(887, 35)
        Me.lblDocfaConnesso.Name = "lblDocfaConnesso"
        Me.lblDocfaConnesso.Size = New System.Drawing.Size(62, 13)
        Me.lblDocfaConnesso.TabIndex = 57
        Me.lblDocfaConnesso.Text = "Connesso"
        Me.lblDocfaConnesso.Visible = False
        '
        'lblDocfaNonConnesso
        '
        Me.lblDocfaNonConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocfaNonConnesso.AutoSize = True
        Me.lblDocfaNonConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblDocfaNonConnesso.Location = New System.Drawing.Point(890, 35)
        Me.lblDocfaNonConnesso.Name = "lblDocfaNonConnesso"
        Me.lblDocfaNonConnesso.Size = New System.Drawing.Size(88, 13)
        Me.lblDocfaNonConnesso.TabIndex = 56
        Me.lblDocfaNonConnesso.Text = "Non connesso"
        '
        'Label41
        '
        Me.Label41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(839, 35)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(52, 13)
        Me.Label41.TabIndex = 55
        Me.Label41.Text = "DOCFA:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = My.Resources.Resources.LeggiDatiTares
        Me.PictureBox2.Location = New System.Drawing.Point(571, 26)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(44, 27)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 58
        Me.PictureBox2.TabStop = False
        '
        'lblTaresConnesso
        '
        Me.lblTaresConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaresConnesso.AutoSize = True
        Me.lblTaresConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaresConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblTaresConnesso.Location = New System.Drawing.Point(695, 35)
        Me.lblTaresConnesso.Name = "lblTaresConnesso"
        Me.lblTaresConnesso.Size = New System.Drawing.Size(62, 13)
        Me.lblTaresConnesso.TabIndex = 61
        Me.lblTaresConnesso.Text = "Connesso"
        Me.lblTaresConnesso.Visible = False
        '
        'lblTaresNonConnesso
        '
        Me.lblTaresNonConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaresNonConnesso.AutoSize = True
        Me.lblTaresNonConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaresNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblTaresNonConnesso.Location = New System.Drawing.Point(698, 35)
        Me.lblTaresNonConnesso.Name = "lblTaresNonConnesso"
        Me.lblTaresNonConnesso.Size = New System.Drawing.Size(88, 13)
        Me.lblTaresNonConnesso.TabIndex = 60
        Me.lblTaresNonConnesso.Text = "Non connesso"
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(612, 35)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(85, 13)
        Me.Label46.TabIndex = 59
        Me.Label46.Text = "DATI TARES:"
        '
        'frmEsploraCatasto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 662)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblTaresConnesso)
        Me.Controls.Add(Me.lblTaresNonConnesso)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.lblDocfaConnesso)
        Me.Controls.Add(Me.lblDocfaNonConnesso)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.cmbFlussoTerreni)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.cmbFlussoFabbricati)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.tabcntEsploraDati)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.Name = "frmEsploraCatasto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esplora catasto"
        Me.tabcntEsploraDati.ResumeLayout(False)
        Me.tabpIntestatario.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdRIElencoTitolarita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuSoggettiTitolariCatasto.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdRIElencoImmobiliTerreni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRIElencoImmobiliFabbricati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdRIIntestatari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuSoggettiCatasto.ResumeLayout(False)
        Me.tabpFabbricato.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdRFElencoPlanimetrie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuFabbricatiTitolari.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdRFElencoTitolarita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.grdRFFabbricati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpTerreno.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdRTElencoPlanimetrie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdRTElencoTitolarita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuTerreniTitolari.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.grdRTTerreno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
