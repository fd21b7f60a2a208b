<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPraticheMorosita
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPraticheMorosita))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNumeroElementi = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFiltroNumeroDomanda = New System.Windows.Forms.TextBox()
        Me.cmbFiltroDomandaPersonalizzata = New System.Windows.Forms.ComboBox()
        Me.txtFiltroNumProtocollo = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbFiltroMotivazione = New System.Windows.Forms.ComboBox()
        Me.txtFiltroAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFiltroNome = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFiltroCognome = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFiltroDataProtocollo = New GALLAREX.cntMaskedDateTimePicker()
        Me.grdAgevolazioni = New System.Windows.Forms.DataGridView()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnEsportazioni = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.repRequisiti = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.txtRequisitoNome = New System.Windows.Forms.TextBox()
        Me.txtRequisitoAltro = New System.Windows.Forms.TextBox()
        Me.lblRequisitoEsito = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lnkDettaglio = New System.Windows.Forms.LinkLabel()
        Me.CrudContainer1 = New GALLAREX.CRUDContainer()
        Me.txtSesso = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.txtNumeroDomanda = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtDataDomanda = New GALLAREX.cntMaskedDateTimePicker()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.txtAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNumProtocollo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCognome = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtDataProtocollo = New GALLAREX.cntMaskedDateTimePicker()
        Me.cmbMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtDataNascita = New GALLAREX.cntMaskedDateTimePicker()
        Me.AnnoRiferimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Motivazione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cfpiva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.grdAgevolazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.repRequisiti.ItemTemplate.SuspendLayout()
        Me.repRequisiti.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Linen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblNumeroElementi)
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltri)
        Me.Panel1.Controls.Add(Me.btnCerca)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtFiltroNumeroDomanda)
        Me.Panel1.Controls.Add(Me.cmbFiltroDomandaPersonalizzata)
        Me.Panel1.Controls.Add(Me.txtFiltroNumProtocollo)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.cmbFiltroMotivazione)
        Me.Panel1.Controls.Add(Me.txtFiltroAnnoRiferimento)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtFiltroIndirizzo)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtFiltroNome)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtFiltroCognome)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label58)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtFiltroDataProtocollo)
        Me.Panel1.Controls.Add(Me.grdAgevolazioni)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(975, 337)
        Me.Panel1.TabIndex = 1
        '
        'lblNumeroElementi
        '
        Me.lblNumeroElementi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroElementi.AutoSize = True
        Me.lblNumeroElementi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroElementi.Location = New System.Drawing.Point(160, 316)
        Me.lblNumeroElementi.Name = "lblNumeroElementi"
        Me.lblNumeroElementi.Size = New System.Drawing.Size(13, 14)
        Me.lblNumeroElementi.TabIndex = 125
        Me.lblNumeroElementi.Text = "0"
        '
        'Label54
        '
        Me.Label54.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(5, 316)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(150, 14)
        Me.Label54.TabIndex = 124
        Me.Label54.Text = "Num.elementi visualizzati:"
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltri.Image = CType(resources.GetObject("btnSvuotaFiltri.Image"), System.Drawing.Image)
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(886, 59)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(84, 31)
        Me.btnSvuotaFiltri.TabIndex = 170
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'btnCerca
        '
        Me.btnCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Image = CType(resources.GetObject("btnCerca.Image"), System.Drawing.Image)
        Me.btnCerca.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCerca.Location = New System.Drawing.Point(886, 2)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(84, 58)
        Me.btnCerca.TabIndex = 160
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(3, -1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "RICERCA PRATICHE MOROSITA"
        '
        'txtFiltroNumeroDomanda
        '
        Me.txtFiltroNumeroDomanda.Location = New System.Drawing.Point(204, 55)
        Me.txtFiltroNumeroDomanda.Name = "txtFiltroNumeroDomanda"
        Me.txtFiltroNumeroDomanda.Size = New System.Drawing.Size(87, 20)
        Me.txtFiltroNumeroDomanda.TabIndex = 100
        '
        'cmbFiltroDomandaPersonalizzata
        '
        Me.cmbFiltroDomandaPersonalizzata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDomandaPersonalizzata.FormattingEnabled = True
        Me.cmbFiltroDomandaPersonalizzata.Items.AddRange(New Object() {"", "Solo dichiarazioni dei redditi", "Solo utenze elettriche", "Solo contratti di locazione", "Etc."})
        Me.cmbFiltroDomandaPersonalizzata.Location = New System.Drawing.Point(306, 55)
        Me.cmbFiltroDomandaPersonalizzata.Name = "cmbFiltroDomandaPersonalizzata"
        Me.cmbFiltroDomandaPersonalizzata.Size = New System.Drawing.Size(574, 21)
        Me.cmbFiltroDomandaPersonalizzata.TabIndex = 150
        '
        'txtFiltroNumProtocollo
        '
        Me.txtFiltroNumProtocollo.Location = New System.Drawing.Point(6, 55)
        Me.txtFiltroNumProtocollo.Name = "txtFiltroNumProtocollo"
        Me.txtFiltroNumProtocollo.Size = New System.Drawing.Size(87, 20)
        Me.txtFiltroNumProtocollo.TabIndex = 80
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(91, 14)
        Me.Label16.TabIndex = 118
        Me.Label16.Text = "Num.Protocollo"
        '
        'cmbFiltroMotivazione
        '
        Me.cmbFiltroMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroMotivazione.FormattingEnabled = True
        Me.cmbFiltroMotivazione.Location = New System.Drawing.Point(598, 22)
        Me.cmbFiltroMotivazione.Name = "cmbFiltroMotivazione"
        Me.cmbFiltroMotivazione.Size = New System.Drawing.Size(282, 21)
        Me.cmbFiltroMotivazione.TabIndex = 130
        '
        'txtFiltroAnnoRiferimento
        '
        Me.txtFiltroAnnoRiferimento.Location = New System.Drawing.Point(6, 22)
        Me.txtFiltroAnnoRiferimento.MaxLength = 4
        Me.txtFiltroAnnoRiferimento.Name = "txtFiltroAnnoRiferimento"
        Me.txtFiltroAnnoRiferimento.Size = New System.Drawing.Size(51, 20)
        Me.txtFiltroAnnoRiferimento.TabIndex = 10
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 14)
        Me.Label14.TabIndex = 111
        Me.Label14.Text = "Anno"
        '
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(440, 22)
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(152, 20)
        Me.txtFiltroIndirizzo.TabIndex = 50
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(437, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 14)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "Indirizzo"
        '
        'txtFiltroNome
        '
        Me.txtFiltroNome.Location = New System.Drawing.Point(326, 22)
        Me.txtFiltroNome.Name = "txtFiltroNome"
        Me.txtFiltroNome.Size = New System.Drawing.Size(105, 20)
        Me.txtFiltroNome.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(323, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 14)
        Me.Label11.TabIndex = 107
        Me.Label11.Text = "Nome"
        '
        'txtFiltroCognome
        '
        Me.txtFiltroCognome.Location = New System.Drawing.Point(199, 22)
        Me.txtFiltroCognome.Name = "txtFiltroCognome"
        Me.txtFiltroCognome.Size = New System.Drawing.Size(120, 20)
        Me.txtFiltroCognome.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(196, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 14)
        Me.Label12.TabIndex = 105
        Me.Label12.Text = "Cognome"
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(66, 22)
        Me.txtFiltroCodiceFiscale.MaxLength = 16
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtFiltroCodiceFiscale.TabIndex = 20
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(64, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 14)
        Me.Label13.TabIndex = 103
        Me.Label13.Text = "Codice Fiscale"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(201, 42)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(72, 14)
        Me.Label58.TabIndex = 133
        Me.Label58.Text = "Num.Pratica"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(98, 41)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 14)
        Me.Label17.TabIndex = 117
        Me.Label17.Text = "Data protocollo"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(595, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 14)
        Me.Label15.TabIndex = 114
        Me.Label15.Text = "Motivazione"
        '
        'txtFiltroDataProtocollo
        '
        Me.txtFiltroDataProtocollo.Location = New System.Drawing.Point(91, 51)
        Me.txtFiltroDataProtocollo.Name = "txtFiltroDataProtocollo"
        Me.txtFiltroDataProtocollo.Size = New System.Drawing.Size(109, 28)
        Me.txtFiltroDataProtocollo.TabIndex = 90
        '
        'grdAgevolazioni
        '
        Me.grdAgevolazioni.AllowUserToAddRows = False
        Me.grdAgevolazioni.AllowUserToDeleteRows = False
        Me.grdAgevolazioni.AllowUserToResizeRows = False
        Me.grdAgevolazioni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAgevolazioni.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAgevolazioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAgevolazioni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AnnoRiferimento, Me.Column1, Me.Column2, Me.Motivazione, Me.cfpiva, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAgevolazioni.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdAgevolazioni.Location = New System.Drawing.Point(6, 92)
        Me.grdAgevolazioni.MultiSelect = False
        Me.grdAgevolazioni.Name = "grdAgevolazioni"
        Me.grdAgevolazioni.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAgevolazioni.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdAgevolazioni.RowHeadersVisible = False
        Me.grdAgevolazioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAgevolazioni.Size = New System.Drawing.Size(964, 221)
        Me.grdAgevolazioni.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(304, 43)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(118, 14)
        Me.Label24.TabIndex = 122
        Me.Label24.Text = "Banca dati incrociata"
        '
        'btnEsportazioni
        '
        Me.btnEsportazioni.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEsportazioni.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportazioni.ForeColor = System.Drawing.Color.Blue
        Me.btnEsportazioni.Location = New System.Drawing.Point(355, 629)
        Me.btnEsportazioni.Name = "btnEsportazioni"
        Me.btnEsportazioni.Size = New System.Drawing.Size(274, 31)
        Me.btnEsportazioni.TabIndex = 180
        Me.btnEsportazioni.Text = "ESPORTA REPORT"
        Me.btnEsportazioni.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Honeydew
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.CrudContainer1)
        Me.Panel2.Controls.Add(Me.txtSesso)
        Me.Panel2.Controls.Add(Me.Label88)
        Me.Panel2.Controls.Add(Me.txtNumeroDomanda)
        Me.Panel2.Controls.Add(Me.Label84)
        Me.Panel2.Controls.Add(Me.txtDataDomanda)
        Me.Panel2.Controls.Add(Me.btnRicercaIncrociata)
        Me.Panel2.Controls.Add(Me.txtAnnoRiferimento)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtNumProtocollo)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtIndirizzo)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtNome)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtCognome)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtCodiceFiscale)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Label106)
        Me.Panel2.Controls.Add(Me.txtDataProtocollo)
        Me.Panel2.Controls.Add(Me.cmbMotivazione)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label83)
        Me.Panel2.Controls.Add(Me.Label89)
        Me.Panel2.Controls.Add(Me.txtDataNascita)
        Me.Panel2.Location = New System.Drawing.Point(5, 348)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(975, 279)
        Me.Panel2.TabIndex = 181
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.PowderBlue
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.repRequisiti)
        Me.Panel3.Controls.Add(Me.Label53)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.lnkDettaglio)
        Me.Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(640, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(330, 271)
        Me.Panel3.TabIndex = 100003
        '
        'repRequisiti
        '
        Me.repRequisiti.AllowUserToAddItems = False
        Me.repRequisiti.AllowUserToDeleteItems = False
        Me.repRequisiti.BackColor = System.Drawing.Color.PowderBlue
        Me.repRequisiti.ItemHeaderVisible = False
        '
        'repRequisiti.ItemTemplate
        '
        Me.repRequisiti.ItemTemplate.Controls.Add(Me.txtRequisitoNome)
        Me.repRequisiti.ItemTemplate.Controls.Add(Me.txtRequisitoAltro)
        Me.repRequisiti.ItemTemplate.Controls.Add(Me.lblRequisitoEsito)
        Me.repRequisiti.ItemTemplate.Size = New System.Drawing.Size(314, 24)
        Me.repRequisiti.Location = New System.Drawing.Point(3, 12)
        Me.repRequisiti.Name = "repRequisiti"
        Me.repRequisiti.Size = New System.Drawing.Size(322, 238)
        Me.repRequisiti.TabIndex = 181
        Me.repRequisiti.TabStop = False
        Me.repRequisiti.Text = "Requisiti"
        '
        'txtRequisitoNome
        '
        Me.txtRequisitoNome.BackColor = System.Drawing.Color.PowderBlue
        Me.txtRequisitoNome.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRequisitoNome.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.txtRequisitoNome.ForeColor = System.Drawing.Color.Navy
        Me.txtRequisitoNome.Location = New System.Drawing.Point(0, -3)
        Me.txtRequisitoNome.Name = "txtRequisitoNome"
        Me.txtRequisitoNome.ReadOnly = True
        Me.txtRequisitoNome.Size = New System.Drawing.Size(210, 12)
        Me.txtRequisitoNome.TabIndex = 825
        Me.txtRequisitoNome.TabStop = False
        Me.txtRequisitoNome.Text = "NOME DELLA BANCA DATI"
        '
        'txtRequisitoAltro
        '
        Me.txtRequisitoAltro.BackColor = System.Drawing.Color.PowderBlue
        Me.txtRequisitoAltro.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRequisitoAltro.Font = New System.Drawing.Font("Arial", 7.25!, System.Drawing.FontStyle.Bold)
        Me.txtRequisitoAltro.Location = New System.Drawing.Point(1, 8)
        Me.txtRequisitoAltro.Name = "txtRequisitoAltro"
        Me.txtRequisitoAltro.ReadOnly = True
        Me.txtRequisitoAltro.Size = New System.Drawing.Size(310, 12)
        Me.txtRequisitoAltro.TabIndex = 824
        Me.txtRequisitoAltro.TabStop = False
        Me.txtRequisitoAltro.Text = "-"
        '
        'lblRequisitoEsito
        '
        Me.lblRequisitoEsito.AutoSize = True
        Me.lblRequisitoEsito.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblRequisitoEsito.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRequisitoEsito.Location = New System.Drawing.Point(247, -3)
        Me.lblRequisitoEsito.Name = "lblRequisitoEsito"
        Me.lblRequisitoEsito.Size = New System.Drawing.Size(42, 12)
        Me.lblRequisitoEsito.TabIndex = 239
        Me.lblRequisitoEsito.Text = "SI/NO"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Red
        Me.Label53.Location = New System.Drawing.Point(253, -1)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(66, 13)
        Me.Label53.TabIndex = 7
        Me.Label53.Text = "INCROCIA"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(4, -2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 15)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "BANCHE DATI INCROCIATE"
        '
        'lnkDettaglio
        '
        Me.lnkDettaglio.AutoSize = True
        Me.lnkDettaglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDettaglio.Location = New System.Drawing.Point(0, 253)
        Me.lnkDettaglio.Name = "lnkDettaglio"
        Me.lnkDettaglio.Size = New System.Drawing.Size(77, 13)
        Me.lnkDettaglio.TabIndex = 239
        Me.lnkDettaglio.TabStop = True
        Me.lnkDettaglio.Text = "DETTAGLIO"
        '
        'CrudContainer1
        '
        Me.CrudContainer1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CrudContainer1.Location = New System.Drawing.Point(163, 219)
        Me.CrudContainer1.Name = "CrudContainer1"
        Me.CrudContainer1.OldOperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.CrudContainer1.OperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.CrudContainer1.Size = New System.Drawing.Size(374, 53)
        Me.CrudContainer1.TabIndex = 100002
        '
        'txtSesso
        '
        Me.txtSesso.Location = New System.Drawing.Point(123, 126)
        Me.txtSesso.MaxLength = 1
        Me.txtSesso.Name = "txtSesso"
        Me.txtSesso.Size = New System.Drawing.Size(32, 20)
        Me.txtSesso.TabIndex = 300
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(4, 112)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(72, 14)
        Me.Label88.TabIndex = 327
        Me.Label88.Text = "Data nascita"
        '
        'txtNumeroDomanda
        '
        Me.txtNumeroDomanda.Location = New System.Drawing.Point(263, 27)
        Me.txtNumeroDomanda.MaxLength = 45
        Me.txtNumeroDomanda.Name = "txtNumeroDomanda"
        Me.txtNumeroDomanda.Size = New System.Drawing.Size(64, 20)
        Me.txtNumeroDomanda.TabIndex = 220
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(337, 13)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(84, 14)
        Me.Label84.TabIndex = 320
        Me.Label84.Text = "Data domanda"
        '
        'txtDataDomanda
        '
        Me.txtDataDomanda.Location = New System.Drawing.Point(333, 23)
        Me.txtDataDomanda.Name = "txtDataDomanda"
        Me.txtDataDomanda.Size = New System.Drawing.Size(122, 28)
        Me.txtDataDomanda.TabIndex = 230
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(134, 68)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(28, 29)
        Me.btnRicercaIncrociata.TabIndex = 311
        Me.btnRicercaIncrociata.TabStop = False
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'txtAnnoRiferimento
        '
        Me.txtAnnoRiferimento.Location = New System.Drawing.Point(6, 27)
        Me.txtAnnoRiferimento.MaxLength = 4
        Me.txtAnnoRiferimento.Name = "txtAnnoRiferimento"
        Me.txtAnnoRiferimento.Size = New System.Drawing.Size(60, 20)
        Me.txtAnnoRiferimento.TabIndex = 190
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 14)
        Me.Label9.TabIndex = 109
        Me.Label9.Text = "Anno"
        '
        'txtNumProtocollo
        '
        Me.txtNumProtocollo.Location = New System.Drawing.Point(70, 27)
        Me.txtNumProtocollo.Name = "txtNumProtocollo"
        Me.txtNumProtocollo.Size = New System.Drawing.Size(69, 20)
        Me.txtNumProtocollo.TabIndex = 200
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(65, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 14)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "N°Protocollo"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Location = New System.Drawing.Point(168, 126)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(282, 20)
        Me.txtIndirizzo.TabIndex = 320
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(166, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 14)
        Me.Label5.TabIndex = 101
        Me.Label5.Text = "Indirizzo"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(471, 73)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(158, 20)
        Me.txtNome.TabIndex = 270
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(468, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 14)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "Nome"
        '
        'txtCognome
        '
        Me.txtCognome.Location = New System.Drawing.Point(168, 76)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(285, 20)
        Me.txtCognome.TabIndex = 260
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(165, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(149, 14)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Cognome/Denominazione"
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(7, 76)
        Me.txtCodiceFiscale.MaxLength = 16
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtCodiceFiscale.TabIndex = 250
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(4, 62)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(116, 14)
        Me.Label39.TabIndex = 95
        Me.Label39.Text = "Codice Fiscale/P.IVA"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(144, 13)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(89, 14)
        Me.Label106.TabIndex = 94
        Me.Label106.Text = "Data protocollo"
        '
        'txtDataProtocollo
        '
        Me.txtDataProtocollo.Location = New System.Drawing.Point(139, 23)
        Me.txtDataProtocollo.Name = "txtDataProtocollo"
        Me.txtDataProtocollo.Size = New System.Drawing.Size(122, 28)
        Me.txtDataProtocollo.TabIndex = 210
        '
        'cmbMotivazione
        '
        Me.cmbMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivazione.FormattingEnabled = True
        Me.cmbMotivazione.Location = New System.Drawing.Point(471, 26)
        Me.cmbMotivazione.Name = "cmbMotivazione"
        Me.cmbMotivazione.Size = New System.Drawing.Size(163, 21)
        Me.cmbMotivazione.TabIndex = 330
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(468, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 14)
        Me.Label18.TabIndex = 91
        Me.Label18.Text = "Motivazione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(3, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "DETTAGLIO PRATICA"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(258, 13)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(55, 14)
        Me.Label83.TabIndex = 321
        Me.Label83.Text = "N°Pratica"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(118, 112)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(42, 14)
        Me.Label89.TabIndex = 329
        Me.Label89.Text = "Sesso"
        '
        'txtDataNascita
        '
        Me.txtDataNascita.Location = New System.Drawing.Point(-1, 122)
        Me.txtDataNascita.Name = "txtDataNascita"
        Me.txtDataNascita.Size = New System.Drawing.Size(122, 28)
        Me.txtDataNascita.TabIndex = 290
        '
        'AnnoRiferimento
        '
        Me.AnnoRiferimento.HeaderText = "AnnoRiferimento"
        Me.AnnoRiferimento.Name = "AnnoRiferimento"
        Me.AnnoRiferimento.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.HeaderText = "Data protocollo"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "NumeroProtocollo"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 50
        '
        'Motivazione
        '
        Me.Motivazione.HeaderText = "Motivazione"
        Me.Motivazione.Name = "Motivazione"
        Me.Motivazione.ReadOnly = True
        '
        'cfpiva
        '
        Me.cfpiva.HeaderText = "Cod.Fiscale/P.IVA"
        Me.cfpiva.Name = "cfpiva"
        Me.cfpiva.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Cognome"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "Nome"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "Sesso"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 50
        '
        'Column6
        '
        Me.Column6.HeaderText = "Data nascita"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        Me.Column7.HeaderText = "Indirizzo"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 125
        '
        'frmPraticheMorosita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnEsportazioni)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmPraticheMorosita"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione pratiche morosità"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdAgevolazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.repRequisiti.ItemTemplate.ResumeLayout(False)
        Me.repRequisiti.ItemTemplate.PerformLayout()
        Me.repRequisiti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblNumeroElementi As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents btnEsportazioni As System.Windows.Forms.Button
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumeroDomanda As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroDomandaPersonalizzata As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumProtocollo As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNome As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDataProtocollo As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents grdAgevolazioni As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CrudContainer1 As GALLAREX.CRUDContainer
    Friend WithEvents txtSesso As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroDomanda As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents txtDataDomanda As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents txtAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNumProtocollo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents txtDataProtocollo As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents cmbMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtDataNascita As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents lnkDettaglio As System.Windows.Forms.LinkLabel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents lblRequisitoEsito As System.Windows.Forms.Label
    Friend WithEvents txtRequisitoAltro As System.Windows.Forms.TextBox
    Friend WithEvents txtRequisitoNome As System.Windows.Forms.TextBox
    Friend WithEvents repRequisiti As Microsoft.VisualBasic.PowerPacks.DataRepeater
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cfpiva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Motivazione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnnoRiferimento As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
