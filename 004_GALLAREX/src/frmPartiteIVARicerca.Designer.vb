<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartiteIVARicerca
    Inherits GALLAREX.GallarexForm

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPartiteIVARicerca))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.btnStampaGriglia = New System.Windows.Forms.Button()
        Me.btnVisualizzaDettaglio = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.lblNumeroElementiVisualizzati = New System.Windows.Forms.Label()
        Me.grdPartiteIVA = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFiltroAttivita = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFiltroPIva = New System.Windows.Forms.TextBox()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtDettaglioDtLiquid = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDtFallim = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDtCesAt = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDtIniAt = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDtCessaz = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDtAperUl = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDtIscrAA = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDtIscrRD = New System.Windows.Forms.MaskedTextBox()
        Me.btnChiudi2 = New System.Windows.Forms.Button()
        Me.txtDettaglioValutaCapitale = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtDettaglioCodAttivita = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtDettaglioAttivita = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtDettaglioCapitale = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtDettaglioTelefono = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtDettaglioPIva = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtDettaglioCFiscale = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtDettaglioDip = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtDettaglioInd = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtDettaglioAAAAD = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtDettaglioAltreIndicazioni = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtDettaglioFrazione = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtDettaglioComune = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtDettaglioCap = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtDettaglioStrad = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtDettaglioIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDettaglioDenominazione = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtDettaglioDtIscrRI = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDettaglioNG = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDettaglioSezRegImp = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDettaglioNAlboAA = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDettaglioULSede = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDettaglioNRea = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDettaglioNREGImp = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDettaglioPRV = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDettaglioPRG = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ctxRicercaIncrociata = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RicercaCodiceFiscaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicercaPartitaIVAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPartiteIVA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ctxRicercaIncrociata.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(994, 590)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnRicercaIncrociata)
        Me.TabPage1.Controls.Add(Me.btnStampaGriglia)
        Me.TabPage1.Controls.Add(Me.btnVisualizzaDettaglio)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(986, 564)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ricerca dati                                 "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(6, 533)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(195, 29)
        Me.btnRicercaIncrociata.TabIndex = 35
        Me.btnRicercaIncrociata.Text = "RICERCA INCROCIATA >"
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'btnStampaGriglia
        '
        Me.btnStampaGriglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGriglia.Image = My.Resources.Resources.Print_321
        Me.btnStampaGriglia.Location = New System.Drawing.Point(854, 533)
        Me.btnStampaGriglia.Name = "btnStampaGriglia"
        Me.btnStampaGriglia.Size = New System.Drawing.Size(45, 29)
        Me.btnStampaGriglia.TabIndex = 29
        Me.btnStampaGriglia.UseVisualStyleBackColor = True
        '
        'btnVisualizzaDettaglio
        '
        Me.btnVisualizzaDettaglio.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnVisualizzaDettaglio.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisualizzaDettaglio.Location = New System.Drawing.Point(381, 533)
        Me.btnVisualizzaDettaglio.Name = "btnVisualizzaDettaglio"
        Me.btnVisualizzaDettaglio.Size = New System.Drawing.Size(224, 29)
        Me.btnVisualizzaDettaglio.TabIndex = 2
        Me.btnVisualizzaDettaglio.Text = "VISUALIZZA DETTAGLIO>>"
        Me.btnVisualizzaDettaglio.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Honeydew
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(974, 523)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblNumeroElementiVisualizzati)
        Me.GroupBox2.Controls.Add(Me.grdPartiteIVA)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(958, 446)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox5)
        Me.pnlCaricamento.Location = New System.Drawing.Point(281, 242)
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
        'grdPartiteIVA
        '
        Me.grdPartiteIVA.AllowUserToAddRows = False
        Me.grdPartiteIVA.AllowUserToDeleteRows = False
        Me.grdPartiteIVA.AllowUserToResizeRows = False
        Me.grdPartiteIVA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPartiteIVA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPartiteIVA.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdPartiteIVA.Location = New System.Drawing.Point(9, 22)
        Me.grdPartiteIVA.MultiSelect = False
        Me.grdPartiteIVA.Name = "grdPartiteIVA"
        Me.grdPartiteIVA.ReadOnly = True
        Me.grdPartiteIVA.RowHeadersVisible = False
        Me.grdPartiteIVA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPartiteIVA.Size = New System.Drawing.Size(943, 418)
        Me.grdPartiteIVA.TabIndex = 2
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
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAttivita)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtFiltroPIva)
        Me.GroupBox1.Controls.Add(Me.btnSvuotaFiltri)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDenominazione)
        Me.GroupBox1.Controls.Add(Me.btnRicerca)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIndirizzo)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(958, 70)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(658, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Attività"
        '
        'txtFiltroAttivita
        '
        Me.txtFiltroAttivita.Location = New System.Drawing.Point(661, 36)
        Me.txtFiltroAttivita.Name = "txtFiltroAttivita"
        Me.txtFiltroAttivita.Size = New System.Drawing.Size(157, 20)
        Me.txtFiltroAttivita.TabIndex = 42
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(156, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Partita IVA"
        '
        'txtFiltroPIva
        '
        Me.txtFiltroPIva.Location = New System.Drawing.Point(159, 36)
        Me.txtFiltroPIva.Name = "txtFiltroPIva"
        Me.txtFiltroPIva.Size = New System.Drawing.Size(114, 20)
        Me.txtFiltroPIva.TabIndex = 40
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(917, 22)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 39
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(276, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Denominazione"
        '
        'txtFiltroDenominazione
        '
        Me.txtFiltroDenominazione.Location = New System.Drawing.Point(279, 36)
        Me.txtFiltroDenominazione.Name = "txtFiltroDenominazione"
        Me.txtFiltroDenominazione.Size = New System.Drawing.Size(200, 20)
        Me.txtFiltroDenominazione.TabIndex = 10
        '
        'btnRicerca
        '
        Me.btnRicerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRicerca.Location = New System.Drawing.Point(824, 22)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(94, 34)
        Me.btnRicerca.TabIndex = 9
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(482, 20)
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
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(485, 36)
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(170, 20)
        Me.txtFiltroIndirizzo.TabIndex = 2
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(9, 36)
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(140, 20)
        Me.txtFiltroCodiceFiscale.TabIndex = 1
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
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(905, 533)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 29)
        Me.btnChiudi.TabIndex = 1
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(986, 564)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dettaglio                                         "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtLiquid)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtFallim)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtCesAt)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtIniAt)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtCessaz)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtAperUl)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtIscrAA)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtIscrRD)
        Me.GroupBox3.Controls.Add(Me.btnChiudi2)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioValutaCapitale)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCodAttivita)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioAttivita)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCapitale)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioTelefono)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioPIva)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCFiscale)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDip)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioInd)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioAAAAD)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioAltreIndicazioni)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioFrazione)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioComune)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioCap)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioStrad)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioIndirizzo)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDenominazione)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDtIscrRI)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioNG)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioSezRegImp)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioNAlboAA)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioULSede)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioNRea)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioNREGImp)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioPRV)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioPRG)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(972, 550)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "C-FISCALE"
        '
        'txtDettaglioDtLiquid
        '
        Me.txtDettaglioDtLiquid.Location = New System.Drawing.Point(128, 427)
        Me.txtDettaglioDtLiquid.Mask = "00/00/0000"
        Me.txtDettaglioDtLiquid.Name = "txtDettaglioDtLiquid"
        Me.txtDettaglioDtLiquid.ReadOnly = True
        Me.txtDettaglioDtLiquid.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtLiquid.TabIndex = 86
        Me.txtDettaglioDtLiquid.ValidatingType = GetType(Date)
        '
        'txtDettaglioDtFallim
        '
        Me.txtDettaglioDtFallim.Location = New System.Drawing.Point(128, 401)
        Me.txtDettaglioDtFallim.Mask = "00/00/0000"
        Me.txtDettaglioDtFallim.Name = "txtDettaglioDtFallim"
        Me.txtDettaglioDtFallim.ReadOnly = True
        Me.txtDettaglioDtFallim.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtFallim.TabIndex = 85
        Me.txtDettaglioDtFallim.ValidatingType = GetType(Date)
        '
        'txtDettaglioDtCesAt
        '
        Me.txtDettaglioDtCesAt.Location = New System.Drawing.Point(128, 376)
        Me.txtDettaglioDtCesAt.Mask = "00/00/0000"
        Me.txtDettaglioDtCesAt.Name = "txtDettaglioDtCesAt"
        Me.txtDettaglioDtCesAt.ReadOnly = True
        Me.txtDettaglioDtCesAt.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtCesAt.TabIndex = 84
        Me.txtDettaglioDtCesAt.ValidatingType = GetType(Date)
        '
        'txtDettaglioDtIniAt
        '
        Me.txtDettaglioDtIniAt.Location = New System.Drawing.Point(128, 350)
        Me.txtDettaglioDtIniAt.Mask = "00/00/0000"
        Me.txtDettaglioDtIniAt.Name = "txtDettaglioDtIniAt"
        Me.txtDettaglioDtIniAt.ReadOnly = True
        Me.txtDettaglioDtIniAt.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtIniAt.TabIndex = 83
        Me.txtDettaglioDtIniAt.ValidatingType = GetType(Date)
        '
        'txtDettaglioDtCessaz
        '
        Me.txtDettaglioDtCessaz.Location = New System.Drawing.Point(128, 324)
        Me.txtDettaglioDtCessaz.Mask = "00/00/0000"
        Me.txtDettaglioDtCessaz.Name = "txtDettaglioDtCessaz"
        Me.txtDettaglioDtCessaz.ReadOnly = True
        Me.txtDettaglioDtCessaz.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtCessaz.TabIndex = 82
        Me.txtDettaglioDtCessaz.ValidatingType = GetType(Date)
        '
        'txtDettaglioDtAperUl
        '
        Me.txtDettaglioDtAperUl.Location = New System.Drawing.Point(128, 299)
        Me.txtDettaglioDtAperUl.Mask = "00/00/0000"
        Me.txtDettaglioDtAperUl.Name = "txtDettaglioDtAperUl"
        Me.txtDettaglioDtAperUl.ReadOnly = True
        Me.txtDettaglioDtAperUl.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtAperUl.TabIndex = 81
        Me.txtDettaglioDtAperUl.ValidatingType = GetType(Date)
        '
        'txtDettaglioDtIscrAA
        '
        Me.txtDettaglioDtIscrAA.Location = New System.Drawing.Point(128, 273)
        Me.txtDettaglioDtIscrAA.Mask = "00/00/0000"
        Me.txtDettaglioDtIscrAA.Name = "txtDettaglioDtIscrAA"
        Me.txtDettaglioDtIscrAA.ReadOnly = True
        Me.txtDettaglioDtIscrAA.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtIscrAA.TabIndex = 80
        Me.txtDettaglioDtIscrAA.ValidatingType = GetType(Date)
        '
        'txtDettaglioDtIscrRD
        '
        Me.txtDettaglioDtIscrRD.Location = New System.Drawing.Point(128, 247)
        Me.txtDettaglioDtIscrRD.Mask = "00/00/0000"
        Me.txtDettaglioDtIscrRD.Name = "txtDettaglioDtIscrRD"
        Me.txtDettaglioDtIscrRD.ReadOnly = True
        Me.txtDettaglioDtIscrRD.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtIscrRD.TabIndex = 79
        Me.txtDettaglioDtIscrRD.ValidatingType = GetType(Date)
        '
        'btnChiudi2
        '
        Me.btnChiudi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi2.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi2.Location = New System.Drawing.Point(891, 515)
        Me.btnChiudi2.Name = "btnChiudi2"
        Me.btnChiudi2.Size = New System.Drawing.Size(75, 29)
        Me.btnChiudi2.TabIndex = 2
        Me.btnChiudi2.Text = "CHIUDI"
        Me.btnChiudi2.UseVisualStyleBackColor = True
        '
        'txtDettaglioValutaCapitale
        '
        Me.txtDettaglioValutaCapitale.Location = New System.Drawing.Point(629, 334)
        Me.txtDettaglioValutaCapitale.Name = "txtDettaglioValutaCapitale"
        Me.txtDettaglioValutaCapitale.ReadOnly = True
        Me.txtDettaglioValutaCapitale.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioValutaCapitale.TabIndex = 76
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(484, 341)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(103, 13)
        Me.Label46.TabIndex = 75
        Me.Label46.Text = "VALUTA-CAPITALE"
        '
        'txtDettaglioCodAttivita
        '
        Me.txtDettaglioCodAttivita.Location = New System.Drawing.Point(629, 308)
        Me.txtDettaglioCodAttivita.Name = "txtDettaglioCodAttivita"
        Me.txtDettaglioCodAttivita.ReadOnly = True
        Me.txtDettaglioCodAttivita.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioCodAttivita.TabIndex = 74
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(484, 315)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(94, 13)
        Me.Label47.TabIndex = 73
        Me.Label47.Text = "CODICI-ATTIVITA"
        '
        'txtDettaglioAttivita
        '
        Me.txtDettaglioAttivita.Location = New System.Drawing.Point(629, 282)
        Me.txtDettaglioAttivita.Name = "txtDettaglioAttivita"
        Me.txtDettaglioAttivita.ReadOnly = True
        Me.txtDettaglioAttivita.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioAttivita.TabIndex = 72
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(484, 289)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(57, 13)
        Me.Label38.TabIndex = 71
        Me.Label38.Text = "ATTIVITA'"
        '
        'txtDettaglioCapitale
        '
        Me.txtDettaglioCapitale.Location = New System.Drawing.Point(629, 257)
        Me.txtDettaglioCapitale.Name = "txtDettaglioCapitale"
        Me.txtDettaglioCapitale.ReadOnly = True
        Me.txtDettaglioCapitale.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioCapitale.TabIndex = 70
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(484, 264)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(58, 13)
        Me.Label39.TabIndex = 69
        Me.Label39.Text = "CAPITALE"
        '
        'txtDettaglioTelefono
        '
        Me.txtDettaglioTelefono.Location = New System.Drawing.Point(629, 231)
        Me.txtDettaglioTelefono.Name = "txtDettaglioTelefono"
        Me.txtDettaglioTelefono.ReadOnly = True
        Me.txtDettaglioTelefono.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioTelefono.TabIndex = 68
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(484, 238)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(64, 13)
        Me.Label40.TabIndex = 67
        Me.Label40.Text = "TELEFONO"
        '
        'txtDettaglioPIva
        '
        Me.txtDettaglioPIva.Location = New System.Drawing.Point(629, 205)
        Me.txtDettaglioPIva.Name = "txtDettaglioPIva"
        Me.txtDettaglioPIva.ReadOnly = True
        Me.txtDettaglioPIva.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioPIva.TabIndex = 66
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(484, 212)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(73, 13)
        Me.Label41.TabIndex = 65
        Me.Label41.Text = "PARTITA-IVA"
        '
        'txtDettaglioCFiscale
        '
        Me.txtDettaglioCFiscale.Location = New System.Drawing.Point(629, 179)
        Me.txtDettaglioCFiscale.Name = "txtDettaglioCFiscale"
        Me.txtDettaglioCFiscale.ReadOnly = True
        Me.txtDettaglioCFiscale.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioCFiscale.TabIndex = 64
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(484, 186)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(60, 13)
        Me.Label35.TabIndex = 63
        Me.Label35.Text = "C-FISCALE"
        '
        'txtDettaglioDip
        '
        Me.txtDettaglioDip.Location = New System.Drawing.Point(629, 154)
        Me.txtDettaglioDip.Name = "txtDettaglioDip"
        Me.txtDettaglioDip.ReadOnly = True
        Me.txtDettaglioDip.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioDip.TabIndex = 62
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(484, 161)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(25, 13)
        Me.Label36.TabIndex = 61
        Me.Label36.Text = "DIP"
        '
        'txtDettaglioInd
        '
        Me.txtDettaglioInd.Location = New System.Drawing.Point(629, 128)
        Me.txtDettaglioInd.Name = "txtDettaglioInd"
        Me.txtDettaglioInd.ReadOnly = True
        Me.txtDettaglioInd.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioInd.TabIndex = 60
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(484, 135)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 13)
        Me.Label37.TabIndex = 59
        Me.Label37.Text = "IND"
        '
        'txtDettaglioAAAAD
        '
        Me.txtDettaglioAAAAD.Location = New System.Drawing.Point(629, 102)
        Me.txtDettaglioAAAAD.Name = "txtDettaglioAAAAD"
        Me.txtDettaglioAAAAD.ReadOnly = True
        Me.txtDettaglioAAAAD.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioAAAAD.TabIndex = 58
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(484, 109)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 13)
        Me.Label31.TabIndex = 57
        Me.Label31.Text = "AA-ADD"
        '
        'txtDettaglioAltreIndicazioni
        '
        Me.txtDettaglioAltreIndicazioni.Location = New System.Drawing.Point(629, 77)
        Me.txtDettaglioAltreIndicazioni.Name = "txtDettaglioAltreIndicazioni"
        Me.txtDettaglioAltreIndicazioni.ReadOnly = True
        Me.txtDettaglioAltreIndicazioni.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioAltreIndicazioni.TabIndex = 56
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(484, 84)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(110, 13)
        Me.Label32.TabIndex = 55
        Me.Label32.Text = "ALTRE-INDICAZIONI"
        '
        'txtDettaglioFrazione
        '
        Me.txtDettaglioFrazione.Location = New System.Drawing.Point(629, 51)
        Me.txtDettaglioFrazione.Name = "txtDettaglioFrazione"
        Me.txtDettaglioFrazione.ReadOnly = True
        Me.txtDettaglioFrazione.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioFrazione.TabIndex = 54
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(484, 58)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(61, 13)
        Me.Label33.TabIndex = 53
        Me.Label33.Text = "FRAZIONE"
        '
        'txtDettaglioComune
        '
        Me.txtDettaglioComune.Location = New System.Drawing.Point(629, 25)
        Me.txtDettaglioComune.Name = "txtDettaglioComune"
        Me.txtDettaglioComune.ReadOnly = True
        Me.txtDettaglioComune.Size = New System.Drawing.Size(259, 20)
        Me.txtDettaglioComune.TabIndex = 52
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(484, 32)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(54, 13)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "COMUNE"
        '
        'txtDettaglioCap
        '
        Me.txtDettaglioCap.Location = New System.Drawing.Point(128, 530)
        Me.txtDettaglioCap.Name = "txtDettaglioCap"
        Me.txtDettaglioCap.ReadOnly = True
        Me.txtDettaglioCap.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioCap.TabIndex = 50
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(9, 537)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(28, 13)
        Me.Label28.TabIndex = 49
        Me.Label28.Text = "CAP"
        '
        'txtDettaglioStrad
        '
        Me.txtDettaglioStrad.Location = New System.Drawing.Point(128, 504)
        Me.txtDettaglioStrad.Name = "txtDettaglioStrad"
        Me.txtDettaglioStrad.ReadOnly = True
        Me.txtDettaglioStrad.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioStrad.TabIndex = 48
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(9, 511)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(44, 13)
        Me.Label29.TabIndex = 47
        Me.Label29.Text = "STRAD"
        '
        'txtDettaglioIndirizzo
        '
        Me.txtDettaglioIndirizzo.Location = New System.Drawing.Point(128, 478)
        Me.txtDettaglioIndirizzo.Name = "txtDettaglioIndirizzo"
        Me.txtDettaglioIndirizzo.ReadOnly = True
        Me.txtDettaglioIndirizzo.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioIndirizzo.TabIndex = 46
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(9, 485)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(62, 13)
        Me.Label30.TabIndex = 45
        Me.Label30.Text = "INDIRIZZO"
        '
        'txtDettaglioDenominazione
        '
        Me.txtDettaglioDenominazione.Location = New System.Drawing.Point(128, 453)
        Me.txtDettaglioDenominazione.Name = "txtDettaglioDenominazione"
        Me.txtDettaglioDenominazione.ReadOnly = True
        Me.txtDettaglioDenominazione.Size = New System.Drawing.Size(343, 20)
        Me.txtDettaglioDenominazione.TabIndex = 44
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(9, 460)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(98, 13)
        Me.Label27.TabIndex = 43
        Me.Label27.Text = "DENOMINAZIONE"
        '
        'txtDettaglioDtIscrRI
        '
        Me.txtDettaglioDtIscrRI.Location = New System.Drawing.Point(128, 222)
        Me.txtDettaglioDtIscrRI.Mask = "00/00/0000"
        Me.txtDettaglioDtIscrRI.Name = "txtDettaglioDtIscrRI"
        Me.txtDettaglioDtIscrRI.ReadOnly = True
        Me.txtDettaglioDtIscrRI.Size = New System.Drawing.Size(81, 20)
        Me.txtDettaglioDtIscrRI.TabIndex = 42
        Me.txtDettaglioDtIscrRI.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(9, -3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 14)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "DETTAGLIO DITTA"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(9, 434)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(61, 13)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "DT-LIQUID"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(9, 408)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(62, 13)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "DT-FALLIM"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(9, 383)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(63, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "DT-CES-AT"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 357)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 13)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "DT-INI-AT"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 331)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(67, 13)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "DT-CESSAZ"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 306)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 13)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "DT-APER-UL"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(9, 280)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(67, 13)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "DT-ISCR-AA"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 254)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "DT-ISCR-RD"
        '
        'txtDettaglioNG
        '
        Me.txtDettaglioNG.Location = New System.Drawing.Point(128, 196)
        Me.txtDettaglioNG.Name = "txtDettaglioNG"
        Me.txtDettaglioNG.ReadOnly = True
        Me.txtDettaglioNG.Size = New System.Drawing.Size(100, 20)
        Me.txtDettaglioNG.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 229)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "DT-ISCR-RI"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 203)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "NG"
        '
        'txtDettaglioSezRegImp
        '
        Me.txtDettaglioSezRegImp.Location = New System.Drawing.Point(128, 171)
        Me.txtDettaglioSezRegImp.Name = "txtDettaglioSezRegImp"
        Me.txtDettaglioSezRegImp.ReadOnly = True
        Me.txtDettaglioSezRegImp.Size = New System.Drawing.Size(71, 20)
        Me.txtDettaglioSezRegImp.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 178)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "SEZ-REG-IMP"
        '
        'txtDettaglioNAlboAA
        '
        Me.txtDettaglioNAlboAA.Location = New System.Drawing.Point(128, 145)
        Me.txtDettaglioNAlboAA.Name = "txtDettaglioNAlboAA"
        Me.txtDettaglioNAlboAA.ReadOnly = True
        Me.txtDettaglioNAlboAA.Size = New System.Drawing.Size(287, 20)
        Me.txtDettaglioNAlboAA.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "N-ALBO-AA"
        '
        'txtDettaglioULSede
        '
        Me.txtDettaglioULSede.Location = New System.Drawing.Point(128, 120)
        Me.txtDettaglioULSede.Name = "txtDettaglioULSede"
        Me.txtDettaglioULSede.ReadOnly = True
        Me.txtDettaglioULSede.Size = New System.Drawing.Size(287, 20)
        Me.txtDettaglioULSede.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 127)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "UL-SEDE"
        '
        'txtDettaglioNRea
        '
        Me.txtDettaglioNRea.Location = New System.Drawing.Point(128, 94)
        Me.txtDettaglioNRea.Name = "txtDettaglioNRea"
        Me.txtDettaglioNRea.ReadOnly = True
        Me.txtDettaglioNRea.Size = New System.Drawing.Size(287, 20)
        Me.txtDettaglioNRea.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "N-REA"
        '
        'txtDettaglioNREGImp
        '
        Me.txtDettaglioNREGImp.Location = New System.Drawing.Point(128, 69)
        Me.txtDettaglioNREGImp.Name = "txtDettaglioNREGImp"
        Me.txtDettaglioNREGImp.ReadOnly = True
        Me.txtDettaglioNREGImp.Size = New System.Drawing.Size(287, 20)
        Me.txtDettaglioNREGImp.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "N-REG-IMP"
        '
        'txtDettaglioPRV
        '
        Me.txtDettaglioPRV.Location = New System.Drawing.Point(128, 43)
        Me.txtDettaglioPRV.Name = "txtDettaglioPRV"
        Me.txtDettaglioPRV.ReadOnly = True
        Me.txtDettaglioPRV.Size = New System.Drawing.Size(287, 20)
        Me.txtDettaglioPRV.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "PRV"
        '
        'txtDettaglioPRG
        '
        Me.txtDettaglioPRG.Location = New System.Drawing.Point(128, 18)
        Me.txtDettaglioPRG.Name = "txtDettaglioPRG"
        Me.txtDettaglioPRG.ReadOnly = True
        Me.txtDettaglioPRG.Size = New System.Drawing.Size(71, 20)
        Me.txtDettaglioPRG.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "PRG"
        '
        'ctxRicercaIncrociata
        '
        Me.ctxRicercaIncrociata.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RicercaCodiceFiscaleToolStripMenuItem, Me.RicercaPartitaIVAToolStripMenuItem})
        Me.ctxRicercaIncrociata.Name = "ContextMenuStrip1"
        Me.ctxRicercaIncrociata.Size = New System.Drawing.Size(225, 52)
        '
        'RicercaCodiceFiscaleToolStripMenuItem
        '
        Me.RicercaCodiceFiscaleToolStripMenuItem.Name = "RicercaCodiceFiscaleToolStripMenuItem"
        Me.RicercaCodiceFiscaleToolStripMenuItem.Size = New System.Drawing.Size(224, 24)
        Me.RicercaCodiceFiscaleToolStripMenuItem.Text = "Ricerca Codice Fiscale"
        '
        'RicercaPartitaIVAToolStripMenuItem
        '
        Me.RicercaPartitaIVAToolStripMenuItem.Name = "RicercaPartitaIVAToolStripMenuItem"
        Me.RicercaPartitaIVAToolStripMenuItem.Size = New System.Drawing.Size(224, 24)
        Me.RicercaPartitaIVAToolStripMenuItem.Text = "Ricerca Partita IVA"
        '
        'frmPartiteIVARicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(996, 590)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmPartiteIVARicerca"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Partite IVA"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPartiteIVA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ctxRicercaIncrociata.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents btnStampaGriglia As System.Windows.Forms.Button
    Friend WithEvents btnVisualizzaDettaglio As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblNumeroElementiVisualizzati As System.Windows.Forms.Label
    Friend WithEvents grdPartiteIVA As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDettaglioDtIscrRI As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNG As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioSezRegImp As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNAlboAA As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioULSede As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNRea As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNREGImp As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioPRV As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioPRG As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAttivita As System.Windows.Forms.TextBox
    Friend WithEvents txtDettaglioValutaCapitale As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCodAttivita As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioAttivita As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCapitale As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioTelefono As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioPIva As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDip As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioInd As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioAAAAD As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioAltreIndicazioni As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioFrazione As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioComune As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCap As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioStrad As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDtLiquid As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDtFallim As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDtCesAt As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDtIniAt As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDtCessaz As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDtAperUl As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDtIscrAA As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDtIscrRD As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Public WithEvents txtFiltroPIva As System.Windows.Forms.TextBox
    Friend WithEvents ctxRicercaIncrociata As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RicercaCodiceFiscaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RicercaPartitaIVAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
