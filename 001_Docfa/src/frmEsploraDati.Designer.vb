<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsploraDati
    Inherits DocfaForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsploraDati))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnDocfaFMD = New System.Windows.Forms.Button
        Me.btnEsportaCSV = New System.Windows.Forms.Button
        Me.lblNumeroDocfa = New System.Windows.Forms.Label
        Me.lblNumeroRighe = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblPlanimetrieDocfa = New System.Windows.Forms.Label
        Me.grdPlanimetrie = New System.Windows.Forms.DataGridView
        Me.btnMostraPlanimetria = New System.Windows.Forms.Button
        Me.btnGeneraDocfa = New System.Windows.Forms.Button
        Me.pnlCaricamento = New System.Windows.Forms.Panel
        Me.Label52 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grdDichiarazioni = New System.Windows.Forms.DataGridView
        Me.ctxMenuIntestatari = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitmIntestatariApriRicercaIncrociataGepra = New System.Windows.Forms.ToolStripMenuItem
        Me.tsitmInviaCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem
        Me.gbxRicerca = New System.Windows.Forms.GroupBox
        Me.cmbFiltroProvenienza = New System.Windows.Forms.ComboBox
        Me.lblSincronizzato = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.cmbFiltroFMDIncludi = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtFiltroFMDNumero = New System.Windows.Forms.TextBox
        Me.txtFiltroFMDFoglio = New System.Windows.Forms.TextBox
        Me.txtFiltroFMDSezione = New System.Windows.Forms.TextBox
        Me.cmbFiltroFMDPeriodoRif = New System.Windows.Forms.ComboBox
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button
        Me.txtFiltroNumeroMappale = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbFiltroTipoDichiarazione = New System.Windows.Forms.ComboBox
        Me.txtFiltroDenominatore = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbFiltroPeriodoRiferimento = New System.Windows.Forms.ComboBox
        Me.cmbFiltroCategoriaImmobile = New System.Windows.Forms.ComboBox
        Me.txtFiltroDestinazione = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFiltroProtocolloDocfa = New System.Windows.Forms.TextBox
        Me.txtFiltroSubalterno = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFiltroSezione = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtFiltroNote = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbFiltroCausaleDocfa = New System.Windows.Forms.ComboBox
        Me.cmbFiltroTipoVariazione = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFiltroDenominazioneIntestatario = New System.Windows.Forms.TextBox
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFiltroDenominazioneDichiarante = New System.Windows.Forms.TextBox
        Me.txtFiltroCodiceFiscaleIntestatario = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnCercaDocfa = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblNonSincronizzato = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblFMDAnnoPresentazione = New System.Windows.Forms.Label
        Me.lblFMDNumero = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblFMDFoglio = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.lblFMDSezione = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdPlanimetrie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDichiarazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuIntestatari.SuspendLayout()
        Me.gbxRicerca.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnDocfaFMD)
        Me.Panel1.Controls.Add(Me.btnEsportaCSV)
        Me.Panel1.Controls.Add(Me.lblNumeroDocfa)
        Me.Panel1.Controls.Add(Me.lblNumeroRighe)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.btnMostraPlanimetria)
        Me.Panel1.Controls.Add(Me.btnGeneraDocfa)
        Me.Panel1.Controls.Add(Me.pnlCaricamento)
        Me.Panel1.Controls.Add(Me.grdDichiarazioni)
        Me.Panel1.Controls.Add(Me.gbxRicerca)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(988, 665)
        Me.Panel1.TabIndex = 1
        '
        'btnDocfaFMD
        '
        Me.btnDocfaFMD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDocfaFMD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDocfaFMD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDocfaFMD.Image = CType(resources.GetObject("btnDocfaFMD.Image"), System.Drawing.Image)
        Me.btnDocfaFMD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDocfaFMD.Location = New System.Drawing.Point(498, 628)
        Me.btnDocfaFMD.Name = "btnDocfaFMD"
        Me.btnDocfaFMD.Size = New System.Drawing.Size(126, 33)
        Me.btnDocfaFMD.TabIndex = 42
        Me.btnDocfaFMD.Text = "DOCFA FMD"
        Me.btnDocfaFMD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDocfaFMD.UseVisualStyleBackColor = True
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEsportaCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSV.ForeColor = System.Drawing.Color.Green
        Me.btnEsportaCSV.Location = New System.Drawing.Point(4, 628)
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(145, 33)
        Me.btnEsportaCSV.TabIndex = 41
        Me.btnEsportaCSV.Text = "ESPORTA CSV"
        Me.btnEsportaCSV.UseVisualStyleBackColor = True
        '
        'lblNumeroDocfa
        '
        Me.lblNumeroDocfa.AutoSize = True
        Me.lblNumeroDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroDocfa.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblNumeroDocfa.Location = New System.Drawing.Point(538, 190)
        Me.lblNumeroDocfa.Name = "lblNumeroDocfa"
        Me.lblNumeroDocfa.Size = New System.Drawing.Size(12, 15)
        Me.lblNumeroDocfa.TabIndex = 40
        Me.lblNumeroDocfa.Text = "-"
        '
        'lblNumeroRighe
        '
        Me.lblNumeroRighe.AutoSize = True
        Me.lblNumeroRighe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroRighe.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblNumeroRighe.Location = New System.Drawing.Point(259, 190)
        Me.lblNumeroRighe.Name = "lblNumeroRighe"
        Me.lblNumeroRighe.Size = New System.Drawing.Size(12, 15)
        Me.lblNumeroRighe.TabIndex = 39
        Me.lblNumeroRighe.Text = "-"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label16.Location = New System.Drawing.Point(430, 190)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 15)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Numero DOCFA:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label15.Location = New System.Drawing.Point(165, 190)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 15)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "Numero righe:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.lblPlanimetrieDocfa)
        Me.GroupBox6.Controls.Add(Me.grdPlanimetrie)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 487)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(980, 110)
        Me.GroupBox6.TabIndex = 36
        Me.GroupBox6.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label14.Location = New System.Drawing.Point(4, -2)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 15)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "PLANIMETRIE"
        '
        'lblPlanimetrieDocfa
        '
        Me.lblPlanimetrieDocfa.AutoSize = True
        Me.lblPlanimetrieDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlanimetrieDocfa.Location = New System.Drawing.Point(108, 0)
        Me.lblPlanimetrieDocfa.Name = "lblPlanimetrieDocfa"
        Me.lblPlanimetrieDocfa.Size = New System.Drawing.Size(11, 13)
        Me.lblPlanimetrieDocfa.TabIndex = 1
        Me.lblPlanimetrieDocfa.Text = "-"
        '
        'grdPlanimetrie
        '
        Me.grdPlanimetrie.AllowUserToAddRows = False
        Me.grdPlanimetrie.AllowUserToDeleteRows = False
        Me.grdPlanimetrie.AllowUserToResizeRows = False
        Me.grdPlanimetrie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPlanimetrie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPlanimetrie.Location = New System.Drawing.Point(6, 14)
        Me.grdPlanimetrie.MultiSelect = False
        Me.grdPlanimetrie.Name = "grdPlanimetrie"
        Me.grdPlanimetrie.ReadOnly = True
        Me.grdPlanimetrie.RowHeadersVisible = False
        Me.grdPlanimetrie.RowTemplate.Height = 20
        Me.grdPlanimetrie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPlanimetrie.Size = New System.Drawing.Size(968, 87)
        Me.grdPlanimetrie.TabIndex = 19
        '
        'btnMostraPlanimetria
        '
        Me.btnMostraPlanimetria.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMostraPlanimetria.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMostraPlanimetria.Image = My.Resources.Resources._1269336790_Maps
        Me.btnMostraPlanimetria.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMostraPlanimetria.Location = New System.Drawing.Point(624, 628)
        Me.btnMostraPlanimetria.Name = "btnMostraPlanimetria"
        Me.btnMostraPlanimetria.Size = New System.Drawing.Size(180, 33)
        Me.btnMostraPlanimetria.TabIndex = 20
        Me.btnMostraPlanimetria.Text = "PLANIMETRIA"
        Me.btnMostraPlanimetria.UseVisualStyleBackColor = True
        '
        'btnGeneraDocfa
        '
        Me.btnGeneraDocfa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGeneraDocfa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGeneraDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGeneraDocfa.Image = CType(resources.GetObject("btnGeneraDocfa.Image"), System.Drawing.Image)
        Me.btnGeneraDocfa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGeneraDocfa.Location = New System.Drawing.Point(803, 628)
        Me.btnGeneraDocfa.Name = "btnGeneraDocfa"
        Me.btnGeneraDocfa.Size = New System.Drawing.Size(180, 33)
        Me.btnGeneraDocfa.TabIndex = 21
        Me.btnGeneraDocfa.Text = "GENERA PDF DOCFA"
        Me.btnGeneraDocfa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGeneraDocfa.UseVisualStyleBackColor = True
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label52)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Location = New System.Drawing.Point(262, 256)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 29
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
        'grdDichiarazioni
        '
        Me.grdDichiarazioni.AllowUserToAddRows = False
        Me.grdDichiarazioni.AllowUserToDeleteRows = False
        Me.grdDichiarazioni.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.grdDichiarazioni.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdDichiarazioni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDichiarazioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDichiarazioni.ContextMenuStrip = Me.ctxMenuIntestatari
        Me.grdDichiarazioni.Location = New System.Drawing.Point(4, 208)
        Me.grdDichiarazioni.MultiSelect = False
        Me.grdDichiarazioni.Name = "grdDichiarazioni"
        Me.grdDichiarazioni.ReadOnly = True
        Me.grdDichiarazioni.RowHeadersVisible = False
        Me.grdDichiarazioni.RowTemplate.Height = 20
        Me.grdDichiarazioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDichiarazioni.Size = New System.Drawing.Size(979, 279)
        Me.grdDichiarazioni.TabIndex = 18
        '
        'ctxMenuIntestatari
        '
        Me.ctxMenuIntestatari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitmIntestatariApriRicercaIncrociataGepra, Me.tsitmInviaCruscottoAccertamento})
        Me.ctxMenuIntestatari.Name = "ctxMenuIntestatari"
        Me.ctxMenuIntestatari.Size = New System.Drawing.Size(305, 48)
        '
        'tsitmIntestatariApriRicercaIncrociataGepra
        '
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Image = My.Resources.Resources.gallarex
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Name = "tsitmIntestatariApriRicercaIncrociataGepra"
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Size = New System.Drawing.Size(304, 22)
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Text = "Apri ricerca codice fiscale in GE.DA.T"
        '
        'tsitmInviaCruscottoAccertamento
        '
        Me.tsitmInviaCruscottoAccertamento.Image = My.Resources.Resources.gallarex
        Me.tsitmInviaCruscottoAccertamento.Name = "tsitmInviaCruscottoAccertamento"
        Me.tsitmInviaCruscottoAccertamento.Size = New System.Drawing.Size(304, 22)
        Me.tsitmInviaCruscottoAccertamento.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'gbxRicerca
        '
        Me.gbxRicerca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroProvenienza)
        Me.gbxRicerca.Controls.Add(Me.lblSincronizzato)
        Me.gbxRicerca.Controls.Add(Me.Label30)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroFMDIncludi)
        Me.gbxRicerca.Controls.Add(Me.Label29)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroFMDNumero)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroFMDFoglio)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroFMDSezione)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroFMDPeriodoRif)
        Me.gbxRicerca.Controls.Add(Me.btnSvuotaFiltri)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroNumeroMappale)
        Me.gbxRicerca.Controls.Add(Me.Label24)
        Me.gbxRicerca.Controls.Add(Me.Label23)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroTipoDichiarazione)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroDenominatore)
        Me.gbxRicerca.Controls.Add(Me.Label22)
        Me.gbxRicerca.Controls.Add(Me.Label21)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroPeriodoRiferimento)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroCategoriaImmobile)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroDestinazione)
        Me.gbxRicerca.Controls.Add(Me.Label19)
        Me.gbxRicerca.Controls.Add(Me.Label17)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroProtocolloDocfa)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroSubalterno)
        Me.gbxRicerca.Controls.Add(Me.Label12)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroNumero)
        Me.gbxRicerca.Controls.Add(Me.Label13)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroFoglio)
        Me.gbxRicerca.Controls.Add(Me.Label11)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroSezione)
        Me.gbxRicerca.Controls.Add(Me.Label10)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroNote)
        Me.gbxRicerca.Controls.Add(Me.Label9)
        Me.gbxRicerca.Controls.Add(Me.Label7)
        Me.gbxRicerca.Controls.Add(Me.Label6)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroCausaleDocfa)
        Me.gbxRicerca.Controls.Add(Me.cmbFiltroTipoVariazione)
        Me.gbxRicerca.Controls.Add(Me.Label3)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroDenominazioneIntestatario)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroIndirizzo)
        Me.gbxRicerca.Controls.Add(Me.Label5)
        Me.gbxRicerca.Controls.Add(Me.Label4)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroDenominazioneDichiarante)
        Me.gbxRicerca.Controls.Add(Me.txtFiltroCodiceFiscaleIntestatario)
        Me.gbxRicerca.Controls.Add(Me.Label2)
        Me.gbxRicerca.Controls.Add(Me.btnCercaDocfa)
        Me.gbxRicerca.Controls.Add(Me.Label8)
        Me.gbxRicerca.Controls.Add(Me.Label25)
        Me.gbxRicerca.Controls.Add(Me.Label26)
        Me.gbxRicerca.Controls.Add(Me.Label27)
        Me.gbxRicerca.Controls.Add(Me.Label28)
        Me.gbxRicerca.Controls.Add(Me.Label20)
        Me.gbxRicerca.Controls.Add(Me.lblNonSincronizzato)
        Me.gbxRicerca.Controls.Add(Me.Label34)
        Me.gbxRicerca.Location = New System.Drawing.Point(4, 3)
        Me.gbxRicerca.Name = "gbxRicerca"
        Me.gbxRicerca.Size = New System.Drawing.Size(979, 187)
        Me.gbxRicerca.TabIndex = 2
        Me.gbxRicerca.TabStop = False
        '
        'cmbFiltroProvenienza
        '
        Me.cmbFiltroProvenienza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroProvenienza.FormattingEnabled = True
        Me.cmbFiltroProvenienza.Items.AddRange(New Object() {"", "Flussi Docfa", "Flussi FMD"})
        Me.cmbFiltroProvenienza.Location = New System.Drawing.Point(687, 128)
        Me.cmbFiltroProvenienza.Name = "cmbFiltroProvenienza"
        Me.cmbFiltroProvenienza.Size = New System.Drawing.Size(200, 21)
        Me.cmbFiltroProvenienza.TabIndex = 68
        '
        'lblSincronizzato
        '
        Me.lblSincronizzato.AutoSize = True
        Me.lblSincronizzato.BackColor = System.Drawing.Color.Transparent
        Me.lblSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSincronizzato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSincronizzato.Location = New System.Drawing.Point(686, 170)
        Me.lblSincronizzato.Name = "lblSincronizzato"
        Me.lblSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblSincronizzato.TabIndex = 66
        Me.lblSincronizzato.Text = "Sincronizzato"
        Me.lblSincronizzato.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(684, 116)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(127, 13)
        Me.Label30.TabIndex = 69
        Me.Label30.Text = "Filtro provenienza"
        '
        'cmbFiltroFMDIncludi
        '
        Me.cmbFiltroFMDIncludi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFMDIncludi.FormattingEnabled = True
        Me.cmbFiltroFMDIncludi.Items.AddRange(New Object() {"", "Solo FMD", "Escludi FMD"})
        Me.cmbFiltroFMDIncludi.Location = New System.Drawing.Point(516, 163)
        Me.cmbFiltroFMDIncludi.Name = "cmbFiltroFMDIncludi"
        Me.cmbFiltroFMDIncludi.Size = New System.Drawing.Size(103, 21)
        Me.cmbFiltroFMDIncludi.TabIndex = 66
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(513, 151)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 13)
        Me.Label29.TabIndex = 67
        Me.Label29.Text = "Inclusione FMD"
        '
        'txtFiltroFMDNumero
        '
        Me.txtFiltroFMDNumero.Location = New System.Drawing.Point(371, 163)
        Me.txtFiltroFMDNumero.Name = "txtFiltroFMDNumero"
        Me.txtFiltroFMDNumero.Size = New System.Drawing.Size(119, 20)
        Me.txtFiltroFMDNumero.TabIndex = 62
        '
        'txtFiltroFMDFoglio
        '
        Me.txtFiltroFMDFoglio.Location = New System.Drawing.Point(244, 163)
        Me.txtFiltroFMDFoglio.Name = "txtFiltroFMDFoglio"
        Me.txtFiltroFMDFoglio.Size = New System.Drawing.Size(115, 20)
        Me.txtFiltroFMDFoglio.TabIndex = 61
        '
        'txtFiltroFMDSezione
        '
        Me.txtFiltroFMDSezione.Location = New System.Drawing.Point(123, 163)
        Me.txtFiltroFMDSezione.Name = "txtFiltroFMDSezione"
        Me.txtFiltroFMDSezione.Size = New System.Drawing.Size(110, 20)
        Me.txtFiltroFMDSezione.TabIndex = 60
        '
        'cmbFiltroFMDPeriodoRif
        '
        Me.cmbFiltroFMDPeriodoRif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFMDPeriodoRif.FormattingEnabled = True
        Me.cmbFiltroFMDPeriodoRif.Location = New System.Drawing.Point(9, 163)
        Me.cmbFiltroFMDPeriodoRif.Name = "cmbFiltroFMDPeriodoRif"
        Me.cmbFiltroFMDPeriodoRif.Size = New System.Drawing.Size(103, 21)
        Me.cmbFiltroFMDPeriodoRif.TabIndex = 58
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(852, 150)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltri, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'txtFiltroNumeroMappale
        '
        Me.txtFiltroNumeroMappale.Location = New System.Drawing.Point(556, 129)
        Me.txtFiltroNumeroMappale.Name = "txtFiltroNumeroMappale"
        Me.txtFiltroNumeroMappale.Size = New System.Drawing.Size(115, 20)
        Me.txtFiltroNumeroMappale.TabIndex = 55
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(553, 116)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(118, 13)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "Numero mappale"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 115)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(127, 13)
        Me.Label23.TabIndex = 54
        Me.Label23.Text = "Tipo dichiarazione"
        '
        'cmbFiltroTipoDichiarazione
        '
        Me.cmbFiltroTipoDichiarazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.cmbFiltroTipoDichiarazione.FormattingEnabled = True
        Me.cmbFiltroTipoDichiarazione.Location = New System.Drawing.Point(9, 129)
        Me.cmbFiltroTipoDichiarazione.Name = "cmbFiltroTipoDichiarazione"
        Me.cmbFiltroTipoDichiarazione.Size = New System.Drawing.Size(541, 21)
        Me.cmbFiltroTipoDichiarazione.TabIndex = 53
        '
        'txtFiltroDenominatore
        '
        Me.txtFiltroDenominatore.Location = New System.Drawing.Point(224, 94)
        Me.txtFiltroDenominatore.Name = "txtFiltroDenominatore"
        Me.txtFiltroDenominatore.Size = New System.Drawing.Size(65, 20)
        Me.txtFiltroDenominatore.TabIndex = 13
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(221, 81)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(68, 13)
        Me.Label22.TabIndex = 52
        Me.Label22.Text = "Denomin."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(773, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 13)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "Periodo rif."
        '
        'cmbFiltroPeriodoRiferimento
        '
        Me.cmbFiltroPeriodoRiferimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroPeriodoRiferimento.FormattingEnabled = True
        Me.cmbFiltroPeriodoRiferimento.Location = New System.Drawing.Point(776, 25)
        Me.cmbFiltroPeriodoRiferimento.Name = "cmbFiltroPeriodoRiferimento"
        Me.cmbFiltroPeriodoRiferimento.Size = New System.Drawing.Size(197, 21)
        Me.cmbFiltroPeriodoRiferimento.TabIndex = 5
        '
        'cmbFiltroCategoriaImmobile
        '
        Me.cmbFiltroCategoriaImmobile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroCategoriaImmobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroCategoriaImmobile.FormattingEnabled = True
        Me.cmbFiltroCategoriaImmobile.Location = New System.Drawing.Point(556, 94)
        Me.cmbFiltroCategoriaImmobile.Name = "cmbFiltroCategoriaImmobile"
        Me.cmbFiltroCategoriaImmobile.Size = New System.Drawing.Size(331, 20)
        Me.cmbFiltroCategoriaImmobile.TabIndex = 16
        '
        'txtFiltroDestinazione
        '
        Me.txtFiltroDestinazione.Location = New System.Drawing.Point(286, 60)
        Me.txtFiltroDestinazione.Name = "txtFiltroDestinazione"
        Me.txtFiltroDestinazione.Size = New System.Drawing.Size(127, 20)
        Me.txtFiltroDestinazione.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(283, 47)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(130, 13)
        Me.Label19.TabIndex = 46
        Me.Label19.Text = "Destinazione d'uso"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(4, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 13)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Prot.Docfa"
        '
        'txtFiltroProtocolloDocfa
        '
        Me.txtFiltroProtocolloDocfa.Location = New System.Drawing.Point(7, 26)
        Me.txtFiltroProtocolloDocfa.Name = "txtFiltroProtocolloDocfa"
        Me.txtFiltroProtocolloDocfa.Size = New System.Drawing.Size(105, 20)
        Me.txtFiltroProtocolloDocfa.TabIndex = 1
        '
        'txtFiltroSubalterno
        '
        Me.txtFiltroSubalterno.Location = New System.Drawing.Point(299, 94)
        Me.txtFiltroSubalterno.Name = "txtFiltroSubalterno"
        Me.txtFiltroSubalterno.Size = New System.Drawing.Size(62, 20)
        Me.txtFiltroSubalterno.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(296, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 13)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Subalter."
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Location = New System.Drawing.Point(149, 94)
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(65, 20)
        Me.txtFiltroNumero.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(146, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 13)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "Numero"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(79, 94)
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroFoglio.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(76, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Foglio"
        '
        'txtFiltroSezione
        '
        Me.txtFiltroSezione.Location = New System.Drawing.Point(9, 94)
        Me.txtFiltroSezione.Name = "txtFiltroSezione"
        Me.txtFiltroSezione.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroSezione.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 81)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Sezione"
        '
        'txtFiltroNote
        '
        Me.txtFiltroNote.Location = New System.Drawing.Point(7, 60)
        Me.txtFiltroNote.Name = "txtFiltroNote"
        Me.txtFiltroNote.Size = New System.Drawing.Size(270, 20)
        Me.txtFiltroNote.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(246, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Note documento e Relazione Tecnica"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(553, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Causale Docfa"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(419, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Tipo variazione"
        '
        'cmbFiltroCausaleDocfa
        '
        Me.cmbFiltroCausaleDocfa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroCausaleDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroCausaleDocfa.FormattingEnabled = True
        Me.cmbFiltroCausaleDocfa.Location = New System.Drawing.Point(556, 60)
        Me.cmbFiltroCausaleDocfa.Name = "cmbFiltroCausaleDocfa"
        Me.cmbFiltroCausaleDocfa.Size = New System.Drawing.Size(417, 21)
        Me.cmbFiltroCausaleDocfa.TabIndex = 9
        '
        'cmbFiltroTipoVariazione
        '
        Me.cmbFiltroTipoVariazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoVariazione.FormattingEnabled = True
        Me.cmbFiltroTipoVariazione.Location = New System.Drawing.Point(421, 60)
        Me.cmbFiltroTipoVariazione.Name = "cmbFiltroTipoVariazione"
        Me.cmbFiltroTipoVariazione.Size = New System.Drawing.Size(129, 21)
        Me.cmbFiltroTipoVariazione.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(552, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Denominazione intestatario"
        '
        'txtFiltroDenominazioneIntestatario
        '
        Me.txtFiltroDenominazioneIntestatario.Location = New System.Drawing.Point(555, 26)
        Me.txtFiltroDenominazioneIntestatario.Name = "txtFiltroDenominazioneIntestatario"
        Me.txtFiltroDenominazioneIntestatario.Size = New System.Drawing.Size(215, 20)
        Me.txtFiltroDenominazioneIntestatario.TabIndex = 3
        '
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(370, 94)
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(180, 20)
        Me.txtFiltroIndirizzo.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(115, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(185, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Denominazione dichiarante"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(367, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Cod.fis/P.IVA Intestatario"
        '
        'txtFiltroDenominazioneDichiarante
        '
        Me.txtFiltroDenominazioneDichiarante.Location = New System.Drawing.Point(118, 26)
        Me.txtFiltroDenominazioneDichiarante.Name = "txtFiltroDenominazioneDichiarante"
        Me.txtFiltroDenominazioneDichiarante.Size = New System.Drawing.Size(243, 20)
        Me.txtFiltroDenominazioneDichiarante.TabIndex = 1
        '
        'txtFiltroCodiceFiscaleIntestatario
        '
        Me.txtFiltroCodiceFiscaleIntestatario.Location = New System.Drawing.Point(370, 26)
        Me.txtFiltroCodiceFiscaleIntestatario.MaxLength = 16
        Me.txtFiltroCodiceFiscaleIntestatario.Name = "txtFiltroCodiceFiscaleIntestatario"
        Me.txtFiltroCodiceFiscaleIntestatario.Size = New System.Drawing.Size(180, 20)
        Me.txtFiltroCodiceFiscaleIntestatario.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "FILTRI RICERCA:"
        '
        'btnCercaDocfa
        '
        Me.btnCercaDocfa.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaDocfa.Image = My.Resources.Resources.search
        Me.btnCercaDocfa.Location = New System.Drawing.Point(890, 86)
        Me.btnCercaDocfa.Name = "btnCercaDocfa"
        Me.btnCercaDocfa.Size = New System.Drawing.Size(83, 98)
        Me.btnCercaDocfa.TabIndex = 17
        Me.btnCercaDocfa.Text = "CERCA"
        Me.btnCercaDocfa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCercaDocfa.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(367, 81)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Indirizzo fabbricato"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(6, 151)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(111, 13)
        Me.Label25.TabIndex = 59
        Me.Label25.Text = "FMD Periodo rif."
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.Location = New System.Drawing.Point(368, 151)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(124, 13)
        Me.Label26.TabIndex = 65
        Me.Label26.Text = "FMD Numero Orig."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Blue
        Me.Label27.Location = New System.Drawing.Point(239, 151)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(113, 13)
        Me.Label27.TabIndex = 64
        Me.Label27.Text = "FMD Foglio Orig."
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(120, 151)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(116, 13)
        Me.Label28.TabIndex = 63
        Me.Label28.Text = "FMD Sezion Orig."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(553, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(136, 13)
        Me.Label20.TabIndex = 48
        Me.Label20.Text = "Categoria Immobile"
        '
        'lblNonSincronizzato
        '
        Me.lblNonSincronizzato.AutoSize = True
        Me.lblNonSincronizzato.BackColor = System.Drawing.Color.Transparent
        Me.lblNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonSincronizzato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNonSincronizzato.Location = New System.Drawing.Point(684, 170)
        Me.lblNonSincronizzato.Name = "lblNonSincronizzato"
        Me.lblNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblNonSincronizzato.TabIndex = 65
        Me.lblNonSincronizzato.Text = "Non sincronizzato"
        Me.lblNonSincronizzato.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(685, 157)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(74, 13)
        Me.Label34.TabIndex = 70
        Me.Label34.Text = "Stato dati:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(1, 191)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 14)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "RISULTATI RICERCA:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblFMDAnnoPresentazione)
        Me.GroupBox1.Controls.Add(Me.lblFMDNumero)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.lblFMDFoglio)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.lblFMDSezione)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 596)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(980, 29)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        '
        'lblFMDAnnoPresentazione
        '
        Me.lblFMDAnnoPresentazione.AutoSize = True
        Me.lblFMDAnnoPresentazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFMDAnnoPresentazione.ForeColor = System.Drawing.Color.Red
        Me.lblFMDAnnoPresentazione.Location = New System.Drawing.Point(553, 14)
        Me.lblFMDAnnoPresentazione.Name = "lblFMDAnnoPresentazione"
        Me.lblFMDAnnoPresentazione.Size = New System.Drawing.Size(11, 13)
        Me.lblFMDAnnoPresentazione.TabIndex = 50
        Me.lblFMDAnnoPresentazione.Text = "-"
        '
        'lblFMDNumero
        '
        Me.lblFMDNumero.AutoSize = True
        Me.lblFMDNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFMDNumero.ForeColor = System.Drawing.Color.Red
        Me.lblFMDNumero.Location = New System.Drawing.Point(284, 13)
        Me.lblFMDNumero.Name = "lblFMDNumero"
        Me.lblFMDNumero.Size = New System.Drawing.Size(11, 13)
        Me.lblFMDNumero.TabIndex = 48
        Me.lblFMDNumero.Text = "-"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(230, 13)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 13)
        Me.Label33.TabIndex = 45
        Me.Label33.Text = "Numero:"
        '
        'lblFMDFoglio
        '
        Me.lblFMDFoglio.AutoSize = True
        Me.lblFMDFoglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFMDFoglio.ForeColor = System.Drawing.Color.Red
        Me.lblFMDFoglio.Location = New System.Drawing.Point(162, 14)
        Me.lblFMDFoglio.Name = "lblFMDFoglio"
        Me.lblFMDFoglio.Size = New System.Drawing.Size(11, 13)
        Me.lblFMDFoglio.TabIndex = 47
        Me.lblFMDFoglio.Text = "-"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(121, 14)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 13)
        Me.Label32.TabIndex = 44
        Me.Label32.Text = "Foglio:"
        '
        'lblFMDSezione
        '
        Me.lblFMDSezione.AutoSize = True
        Me.lblFMDSezione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFMDSezione.ForeColor = System.Drawing.Color.Red
        Me.lblFMDSezione.Location = New System.Drawing.Point(57, 14)
        Me.lblFMDSezione.Name = "lblFMDSezione"
        Me.lblFMDSezione.Size = New System.Drawing.Size(11, 13)
        Me.lblFMDSezione.TabIndex = 46
        Me.lblFMDSezione.Text = "-"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(5, 14)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(56, 13)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "Sezione:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label18.Location = New System.Drawing.Point(4, 1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 15)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "DATI FMD"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(383, 13)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(168, 13)
        Me.Label36.TabIndex = 49
        Me.Label36.Text = "Anno presentazione DOCFA:"
        '
        'frmEsploraDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 672)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEsploraDati"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esplora dati"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdPlanimetrie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDichiarazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuIntestatari.ResumeLayout(False)
        Me.gbxRicerca.ResumeLayout(False)
        Me.gbxRicerca.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grdDichiarazioni As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbxRicerca As System.Windows.Forms.GroupBox
    Friend WithEvents txtFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDenominazioneDichiarante As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroCodiceFiscaleIntestatario As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCercaDocfa As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDenominazioneIntestatario As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroTipoVariazione As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFiltroCausaleDocfa As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroNote As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnGeneraDocfa As System.Windows.Forms.Button
    Friend WithEvents btnMostraPlanimetria As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPlanimetrie As System.Windows.Forms.DataGridView
    Friend WithEvents lblPlanimetrieDocfa As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblNumeroDocfa As System.Windows.Forms.Label
    Friend WithEvents lblNumeroRighe As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroProtocolloDocfa As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroDestinazione As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroCategoriaImmobile As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroPeriodoRiferimento As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroDenominatore As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnEsportaCSV As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroTipoDichiarazione As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroNumeroMappale As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctxMenuIntestatari As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitmIntestatariApriRicercaIncrociataGepra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbFiltroFMDPeriodoRif As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroFMDIncludi As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFMDNumero As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroFMDFoglio As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroFMDSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroProvenienza As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnDocfaFMD As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblFMDNumero As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lblFMDFoglio As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblFMDSezione As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblFMDAnnoPresentazione As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents tsitmInviaCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem
End Class
