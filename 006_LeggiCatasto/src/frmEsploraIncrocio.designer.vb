Partial Class frmEsploraIncrocio
    Inherits LeggiCatasto.LeggiCatastoForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsploraIncrocio))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbFiltroGestionaleTarsu = New System.Windows.Forms.ComboBox()
        Me.lblFiltroGestionaleTarsu = New System.Windows.Forms.Label()
        Me.cmbFiltroLocazioni = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmbFiltroVersamentiICI = New System.Windows.Forms.ComboBox()
        Me.lblFiltroVersamentiICI = New System.Windows.Forms.Label()
        Me.cmbFiltroUtenzeGas = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblIncVersICI = New System.Windows.Forms.Label()
        Me.lblIncUtenzeGas = New System.Windows.Forms.Label()
        Me.lblIncUtenzeElettriche = New System.Windows.Forms.Label()
        Me.lblIncAnagrafe = New System.Windows.Forms.Label()
        Me.lblIncCatasto = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblIncVersICILabel = New System.Windows.Forms.Label()
        Me.cmbFiltroAnagrafeResidenti = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbFiltroUtenzeElettriche = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbFiltroPlanimetrie = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFiltroAnnoDataReg = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbFiltroDocfa = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtFiltroTolleranzaRendita = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiffIndirizzo = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiffDenominazione = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiffCodFiscale = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiffPossesso = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiffCategoria = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiffRendita = New System.Windows.Forms.ComboBox()
        Me.lblNonSincronizzati = New System.Windows.Forms.Label()
        Me.lblSincronizzati = New System.Windows.Forms.Label()
        Me.cmbFiltroBancaDati = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFiltroCategoriaCatasto = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFiltroCategoriaGestionale = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbFiltroIdentificativoVuoto = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbFiltroIncrocio = New System.Windows.Forms.ComboBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroIndirizzoCatasto = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFiltroIndirizzoGestionale = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnVisStorica = New System.Windows.Forms.Button()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.lblDocfaConnesso = New System.Windows.Forms.Label()
        Me.lblDocfaNonConnesso = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.btnEsportaCSV = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdDatiGestionaleICI = New System.Windows.Forms.DataGridView()
        Me.ctxMenuSoggettiGestionale = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXSoggettiGestionale = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCruscottoSoggettoGestionale = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblNumeroDatiGestionaleICI = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdDatiCatasto = New System.Windows.Forms.DataGridView()
        Me.ctxMenuSoggettiCatasto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXSoggettiCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCruscottoSoggettiCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblNumeroDatiCatasto = New System.Windows.Forms.Label()
        Me.lblNumeroIncroci = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grdIncroci = New System.Windows.Forms.DataGridView()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ctxReport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnEsportazione1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEsportazione2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblIncVersTASI = New System.Windows.Forms.Label()
        Me.lblIncVersTASILabel = New System.Windows.Forms.Label()
        Me.cmbFiltroVersamentiTASI = New System.Windows.Forms.ComboBox()
        Me.lblFiltroVersamentiTASI = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdDatiGestionaleICI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuSoggettiGestionale.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdDatiCatasto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuSoggettiCatasto.SuspendLayout()
        CType(Me.grdIncroci, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.PapayaWhip
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmbFiltroVersamentiTASI)
        Me.Panel1.Controls.Add(Me.lblFiltroVersamentiTASI)
        Me.Panel1.Controls.Add(Me.cmbFiltroGestionaleTarsu)
        Me.Panel1.Controls.Add(Me.lblFiltroGestionaleTarsu)
        Me.Panel1.Controls.Add(Me.cmbFiltroLocazioni)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.cmbFiltroVersamentiICI)
        Me.Panel1.Controls.Add(Me.lblFiltroVersamentiICI)
        Me.Panel1.Controls.Add(Me.cmbFiltroUtenzeGas)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.cmbFiltroAnagrafeResidenti)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.cmbFiltroUtenzeElettriche)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.cmbFiltroPlanimetrie)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.txtFiltroAnnoDataReg)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.cmbFiltroDocfa)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.txtFiltroTolleranzaRendita)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.cmbFiltroDiffIndirizzo)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.cmbFiltroDiffDenominazione)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.cmbFiltroDiffCodFiscale)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.cmbFiltroDiffPossesso)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.cmbFiltroDiffCategoria)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.cmbFiltroDiffRendita)
        Me.Panel1.Controls.Add(Me.lblNonSincronizzati)
        Me.Panel1.Controls.Add(Me.lblSincronizzati)
        Me.Panel1.Controls.Add(Me.cmbFiltroBancaDati)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtFiltroCategoriaCatasto)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtFiltroCategoriaGestionale)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.cmbFiltroIdentificativoVuoto)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.cmbFiltroIncrocio)
        Me.Panel1.Controls.Add(Me.btnCerca)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltri)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtFiltroIndirizzoCatasto)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtFiltroIndirizzoGestionale)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtFiltroSubalterno)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtFiltroNumero)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtFiltroFoglio)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtFiltroSezione)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(7, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(995, 180)
        Me.Panel1.TabIndex = 0
        '
        'cmbFiltroGestionaleTarsu
        '
        Me.cmbFiltroGestionaleTarsu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroGestionaleTarsu.FormattingEnabled = True
        Me.cmbFiltroGestionaleTarsu.Location = New System.Drawing.Point(447, 149)
        Me.cmbFiltroGestionaleTarsu.Name = "cmbFiltroGestionaleTarsu"
        Me.cmbFiltroGestionaleTarsu.Size = New System.Drawing.Size(59, 21)
        Me.cmbFiltroGestionaleTarsu.TabIndex = 62
        '
        'lblFiltroGestionaleTarsu
        '
        Me.lblFiltroGestionaleTarsu.AutoSize = True
        Me.lblFiltroGestionaleTarsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiltroGestionaleTarsu.Location = New System.Drawing.Point(444, 137)
        Me.lblFiltroGestionaleTarsu.Name = "lblFiltroGestionaleTarsu"
        Me.lblFiltroGestionaleTarsu.Size = New System.Drawing.Size(70, 13)
        Me.lblFiltroGestionaleTarsu.TabIndex = 63
        Me.lblFiltroGestionaleTarsu.Text = "GE.TARSU"
        '
        'cmbFiltroLocazioni
        '
        Me.cmbFiltroLocazioni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroLocazioni.FormattingEnabled = True
        Me.cmbFiltroLocazioni.Location = New System.Drawing.Point(264, 149)
        Me.cmbFiltroLocazioni.Name = "cmbFiltroLocazioni"
        Me.cmbFiltroLocazioni.Size = New System.Drawing.Size(47, 21)
        Me.cmbFiltroLocazioni.TabIndex = 60
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(261, 137)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(51, 13)
        Me.Label34.TabIndex = 61
        Me.Label34.Text = "LOCAZ."
        '
        'cmbFiltroVersamentiICI
        '
        Me.cmbFiltroVersamentiICI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroVersamentiICI.FormattingEnabled = True
        Me.cmbFiltroVersamentiICI.Location = New System.Drawing.Point(313, 149)
        Me.cmbFiltroVersamentiICI.Name = "cmbFiltroVersamentiICI"
        Me.cmbFiltroVersamentiICI.Size = New System.Drawing.Size(59, 21)
        Me.cmbFiltroVersamentiICI.TabIndex = 58
        '
        'lblFiltroVersamentiICI
        '
        Me.lblFiltroVersamentiICI.AutoSize = True
        Me.lblFiltroVersamentiICI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiltroVersamentiICI.Location = New System.Drawing.Point(310, 137)
        Me.lblFiltroVersamentiICI.Name = "lblFiltroVersamentiICI"
        Me.lblFiltroVersamentiICI.Size = New System.Drawing.Size(60, 13)
        Me.lblFiltroVersamentiICI.TabIndex = 59
        Me.lblFiltroVersamentiICI.Text = "VERS.ICI"
        '
        'cmbFiltroUtenzeGas
        '
        Me.cmbFiltroUtenzeGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroUtenzeGas.FormattingEnabled = True
        Me.cmbFiltroUtenzeGas.Location = New System.Drawing.Point(182, 149)
        Me.cmbFiltroUtenzeGas.Name = "cmbFiltroUtenzeGas"
        Me.cmbFiltroUtenzeGas.Size = New System.Drawing.Size(80, 21)
        Me.cmbFiltroUtenzeGas.TabIndex = 56
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(179, 137)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(86, 13)
        Me.Label32.TabIndex = 57
        Me.Label32.Text = "UTENZE GAS"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label31.Location = New System.Drawing.Point(519, 128)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(182, 13)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "RIEPILOGO DATI INCROCIATI"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblIncVersTASI)
        Me.GroupBox3.Controls.Add(Me.lblIncVersTASILabel)
        Me.GroupBox3.Controls.Add(Me.lblIncVersICI)
        Me.GroupBox3.Controls.Add(Me.lblIncUtenzeGas)
        Me.GroupBox3.Controls.Add(Me.lblIncUtenzeElettriche)
        Me.GroupBox3.Controls.Add(Me.lblIncAnagrafe)
        Me.GroupBox3.Controls.Add(Me.lblIncCatasto)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.lblIncVersICILabel)
        Me.GroupBox3.Location = New System.Drawing.Point(510, 130)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(307, 46)
        Me.GroupBox3.TabIndex = 55
        Me.GroupBox3.TabStop = False
        '
        'lblIncVersICI
        '
        Me.lblIncVersICI.AutoSize = True
        Me.lblIncVersICI.Location = New System.Drawing.Point(58, 31)
        Me.lblIncVersICI.Name = "lblIncVersICI"
        Me.lblIncVersICI.Size = New System.Drawing.Size(10, 13)
        Me.lblIncVersICI.TabIndex = 9
        Me.lblIncVersICI.Text = "-"
        '
        'lblIncUtenzeGas
        '
        Me.lblIncUtenzeGas.AutoSize = True
        Me.lblIncUtenzeGas.Location = New System.Drawing.Point(243, 19)
        Me.lblIncUtenzeGas.Name = "lblIncUtenzeGas"
        Me.lblIncUtenzeGas.Size = New System.Drawing.Size(10, 13)
        Me.lblIncUtenzeGas.TabIndex = 7
        Me.lblIncUtenzeGas.Text = "-"
        '
        'lblIncUtenzeElettriche
        '
        Me.lblIncUtenzeElettriche.AutoSize = True
        Me.lblIncUtenzeElettriche.Location = New System.Drawing.Point(167, 19)
        Me.lblIncUtenzeElettriche.Name = "lblIncUtenzeElettriche"
        Me.lblIncUtenzeElettriche.Size = New System.Drawing.Size(10, 13)
        Me.lblIncUtenzeElettriche.TabIndex = 6
        Me.lblIncUtenzeElettriche.Text = "-"
        '
        'lblIncAnagrafe
        '
        Me.lblIncAnagrafe.AutoSize = True
        Me.lblIncAnagrafe.Location = New System.Drawing.Point(58, 19)
        Me.lblIncAnagrafe.Name = "lblIncAnagrafe"
        Me.lblIncAnagrafe.Size = New System.Drawing.Size(10, 13)
        Me.lblIncAnagrafe.TabIndex = 5
        Me.lblIncAnagrafe.Text = "-"
        '
        'lblIncCatasto
        '
        Me.lblIncCatasto.AutoSize = True
        Me.lblIncCatasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.45!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncCatasto.Location = New System.Drawing.Point(51, 8)
        Me.lblIncCatasto.Name = "lblIncCatasto"
        Me.lblIncCatasto.Size = New System.Drawing.Size(8, 12)
        Me.lblIncCatasto.TabIndex = 4
        Me.lblIncCatasto.Text = "-"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(198, 19)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(48, 13)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "Ut.gas:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(90, 19)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Ut.elettriche:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(1, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(54, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Catasto:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(1, 19)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(62, 13)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Anagrafe:"
        '
        'lblIncVersICILabel
        '
        Me.lblIncVersICILabel.AutoSize = True
        Me.lblIncVersICILabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncVersICILabel.Location = New System.Drawing.Point(1, 31)
        Me.lblIncVersICILabel.Name = "lblIncVersICILabel"
        Me.lblIncVersICILabel.Size = New System.Drawing.Size(56, 13)
        Me.lblIncVersICILabel.TabIndex = 8
        Me.lblIncVersICILabel.Text = "Vers.ICI:"
        '
        'cmbFiltroAnagrafeResidenti
        '
        Me.cmbFiltroAnagrafeResidenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroAnagrafeResidenti.FormattingEnabled = True
        Me.cmbFiltroAnagrafeResidenti.Location = New System.Drawing.Point(826, 106)
        Me.cmbFiltroAnagrafeResidenti.Name = "cmbFiltroAnagrafeResidenti"
        Me.cmbFiltroAnagrafeResidenti.Size = New System.Drawing.Size(70, 21)
        Me.cmbFiltroAnagrafeResidenti.TabIndex = 53
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(826, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(73, 13)
        Me.Label25.TabIndex = 54
        Me.Label25.Text = "ANAGRAFE"
        '
        'cmbFiltroUtenzeElettriche
        '
        Me.cmbFiltroUtenzeElettriche.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroUtenzeElettriche.FormattingEnabled = True
        Me.cmbFiltroUtenzeElettriche.Location = New System.Drawing.Point(108, 149)
        Me.cmbFiltroUtenzeElettriche.Name = "cmbFiltroUtenzeElettriche"
        Me.cmbFiltroUtenzeElettriche.Size = New System.Drawing.Size(72, 21)
        Me.cmbFiltroUtenzeElettriche.TabIndex = 51
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(105, 137)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 13)
        Me.Label24.TabIndex = 52
        Me.Label24.Text = "UTENZE EL."
        '
        'cmbFiltroPlanimetrie
        '
        Me.cmbFiltroPlanimetrie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroPlanimetrie.FormattingEnabled = True
        Me.cmbFiltroPlanimetrie.Location = New System.Drawing.Point(52, 149)
        Me.cmbFiltroPlanimetrie.Name = "cmbFiltroPlanimetrie"
        Me.cmbFiltroPlanimetrie.Size = New System.Drawing.Size(54, 21)
        Me.cmbFiltroPlanimetrie.TabIndex = 49
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(51, 137)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 13)
        Me.Label23.TabIndex = 50
        Me.Label23.Text = "PLANIM."
        '
        'txtFiltroAnnoDataReg
        '
        Me.txtFiltroAnnoDataReg.Location = New System.Drawing.Point(874, 21)
        Me.txtFiltroAnnoDataReg.MaxLength = 4
        Me.txtFiltroAnnoDataReg.Name = "txtFiltroAnnoDataReg"
        Me.txtFiltroAnnoDataReg.Size = New System.Drawing.Size(101, 20)
        Me.txtFiltroAnnoDataReg.TabIndex = 48
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(875, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 13)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "Anno/Data Reg."
        '
        'cmbFiltroDocfa
        '
        Me.cmbFiltroDocfa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDocfa.FormattingEnabled = True
        Me.cmbFiltroDocfa.Location = New System.Drawing.Point(4, 149)
        Me.cmbFiltroDocfa.Name = "cmbFiltroDocfa"
        Me.cmbFiltroDocfa.Size = New System.Drawing.Size(45, 21)
        Me.cmbFiltroDocfa.TabIndex = 45
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(1, 137)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 13)
        Me.Label38.TabIndex = 46
        Me.Label38.Text = "DOCFA"
        '
        'txtFiltroTolleranzaRendita
        '
        Me.txtFiltroTolleranzaRendita.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtFiltroTolleranzaRendita.Location = New System.Drawing.Point(124, 104)
        Me.txtFiltroTolleranzaRendita.MaxLength = 3
        Me.txtFiltroTolleranzaRendita.Name = "txtFiltroTolleranzaRendita"
        Me.txtFiltroTolleranzaRendita.Size = New System.Drawing.Size(72, 23)
        Me.txtFiltroTolleranzaRendita.TabIndex = 41
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(119, 90)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(79, 13)
        Me.Label21.TabIndex = 40
        Me.Label21.Text = "Tolleranza %"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(704, 88)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(116, 13)
        Me.Label20.TabIndex = 39
        Me.Label20.Text = "Indirizzo differente:"
        '
        'cmbFiltroDiffIndirizzo
        '
        Me.cmbFiltroDiffIndirizzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiffIndirizzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroDiffIndirizzo.FormattingEnabled = True
        Me.cmbFiltroDiffIndirizzo.Location = New System.Drawing.Point(708, 104)
        Me.cmbFiltroDiffIndirizzo.Name = "cmbFiltroDiffIndirizzo"
        Me.cmbFiltroDiffIndirizzo.Size = New System.Drawing.Size(106, 23)
        Me.cmbFiltroDiffIndirizzo.TabIndex = 38
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(585, 88)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(118, 13)
        Me.Label19.TabIndex = 37
        Me.Label19.Text = "Donomin.differente:"
        '
        'cmbFiltroDiffDenominazione
        '
        Me.cmbFiltroDiffDenominazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiffDenominazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroDiffDenominazione.FormattingEnabled = True
        Me.cmbFiltroDiffDenominazione.Location = New System.Drawing.Point(589, 104)
        Me.cmbFiltroDiffDenominazione.Name = "cmbFiltroDiffDenominazione"
        Me.cmbFiltroDiffDenominazione.Size = New System.Drawing.Size(112, 23)
        Me.cmbFiltroDiffDenominazione.TabIndex = 36
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(464, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(122, 13)
        Me.Label18.TabIndex = 35
        Me.Label18.Text = "Cod.Fisc. differente:"
        '
        'cmbFiltroDiffCodFiscale
        '
        Me.cmbFiltroDiffCodFiscale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiffCodFiscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroDiffCodFiscale.FormattingEnabled = True
        Me.cmbFiltroDiffCodFiscale.Location = New System.Drawing.Point(468, 104)
        Me.cmbFiltroDiffCodFiscale.Name = "cmbFiltroDiffCodFiscale"
        Me.cmbFiltroDiffCodFiscale.Size = New System.Drawing.Size(114, 23)
        Me.cmbFiltroDiffCodFiscale.TabIndex = 34
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(326, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 13)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Possesso(%) differente:"
        '
        'cmbFiltroDiffPossesso
        '
        Me.cmbFiltroDiffPossesso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiffPossesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroDiffPossesso.FormattingEnabled = True
        Me.cmbFiltroDiffPossesso.Location = New System.Drawing.Point(329, 104)
        Me.cmbFiltroDiffPossesso.Name = "cmbFiltroDiffPossesso"
        Me.cmbFiltroDiffPossesso.Size = New System.Drawing.Size(131, 23)
        Me.cmbFiltroDiffPossesso.TabIndex = 32
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(204, 88)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(123, 13)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Categoria differente:"
        '
        'cmbFiltroDiffCategoria
        '
        Me.cmbFiltroDiffCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiffCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroDiffCategoria.FormattingEnabled = True
        Me.cmbFiltroDiffCategoria.Location = New System.Drawing.Point(207, 104)
        Me.cmbFiltroDiffCategoria.Name = "cmbFiltroDiffCategoria"
        Me.cmbFiltroDiffCategoria.Size = New System.Drawing.Size(114, 23)
        Me.cmbFiltroDiffCategoria.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(1, 88)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(113, 13)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Rendita differente:"
        '
        'cmbFiltroDiffRendita
        '
        Me.cmbFiltroDiffRendita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiffRendita.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroDiffRendita.FormattingEnabled = True
        Me.cmbFiltroDiffRendita.Location = New System.Drawing.Point(4, 104)
        Me.cmbFiltroDiffRendita.Name = "cmbFiltroDiffRendita"
        Me.cmbFiltroDiffRendita.Size = New System.Drawing.Size(113, 23)
        Me.cmbFiltroDiffRendita.TabIndex = 28
        '
        'lblNonSincronizzati
        '
        Me.lblNonSincronizzati.AutoSize = True
        Me.lblNonSincronizzati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonSincronizzati.ForeColor = System.Drawing.Color.Red
        Me.lblNonSincronizzati.Location = New System.Drawing.Point(846, 164)
        Me.lblNonSincronizzati.Name = "lblNonSincronizzati"
        Me.lblNonSincronizzati.Size = New System.Drawing.Size(129, 13)
        Me.lblNonSincronizzati.TabIndex = 27
        Me.lblNonSincronizzati.Text = "Dati non sincronizzati"
        '
        'lblSincronizzati
        '
        Me.lblSincronizzati.AutoSize = True
        Me.lblSincronizzati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSincronizzati.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblSincronizzati.Location = New System.Drawing.Point(816, 164)
        Me.lblSincronizzati.Name = "lblSincronizzati"
        Me.lblSincronizzati.Size = New System.Drawing.Size(162, 13)
        Me.lblSincronizzati.TabIndex = 26
        Me.lblSincronizzati.Text = "Sincronizzazione Effettuata"
        '
        'cmbFiltroBancaDati
        '
        Me.cmbFiltroBancaDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroBancaDati.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroBancaDati.FormattingEnabled = True
        Me.cmbFiltroBancaDati.Items.AddRange(New Object() {"Tutti i dati", "Catasto", "Gestionale ICI"})
        Me.cmbFiltroBancaDati.Location = New System.Drawing.Point(559, 58)
        Me.cmbFiltroBancaDati.Name = "cmbFiltroBancaDati"
        Me.cmbFiltroBancaDati.Size = New System.Drawing.Size(118, 23)
        Me.cmbFiltroBancaDati.TabIndex = 25
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(556, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Banca dati:"
        '
        'txtFiltroCategoriaCatasto
        '
        Me.txtFiltroCategoriaCatasto.Location = New System.Drawing.Point(836, 60)
        Me.txtFiltroCategoriaCatasto.MaxLength = 40
        Me.txtFiltroCategoriaCatasto.Name = "txtFiltroCategoriaCatasto"
        Me.txtFiltroCategoriaCatasto.Size = New System.Drawing.Size(139, 20)
        Me.txtFiltroCategoriaCatasto.TabIndex = 23
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(837, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Cat.Catas."
        '
        'txtFiltroCategoriaGestionale
        '
        Me.txtFiltroCategoriaGestionale.Location = New System.Drawing.Point(684, 61)
        Me.txtFiltroCategoriaGestionale.MaxLength = 40
        Me.txtFiltroCategoriaGestionale.Name = "txtFiltroCategoriaGestionale"
        Me.txtFiltroCategoriaGestionale.Size = New System.Drawing.Size(139, 20)
        Me.txtFiltroCategoriaGestionale.TabIndex = 21
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(681, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Cat.B.Dati ICI"
        '
        'cmbFiltroIdentificativoVuoto
        '
        Me.cmbFiltroIdentificativoVuoto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroIdentificativoVuoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroIdentificativoVuoto.FormattingEnabled = True
        Me.cmbFiltroIdentificativoVuoto.Items.AddRange(New Object() {"Tutti i dati", "Identificativo vuoto", "Indentificativo pieno", "Identificativo valido", "Identificativo non valido"})
        Me.cmbFiltroIdentificativoVuoto.Location = New System.Drawing.Point(364, 58)
        Me.cmbFiltroIdentificativoVuoto.Name = "cmbFiltroIdentificativoVuoto"
        Me.cmbFiltroIdentificativoVuoto.Size = New System.Drawing.Size(188, 23)
        Me.cmbFiltroIdentificativoVuoto.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(361, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Filtro identificativo:"
        '
        'cmbFiltroIncrocio
        '
        Me.cmbFiltroIncrocio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroIncrocio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroIncrocio.FormattingEnabled = True
        Me.cmbFiltroIncrocio.Items.AddRange(New Object() {"Tutti i dati", "Dati presenti in Gestionale ICI ma non i Catasto", "Dati presenti in Catasto ma non in Gestionale ICI", "Dati presenti nel Gestionale ICI e nel Catasto"})
        Me.cmbFiltroIncrocio.Location = New System.Drawing.Point(4, 58)
        Me.cmbFiltroIncrocio.Name = "cmbFiltroIncrocio"
        Me.cmbFiltroIncrocio.Size = New System.Drawing.Size(349, 23)
        Me.cmbFiltroIncrocio.TabIndex = 15
        '
        'btnCerca
        '
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Location = New System.Drawing.Point(836, 130)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(100, 33)
        Me.btnCerca.TabIndex = 14
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.BackgroundImage = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(935, 130)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(40, 33)
        Me.btnSvuotaFiltri.TabIndex = 13
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(1, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Filtro incrocio:"
        '
        'txtFiltroIndirizzoCatasto
        '
        Me.txtFiltroIndirizzoCatasto.Location = New System.Drawing.Point(559, 21)
        Me.txtFiltroIndirizzoCatasto.Name = "txtFiltroIndirizzoCatasto"
        Me.txtFiltroIndirizzoCatasto.Size = New System.Drawing.Size(243, 20)
        Me.txtFiltroIndirizzoCatasto.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(556, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Indirizzo Catasto"
        '
        'txtFiltroIndirizzoGestionale
        '
        Me.txtFiltroIndirizzoGestionale.Location = New System.Drawing.Point(304, 21)
        Me.txtFiltroIndirizzoGestionale.Name = "txtFiltroIndirizzoGestionale"
        Me.txtFiltroIndirizzoGestionale.Size = New System.Drawing.Size(248, 20)
        Me.txtFiltroIndirizzoGestionale.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(301, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Indirizzo Banca Dati ICI"
        '
        'txtFiltroSubalterno
        '
        Me.txtFiltroSubalterno.Location = New System.Drawing.Point(223, 21)
        Me.txtFiltroSubalterno.Name = "txtFiltroSubalterno"
        Me.txtFiltroSubalterno.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroSubalterno.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(220, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Subalterno"
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Location = New System.Drawing.Point(150, 21)
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroNumero.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(147, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Numero"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(77, 21)
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroFoglio.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(74, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Foglio"
        '
        'txtFiltroSezione
        '
        Me.txtFiltroSezione.Location = New System.Drawing.Point(4, 21)
        Me.txtFiltroSezione.Name = "txtFiltroSezione"
        Me.txtFiltroSezione.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroSezione.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sezione"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.MintCream
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnVisStorica)
        Me.Panel2.Controls.Add(Me.PictureBox10)
        Me.Panel2.Controls.Add(Me.lblDocfaConnesso)
        Me.Panel2.Controls.Add(Me.lblDocfaNonConnesso)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.btnEsportaCSV)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.lblNumeroIncroci)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.grdIncroci)
        Me.Panel2.Location = New System.Drawing.Point(7, 193)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(995, 485)
        Me.Panel2.TabIndex = 1
        '
        'btnVisStorica
        '
        Me.btnVisStorica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVisStorica.Location = New System.Drawing.Point(790, 184)
        Me.btnVisStorica.Name = "btnVisStorica"
        Me.btnVisStorica.Size = New System.Drawing.Size(198, 19)
        Me.btnVisStorica.TabIndex = 54
        Me.btnVisStorica.Text = "VISUALIZZAZIONE STORICA"
        Me.btnVisStorica.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox10.Image = My.Resources.Resources.docfa
        Me.PictureBox10.Location = New System.Drawing.Point(803, 453)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(44, 27)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox10.TabIndex = 50
        Me.PictureBox10.TabStop = False
        '
        'lblDocfaConnesso
        '
        Me.lblDocfaConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocfaConnesso.AutoSize = True
        Me.lblDocfaConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblDocfaConnesso.Location = New System.Drawing.Point(892, 462)
        Me.lblDocfaConnesso.Name = "lblDocfaConnesso"
        Me.lblDocfaConnesso.Size = New System.Drawing.Size(62, 13)
        Me.lblDocfaConnesso.TabIndex = 53
        Me.lblDocfaConnesso.Text = "Connesso"
        Me.lblDocfaConnesso.Visible = False
        '
        'lblDocfaNonConnesso
        '
        Me.lblDocfaNonConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocfaNonConnesso.AutoSize = True
        Me.lblDocfaNonConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblDocfaNonConnesso.Location = New System.Drawing.Point(895, 462)
        Me.lblDocfaNonConnesso.Name = "lblDocfaNonConnesso"
        Me.lblDocfaNonConnesso.Size = New System.Drawing.Size(88, 13)
        Me.lblDocfaNonConnesso.TabIndex = 52
        Me.lblDocfaNonConnesso.Text = "Non connesso"
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(844, 462)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 51
        Me.Label29.Text = "DOCFA:"
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEsportaCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSV.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnEsportaCSV.Location = New System.Drawing.Point(4, 453)
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(176, 28)
        Me.btnEsportaCSV.TabIndex = 41
        Me.btnEsportaCSV.Text = "ESPORTA CSV"
        Me.btnEsportaCSV.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.grdDatiGestionaleICI)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblNumeroDatiGestionaleICI)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 337)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(984, 117)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        '
        'grdDatiGestionaleICI
        '
        Me.grdDatiGestionaleICI.AllowUserToAddRows = False
        Me.grdDatiGestionaleICI.AllowUserToDeleteRows = False
        Me.grdDatiGestionaleICI.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdDatiGestionaleICI.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdDatiGestionaleICI.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDatiGestionaleICI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDatiGestionaleICI.ContextMenuStrip = Me.ctxMenuSoggettiGestionale
        Me.grdDatiGestionaleICI.Location = New System.Drawing.Point(7, 14)
        Me.grdDatiGestionaleICI.MultiSelect = False
        Me.grdDatiGestionaleICI.Name = "grdDatiGestionaleICI"
        Me.grdDatiGestionaleICI.ReadOnly = True
        Me.grdDatiGestionaleICI.RowHeadersVisible = False
        Me.grdDatiGestionaleICI.RowTemplate.Height = 20
        Me.grdDatiGestionaleICI.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDatiGestionaleICI.Size = New System.Drawing.Size(970, 98)
        Me.grdDatiGestionaleICI.TabIndex = 22
        '
        'ctxMenuSoggettiGestionale
        '
        Me.ctxMenuSoggettiGestionale.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXSoggettiGestionale, Me.btnCruscottoSoggettoGestionale})
        Me.ctxMenuSoggettiGestionale.Name = "ctxSoggettiMenu"
        Me.ctxMenuSoggettiGestionale.Size = New System.Drawing.Size(305, 48)
        '
        'btnGALLAREXSoggettiGestionale
        '
        Me.btnGALLAREXSoggettiGestionale.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXSoggettiGestionale.Name = "btnGALLAREXSoggettiGestionale"
        Me.btnGALLAREXSoggettiGestionale.Size = New System.Drawing.Size(304, 22)
        Me.btnGALLAREXSoggettiGestionale.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'btnCruscottoSoggettoGestionale
        '
        Me.btnCruscottoSoggettoGestionale.Image = My.Resources.Resources.gallarex
        Me.btnCruscottoSoggettoGestionale.Name = "btnCruscottoSoggettoGestionale"
        Me.btnCruscottoSoggettoGestionale.Size = New System.Drawing.Size(304, 22)
        Me.btnCruscottoSoggettoGestionale.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.MintCream
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label10.Location = New System.Drawing.Point(6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "DATI GESTIONALE ICI"
        '
        'lblNumeroDatiGestionaleICI
        '
        Me.lblNumeroDatiGestionaleICI.AutoSize = True
        Me.lblNumeroDatiGestionaleICI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroDatiGestionaleICI.Location = New System.Drawing.Point(146, 0)
        Me.lblNumeroDatiGestionaleICI.Name = "lblNumeroDatiGestionaleICI"
        Me.lblNumeroDatiGestionaleICI.Size = New System.Drawing.Size(302, 13)
        Me.lblNumeroDatiGestionaleICI.TabIndex = 23
        Me.lblNumeroDatiGestionaleICI.Text = "Doppio click sulla riga d'incrocio per scaricare i dati"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdDatiCatasto)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lblNumeroDatiCatasto)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 200)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(982, 132)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        '
        'grdDatiCatasto
        '
        Me.grdDatiCatasto.AllowUserToAddRows = False
        Me.grdDatiCatasto.AllowUserToDeleteRows = False
        Me.grdDatiCatasto.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdDatiCatasto.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdDatiCatasto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDatiCatasto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDatiCatasto.ContextMenuStrip = Me.ctxMenuSoggettiCatasto
        Me.grdDatiCatasto.Location = New System.Drawing.Point(7, 14)
        Me.grdDatiCatasto.MultiSelect = False
        Me.grdDatiCatasto.Name = "grdDatiCatasto"
        Me.grdDatiCatasto.ReadOnly = True
        Me.grdDatiCatasto.RowHeadersVisible = False
        Me.grdDatiCatasto.RowTemplate.Height = 20
        Me.grdDatiCatasto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDatiCatasto.Size = New System.Drawing.Size(968, 113)
        Me.grdDatiCatasto.TabIndex = 22
        '
        'ctxMenuSoggettiCatasto
        '
        Me.ctxMenuSoggettiCatasto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXSoggettiCatasto, Me.btnCruscottoSoggettiCatasto})
        Me.ctxMenuSoggettiCatasto.Name = "ctxSoggettiMenu"
        Me.ctxMenuSoggettiCatasto.Size = New System.Drawing.Size(305, 48)
        '
        'btnGALLAREXSoggettiCatasto
        '
        Me.btnGALLAREXSoggettiCatasto.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXSoggettiCatasto.Name = "btnGALLAREXSoggettiCatasto"
        Me.btnGALLAREXSoggettiCatasto.Size = New System.Drawing.Size(304, 22)
        Me.btnGALLAREXSoggettiCatasto.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'btnCruscottoSoggettiCatasto
        '
        Me.btnCruscottoSoggettiCatasto.Image = My.Resources.Resources.gallarex
        Me.btnCruscottoSoggettiCatasto.Name = "btnCruscottoSoggettiCatasto"
        Me.btnCruscottoSoggettiCatasto.Size = New System.Drawing.Size(304, 22)
        Me.btnCruscottoSoggettiCatasto.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.MintCream
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label14.Location = New System.Drawing.Point(6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "DATI CATASTO"
        '
        'lblNumeroDatiCatasto
        '
        Me.lblNumeroDatiCatasto.AutoSize = True
        Me.lblNumeroDatiCatasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroDatiCatasto.Location = New System.Drawing.Point(102, 0)
        Me.lblNumeroDatiCatasto.Name = "lblNumeroDatiCatasto"
        Me.lblNumeroDatiCatasto.Size = New System.Drawing.Size(302, 13)
        Me.lblNumeroDatiCatasto.TabIndex = 23
        Me.lblNumeroDatiCatasto.Text = "Doppio click sulla riga d'incrocio per scaricare i dati"
        '
        'lblNumeroIncroci
        '
        Me.lblNumeroIncroci.AutoSize = True
        Me.lblNumeroIncroci.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroIncroci.Location = New System.Drawing.Point(81, -1)
        Me.lblNumeroIncroci.Name = "lblNumeroIncroci"
        Me.lblNumeroIncroci.Size = New System.Drawing.Size(122, 13)
        Me.lblNumeroIncroci.TabIndex = 27
        Me.lblNumeroIncroci.Text = "0 incroci visualizzati"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(3, -1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "RISULTATI"
        '
        'grdIncroci
        '
        Me.grdIncroci.AllowUserToAddRows = False
        Me.grdIncroci.AllowUserToDeleteRows = False
        Me.grdIncroci.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdIncroci.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdIncroci.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIncroci.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIncroci.Location = New System.Drawing.Point(4, 12)
        Me.grdIncroci.MultiSelect = False
        Me.grdIncroci.Name = "grdIncroci"
        Me.grdIncroci.ReadOnly = True
        Me.grdIncroci.RowHeadersVisible = False
        Me.grdIncroci.RowTemplate.Height = 20
        Me.grdIncroci.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIncroci.Size = New System.Drawing.Size(984, 172)
        Me.grdIncroci.TabIndex = 25
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label52)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Location = New System.Drawing.Point(287, 288)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 40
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
        'ctxReport
        '
        Me.ctxReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsportazione1, Me.btnEsportazione2})
        Me.ctxReport.Name = "ctxImportazioneFile"
        Me.ctxReport.Size = New System.Drawing.Size(295, 48)
        '
        'btnEsportazione1
        '
        Me.btnEsportazione1.Name = "btnEsportazione1"
        Me.btnEsportazione1.Size = New System.Drawing.Size(294, 22)
        Me.btnEsportazione1.Text = "Esportazione 1 - Semplice"
        '
        'btnEsportazione2
        '
        Me.btnEsportazione2.Name = "btnEsportazione2"
        Me.btnEsportazione2.Size = New System.Drawing.Size(294, 22)
        Me.btnEsportazione2.Text = "Esportazione 2 - Con incrocio banche dati"
        '
        'lblIncVersTASI
        '
        Me.lblIncVersTASI.AutoSize = True
        Me.lblIncVersTASI.Location = New System.Drawing.Point(157, 31)
        Me.lblIncVersTASI.Name = "lblIncVersTASI"
        Me.lblIncVersTASI.Size = New System.Drawing.Size(10, 13)
        Me.lblIncVersTASI.TabIndex = 11
        Me.lblIncVersTASI.Text = "-"
        '
        'lblIncVersTASILabel
        '
        Me.lblIncVersTASILabel.AutoSize = True
        Me.lblIncVersTASILabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncVersTASILabel.Location = New System.Drawing.Point(91, 31)
        Me.lblIncVersTASILabel.Name = "lblIncVersTASILabel"
        Me.lblIncVersTASILabel.Size = New System.Drawing.Size(68, 13)
        Me.lblIncVersTASILabel.TabIndex = 10
        Me.lblIncVersTASILabel.Text = "Vers.TASI:"
        '
        'cmbFiltroVersamentiTASI
        '
        Me.cmbFiltroVersamentiTASI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroVersamentiTASI.FormattingEnabled = True
        Me.cmbFiltroVersamentiTASI.Location = New System.Drawing.Point(376, 149)
        Me.cmbFiltroVersamentiTASI.Name = "cmbFiltroVersamentiTASI"
        Me.cmbFiltroVersamentiTASI.Size = New System.Drawing.Size(59, 21)
        Me.cmbFiltroVersamentiTASI.TabIndex = 64
        '
        'lblFiltroVersamentiTASI
        '
        Me.lblFiltroVersamentiTASI.AutoSize = True
        Me.lblFiltroVersamentiTASI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiltroVersamentiTASI.Location = New System.Drawing.Point(373, 137)
        Me.lblFiltroVersamentiTASI.Name = "lblFiltroVersamentiTASI"
        Me.lblFiltroVersamentiTASI.Size = New System.Drawing.Size(72, 13)
        Me.lblFiltroVersamentiTASI.TabIndex = 65
        Me.lblFiltroVersamentiTASI.Text = "VERS.TASI"
        '
        'frmEsploraIncrocio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 682)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.Name = "frmEsploraIncrocio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esplora incroci Catasto - Gestionale ICI"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdDatiGestionaleICI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuSoggettiGestionale.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdDatiCatasto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuSoggettiCatasto.ResumeLayout(False)
        CType(Me.grdIncroci, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxReport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
