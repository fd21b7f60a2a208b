<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseStradarioBonifica
    Inherits GALLAREX.GallarexForm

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabcStradario = New System.Windows.Forms.TabControl()
        Me.tabStradarioCatasto = New System.Windows.Forms.TabPage()
        Me.gbxMappaSomiglianze = New System.Windows.Forms.GroupBox()
        Me.chkCatastoConCodStradaEnte = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroCodStradaEnte = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroSezione = New System.Windows.Forms.TextBox()
        Me.btnCatastoStradaPredefinita = New System.Windows.Forms.Button()
        Me.btnCatastoEsportaCSV = New System.Windows.Forms.Button()
        Me.chkCatastoStradeMappature = New System.Windows.Forms.CheckBox()
        Me.btnCatastoVisualizzaMappature = New System.Windows.Forms.Button()
        Me.btnCatastoMappaCon = New System.Windows.Forms.Button()
        Me.btnCatastoEliminaSomiglianze = New System.Windows.Forms.Button()
        Me.lblCatastoNumeroElementi = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkCatastoStradeConSomiglianze = New System.Windows.Forms.CheckBox()
        Me.grdCatastoStradario = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.txtCatastoFiltroSpecifica = New System.Windows.Forms.TextBox()
        Me.btnCatastoMappaSomiglianzeRicerca = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.mnuCatasto = New System.Windows.Forms.MenuStrip()
        Me.AzioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InizializzaStradarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabStradarioICI = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnICIBonifica = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtICIBonInterno = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtICIBonPiano = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtICIBonScala = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtICIBonBarra = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtICIBonCivico = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtICIBonDenominazione = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtICIBonSpecifica = New System.Windows.Forms.TextBox()
        Me.lblICINumeroElementi = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkICIDaBonificare = New System.Windows.Forms.CheckBox()
        Me.grdICIBonificaStradario = New System.Windows.Forms.DataGridView()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtICIFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtICICerca = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbarICIGenerazioneStradario = New System.Windows.Forms.ProgressBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnICIAvviaGenerazione = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tabStradarioDatiMetrici = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkDatiMetriciConCodStradaEnte = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroCodStradaEnte = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroSezione = New System.Windows.Forms.TextBox()
        Me.btnDatiMetriciCambiaPredefinita = New System.Windows.Forms.Button()
        Me.btnDatiMetriciEsportaCsv = New System.Windows.Forms.Button()
        Me.chkDatiMetriciStradeMappature = New System.Windows.Forms.CheckBox()
        Me.btnDatiMetriciVisualizzaMappature = New System.Windows.Forms.Button()
        Me.btnDatiMetriciMappaCon = New System.Windows.Forms.Button()
        Me.btnDatiMetriciEliminaSomiglianze = New System.Windows.Forms.Button()
        Me.lblDatiMetriciNumeroElementi = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkDatiMetriciStradeConSomiglianze = New System.Windows.Forms.CheckBox()
        Me.grdDatiMetriciStradario = New System.Windows.Forms.DataGridView()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.txtDatiMetriciFiltroSpecifica = New System.Windows.Forms.TextBox()
        Me.btnDatiMetriciMappaSomiglianzeRicerca = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.mnuDatiMetrici = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnDatiMetriciInizializzaStradario = New System.Windows.Forms.ToolStripMenuItem()
        Me.bckICIGeneraStradario = New System.ComponentModel.BackgroundWorker()
        Me.tlsmnDatiMetriciFinalizzaStradario = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabcStradario.SuspendLayout()
        Me.tabStradarioCatasto.SuspendLayout()
        Me.gbxMappaSomiglianze.SuspendLayout()
        CType(Me.grdCatastoStradario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuCatasto.SuspendLayout()
        Me.tabStradarioICI.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdICIBonificaStradario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.tabStradarioDatiMetrici.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdDatiMetriciStradario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuDatiMetrici.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabcStradario
        '
        Me.tabcStradario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabcStradario.Controls.Add(Me.tabStradarioCatasto)
        Me.tabcStradario.Controls.Add(Me.tabStradarioICI)
        Me.tabcStradario.Controls.Add(Me.tabStradarioDatiMetrici)
        Me.tabcStradario.Location = New System.Drawing.Point(5, 6)
        Me.tabcStradario.Name = "tabcStradario"
        Me.tabcStradario.SelectedIndex = 0
        Me.tabcStradario.Size = New System.Drawing.Size(973, 650)
        Me.tabcStradario.TabIndex = 0
        '
        'tabStradarioCatasto
        '
        Me.tabStradarioCatasto.Controls.Add(Me.gbxMappaSomiglianze)
        Me.tabStradarioCatasto.Controls.Add(Me.mnuCatasto)
        Me.tabStradarioCatasto.Location = New System.Drawing.Point(4, 22)
        Me.tabStradarioCatasto.Name = "tabStradarioCatasto"
        Me.tabStradarioCatasto.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStradarioCatasto.Size = New System.Drawing.Size(965, 624)
        Me.tabStradarioCatasto.TabIndex = 0
        Me.tabStradarioCatasto.Text = "Stradario Catasto SISTER"
        Me.tabStradarioCatasto.UseVisualStyleBackColor = True
        '
        'gbxMappaSomiglianze
        '
        Me.gbxMappaSomiglianze.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxMappaSomiglianze.Controls.Add(Me.chkCatastoConCodStradaEnte)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label1)
        Me.gbxMappaSomiglianze.Controls.Add(Me.txtCatastoFiltroCodStradaEnte)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label25)
        Me.gbxMappaSomiglianze.Controls.Add(Me.txtCatastoFiltroNumero)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label24)
        Me.gbxMappaSomiglianze.Controls.Add(Me.txtCatastoFiltroFoglio)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label12)
        Me.gbxMappaSomiglianze.Controls.Add(Me.txtCatastoFiltroSezione)
        Me.gbxMappaSomiglianze.Controls.Add(Me.btnCatastoStradaPredefinita)
        Me.gbxMappaSomiglianze.Controls.Add(Me.btnCatastoEsportaCSV)
        Me.gbxMappaSomiglianze.Controls.Add(Me.chkCatastoStradeMappature)
        Me.gbxMappaSomiglianze.Controls.Add(Me.btnCatastoVisualizzaMappature)
        Me.gbxMappaSomiglianze.Controls.Add(Me.btnCatastoMappaCon)
        Me.gbxMappaSomiglianze.Controls.Add(Me.btnCatastoEliminaSomiglianze)
        Me.gbxMappaSomiglianze.Controls.Add(Me.lblCatastoNumeroElementi)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label9)
        Me.gbxMappaSomiglianze.Controls.Add(Me.chkCatastoStradeConSomiglianze)
        Me.gbxMappaSomiglianze.Controls.Add(Me.grdCatastoStradario)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label6)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label5)
        Me.gbxMappaSomiglianze.Controls.Add(Me.txtCatastoFiltroDenominazione)
        Me.gbxMappaSomiglianze.Controls.Add(Me.txtCatastoFiltroSpecifica)
        Me.gbxMappaSomiglianze.Controls.Add(Me.btnCatastoMappaSomiglianzeRicerca)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label3)
        Me.gbxMappaSomiglianze.Controls.Add(Me.Label4)
        Me.gbxMappaSomiglianze.Location = New System.Drawing.Point(4, 30)
        Me.gbxMappaSomiglianze.Name = "gbxMappaSomiglianze"
        Me.gbxMappaSomiglianze.Size = New System.Drawing.Size(956, 588)
        Me.gbxMappaSomiglianze.TabIndex = 1
        Me.gbxMappaSomiglianze.TabStop = False
        '
        'chkCatastoConCodStradaEnte
        '
        Me.chkCatastoConCodStradaEnte.AutoSize = True
        Me.chkCatastoConCodStradaEnte.Location = New System.Drawing.Point(647, 60)
        Me.chkCatastoConCodStradaEnte.Name = "chkCatastoConCodStradaEnte"
        Me.chkCatastoConCodStradaEnte.Size = New System.Drawing.Size(156, 17)
        Me.chkCatastoConCodStradaEnte.TabIndex = 26
        Me.chkCatastoConCodStradaEnte.Text = "Strade con Cod.StradaEnte"
        Me.chkCatastoConCodStradaEnte.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(540, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Cod.StradaEnte"
        '
        'txtCatastoFiltroCodStradaEnte
        '
        Me.txtCatastoFiltroCodStradaEnte.Location = New System.Drawing.Point(543, 50)
        Me.txtCatastoFiltroCodStradaEnte.Name = "txtCatastoFiltroCodStradaEnte"
        Me.txtCatastoFiltroCodStradaEnte.Size = New System.Drawing.Size(76, 20)
        Me.txtCatastoFiltroCodStradaEnte.TabIndex = 24
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(461, 36)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 13)
        Me.Label25.TabIndex = 23
        Me.Label25.Text = "Numero"
        '
        'txtCatastoFiltroNumero
        '
        Me.txtCatastoFiltroNumero.Location = New System.Drawing.Point(464, 50)
        Me.txtCatastoFiltroNumero.Name = "txtCatastoFiltroNumero"
        Me.txtCatastoFiltroNumero.Size = New System.Drawing.Size(55, 20)
        Me.txtCatastoFiltroNumero.TabIndex = 22
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(397, 36)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 21
        Me.Label24.Text = "Foglio"
        '
        'txtCatastoFiltroFoglio
        '
        Me.txtCatastoFiltroFoglio.Location = New System.Drawing.Point(400, 50)
        Me.txtCatastoFiltroFoglio.Name = "txtCatastoFiltroFoglio"
        Me.txtCatastoFiltroFoglio.Size = New System.Drawing.Size(55, 20)
        Me.txtCatastoFiltroFoglio.TabIndex = 20
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(333, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Sezione"
        '
        'txtCatastoFiltroSezione
        '
        Me.txtCatastoFiltroSezione.Location = New System.Drawing.Point(336, 50)
        Me.txtCatastoFiltroSezione.Name = "txtCatastoFiltroSezione"
        Me.txtCatastoFiltroSezione.Size = New System.Drawing.Size(55, 20)
        Me.txtCatastoFiltroSezione.TabIndex = 18
        '
        'btnCatastoStradaPredefinita
        '
        Me.btnCatastoStradaPredefinita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCatastoStradaPredefinita.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCatastoStradaPredefinita.Location = New System.Drawing.Point(337, 563)
        Me.btnCatastoStradaPredefinita.Name = "btnCatastoStradaPredefinita"
        Me.btnCatastoStradaPredefinita.Size = New System.Drawing.Size(154, 21)
        Me.btnCatastoStradaPredefinita.TabIndex = 17
        Me.btnCatastoStradaPredefinita.Text = "CAMBIA PREDEFINITA"
        Me.btnCatastoStradaPredefinita.UseVisualStyleBackColor = True
        '
        'btnCatastoEsportaCSV
        '
        Me.btnCatastoEsportaCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCatastoEsportaCSV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCatastoEsportaCSV.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCatastoEsportaCSV.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnCatastoEsportaCSV.Location = New System.Drawing.Point(14, 563)
        Me.btnCatastoEsportaCSV.Name = "btnCatastoEsportaCSV"
        Me.btnCatastoEsportaCSV.Size = New System.Drawing.Size(173, 23)
        Me.btnCatastoEsportaCSV.TabIndex = 16
        Me.btnCatastoEsportaCSV.Text = "ESPORTA CSV"
        Me.btnCatastoEsportaCSV.UseVisualStyleBackColor = True
        '
        'chkCatastoStradeMappature
        '
        Me.chkCatastoStradeMappature.AutoSize = True
        Me.chkCatastoStradeMappature.Location = New System.Drawing.Point(647, 41)
        Me.chkCatastoStradeMappature.Name = "chkCatastoStradeMappature"
        Me.chkCatastoStradeMappature.Size = New System.Drawing.Size(131, 17)
        Me.chkCatastoStradeMappature.TabIndex = 15
        Me.chkCatastoStradeMappature.Text = "Strade con mappature"
        Me.chkCatastoStradeMappature.UseVisualStyleBackColor = True
        '
        'btnCatastoVisualizzaMappature
        '
        Me.btnCatastoVisualizzaMappature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCatastoVisualizzaMappature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCatastoVisualizzaMappature.Location = New System.Drawing.Point(604, 563)
        Me.btnCatastoVisualizzaMappature.Name = "btnCatastoVisualizzaMappature"
        Me.btnCatastoVisualizzaMappature.Size = New System.Drawing.Size(172, 21)
        Me.btnCatastoVisualizzaMappature.TabIndex = 14
        Me.btnCatastoVisualizzaMappature.Text = "VISUALIZZA MAPPATURE (F3)"
        Me.btnCatastoVisualizzaMappature.UseVisualStyleBackColor = True
        '
        'btnCatastoMappaCon
        '
        Me.btnCatastoMappaCon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCatastoMappaCon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCatastoMappaCon.Location = New System.Drawing.Point(497, 563)
        Me.btnCatastoMappaCon.Name = "btnCatastoMappaCon"
        Me.btnCatastoMappaCon.Size = New System.Drawing.Size(104, 21)
        Me.btnCatastoMappaCon.TabIndex = 13
        Me.btnCatastoMappaCon.Text = "MAPPA CON (F2)"
        Me.btnCatastoMappaCon.UseVisualStyleBackColor = True
        '
        'btnCatastoEliminaSomiglianze
        '
        Me.btnCatastoEliminaSomiglianze.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCatastoEliminaSomiglianze.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCatastoEliminaSomiglianze.Location = New System.Drawing.Point(779, 563)
        Me.btnCatastoEliminaSomiglianze.Name = "btnCatastoEliminaSomiglianze"
        Me.btnCatastoEliminaSomiglianze.Size = New System.Drawing.Size(163, 21)
        Me.btnCatastoEliminaSomiglianze.TabIndex = 12
        Me.btnCatastoEliminaSomiglianze.Text = "ELIMINA SOMIGLIANZE (F5)"
        Me.btnCatastoEliminaSomiglianze.UseVisualStyleBackColor = True
        '
        'lblCatastoNumeroElementi
        '
        Me.lblCatastoNumeroElementi.AutoSize = True
        Me.lblCatastoNumeroElementi.Location = New System.Drawing.Point(138, 72)
        Me.lblCatastoNumeroElementi.Name = "lblCatastoNumeroElementi"
        Me.lblCatastoNumeroElementi.Size = New System.Drawing.Size(13, 13)
        Me.lblCatastoNumeroElementi.TabIndex = 11
        Me.lblCatastoNumeroElementi.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Num.Elementi visualizzati:"
        '
        'chkCatastoStradeConSomiglianze
        '
        Me.chkCatastoStradeConSomiglianze.AutoSize = True
        Me.chkCatastoStradeConSomiglianze.Location = New System.Drawing.Point(647, 23)
        Me.chkCatastoStradeConSomiglianze.Name = "chkCatastoStradeConSomiglianze"
        Me.chkCatastoStradeConSomiglianze.Size = New System.Drawing.Size(135, 17)
        Me.chkCatastoStradeConSomiglianze.TabIndex = 9
        Me.chkCatastoStradeConSomiglianze.Text = "Strade con somiglianze"
        Me.chkCatastoStradeConSomiglianze.UseVisualStyleBackColor = True
        '
        'grdCatastoStradario
        '
        Me.grdCatastoStradario.AllowUserToAddRows = False
        Me.grdCatastoStradario.AllowUserToDeleteRows = False
        Me.grdCatastoStradario.AllowUserToResizeRows = False
        Me.grdCatastoStradario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCatastoStradario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCatastoStradario.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdCatastoStradario.Location = New System.Drawing.Point(14, 85)
        Me.grdCatastoStradario.MultiSelect = False
        Me.grdCatastoStradario.Name = "grdCatastoStradario"
        Me.grdCatastoStradario.RowHeadersVisible = False
        Me.grdCatastoStradario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCatastoStradario.Size = New System.Drawing.Size(928, 477)
        Me.grdCatastoStradario.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(97, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Denominazione"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Specifica"
        '
        'txtCatastoFiltroDenominazione
        '
        Me.txtCatastoFiltroDenominazione.Location = New System.Drawing.Point(100, 50)
        Me.txtCatastoFiltroDenominazione.Name = "txtCatastoFiltroDenominazione"
        Me.txtCatastoFiltroDenominazione.Size = New System.Drawing.Size(209, 20)
        Me.txtCatastoFiltroDenominazione.TabIndex = 5
        '
        'txtCatastoFiltroSpecifica
        '
        Me.txtCatastoFiltroSpecifica.Location = New System.Drawing.Point(12, 50)
        Me.txtCatastoFiltroSpecifica.Name = "txtCatastoFiltroSpecifica"
        Me.txtCatastoFiltroSpecifica.Size = New System.Drawing.Size(81, 20)
        Me.txtCatastoFiltroSpecifica.TabIndex = 4
        '
        'btnCatastoMappaSomiglianzeRicerca
        '
        Me.btnCatastoMappaSomiglianzeRicerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCatastoMappaSomiglianzeRicerca.Location = New System.Drawing.Point(807, 42)
        Me.btnCatastoMappaSomiglianzeRicerca.Name = "btnCatastoMappaSomiglianzeRicerca"
        Me.btnCatastoMappaSomiglianzeRicerca.Size = New System.Drawing.Size(135, 28)
        Me.btnCatastoMappaSomiglianzeRicerca.TabIndex = 3
        Me.btnCatastoMappaSomiglianzeRicerca.Text = "CERCA"
        Me.btnCatastoMappaSomiglianzeRicerca.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(9, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(476, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Consente di mappare strade che sono le stesse ma hanno nome diverso"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(9, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "MAPPATURA SOMIGLIANZE"
        '
        'mnuCatasto
        '
        Me.mnuCatasto.BackColor = System.Drawing.Color.White
        Me.mnuCatasto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AzioniToolStripMenuItem})
        Me.mnuCatasto.Location = New System.Drawing.Point(3, 3)
        Me.mnuCatasto.Name = "mnuCatasto"
        Me.mnuCatasto.Size = New System.Drawing.Size(959, 24)
        Me.mnuCatasto.TabIndex = 3
        Me.mnuCatasto.Text = "MenuStrip1"
        '
        'AzioniToolStripMenuItem
        '
        Me.AzioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InizializzaStradarioToolStripMenuItem})
        Me.AzioniToolStripMenuItem.Name = "AzioniToolStripMenuItem"
        Me.AzioniToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AzioniToolStripMenuItem.Text = "Azioni"
        '
        'InizializzaStradarioToolStripMenuItem
        '
        Me.InizializzaStradarioToolStripMenuItem.Name = "InizializzaStradarioToolStripMenuItem"
        Me.InizializzaStradarioToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.InizializzaStradarioToolStripMenuItem.Text = "Inizializza stradario"
        '
        'tabStradarioICI
        '
        Me.tabStradarioICI.Controls.Add(Me.GroupBox2)
        Me.tabStradarioICI.Controls.Add(Me.GroupBox1)
        Me.tabStradarioICI.Location = New System.Drawing.Point(4, 22)
        Me.tabStradarioICI.Name = "tabStradarioICI"
        Me.tabStradarioICI.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStradarioICI.Size = New System.Drawing.Size(965, 624)
        Me.tabStradarioICI.TabIndex = 1
        Me.tabStradarioICI.Text = "Stradario Gestionale ICI"
        Me.tabStradarioICI.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnICIBonifica)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.txtICIBonInterno)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.txtICIBonPiano)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtICIBonScala)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.txtICIBonBarra)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtICIBonCivico)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtICIBonDenominazione)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtICIBonSpecifica)
        Me.GroupBox2.Controls.Add(Me.lblICINumeroElementi)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.chkICIDaBonificare)
        Me.GroupBox2.Controls.Add(Me.grdICIBonificaStradario)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtICIFiltroIndirizzo)
        Me.GroupBox2.Controls.Add(Me.txtICICerca)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 126)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(956, 482)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'btnICIBonifica
        '
        Me.btnICIBonifica.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnICIBonifica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnICIBonifica.Location = New System.Drawing.Point(377, 447)
        Me.btnICIBonifica.Name = "btnICIBonifica"
        Me.btnICIBonifica.Size = New System.Drawing.Size(202, 28)
        Me.btnICIBonifica.TabIndex = 26
        Me.btnICIBonifica.Text = "BONIFICA"
        Me.btnICIBonifica.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(852, 402)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 13)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "Interno"
        '
        'txtICIBonInterno
        '
        Me.txtICIBonInterno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtICIBonInterno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICIBonInterno.Location = New System.Drawing.Point(855, 416)
        Me.txtICIBonInterno.Name = "txtICIBonInterno"
        Me.txtICIBonInterno.Size = New System.Drawing.Size(83, 21)
        Me.txtICIBonInterno.TabIndex = 24
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(753, 402)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(34, 13)
        Me.Label22.TabIndex = 23
        Me.Label22.Text = "Piano"
        '
        'txtICIBonPiano
        '
        Me.txtICIBonPiano.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtICIBonPiano.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICIBonPiano.Location = New System.Drawing.Point(756, 416)
        Me.txtICIBonPiano.Name = "txtICIBonPiano"
        Me.txtICIBonPiano.Size = New System.Drawing.Size(83, 21)
        Me.txtICIBonPiano.TabIndex = 22
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(651, 402)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(34, 13)
        Me.Label21.TabIndex = 21
        Me.Label21.Text = "Scala"
        '
        'txtICIBonScala
        '
        Me.txtICIBonScala.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtICIBonScala.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICIBonScala.Location = New System.Drawing.Point(654, 416)
        Me.txtICIBonScala.Name = "txtICIBonScala"
        Me.txtICIBonScala.Size = New System.Drawing.Size(83, 21)
        Me.txtICIBonScala.TabIndex = 20
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(545, 402)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 13)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "Barra"
        '
        'txtICIBonBarra
        '
        Me.txtICIBonBarra.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtICIBonBarra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICIBonBarra.Location = New System.Drawing.Point(548, 416)
        Me.txtICIBonBarra.Name = "txtICIBonBarra"
        Me.txtICIBonBarra.Size = New System.Drawing.Size(83, 21)
        Me.txtICIBonBarra.TabIndex = 18
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(441, 402)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 13)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "Civico"
        '
        'txtICIBonCivico
        '
        Me.txtICIBonCivico.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtICIBonCivico.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICIBonCivico.Location = New System.Drawing.Point(444, 416)
        Me.txtICIBonCivico.Name = "txtICIBonCivico"
        Me.txtICIBonCivico.Size = New System.Drawing.Size(83, 21)
        Me.txtICIBonCivico.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(130, 402)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 13)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Denominazione"
        '
        'txtICIBonDenominazione
        '
        Me.txtICIBonDenominazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtICIBonDenominazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICIBonDenominazione.Location = New System.Drawing.Point(133, 416)
        Me.txtICIBonDenominazione.Name = "txtICIBonDenominazione"
        Me.txtICIBonDenominazione.Size = New System.Drawing.Size(295, 21)
        Me.txtICIBonDenominazione.TabIndex = 14
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 402)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Specifica"
        '
        'txtICIBonSpecifica
        '
        Me.txtICIBonSpecifica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtICIBonSpecifica.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICIBonSpecifica.Location = New System.Drawing.Point(14, 416)
        Me.txtICIBonSpecifica.Name = "txtICIBonSpecifica"
        Me.txtICIBonSpecifica.Size = New System.Drawing.Size(103, 21)
        Me.txtICIBonSpecifica.TabIndex = 12
        '
        'lblICINumeroElementi
        '
        Me.lblICINumeroElementi.AutoSize = True
        Me.lblICINumeroElementi.Location = New System.Drawing.Point(138, 72)
        Me.lblICINumeroElementi.Name = "lblICINumeroElementi"
        Me.lblICINumeroElementi.Size = New System.Drawing.Size(13, 13)
        Me.lblICINumeroElementi.TabIndex = 11
        Me.lblICINumeroElementi.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Num.Elementi visualizzati:"
        '
        'chkICIDaBonificare
        '
        Me.chkICIDaBonificare.AutoSize = True
        Me.chkICIDaBonificare.Checked = True
        Me.chkICIDaBonificare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkICIDaBonificare.Location = New System.Drawing.Point(519, 52)
        Me.chkICIDaBonificare.Name = "chkICIDaBonificare"
        Me.chkICIDaBonificare.Size = New System.Drawing.Size(89, 17)
        Me.chkICIDaBonificare.TabIndex = 9
        Me.chkICIDaBonificare.Text = "Da bonificare"
        Me.chkICIDaBonificare.UseVisualStyleBackColor = True
        '
        'grdICIBonificaStradario
        '
        Me.grdICIBonificaStradario.AllowUserToAddRows = False
        Me.grdICIBonificaStradario.AllowUserToDeleteRows = False
        Me.grdICIBonificaStradario.AllowUserToResizeRows = False
        Me.grdICIBonificaStradario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdICIBonificaStradario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdICIBonificaStradario.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdICIBonificaStradario.Location = New System.Drawing.Point(14, 85)
        Me.grdICIBonificaStradario.MultiSelect = False
        Me.grdICIBonificaStradario.Name = "grdICIBonificaStradario"
        Me.grdICIBonificaStradario.ReadOnly = True
        Me.grdICIBonificaStradario.RowHeadersVisible = False
        Me.grdICIBonificaStradario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdICIBonificaStradario.Size = New System.Drawing.Size(928, 304)
        Me.grdICIBonificaStradario.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(11, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Indirizzo"
        '
        'txtICIFiltroIndirizzo
        '
        Me.txtICIFiltroIndirizzo.Location = New System.Drawing.Point(14, 50)
        Me.txtICIFiltroIndirizzo.Name = "txtICIFiltroIndirizzo"
        Me.txtICIFiltroIndirizzo.Size = New System.Drawing.Size(498, 20)
        Me.txtICIFiltroIndirizzo.TabIndex = 5
        '
        'txtICICerca
        '
        Me.txtICICerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtICICerca.Location = New System.Drawing.Point(807, 42)
        Me.txtICICerca.Name = "txtICICerca"
        Me.txtICICerca.Size = New System.Drawing.Size(135, 28)
        Me.txtICICerca.TabIndex = 3
        Me.txtICICerca.Text = "CERCA"
        Me.txtICICerca.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(9, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(389, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Consente di separare le singole componenti di un indirizzo"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Window
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label17.Location = New System.Drawing.Point(9, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "BONIFICA DATI"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.pbarICIGenerazioneStradario)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.btnICIAvviaGenerazione)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(956, 118)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'pbarICIGenerazioneStradario
        '
        Me.pbarICIGenerazioneStradario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarICIGenerazioneStradario.Location = New System.Drawing.Point(14, 81)
        Me.pbarICIGenerazioneStradario.Name = "pbarICIGenerazioneStradario"
        Me.pbarICIGenerazioneStradario.Size = New System.Drawing.Size(928, 23)
        Me.pbarICIGenerazioneStradario.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(9, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(703, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Elimina lo stradario esistente ed avvia la generazione a partire dagli indirizzi " & _
            "presenti nella banca dati ICI"
        '
        'btnICIAvviaGenerazione
        '
        Me.btnICIAvviaGenerazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnICIAvviaGenerazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnICIAvviaGenerazione.Location = New System.Drawing.Point(377, 43)
        Me.btnICIAvviaGenerazione.Name = "btnICIAvviaGenerazione"
        Me.btnICIAvviaGenerazione.Size = New System.Drawing.Size(202, 32)
        Me.btnICIAvviaGenerazione.TabIndex = 1
        Me.btnICIAvviaGenerazione.Text = "AVVIA GENERAZIONE"
        Me.btnICIAvviaGenerazione.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Window
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label11.Location = New System.Drawing.Point(9, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(194, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "AVVIA CREAZIONE STRADARIO"
        '
        'tabStradarioDatiMetrici
        '
        Me.tabStradarioDatiMetrici.Controls.Add(Me.GroupBox3)
        Me.tabStradarioDatiMetrici.Controls.Add(Me.mnuDatiMetrici)
        Me.tabStradarioDatiMetrici.Location = New System.Drawing.Point(4, 22)
        Me.tabStradarioDatiMetrici.Name = "tabStradarioDatiMetrici"
        Me.tabStradarioDatiMetrici.Size = New System.Drawing.Size(965, 624)
        Me.tabStradarioDatiMetrici.TabIndex = 2
        Me.tabStradarioDatiMetrici.Text = "Stradario Dati Metrici"
        Me.tabStradarioDatiMetrici.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.chkDatiMetriciConCodStradaEnte)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroCodStradaEnte)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroNumero)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroFoglio)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroSezione)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciCambiaPredefinita)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciEsportaCsv)
        Me.GroupBox3.Controls.Add(Me.chkDatiMetriciStradeMappature)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciVisualizzaMappature)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciMappaCon)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciEliminaSomiglianze)
        Me.GroupBox3.Controls.Add(Me.lblDatiMetriciNumeroElementi)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.chkDatiMetriciStradeConSomiglianze)
        Me.GroupBox3.Controls.Add(Me.grdDatiMetriciStradario)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroDenominazione)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroSpecifica)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciMappaSomiglianzeRicerca)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(956, 588)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        '
        'chkDatiMetriciConCodStradaEnte
        '
        Me.chkDatiMetriciConCodStradaEnte.AutoSize = True
        Me.chkDatiMetriciConCodStradaEnte.Location = New System.Drawing.Point(647, 60)
        Me.chkDatiMetriciConCodStradaEnte.Name = "chkDatiMetriciConCodStradaEnte"
        Me.chkDatiMetriciConCodStradaEnte.Size = New System.Drawing.Size(156, 17)
        Me.chkDatiMetriciConCodStradaEnte.TabIndex = 26
        Me.chkDatiMetriciConCodStradaEnte.Text = "Strade con Cod.StradaEnte"
        Me.chkDatiMetriciConCodStradaEnte.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(540, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Cod.StradaEnte"
        '
        'txtDatiMetriciFiltroCodStradaEnte
        '
        Me.txtDatiMetriciFiltroCodStradaEnte.Location = New System.Drawing.Point(543, 50)
        Me.txtDatiMetriciFiltroCodStradaEnte.Name = "txtDatiMetriciFiltroCodStradaEnte"
        Me.txtDatiMetriciFiltroCodStradaEnte.Size = New System.Drawing.Size(76, 20)
        Me.txtDatiMetriciFiltroCodStradaEnte.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(461, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Numero"
        '
        'txtDatiMetriciFiltroNumero
        '
        Me.txtDatiMetriciFiltroNumero.Location = New System.Drawing.Point(464, 50)
        Me.txtDatiMetriciFiltroNumero.Name = "txtDatiMetriciFiltroNumero"
        Me.txtDatiMetriciFiltroNumero.Size = New System.Drawing.Size(55, 20)
        Me.txtDatiMetriciFiltroNumero.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(397, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Foglio"
        '
        'txtDatiMetriciFiltroFoglio
        '
        Me.txtDatiMetriciFiltroFoglio.Location = New System.Drawing.Point(400, 50)
        Me.txtDatiMetriciFiltroFoglio.Name = "txtDatiMetriciFiltroFoglio"
        Me.txtDatiMetriciFiltroFoglio.Size = New System.Drawing.Size(55, 20)
        Me.txtDatiMetriciFiltroFoglio.TabIndex = 20
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(333, 36)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 13)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "Sezione"
        '
        'txtDatiMetriciFiltroSezione
        '
        Me.txtDatiMetriciFiltroSezione.Location = New System.Drawing.Point(336, 50)
        Me.txtDatiMetriciFiltroSezione.Name = "txtDatiMetriciFiltroSezione"
        Me.txtDatiMetriciFiltroSezione.Size = New System.Drawing.Size(55, 20)
        Me.txtDatiMetriciFiltroSezione.TabIndex = 18
        '
        'btnDatiMetriciCambiaPredefinita
        '
        Me.btnDatiMetriciCambiaPredefinita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciCambiaPredefinita.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciCambiaPredefinita.Location = New System.Drawing.Point(357, 563)
        Me.btnDatiMetriciCambiaPredefinita.Name = "btnDatiMetriciCambiaPredefinita"
        Me.btnDatiMetriciCambiaPredefinita.Size = New System.Drawing.Size(137, 21)
        Me.btnDatiMetriciCambiaPredefinita.TabIndex = 17
        Me.btnDatiMetriciCambiaPredefinita.Text = "CAMBIA PREDEFINITA"
        Me.btnDatiMetriciCambiaPredefinita.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciEsportaCsv
        '
        Me.btnDatiMetriciEsportaCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciEsportaCsv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciEsportaCsv.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDatiMetriciEsportaCsv.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnDatiMetriciEsportaCsv.Location = New System.Drawing.Point(14, 563)
        Me.btnDatiMetriciEsportaCsv.Name = "btnDatiMetriciEsportaCsv"
        Me.btnDatiMetriciEsportaCsv.Size = New System.Drawing.Size(173, 23)
        Me.btnDatiMetriciEsportaCsv.TabIndex = 16
        Me.btnDatiMetriciEsportaCsv.Text = "ESPORTA CSV"
        Me.btnDatiMetriciEsportaCsv.UseVisualStyleBackColor = True
        '
        'chkDatiMetriciStradeMappature
        '
        Me.chkDatiMetriciStradeMappature.AutoSize = True
        Me.chkDatiMetriciStradeMappature.Location = New System.Drawing.Point(647, 41)
        Me.chkDatiMetriciStradeMappature.Name = "chkDatiMetriciStradeMappature"
        Me.chkDatiMetriciStradeMappature.Size = New System.Drawing.Size(131, 17)
        Me.chkDatiMetriciStradeMappature.TabIndex = 15
        Me.chkDatiMetriciStradeMappature.Text = "Strade con mappature"
        Me.chkDatiMetriciStradeMappature.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciVisualizzaMappature
        '
        Me.btnDatiMetriciVisualizzaMappature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciVisualizzaMappature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciVisualizzaMappature.Location = New System.Drawing.Point(608, 563)
        Me.btnDatiMetriciVisualizzaMappature.Name = "btnDatiMetriciVisualizzaMappature"
        Me.btnDatiMetriciVisualizzaMappature.Size = New System.Drawing.Size(173, 21)
        Me.btnDatiMetriciVisualizzaMappature.TabIndex = 14
        Me.btnDatiMetriciVisualizzaMappature.Text = "VISUALIZZA MAPPATURE (F3)"
        Me.btnDatiMetriciVisualizzaMappature.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciMappaCon
        '
        Me.btnDatiMetriciMappaCon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciMappaCon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciMappaCon.Location = New System.Drawing.Point(500, 563)
        Me.btnDatiMetriciMappaCon.Name = "btnDatiMetriciMappaCon"
        Me.btnDatiMetriciMappaCon.Size = New System.Drawing.Size(103, 21)
        Me.btnDatiMetriciMappaCon.TabIndex = 13
        Me.btnDatiMetriciMappaCon.Text = "MAPPA CON (F2)"
        Me.btnDatiMetriciMappaCon.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciEliminaSomiglianze
        '
        Me.btnDatiMetriciEliminaSomiglianze.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciEliminaSomiglianze.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciEliminaSomiglianze.Location = New System.Drawing.Point(785, 563)
        Me.btnDatiMetriciEliminaSomiglianze.Name = "btnDatiMetriciEliminaSomiglianze"
        Me.btnDatiMetriciEliminaSomiglianze.Size = New System.Drawing.Size(157, 21)
        Me.btnDatiMetriciEliminaSomiglianze.TabIndex = 12
        Me.btnDatiMetriciEliminaSomiglianze.Text = "ELIMINA SOMIGLIANZE (F5)"
        Me.btnDatiMetriciEliminaSomiglianze.UseVisualStyleBackColor = True
        '
        'lblDatiMetriciNumeroElementi
        '
        Me.lblDatiMetriciNumeroElementi.AutoSize = True
        Me.lblDatiMetriciNumeroElementi.Location = New System.Drawing.Point(138, 72)
        Me.lblDatiMetriciNumeroElementi.Name = "lblDatiMetriciNumeroElementi"
        Me.lblDatiMetriciNumeroElementi.Size = New System.Drawing.Size(13, 13)
        Me.lblDatiMetriciNumeroElementi.TabIndex = 11
        Me.lblDatiMetriciNumeroElementi.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(11, 72)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(128, 13)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Num.Elementi visualizzati:"
        '
        'chkDatiMetriciStradeConSomiglianze
        '
        Me.chkDatiMetriciStradeConSomiglianze.AutoSize = True
        Me.chkDatiMetriciStradeConSomiglianze.Location = New System.Drawing.Point(647, 23)
        Me.chkDatiMetriciStradeConSomiglianze.Name = "chkDatiMetriciStradeConSomiglianze"
        Me.chkDatiMetriciStradeConSomiglianze.Size = New System.Drawing.Size(135, 17)
        Me.chkDatiMetriciStradeConSomiglianze.TabIndex = 9
        Me.chkDatiMetriciStradeConSomiglianze.Text = "Strade con somiglianze"
        Me.chkDatiMetriciStradeConSomiglianze.UseVisualStyleBackColor = True
        '
        'grdDatiMetriciStradario
        '
        Me.grdDatiMetriciStradario.AllowUserToAddRows = False
        Me.grdDatiMetriciStradario.AllowUserToDeleteRows = False
        Me.grdDatiMetriciStradario.AllowUserToResizeRows = False
        Me.grdDatiMetriciStradario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDatiMetriciStradario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDatiMetriciStradario.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdDatiMetriciStradario.Location = New System.Drawing.Point(14, 85)
        Me.grdDatiMetriciStradario.MultiSelect = False
        Me.grdDatiMetriciStradario.Name = "grdDatiMetriciStradario"
        Me.grdDatiMetriciStradario.RowHeadersVisible = False
        Me.grdDatiMetriciStradario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDatiMetriciStradario.Size = New System.Drawing.Size(928, 477)
        Me.grdDatiMetriciStradario.TabIndex = 8
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(97, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Denominazione"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(9, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Specifica"
        '
        'txtDatiMetriciFiltroDenominazione
        '
        Me.txtDatiMetriciFiltroDenominazione.Location = New System.Drawing.Point(100, 50)
        Me.txtDatiMetriciFiltroDenominazione.Name = "txtDatiMetriciFiltroDenominazione"
        Me.txtDatiMetriciFiltroDenominazione.Size = New System.Drawing.Size(209, 20)
        Me.txtDatiMetriciFiltroDenominazione.TabIndex = 5
        '
        'txtDatiMetriciFiltroSpecifica
        '
        Me.txtDatiMetriciFiltroSpecifica.Location = New System.Drawing.Point(12, 50)
        Me.txtDatiMetriciFiltroSpecifica.Name = "txtDatiMetriciFiltroSpecifica"
        Me.txtDatiMetriciFiltroSpecifica.Size = New System.Drawing.Size(81, 20)
        Me.txtDatiMetriciFiltroSpecifica.TabIndex = 4
        '
        'btnDatiMetriciMappaSomiglianzeRicerca
        '
        Me.btnDatiMetriciMappaSomiglianzeRicerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Location = New System.Drawing.Point(807, 42)
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Name = "btnDatiMetriciMappaSomiglianzeRicerca"
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Size = New System.Drawing.Size(135, 28)
        Me.btnDatiMetriciMappaSomiglianzeRicerca.TabIndex = 3
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Text = "CERCA"
        Me.btnDatiMetriciMappaSomiglianzeRicerca.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label31.Location = New System.Drawing.Point(9, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(476, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Consente di mappare strade che sono le stesse ma hanno nome diverso"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Window
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label32.Location = New System.Drawing.Point(9, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(171, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "MAPPATURA SOMIGLIANZE"
        '
        'mnuDatiMetrici
        '
        Me.mnuDatiMetrici.BackColor = System.Drawing.Color.White
        Me.mnuDatiMetrici.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mnuDatiMetrici.Location = New System.Drawing.Point(0, 0)
        Me.mnuDatiMetrici.Name = "mnuDatiMetrici"
        Me.mnuDatiMetrici.Size = New System.Drawing.Size(965, 24)
        Me.mnuDatiMetrici.TabIndex = 4
        Me.mnuDatiMetrici.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnDatiMetriciInizializzaStradario, Me.tlsmnDatiMetriciFinalizzaStradario})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(52, 20)
        Me.ToolStripMenuItem1.Text = "Azioni"
        '
        'tlsmnDatiMetriciInizializzaStradario
        '
        Me.tlsmnDatiMetriciInizializzaStradario.Name = "tlsmnDatiMetriciInizializzaStradario"
        Me.tlsmnDatiMetriciInizializzaStradario.Size = New System.Drawing.Size(195, 22)
        Me.tlsmnDatiMetriciInizializzaStradario.Text = "Inizializza stradario"
        '
        'bckICIGeneraStradario
        '
        '
        'tlsmnDatiMetriciFinalizzaStradario
        '
        Me.tlsmnDatiMetriciFinalizzaStradario.Name = "tlsmnDatiMetriciFinalizzaStradario"
        Me.tlsmnDatiMetriciFinalizzaStradario.Size = New System.Drawing.Size(195, 22)
        Me.tlsmnDatiMetriciFinalizzaStradario.Text = "Finalizzazione stradario"
        '
        'frmEnterpriseStradarioBonifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 662)
        Me.Controls.Add(Me.tabcStradario)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuCatasto
        Me.Name = "frmEnterpriseStradarioBonifica"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stradario - Codifica / Bonifica"
        Me.tabcStradario.ResumeLayout(False)
        Me.tabStradarioCatasto.ResumeLayout(False)
        Me.tabStradarioCatasto.PerformLayout()
        Me.gbxMappaSomiglianze.ResumeLayout(False)
        Me.gbxMappaSomiglianze.PerformLayout()
        CType(Me.grdCatastoStradario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuCatasto.ResumeLayout(False)
        Me.mnuCatasto.PerformLayout()
        Me.tabStradarioICI.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdICIBonificaStradario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabStradarioDatiMetrici.ResumeLayout(False)
        Me.tabStradarioDatiMetrici.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdDatiMetriciStradario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuDatiMetrici.ResumeLayout(False)
        Me.mnuDatiMetrici.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabcStradario As System.Windows.Forms.TabControl
    Friend WithEvents tabStradarioCatasto As System.Windows.Forms.TabPage
    Friend WithEvents tabStradarioICI As System.Windows.Forms.TabPage
    Friend WithEvents gbxMappaSomiglianze As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents txtCatastoFiltroSpecifica As System.Windows.Forms.TextBox
    Friend WithEvents btnCatastoMappaSomiglianzeRicerca As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grdCatastoStradario As System.Windows.Forms.DataGridView
    Friend WithEvents chkCatastoStradeConSomiglianze As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblCatastoNumeroElementi As System.Windows.Forms.Label
    Friend WithEvents btnCatastoVisualizzaMappature As System.Windows.Forms.Button
    Friend WithEvents btnCatastoMappaCon As System.Windows.Forms.Button
    Friend WithEvents btnCatastoEliminaSomiglianze As System.Windows.Forms.Button
    Friend WithEvents chkCatastoStradeMappature As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnICIAvviaGenerazione As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pbarICIGenerazioneStradario As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtICIBonInterno As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtICIBonPiano As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtICIBonScala As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtICIBonBarra As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtICIBonCivico As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtICIBonDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtICIBonSpecifica As System.Windows.Forms.TextBox
    Friend WithEvents lblICINumeroElementi As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkICIDaBonificare As System.Windows.Forms.CheckBox
    Friend WithEvents grdICIBonificaStradario As System.Windows.Forms.DataGridView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtICIFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents txtICICerca As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnICIBonifica As System.Windows.Forms.Button
    Friend WithEvents bckICIGeneraStradario As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnCatastoEsportaCSV As System.Windows.Forms.Button
    Friend WithEvents btnCatastoStradaPredefinita As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents mnuCatasto As System.Windows.Forms.MenuStrip
    Friend WithEvents AzioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InizializzaStradarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoFiltroCodStradaEnte As System.Windows.Forms.TextBox
    Friend WithEvents chkCatastoConCodStradaEnte As System.Windows.Forms.CheckBox
    Friend WithEvents tabStradarioDatiMetrici As System.Windows.Forms.TabPage
    Friend WithEvents mnuDatiMetrici As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsmnDatiMetriciInizializzaStradario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDatiMetriciConCodStradaEnte As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroCodStradaEnte As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents btnDatiMetriciCambiaPredefinita As System.Windows.Forms.Button
    Friend WithEvents btnDatiMetriciEsportaCsv As System.Windows.Forms.Button
    Friend WithEvents chkDatiMetriciStradeMappature As System.Windows.Forms.CheckBox
    Friend WithEvents btnDatiMetriciVisualizzaMappature As System.Windows.Forms.Button
    Friend WithEvents btnDatiMetriciMappaCon As System.Windows.Forms.Button
    Friend WithEvents btnDatiMetriciEliminaSomiglianze As System.Windows.Forms.Button
    Friend WithEvents lblDatiMetriciNumeroElementi As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkDatiMetriciStradeConSomiglianze As System.Windows.Forms.CheckBox
    Friend WithEvents grdDatiMetriciStradario As System.Windows.Forms.DataGridView
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents txtDatiMetriciFiltroSpecifica As System.Windows.Forms.TextBox
    Friend WithEvents btnDatiMetriciMappaSomiglianzeRicerca As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents tlsmnDatiMetriciFinalizzaStradario As System.Windows.Forms.ToolStripMenuItem
End Class
