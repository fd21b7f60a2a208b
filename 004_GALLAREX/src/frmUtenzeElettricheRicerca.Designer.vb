<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtenzeElettricheRicerca
    Inherits GallarexForm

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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtenzeElettricheRicerca))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNumeroElementiVisualizzati = New System.Windows.Forms.Label()
        Me.grdUtenze = New System.Windows.Forms.DataGridView()
        Me.ctxUtenze = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRicercaIncrociataGALLAREX = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCruscottoAccertamenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscaleErogante = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroAnno = New System.Windows.Forms.MaskedTextBox()
        Me.cmbFiltroTipoUtenza = New System.Windows.Forms.ComboBox()
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.btnRiepilogoDatiSoggetto = New System.Windows.Forms.Button()
        Me.btnStampaGriglia = New System.Windows.Forms.Button()
        Me.btnEsportaCSV = New System.Windows.Forms.Button()
        Me.btnVisualizzaDettaglio = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtDettaglioDataNascita = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDettaglioProvinciaSede = New System.Windows.Forms.TextBox()
        Me.txtDettaglioNumMesiFatt = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtDettaglioKwH = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDettaglioSpesaConsumo = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDettaglioComuneSede = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDettaglioIndirizzoSede = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDettaglioTipoUtenza = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDettaglioCodMerc = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtDettaglioProvinciaNascita = New System.Windows.Forms.TextBox()
        Me.txtDettaglioUbicazioneUtenzaProv = New System.Windows.Forms.TextBox()
        Me.txtDettaglioCodIdent = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDettaglioComuneNascita = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDettaglioSesso = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDettaglioDenominazione = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDettaglioTipoSoggetto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDettaglioCFTitolare = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDettaglioCFErogante = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDettaglioUbicazioneUtenza = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDettaglioAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnChiudi2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtFiltroCodFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdUtenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxUtenze.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.LemonChiffon
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 526)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblNumeroElementiVisualizzati)
        Me.GroupBox2.Controls.Add(Me.grdUtenze)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(967, 449)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'lblNumeroElementiVisualizzati
        '
        Me.lblNumeroElementiVisualizzati.AutoSize = True
        Me.lblNumeroElementiVisualizzati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroElementiVisualizzati.Location = New System.Drawing.Point(325, 8)
        Me.lblNumeroElementiVisualizzati.Name = "lblNumeroElementiVisualizzati"
        Me.lblNumeroElementiVisualizzati.Size = New System.Drawing.Size(14, 13)
        Me.lblNumeroElementiVisualizzati.TabIndex = 4
        Me.lblNumeroElementiVisualizzati.Text = "0"
        '
        'grdUtenze
        '
        Me.grdUtenze.AllowUserToAddRows = False
        Me.grdUtenze.AllowUserToDeleteRows = False
        Me.grdUtenze.AllowUserToResizeRows = False
        Me.grdUtenze.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUtenze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdUtenze.ContextMenuStrip = Me.ctxUtenze
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUtenze.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdUtenze.Location = New System.Drawing.Point(9, 22)
        Me.grdUtenze.MultiSelect = False
        Me.grdUtenze.Name = "grdUtenze"
        Me.grdUtenze.ReadOnly = True
        Me.grdUtenze.RowHeadersVisible = False
        Me.grdUtenze.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUtenze.Size = New System.Drawing.Size(952, 421)
        Me.grdUtenze.TabIndex = 100
        '
        'ctxUtenze
        '
        Me.ctxUtenze.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRicercaIncrociataGALLAREX, Me.mnuCruscottoAccertamenti})
        Me.ctxUtenze.Name = "ctxSoggettiMenu"
        Me.ctxUtenze.Size = New System.Drawing.Size(367, 52)
        '
        'mnuRicercaIncrociataGALLAREX
        '
        Me.mnuRicercaIncrociataGALLAREX.Image = My.Resources.Resources.gallarex
        Me.mnuRicercaIncrociataGALLAREX.Name = "mnuRicercaIncrociataGALLAREX"
        Me.mnuRicercaIncrociataGALLAREX.Size = New System.Drawing.Size(366, 24)
        Me.mnuRicercaIncrociataGALLAREX.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'mnuCruscottoAccertamenti
        '
        Me.mnuCruscottoAccertamenti.Image = My.Resources.Resources.gallarex
        Me.mnuCruscottoAccertamenti.Name = "mnuCruscottoAccertamenti"
        Me.mnuCruscottoAccertamenti.Size = New System.Drawing.Size(366, 24)
        Me.mnuCruscottoAccertamenti.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "RISULTATI RICERCA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(157, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(171, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Numero elementi visualizzati:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodFlusso)
        Me.GroupBox1.Controls.Add(Me.btnSvuotaFiltri)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceFiscaleErogante)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDenominazione)
        Me.GroupBox1.Controls.Add(Me.btnRicerca)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroTipoUtenza)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIndirizzo)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(967, 70)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(926, 22)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltri, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(658, 19)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(118, 13)
        Me.Label27.TabIndex = 13
        Me.Label27.Text = "Codice fiscale erogante"
        '
        'txtFiltroCodiceFiscaleErogante
        '
        Me.txtFiltroCodiceFiscaleErogante.Location = New System.Drawing.Point(661, 35)
        Me.txtFiltroCodiceFiscaleErogante.Name = "txtFiltroCodiceFiscaleErogante"
        Me.txtFiltroCodiceFiscaleErogante.Size = New System.Drawing.Size(114, 20)
        Me.txtFiltroCodiceFiscaleErogante.TabIndex = 60
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(126, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Denominazione"
        '
        'txtFiltroDenominazione
        '
        Me.txtFiltroDenominazione.Location = New System.Drawing.Point(129, 36)
        Me.txtFiltroDenominazione.Name = "txtFiltroDenominazione"
        Me.txtFiltroDenominazione.Size = New System.Drawing.Size(113, 20)
        Me.txtFiltroDenominazione.TabIndex = 20
        '
        'btnRicerca
        '
        Me.btnRicerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRicerca.Location = New System.Drawing.Point(833, 22)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(94, 34)
        Me.btnRicerca.TabIndex = 80
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(617, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Anno"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(376, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Tipo utenza"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(245, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Indirizzo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Codice fiscale"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Location = New System.Drawing.Point(620, 35)
        Me.txtFiltroAnno.Mask = "9999"
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(35, 20)
        Me.txtFiltroAnno.TabIndex = 50
        '
        'cmbFiltroTipoUtenza
        '
        Me.cmbFiltroTipoUtenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoUtenza.FormattingEnabled = True
        Me.cmbFiltroTipoUtenza.Location = New System.Drawing.Point(379, 34)
        Me.cmbFiltroTipoUtenza.Name = "cmbFiltroTipoUtenza"
        Me.cmbFiltroTipoUtenza.Size = New System.Drawing.Size(235, 21)
        Me.cmbFiltroTipoUtenza.TabIndex = 40
        '
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(248, 36)
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(125, 20)
        Me.txtFiltroIndirizzo.TabIndex = 30
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(9, 36)
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(114, 20)
        Me.txtFiltroCodiceFiscale.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FILTRI"
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox5)
        Me.pnlCaricamento.Location = New System.Drawing.Point(286, 247)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 30
        Me.pnlCaricamento.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(108, 32)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(215, 36)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTENDERE PREGO"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(313, 3)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(119, 100)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 27
        Me.PictureBox5.TabStop = False
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(914, 536)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 29)
        Me.btnChiudi.TabIndex = 1
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(2, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1003, 593)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnRicercaIncrociata)
        Me.TabPage1.Controls.Add(Me.btnRiepilogoDatiSoggetto)
        Me.TabPage1.Controls.Add(Me.btnStampaGriglia)
        Me.TabPage1.Controls.Add(Me.btnEsportaCSV)
        Me.TabPage1.Controls.Add(Me.btnVisualizzaDettaglio)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(995, 567)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ricerca utenze elettriche"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(195, 536)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(173, 29)
        Me.btnRicercaIncrociata.TabIndex = 35
        Me.btnRicercaIncrociata.Text = "RICERCA INCROCIATA"
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'btnRiepilogoDatiSoggetto
        '
        Me.btnRiepilogoDatiSoggetto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRiepilogoDatiSoggetto.Location = New System.Drawing.Point(657, 536)
        Me.btnRiepilogoDatiSoggetto.Name = "btnRiepilogoDatiSoggetto"
        Me.btnRiepilogoDatiSoggetto.Size = New System.Drawing.Size(200, 29)
        Me.btnRiepilogoDatiSoggetto.TabIndex = 34
        Me.btnRiepilogoDatiSoggetto.Text = "RIEPILOGO DATI SOGGETTO"
        Me.btnRiepilogoDatiSoggetto.UseVisualStyleBackColor = True
        '
        'btnStampaGriglia
        '
        Me.btnStampaGriglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGriglia.Image = My.Resources.Resources.Print_321
        Me.btnStampaGriglia.Location = New System.Drawing.Point(863, 536)
        Me.btnStampaGriglia.Name = "btnStampaGriglia"
        Me.btnStampaGriglia.Size = New System.Drawing.Size(45, 29)
        Me.btnStampaGriglia.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.btnStampaGriglia, "Stampa griglia")
        Me.btnStampaGriglia.UseVisualStyleBackColor = True
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEsportaCSV.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSV.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnEsportaCSV.Location = New System.Drawing.Point(6, 535)
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(174, 30)
        Me.btnEsportaCSV.TabIndex = 6
        Me.btnEsportaCSV.Text = "ESPORTA CSV"
        Me.ToolTip1.SetToolTip(Me.btnEsportaCSV, "Avvia esportazione utenze su  file CSV")
        Me.btnEsportaCSV.UseVisualStyleBackColor = True
        '
        'btnVisualizzaDettaglio
        '
        Me.btnVisualizzaDettaglio.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnVisualizzaDettaglio.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisualizzaDettaglio.Location = New System.Drawing.Point(385, 536)
        Me.btnVisualizzaDettaglio.Name = "btnVisualizzaDettaglio"
        Me.btnVisualizzaDettaglio.Size = New System.Drawing.Size(224, 29)
        Me.btnVisualizzaDettaglio.TabIndex = 2
        Me.btnVisualizzaDettaglio.Text = "VISUALIZZA DETTAGLIO>>"
        Me.ToolTip1.SetToolTip(Me.btnVisualizzaDettaglio, "Visualizza dettagli utenza")
        Me.btnVisualizzaDettaglio.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.btnChiudi2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(995, 567)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dettaglio utenza selezionata"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDataNascita)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioProvinciaSede)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioNumMesiFatt)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioKwH)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioSpesaConsumo)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioComuneSede)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioIndirizzoSede)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioTipoUtenza)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCodMerc)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioProvinciaNascita)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioUbicazioneUtenzaProv)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCodIdent)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioComuneNascita)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioSesso)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDenominazione)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioTipoSoggetto)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCFTitolare)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCFErogante)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioUbicazioneUtenza)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioAnnoRiferimento)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(190, 35)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(614, 497)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        '
        'txtDettaglioDataNascita
        '
        Me.txtDettaglioDataNascita.Location = New System.Drawing.Point(128, 196)
        Me.txtDettaglioDataNascita.Mask = "00/00/0000"
        Me.txtDettaglioDataNascita.Name = "txtDettaglioDataNascita"
        Me.txtDettaglioDataNascita.ReadOnly = True
        Me.txtDettaglioDataNascita.Size = New System.Drawing.Size(100, 20)
        Me.txtDettaglioDataNascita.TabIndex = 42
        Me.txtDettaglioDataNascita.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(9, -3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(219, 14)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "DETTAGLIO UTENZA ELETTRICA"
        '
        'txtDettaglioProvinciaSede
        '
        Me.txtDettaglioProvinciaSede.Location = New System.Drawing.Point(482, 350)
        Me.txtDettaglioProvinciaSede.Name = "txtDettaglioProvinciaSede"
        Me.txtDettaglioProvinciaSede.ReadOnly = True
        Me.txtDettaglioProvinciaSede.Size = New System.Drawing.Size(49, 20)
        Me.txtDettaglioProvinciaSede.TabIndex = 40
        '
        'txtDettaglioNumMesiFatt
        '
        Me.txtDettaglioNumMesiFatt.Location = New System.Drawing.Point(128, 427)
        Me.txtDettaglioNumMesiFatt.Name = "txtDettaglioNumMesiFatt"
        Me.txtDettaglioNumMesiFatt.ReadOnly = True
        Me.txtDettaglioNumMesiFatt.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioNumMesiFatt.TabIndex = 39
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(9, 434)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(109, 13)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "Numero mesi fatturati:"
        '
        'txtDettaglioKwH
        '
        Me.txtDettaglioKwH.Location = New System.Drawing.Point(128, 401)
        Me.txtDettaglioKwH.Name = "txtDettaglioKwH"
        Me.txtDettaglioKwH.ReadOnly = True
        Me.txtDettaglioKwH.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioKwH.TabIndex = 37
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(9, 408)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 13)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "Kwh fatturati:"
        '
        'txtDettaglioSpesaConsumo
        '
        Me.txtDettaglioSpesaConsumo.Location = New System.Drawing.Point(128, 376)
        Me.txtDettaglioSpesaConsumo.Name = "txtDettaglioSpesaConsumo"
        Me.txtDettaglioSpesaConsumo.ReadOnly = True
        Me.txtDettaglioSpesaConsumo.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioSpesaConsumo.TabIndex = 35
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(9, 383)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(86, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "Spesa consumo:"
        '
        'txtDettaglioComuneSede
        '
        Me.txtDettaglioComuneSede.Location = New System.Drawing.Point(128, 350)
        Me.txtDettaglioComuneSede.Name = "txtDettaglioComuneSede"
        Me.txtDettaglioComuneSede.ReadOnly = True
        Me.txtDettaglioComuneSede.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioComuneSede.TabIndex = 33
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 357)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 13)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Comune sede:"
        '
        'txtDettaglioIndirizzoSede
        '
        Me.txtDettaglioIndirizzoSede.Location = New System.Drawing.Point(128, 324)
        Me.txtDettaglioIndirizzoSede.Name = "txtDettaglioIndirizzoSede"
        Me.txtDettaglioIndirizzoSede.ReadOnly = True
        Me.txtDettaglioIndirizzoSede.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioIndirizzoSede.TabIndex = 31
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 331)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 13)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "Indirizzo sede:"
        '
        'txtDettaglioTipoUtenza
        '
        Me.txtDettaglioTipoUtenza.Location = New System.Drawing.Point(128, 299)
        Me.txtDettaglioTipoUtenza.Name = "txtDettaglioTipoUtenza"
        Me.txtDettaglioTipoUtenza.ReadOnly = True
        Me.txtDettaglioTipoUtenza.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioTipoUtenza.TabIndex = 29
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 306)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(66, 13)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Tipo utenza:"
        '
        'txtDettaglioCodMerc
        '
        Me.txtDettaglioCodMerc.Location = New System.Drawing.Point(128, 273)
        Me.txtDettaglioCodMerc.Name = "txtDettaglioCodMerc"
        Me.txtDettaglioCodMerc.ReadOnly = True
        Me.txtDettaglioCodMerc.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioCodMerc.TabIndex = 27
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(9, 280)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(109, 13)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "Codice merceologico:"
        '
        'txtDettaglioProvinciaNascita
        '
        Me.txtDettaglioProvinciaNascita.Location = New System.Drawing.Point(477, 222)
        Me.txtDettaglioProvinciaNascita.Name = "txtDettaglioProvinciaNascita"
        Me.txtDettaglioProvinciaNascita.ReadOnly = True
        Me.txtDettaglioProvinciaNascita.Size = New System.Drawing.Size(49, 20)
        Me.txtDettaglioProvinciaNascita.TabIndex = 25
        '
        'txtDettaglioUbicazioneUtenzaProv
        '
        Me.txtDettaglioUbicazioneUtenzaProv.Location = New System.Drawing.Point(482, 43)
        Me.txtDettaglioUbicazioneUtenzaProv.Name = "txtDettaglioUbicazioneUtenzaProv"
        Me.txtDettaglioUbicazioneUtenzaProv.ReadOnly = True
        Me.txtDettaglioUbicazioneUtenzaProv.Size = New System.Drawing.Size(49, 20)
        Me.txtDettaglioUbicazioneUtenzaProv.TabIndex = 24
        '
        'txtDettaglioCodIdent
        '
        Me.txtDettaglioCodIdent.Location = New System.Drawing.Point(128, 247)
        Me.txtDettaglioCodIdent.Name = "txtDettaglioCodIdent"
        Me.txtDettaglioCodIdent.ReadOnly = True
        Me.txtDettaglioCodIdent.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioCodIdent.TabIndex = 23
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 254)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(105, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Codice identificativo:"
        '
        'txtDettaglioComuneNascita
        '
        Me.txtDettaglioComuneNascita.Location = New System.Drawing.Point(128, 222)
        Me.txtDettaglioComuneNascita.Name = "txtDettaglioComuneNascita"
        Me.txtDettaglioComuneNascita.ReadOnly = True
        Me.txtDettaglioComuneNascita.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioComuneNascita.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 229)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Comune nascita:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 203)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Data nascita:"
        '
        'txtDettaglioSesso
        '
        Me.txtDettaglioSesso.Location = New System.Drawing.Point(128, 171)
        Me.txtDettaglioSesso.Name = "txtDettaglioSesso"
        Me.txtDettaglioSesso.ReadOnly = True
        Me.txtDettaglioSesso.Size = New System.Drawing.Size(71, 20)
        Me.txtDettaglioSesso.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 178)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Sesso:"
        '
        'txtDettaglioDenominazione
        '
        Me.txtDettaglioDenominazione.Location = New System.Drawing.Point(128, 145)
        Me.txtDettaglioDenominazione.Name = "txtDettaglioDenominazione"
        Me.txtDettaglioDenominazione.ReadOnly = True
        Me.txtDettaglioDenominazione.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioDenominazione.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Denominazione:"
        '
        'txtDettaglioTipoSoggetto
        '
        Me.txtDettaglioTipoSoggetto.Location = New System.Drawing.Point(128, 120)
        Me.txtDettaglioTipoSoggetto.Name = "txtDettaglioTipoSoggetto"
        Me.txtDettaglioTipoSoggetto.ReadOnly = True
        Me.txtDettaglioTipoSoggetto.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioTipoSoggetto.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 127)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Tipo soggetto:"
        '
        'txtDettaglioCFTitolare
        '
        Me.txtDettaglioCFTitolare.Location = New System.Drawing.Point(128, 94)
        Me.txtDettaglioCFTitolare.Name = "txtDettaglioCFTitolare"
        Me.txtDettaglioCFTitolare.ReadOnly = True
        Me.txtDettaglioCFTitolare.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioCFTitolare.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Codice fiscale titolare:"
        '
        'txtDettaglioCFErogante
        '
        Me.txtDettaglioCFErogante.Location = New System.Drawing.Point(128, 69)
        Me.txtDettaglioCFErogante.Name = "txtDettaglioCFErogante"
        Me.txtDettaglioCFErogante.ReadOnly = True
        Me.txtDettaglioCFErogante.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioCFErogante.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(121, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Codice fiscale erogante:"
        '
        'txtDettaglioUbicazioneUtenza
        '
        Me.txtDettaglioUbicazioneUtenza.Location = New System.Drawing.Point(128, 43)
        Me.txtDettaglioUbicazioneUtenza.Name = "txtDettaglioUbicazioneUtenza"
        Me.txtDettaglioUbicazioneUtenza.ReadOnly = True
        Me.txtDettaglioUbicazioneUtenza.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioUbicazioneUtenza.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Ubicazione utenza:"
        '
        'txtDettaglioAnnoRiferimento
        '
        Me.txtDettaglioAnnoRiferimento.Location = New System.Drawing.Point(128, 18)
        Me.txtDettaglioAnnoRiferimento.Name = "txtDettaglioAnnoRiferimento"
        Me.txtDettaglioAnnoRiferimento.ReadOnly = True
        Me.txtDettaglioAnnoRiferimento.Size = New System.Drawing.Size(71, 20)
        Me.txtDettaglioAnnoRiferimento.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Anno riferimento:"
        '
        'btnChiudi2
        '
        Me.btnChiudi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi2.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi2.Location = New System.Drawing.Point(913, 532)
        Me.btnChiudi2.Name = "btnChiudi2"
        Me.btnChiudi2.Size = New System.Drawing.Size(75, 29)
        Me.btnChiudi2.TabIndex = 2
        Me.btnChiudi2.Text = "CHIUDI"
        Me.btnChiudi2.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(778, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(59, 13)
        Me.Label28.TabIndex = 41
        Me.Label28.Text = "Cod.Flusso"
        '
        'txtFiltroCodFlusso
        '
        Me.txtFiltroCodFlusso.Location = New System.Drawing.Point(781, 34)
        Me.txtFiltroCodFlusso.Mask = "9999"
        Me.txtFiltroCodFlusso.Name = "txtFiltroCodFlusso"
        Me.txtFiltroCodFlusso.Size = New System.Drawing.Size(46, 20)
        Me.txtFiltroCodFlusso.TabIndex = 70
        '
        'frmUtenzeElettricheRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1006, 600)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmUtenzeElettricheRicerca"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricerca utenze elettriche"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdUtenze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxUtenze.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAnno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmbFiltroTipoUtenza As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents grdUtenze As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblNumeroElementiVisualizzati As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnChiudi2 As System.Windows.Forms.Button
    Friend WithEvents btnVisualizzaDettaglio As System.Windows.Forms.Button
    Friend WithEvents txtDettaglioUbicazioneUtenzaProv As System.Windows.Forms.TextBox
    Friend WithEvents txtDettaglioCodIdent As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioComuneNascita As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioSesso As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioTipoSoggetto As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCFTitolare As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCFErogante As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioUbicazioneUtenza As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioComuneSede As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioIndirizzoSede As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioTipoUtenza As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCodMerc As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioProvinciaNascita As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDettaglioProvinciaSede As System.Windows.Forms.TextBox
    Friend WithEvents txtDettaglioNumMesiFatt As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioKwH As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioSpesaConsumo As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDettaglioDataNascita As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnEsportaCSV As System.Windows.Forms.Button
    Friend WithEvents btnStampaGriglia As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnRiepilogoDatiSoggetto As System.Windows.Forms.Button
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscaleErogante As System.Windows.Forms.TextBox
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents ctxUtenze As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRicercaIncrociataGALLAREX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCruscottoAccertamenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodFlusso As System.Windows.Forms.MaskedTextBox
End Class
