<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuccessioniRicerca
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuccessioniRicerca))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.btnStampaGriglia = New System.Windows.Forms.Button()
        Me.btnEsportaCSV = New System.Windows.Forms.Button()
        Me.btnRiepilogoDatiSoggetto = New System.Windows.Forms.Button()
        Me.btnVisualizzaDettaglio = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblDefuntiNumeroElementiVisualizzati = New System.Windows.Forms.Label()
        Me.grdSuccessioni = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiritto = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbFiltroTipoDati = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtFiltroSubalterno = New System.Windows.Forms.MaskedTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtFiltroProgressivoImmobile = New System.Windows.Forms.MaskedTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFiltroDataApertura = New System.Windows.Forms.MaskedTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbFiltroTipoSoggetto = New System.Windows.Forms.ComboBox()
        Me.txtFiltroNome = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroCognome = New System.Windows.Forms.TextBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroAnno = New System.Windows.Forms.MaskedTextBox()
        Me.txtFiltroNumeroSuccessione = New System.Windows.Forms.TextBox()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtDettaglioDefuntoNascitaData = New System.Windows.Forms.MaskedTextBox()
        Me.txtDettaglioDataApertura = New System.Windows.Forms.MaskedTextBox()
        Me.grdDettaglioDevoluzioni = New System.Windows.Forms.DataGridView()
        Me.grdDettaglioImmobili = New System.Windows.Forms.DataGridView()
        Me.grdDettaglioEredi = New System.Windows.Forms.DataGridView()
        Me.txtDettaglioDefuntoResidenzaProvincia = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDettaglioDefuntoNascitaProvincia = New System.Windows.Forms.TextBox()
        Me.txtDettaglioDefuntoResidenzaLuogo = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDettaglioDefuntoResidenzaIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDettaglioDefuntoNascitaLuogo = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDettaglioDefuntoSesso = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDettaglioDefuntoNome = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtDettaglioProvincia = New System.Windows.Forms.TextBox()
        Me.txtDettaglioDefuntoCognome = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDettaglioDefuntoCF = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDettaglioTipoDichiarazione = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDettaglioComune = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDettaglioSottonumero = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDettaglioNumero = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDettaglioVolume = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDettaglioUfficio = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDettaglioAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnChiudi2 = New System.Windows.Forms.Button()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdSuccessioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdDettaglioDevoluzioni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDettaglioImmobili, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDettaglioEredi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(2, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1003, 637)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnRicercaIncrociata)
        Me.TabPage1.Controls.Add(Me.btnStampaGriglia)
        Me.TabPage1.Controls.Add(Me.btnEsportaCSV)
        Me.TabPage1.Controls.Add(Me.btnRiepilogoDatiSoggetto)
        Me.TabPage1.Controls.Add(Me.btnVisualizzaDettaglio)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(995, 611)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ricerca successioni           "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRicercaIncrociata.Image = Global.GALLAREX.My.Resources.Resources.ricercaincrociatapiccola
        Me.btnRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(185, 578)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(173, 29)
        Me.btnRicercaIncrociata.TabIndex = 44
        Me.btnRicercaIncrociata.Text = "RICERCA INCROCIATA"
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'btnStampaGriglia
        '
        Me.btnStampaGriglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGriglia.Image = Global.GALLAREX.My.Resources.Resources.Print_321
        Me.btnStampaGriglia.Location = New System.Drawing.Point(863, 580)
        Me.btnStampaGriglia.Name = "btnStampaGriglia"
        Me.btnStampaGriglia.Size = New System.Drawing.Size(45, 29)
        Me.btnStampaGriglia.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.btnStampaGriglia, "Stampa griglia")
        Me.btnStampaGriglia.UseVisualStyleBackColor = True
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEsportaCSV.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSV.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnEsportaCSV.Location = New System.Drawing.Point(6, 578)
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(173, 30)
        Me.btnEsportaCSV.TabIndex = 33
        Me.btnEsportaCSV.Text = "ESPORTA CSV"
        Me.ToolTip1.SetToolTip(Me.btnEsportaCSV, "Avvia esportazione utenze su  file CSV")
        Me.btnEsportaCSV.UseVisualStyleBackColor = True
        '
        'btnRiepilogoDatiSoggetto
        '
        Me.btnRiepilogoDatiSoggetto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRiepilogoDatiSoggetto.Location = New System.Drawing.Point(659, 580)
        Me.btnRiepilogoDatiSoggetto.Name = "btnRiepilogoDatiSoggetto"
        Me.btnRiepilogoDatiSoggetto.Size = New System.Drawing.Size(200, 29)
        Me.btnRiepilogoDatiSoggetto.TabIndex = 32
        Me.btnRiepilogoDatiSoggetto.Text = "RIEPILOGO DATI SOGGETTO"
        Me.btnRiepilogoDatiSoggetto.UseVisualStyleBackColor = True
        '
        'btnVisualizzaDettaglio
        '
        Me.btnVisualizzaDettaglio.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnVisualizzaDettaglio.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisualizzaDettaglio.Location = New System.Drawing.Point(385, 579)
        Me.btnVisualizzaDettaglio.Name = "btnVisualizzaDettaglio"
        Me.btnVisualizzaDettaglio.Size = New System.Drawing.Size(224, 29)
        Me.btnVisualizzaDettaglio.TabIndex = 2
        Me.btnVisualizzaDettaglio.Text = "VISUALIZZA DETTAGLIO>>"
        Me.ToolTip1.SetToolTip(Me.btnVisualizzaDettaglio, "Visualizza dettagli successione")
        Me.btnVisualizzaDettaglio.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 570)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblDefuntiNumeroElementiVisualizzati)
        Me.GroupBox2.Controls.Add(Me.grdSuccessioni)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 98)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(963, 467)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'lblDefuntiNumeroElementiVisualizzati
        '
        Me.lblDefuntiNumeroElementiVisualizzati.AutoSize = True
        Me.lblDefuntiNumeroElementiVisualizzati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefuntiNumeroElementiVisualizzati.Location = New System.Drawing.Point(325, 9)
        Me.lblDefuntiNumeroElementiVisualizzati.Name = "lblDefuntiNumeroElementiVisualizzati"
        Me.lblDefuntiNumeroElementiVisualizzati.Size = New System.Drawing.Size(14, 13)
        Me.lblDefuntiNumeroElementiVisualizzati.TabIndex = 4
        Me.lblDefuntiNumeroElementiVisualizzati.Text = "0"
        '
        'grdSuccessioni
        '
        Me.grdSuccessioni.AllowUserToAddRows = False
        Me.grdSuccessioni.AllowUserToDeleteRows = False
        Me.grdSuccessioni.AllowUserToResizeRows = False
        Me.grdSuccessioni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSuccessioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSuccessioni.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdSuccessioni.Location = New System.Drawing.Point(7, 22)
        Me.grdSuccessioni.MultiSelect = False
        Me.grdSuccessioni.Name = "grdSuccessioni"
        Me.grdSuccessioni.ReadOnly = True
        Me.grdSuccessioni.RowHeadersVisible = False
        Me.grdSuccessioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSuccessioni.Size = New System.Drawing.Size(948, 439)
        Me.grdSuccessioni.TabIndex = 2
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
        Me.Label8.Location = New System.Drawing.Point(157, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(171, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Numero elementi visualizzati:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnSvuotaFiltri)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNumero)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroDiritto)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroTipoDati)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSubalterno)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.txtFiltroFoglio)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSezione)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtFiltroProgressivoImmobile)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataApertura)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroTipoSoggetto)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNome)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCognome)
        Me.GroupBox1.Controls.Add(Me.btnRicerca)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNumeroSuccessione)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(963, 93)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = Global.GALLAREX.My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(828, 53)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltri, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(313, 53)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(44, 13)
        Me.Label37.TabIndex = 30
        Me.Label37.Text = "Numero"
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Location = New System.Drawing.Point(316, 67)
        Me.txtFiltroNumero.MaxLength = 250
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(41, 20)
        Me.txtFiltroNumero.TabIndex = 29
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(591, 52)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(34, 13)
        Me.Label36.TabIndex = 28
        Me.Label36.Text = "Diritto"
        '
        'cmbFiltroDiritto
        '
        Me.cmbFiltroDiritto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiritto.FormattingEnabled = True
        Me.cmbFiltroDiritto.Location = New System.Drawing.Point(594, 66)
        Me.cmbFiltroDiritto.Name = "cmbFiltroDiritto"
        Me.cmbFiltroDiritto.Size = New System.Drawing.Size(232, 21)
        Me.cmbFiltroDiritto.TabIndex = 27
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(432, 52)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(48, 13)
        Me.Label35.TabIndex = 26
        Me.Label35.Text = "Tipo dati"
        '
        'cmbFiltroTipoDati
        '
        Me.cmbFiltroTipoDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoDati.FormattingEnabled = True
        Me.cmbFiltroTipoDati.Location = New System.Drawing.Point(435, 66)
        Me.cmbFiltroTipoDati.Name = "cmbFiltroTipoDati"
        Me.cmbFiltroTipoDati.Size = New System.Drawing.Size(151, 21)
        Me.cmbFiltroTipoDati.TabIndex = 25
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(366, 53)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(58, 13)
        Me.Label34.TabIndex = 24
        Me.Label34.Text = "Subalterno"
        '
        'txtFiltroSubalterno
        '
        Me.txtFiltroSubalterno.Location = New System.Drawing.Point(369, 67)
        Me.txtFiltroSubalterno.Mask = "999"
        Me.txtFiltroSubalterno.Name = "txtFiltroSubalterno"
        Me.txtFiltroSubalterno.Size = New System.Drawing.Size(55, 20)
        Me.txtFiltroSubalterno.TabIndex = 23
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(261, 53)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 22
        Me.Label33.Text = "Foglio"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(264, 67)
        Me.txtFiltroFoglio.MaxLength = 250
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(41, 20)
        Me.txtFiltroFoglio.TabIndex = 21
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(203, 53)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 13)
        Me.Label31.TabIndex = 20
        Me.Label31.Text = "Sezione"
        '
        'txtFiltroSezione
        '
        Me.txtFiltroSezione.Location = New System.Drawing.Point(206, 67)
        Me.txtFiltroSezione.MaxLength = 250
        Me.txtFiltroSezione.Name = "txtFiltroSezione"
        Me.txtFiltroSezione.Size = New System.Drawing.Size(42, 20)
        Me.txtFiltroSezione.TabIndex = 19
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(88, 53)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(73, 13)
        Me.Label30.TabIndex = 18
        Me.Label30.Text = "Prog.Immobile"
        '
        'txtFiltroProgressivoImmobile
        '
        Me.txtFiltroProgressivoImmobile.Location = New System.Drawing.Point(91, 67)
        Me.txtFiltroProgressivoImmobile.Mask = "999"
        Me.txtFiltroProgressivoImmobile.Name = "txtFiltroProgressivoImmobile"
        Me.txtFiltroProgressivoImmobile.Size = New System.Drawing.Size(70, 20)
        Me.txtFiltroProgressivoImmobile.TabIndex = 17
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 53)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 13)
        Me.Label29.TabIndex = 16
        Me.Label29.Text = "Data apertura"
        '
        'txtFiltroDataApertura
        '
        Me.txtFiltroDataApertura.Location = New System.Drawing.Point(9, 67)
        Me.txtFiltroDataApertura.Mask = "00/00/0000"
        Me.txtFiltroDataApertura.Name = "txtFiltroDataApertura"
        Me.txtFiltroDataApertura.Size = New System.Drawing.Size(69, 20)
        Me.txtFiltroDataApertura.TabIndex = 15
        Me.txtFiltroDataApertura.ValidatingType = GetType(Date)
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(66, 13)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 13)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "Tipo soggetto"
        '
        'cmbFiltroTipoSoggetto
        '
        Me.cmbFiltroTipoSoggetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoSoggetto.FormattingEnabled = True
        Me.cmbFiltroTipoSoggetto.Items.AddRange(New Object() {"", "Erede", "Defunto"})
        Me.cmbFiltroTipoSoggetto.Location = New System.Drawing.Point(69, 27)
        Me.cmbFiltroTipoSoggetto.Name = "cmbFiltroTipoSoggetto"
        Me.cmbFiltroTipoSoggetto.Size = New System.Drawing.Size(121, 21)
        Me.cmbFiltroTipoSoggetto.TabIndex = 13
        '
        'txtFiltroNome
        '
        Me.txtFiltroNome.Location = New System.Drawing.Point(566, 27)
        Me.txtFiltroNome.MaxLength = 250
        Me.txtFiltroNome.Name = "txtFiltroNome"
        Me.txtFiltroNome.Size = New System.Drawing.Size(199, 20)
        Me.txtFiltroNome.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(344, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Cognome"
        '
        'txtFiltroCognome
        '
        Me.txtFiltroCognome.Location = New System.Drawing.Point(347, 27)
        Me.txtFiltroCognome.MaxLength = 250
        Me.txtFiltroCognome.Name = "txtFiltroCognome"
        Me.txtFiltroCognome.Size = New System.Drawing.Size(201, 20)
        Me.txtFiltroCognome.TabIndex = 10
        '
        'btnRicerca
        '
        Me.btnRicerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRicerca.Location = New System.Drawing.Point(862, 21)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(94, 66)
        Me.btnRicerca.TabIndex = 9
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Anno"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(780, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Numero"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(563, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Nome"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(203, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Codice fiscale"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Location = New System.Drawing.Point(9, 27)
        Me.txtFiltroAnno.Mask = "99"
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(41, 20)
        Me.txtFiltroAnno.TabIndex = 4
        '
        'txtFiltroNumeroSuccessione
        '
        Me.txtFiltroNumeroSuccessione.Location = New System.Drawing.Point(783, 28)
        Me.txtFiltroNumeroSuccessione.MaxLength = 250
        Me.txtFiltroNumeroSuccessione.Name = "txtFiltroNumeroSuccessione"
        Me.txtFiltroNumeroSuccessione.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroNumeroSuccessione.TabIndex = 2
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(206, 27)
        Me.txtFiltroCodiceFiscale.MaxLength = 16
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(126, 20)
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
        Me.btnChiudi.Location = New System.Drawing.Point(914, 580)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 29)
        Me.btnChiudi.TabIndex = 1
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.btnChiudi2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(995, 611)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dettaglio successione       "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoNascitaData)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDataApertura)
        Me.GroupBox3.Controls.Add(Me.grdDettaglioDevoluzioni)
        Me.GroupBox3.Controls.Add(Me.grdDettaglioImmobili)
        Me.GroupBox3.Controls.Add(Me.grdDettaglioEredi)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoResidenzaProvincia)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoNascitaProvincia)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoResidenzaLuogo)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoResidenzaIndirizzo)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoNascitaLuogo)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoSesso)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoNome)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioProvincia)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoCognome)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioDefuntoCF)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioTipoDichiarazione)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioComune)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioSottonumero)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioNumero)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioVolume)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioUfficio)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtDettaglioAnnoRiferimento)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(973, 570)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        '
        'txtDettaglioDefuntoNascitaData
        '
        Me.txtDettaglioDefuntoNascitaData.Location = New System.Drawing.Point(613, 141)
        Me.txtDettaglioDefuntoNascitaData.Mask = "00/00/0000"
        Me.txtDettaglioDefuntoNascitaData.Name = "txtDettaglioDefuntoNascitaData"
        Me.txtDettaglioDefuntoNascitaData.ReadOnly = True
        Me.txtDettaglioDefuntoNascitaData.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoNascitaData.TabIndex = 46
        Me.txtDettaglioDefuntoNascitaData.ValidatingType = GetType(Date)
        '
        'txtDettaglioDataApertura
        '
        Me.txtDettaglioDataApertura.Location = New System.Drawing.Point(128, 193)
        Me.txtDettaglioDataApertura.Mask = "00/00/0000"
        Me.txtDettaglioDataApertura.Name = "txtDettaglioDataApertura"
        Me.txtDettaglioDataApertura.ReadOnly = True
        Me.txtDettaglioDataApertura.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDataApertura.TabIndex = 45
        Me.txtDettaglioDataApertura.ValidatingType = GetType(Date)
        '
        'grdDettaglioDevoluzioni
        '
        Me.grdDettaglioDevoluzioni.AllowUserToAddRows = False
        Me.grdDettaglioDevoluzioni.AllowUserToDeleteRows = False
        Me.grdDettaglioDevoluzioni.AllowUserToResizeRows = False
        Me.grdDettaglioDevoluzioni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDettaglioDevoluzioni.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdDettaglioDevoluzioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDettaglioDevoluzioni.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdDettaglioDevoluzioni.Location = New System.Drawing.Point(12, 464)
        Me.grdDettaglioDevoluzioni.MultiSelect = False
        Me.grdDettaglioDevoluzioni.Name = "grdDettaglioDevoluzioni"
        Me.grdDettaglioDevoluzioni.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDettaglioDevoluzioni.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdDettaglioDevoluzioni.RowHeadersVisible = False
        Me.grdDettaglioDevoluzioni.RowTemplate.Height = 18
        Me.grdDettaglioDevoluzioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDettaglioDevoluzioni.Size = New System.Drawing.Size(948, 102)
        Me.grdDettaglioDevoluzioni.TabIndex = 44
        '
        'grdDettaglioImmobili
        '
        Me.grdDettaglioImmobili.AllowUserToAddRows = False
        Me.grdDettaglioImmobili.AllowUserToDeleteRows = False
        Me.grdDettaglioImmobili.AllowUserToResizeRows = False
        Me.grdDettaglioImmobili.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDettaglioImmobili.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdDettaglioImmobili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDettaglioImmobili.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdDettaglioImmobili.Location = New System.Drawing.Point(12, 346)
        Me.grdDettaglioImmobili.MultiSelect = False
        Me.grdDettaglioImmobili.Name = "grdDettaglioImmobili"
        Me.grdDettaglioImmobili.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDettaglioImmobili.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdDettaglioImmobili.RowHeadersVisible = False
        Me.grdDettaglioImmobili.RowTemplate.Height = 18
        Me.grdDettaglioImmobili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDettaglioImmobili.Size = New System.Drawing.Size(948, 102)
        Me.grdDettaglioImmobili.TabIndex = 43
        '
        'grdDettaglioEredi
        '
        Me.grdDettaglioEredi.AllowUserToAddRows = False
        Me.grdDettaglioEredi.AllowUserToDeleteRows = False
        Me.grdDettaglioEredi.AllowUserToResizeRows = False
        Me.grdDettaglioEredi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDettaglioEredi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdDettaglioEredi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDettaglioEredi.DefaultCellStyle = DataGridViewCellStyle9
        Me.grdDettaglioEredi.Location = New System.Drawing.Point(12, 228)
        Me.grdDettaglioEredi.MultiSelect = False
        Me.grdDettaglioEredi.Name = "grdDettaglioEredi"
        Me.grdDettaglioEredi.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDettaglioEredi.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdDettaglioEredi.RowHeadersVisible = False
        Me.grdDettaglioEredi.RowTemplate.Height = 18
        Me.grdDettaglioEredi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDettaglioEredi.Size = New System.Drawing.Size(948, 102)
        Me.grdDettaglioEredi.TabIndex = 42
        '
        'txtDettaglioDefuntoResidenzaProvincia
        '
        Me.txtDettaglioDefuntoResidenzaProvincia.Location = New System.Drawing.Point(869, 192)
        Me.txtDettaglioDefuntoResidenzaProvincia.Name = "txtDettaglioDefuntoResidenzaProvincia"
        Me.txtDettaglioDefuntoResidenzaProvincia.ReadOnly = True
        Me.txtDettaglioDefuntoResidenzaProvincia.Size = New System.Drawing.Size(49, 20)
        Me.txtDettaglioDefuntoResidenzaProvincia.TabIndex = 41
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(9, -3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(187, 14)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "DETTAGLIO SUCCESSIONE"
        '
        'txtDettaglioDefuntoNascitaProvincia
        '
        Me.txtDettaglioDefuntoNascitaProvincia.Location = New System.Drawing.Point(869, 115)
        Me.txtDettaglioDefuntoNascitaProvincia.Name = "txtDettaglioDefuntoNascitaProvincia"
        Me.txtDettaglioDefuntoNascitaProvincia.ReadOnly = True
        Me.txtDettaglioDefuntoNascitaProvincia.Size = New System.Drawing.Size(49, 20)
        Me.txtDettaglioDefuntoNascitaProvincia.TabIndex = 40
        '
        'txtDettaglioDefuntoResidenzaLuogo
        '
        Me.txtDettaglioDefuntoResidenzaLuogo.Location = New System.Drawing.Point(613, 192)
        Me.txtDettaglioDefuntoResidenzaLuogo.Name = "txtDettaglioDefuntoResidenzaLuogo"
        Me.txtDettaglioDefuntoResidenzaLuogo.ReadOnly = True
        Me.txtDettaglioDefuntoResidenzaLuogo.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoResidenzaLuogo.TabIndex = 37
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(494, 199)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(116, 13)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "Comune resid. defunto:"
        '
        'txtDettaglioDefuntoResidenzaIndirizzo
        '
        Me.txtDettaglioDefuntoResidenzaIndirizzo.Location = New System.Drawing.Point(613, 167)
        Me.txtDettaglioDefuntoResidenzaIndirizzo.Name = "txtDettaglioDefuntoResidenzaIndirizzo"
        Me.txtDettaglioDefuntoResidenzaIndirizzo.ReadOnly = True
        Me.txtDettaglioDefuntoResidenzaIndirizzo.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoResidenzaIndirizzo.TabIndex = 35
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(494, 174)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(115, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "Indirizzo resid. defunto:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(494, 148)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(109, 13)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Data nascita defunto:"
        '
        'txtDettaglioDefuntoNascitaLuogo
        '
        Me.txtDettaglioDefuntoNascitaLuogo.Location = New System.Drawing.Point(613, 115)
        Me.txtDettaglioDefuntoNascitaLuogo.Name = "txtDettaglioDefuntoNascitaLuogo"
        Me.txtDettaglioDefuntoNascitaLuogo.ReadOnly = True
        Me.txtDettaglioDefuntoNascitaLuogo.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoNascitaLuogo.TabIndex = 31
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(494, 122)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(116, 13)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "Luogo nascita defunto:"
        '
        'txtDettaglioDefuntoSesso
        '
        Me.txtDettaglioDefuntoSesso.Location = New System.Drawing.Point(613, 90)
        Me.txtDettaglioDefuntoSesso.Name = "txtDettaglioDefuntoSesso"
        Me.txtDettaglioDefuntoSesso.ReadOnly = True
        Me.txtDettaglioDefuntoSesso.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoSesso.TabIndex = 29
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(494, 97)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(78, 13)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Sesso defunto:"
        '
        'txtDettaglioDefuntoNome
        '
        Me.txtDettaglioDefuntoNome.Location = New System.Drawing.Point(613, 64)
        Me.txtDettaglioDefuntoNome.Name = "txtDettaglioDefuntoNome"
        Me.txtDettaglioDefuntoNome.ReadOnly = True
        Me.txtDettaglioDefuntoNome.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoNome.TabIndex = 27
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(494, 71)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(77, 13)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "Nome defunto:"
        '
        'txtDettaglioProvincia
        '
        Me.txtDettaglioProvincia.Location = New System.Drawing.Point(389, 141)
        Me.txtDettaglioProvincia.Name = "txtDettaglioProvincia"
        Me.txtDettaglioProvincia.ReadOnly = True
        Me.txtDettaglioProvincia.Size = New System.Drawing.Size(49, 20)
        Me.txtDettaglioProvincia.TabIndex = 24
        '
        'txtDettaglioDefuntoCognome
        '
        Me.txtDettaglioDefuntoCognome.Location = New System.Drawing.Point(613, 38)
        Me.txtDettaglioDefuntoCognome.Name = "txtDettaglioDefuntoCognome"
        Me.txtDettaglioDefuntoCognome.ReadOnly = True
        Me.txtDettaglioDefuntoCognome.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoCognome.TabIndex = 23
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(494, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Cognome defunto:"
        '
        'txtDettaglioDefuntoCF
        '
        Me.txtDettaglioDefuntoCF.Location = New System.Drawing.Point(613, 13)
        Me.txtDettaglioDefuntoCF.Name = "txtDettaglioDefuntoCF"
        Me.txtDettaglioDefuntoCF.ReadOnly = True
        Me.txtDettaglioDefuntoCF.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioDefuntoCF.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(494, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(115, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Codice fiscale defunto:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 199)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Data apertura:"
        '
        'txtDettaglioTipoDichiarazione
        '
        Me.txtDettaglioTipoDichiarazione.Location = New System.Drawing.Point(128, 167)
        Me.txtDettaglioTipoDichiarazione.Name = "txtDettaglioTipoDichiarazione"
        Me.txtDettaglioTipoDichiarazione.ReadOnly = True
        Me.txtDettaglioTipoDichiarazione.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioTipoDichiarazione.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 173)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Tipo dichiarazione:"
        '
        'txtDettaglioComune
        '
        Me.txtDettaglioComune.Location = New System.Drawing.Point(128, 141)
        Me.txtDettaglioComune.Name = "txtDettaglioComune"
        Me.txtDettaglioComune.ReadOnly = True
        Me.txtDettaglioComune.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioComune.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 148)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Comune:"
        '
        'txtDettaglioSottonumero
        '
        Me.txtDettaglioSottonumero.Location = New System.Drawing.Point(128, 116)
        Me.txtDettaglioSottonumero.Name = "txtDettaglioSottonumero"
        Me.txtDettaglioSottonumero.ReadOnly = True
        Me.txtDettaglioSottonumero.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioSottonumero.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 123)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Sottonumero:"
        '
        'txtDettaglioNumero
        '
        Me.txtDettaglioNumero.Location = New System.Drawing.Point(128, 90)
        Me.txtDettaglioNumero.Name = "txtDettaglioNumero"
        Me.txtDettaglioNumero.ReadOnly = True
        Me.txtDettaglioNumero.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioNumero.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Numero:"
        '
        'txtDettaglioVolume
        '
        Me.txtDettaglioVolume.Location = New System.Drawing.Point(128, 65)
        Me.txtDettaglioVolume.Name = "txtDettaglioVolume"
        Me.txtDettaglioVolume.ReadOnly = True
        Me.txtDettaglioVolume.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioVolume.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Volume:"
        '
        'txtDettaglioUfficio
        '
        Me.txtDettaglioUfficio.Location = New System.Drawing.Point(128, 38)
        Me.txtDettaglioUfficio.Name = "txtDettaglioUfficio"
        Me.txtDettaglioUfficio.ReadOnly = True
        Me.txtDettaglioUfficio.Size = New System.Drawing.Size(250, 20)
        Me.txtDettaglioUfficio.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Ufficio:"
        '
        'txtDettaglioAnnoRiferimento
        '
        Me.txtDettaglioAnnoRiferimento.Location = New System.Drawing.Point(128, 13)
        Me.txtDettaglioAnnoRiferimento.Name = "txtDettaglioAnnoRiferimento"
        Me.txtDettaglioAnnoRiferimento.ReadOnly = True
        Me.txtDettaglioAnnoRiferimento.Size = New System.Drawing.Size(71, 20)
        Me.txtDettaglioAnnoRiferimento.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Anno riferimento:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Blue
        Me.Label27.Location = New System.Drawing.Point(12, 333)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(133, 14)
        Me.Label27.TabIndex = 48
        Me.Label27.Text = "ELENCO IMMOBILI"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(12, 215)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(106, 14)
        Me.Label24.TabIndex = 47
        Me.Label24.Text = "ELENCO EREDI"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(12, 451)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(162, 14)
        Me.Label32.TabIndex = 49
        Me.Label32.Text = "ELENCO DEVOLUZIONI"
        '
        'btnChiudi2
        '
        Me.btnChiudi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi2.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi2.Location = New System.Drawing.Point(909, 576)
        Me.btnChiudi2.Name = "btnChiudi2"
        Me.btnChiudi2.Size = New System.Drawing.Size(75, 29)
        Me.btnChiudi2.TabIndex = 2
        Me.btnChiudi2.Text = "CHIUDI"
        Me.btnChiudi2.UseVisualStyleBackColor = True
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox5)
        Me.pnlCaricamento.Location = New System.Drawing.Point(286, 271)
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
        'frmSuccessioniRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1006, 648)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmSuccessioniRicerca"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Successioni ricerca"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdSuccessioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdDettaglioDevoluzioni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDettaglioImmobili, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDettaglioEredi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnVisualizzaDettaglio As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDefuntiNumeroElementiVisualizzati As System.Windows.Forms.Label
    Friend WithEvents grdSuccessioni As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCognome As System.Windows.Forms.TextBox
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAnno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltroNumeroSuccessione As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDefuntoNascitaProvincia As System.Windows.Forms.TextBox
    Friend WithEvents txtDettaglioDefuntoResidenzaLuogo As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDefuntoResidenzaIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDefuntoNascitaLuogo As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDefuntoSesso As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDefuntoNome As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioProvincia As System.Windows.Forms.TextBox
    Friend WithEvents txtDettaglioDefuntoCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDefuntoCF As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioTipoDichiarazione As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioComune As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioSottonumero As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioVolume As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioUfficio As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi2 As System.Windows.Forms.Button
    Friend WithEvents txtFiltroNome As System.Windows.Forms.TextBox
    Friend WithEvents txtDettaglioDefuntoResidenzaProvincia As System.Windows.Forms.TextBox
    Friend WithEvents grdDettaglioDevoluzioni As System.Windows.Forms.DataGridView
    Friend WithEvents grdDettaglioImmobili As System.Windows.Forms.DataGridView
    Friend WithEvents grdDettaglioEredi As System.Windows.Forms.DataGridView
    Friend WithEvents txtDettaglioDefuntoNascitaData As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDettaglioDataApertura As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroProgressivoImmobile As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDataApertura As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroTipoSoggetto As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroDiritto As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroTipoDati As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSubalterno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents btnRiepilogoDatiSoggetto As System.Windows.Forms.Button
    Friend WithEvents btnEsportaCSV As System.Windows.Forms.Button
    Friend WithEvents btnStampaGriglia As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
End Class
