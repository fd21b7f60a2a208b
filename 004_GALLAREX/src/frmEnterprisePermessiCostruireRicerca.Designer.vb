<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterprisePermessiCostruireRicerca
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterprisePermessiCostruireRicerca))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button
        Me.btnStampaGriglia = New System.Windows.Forms.Button
        Me.btnVisualizzaDettaglio = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlCaricamento = New System.Windows.Forms.Panel
        Me.Label42 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.lblNumeroElementiVisualizzati = New System.Windows.Forms.Label
        Me.grdPermessiCostruire = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtFiltroSubalterno = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtFiltroSez = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtFiltroDataInizioDal = New GALLAREX.cntMaskedDateTimePicker
        Me.txtFiltroDataInizioAl = New GALLAREX.cntMaskedDateTimePicker
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtFiltroDataFineDal = New GALLAREX.cntMaskedDateTimePicker
        Me.txtFiltroDataFineAl = New GALLAREX.cntMaskedDateTimePicker
        Me.cmbFiltroTipoSoggetto = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFiltroCodPratica = New System.Windows.Forms.TextBox
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtFiltroDenominazione = New System.Windows.Forms.TextBox
        Me.btnRicerca = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtPiano = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPR_DAT_FIN = New System.Windows.Forms.MaskedTextBox
        Me.btnChiudi2 = New System.Windows.Forms.Button
        Me.txtM1_COD_SUB = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtM1_COD_BARRA = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtM1_COD_PART = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtM1_COD_FG = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtM1_COD_SEZ = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtM1_TIPO_CAT = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtInterno = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtSCALA = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtBIS = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtNUMERO = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtDES_VIA = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtNOMINATIVO = New System.Windows.Forms.TextBox
        Me.txtM1_COD_CLA = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtM1_COD_OBJ = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtM1_MAST_CODFIS = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtPR_DAT_INI = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtM1_TAB_DES = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtGI_COD_TIT = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtM1_MAST_COD = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPR_PRAT_DESC = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPR_PRAT_NUM3 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPR_PRAT_NUM2 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPR_PRAT_NUM1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPR_COD_PRAT = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPermessiCostruire, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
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
        Me.btnRicercaIncrociata.Image = Global.GALLAREX.My.Resources.Resources.ricercaincrociatapiccola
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
        Me.btnStampaGriglia.Image = Global.GALLAREX.My.Resources.Resources.Print_321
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
        Me.GroupBox2.Controls.Add(Me.pnlCaricamento)
        Me.GroupBox2.Controls.Add(Me.lblNumeroElementiVisualizzati)
        Me.GroupBox2.Controls.Add(Me.grdPermessiCostruire)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 121)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(958, 397)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox5)
        Me.pnlCaricamento.Location = New System.Drawing.Point(264, 171)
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
        'grdPermessiCostruire
        '
        Me.grdPermessiCostruire.AllowUserToAddRows = False
        Me.grdPermessiCostruire.AllowUserToDeleteRows = False
        Me.grdPermessiCostruire.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdPermessiCostruire.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPermessiCostruire.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPermessiCostruire.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPermessiCostruire.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdPermessiCostruire.Location = New System.Drawing.Point(7, 22)
        Me.grdPermessiCostruire.MultiSelect = False
        Me.grdPermessiCostruire.Name = "grdPermessiCostruire"
        Me.grdPermessiCostruire.ReadOnly = True
        Me.grdPermessiCostruire.RowHeadersVisible = False
        Me.grdPermessiCostruire.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPermessiCostruire.Size = New System.Drawing.Size(945, 369)
        Me.grdPermessiCostruire.TabIndex = 2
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
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSubalterno)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNumero)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.txtFiltroFoglio)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSez)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataInizioDal)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataInizioAl)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataFineDal)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataFineAl)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroTipoSoggetto)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodPratica)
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
        Me.GroupBox1.Size = New System.Drawing.Size(958, 113)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(200, 64)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(58, 13)
        Me.Label52.TabIndex = 69
        Me.Label52.Text = "Subalterno"
        '
        'txtFiltroSubalterno
        '
        Me.txtFiltroSubalterno.Location = New System.Drawing.Point(203, 80)
        Me.txtFiltroSubalterno.Name = "txtFiltroSubalterno"
        Me.txtFiltroSubalterno.Size = New System.Drawing.Size(55, 20)
        Me.txtFiltroSubalterno.TabIndex = 68
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(135, 64)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(44, 13)
        Me.Label51.TabIndex = 67
        Me.Label51.Text = "Numero"
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Location = New System.Drawing.Point(138, 80)
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(49, 20)
        Me.txtFiltroNumero.TabIndex = 66
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(70, 64)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(35, 13)
        Me.Label50.TabIndex = 65
        Me.Label50.Text = "Foglio"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(73, 80)
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(49, 20)
        Me.txtFiltroFoglio.TabIndex = 64
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 64)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(45, 13)
        Me.Label49.TabIndex = 63
        Me.Label49.Text = "Sezione"
        '
        'txtFiltroSez
        '
        Me.txtFiltroSez.Location = New System.Drawing.Point(9, 80)
        Me.txtFiltroSez.Name = "txtFiltroSez"
        Me.txtFiltroSez.Size = New System.Drawing.Size(49, 20)
        Me.txtFiltroSez.TabIndex = 62
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(476, 67)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(67, 13)
        Me.Label45.TabIndex = 61
        Me.Label45.Text = "Data inizio al"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(358, 67)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(73, 13)
        Me.Label48.TabIndex = 60
        Me.Label48.Text = "Data inizio dal"
        '
        'txtFiltroDataInizioDal
        '
        Me.txtFiltroDataInizioDal.Location = New System.Drawing.Point(355, 78)
        Me.txtFiltroDataInizioDal.Name = "txtFiltroDataInizioDal"
        Me.txtFiltroDataInizioDal.Size = New System.Drawing.Size(119, 28)
        Me.txtFiltroDataInizioDal.TabIndex = 58
        '
        'txtFiltroDataInizioAl
        '
        Me.txtFiltroDataInizioAl.Location = New System.Drawing.Point(470, 79)
        Me.txtFiltroDataInizioAl.Name = "txtFiltroDataInizioAl"
        Me.txtFiltroDataInizioAl.Size = New System.Drawing.Size(119, 27)
        Me.txtFiltroDataInizioAl.TabIndex = 59
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(716, 68)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(61, 13)
        Me.Label43.TabIndex = 57
        Me.Label43.Text = "Data fine al"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(598, 68)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(67, 13)
        Me.Label44.TabIndex = 56
        Me.Label44.Text = "Data fine dal"
        '
        'txtFiltroDataFineDal
        '
        Me.txtFiltroDataFineDal.Location = New System.Drawing.Point(595, 79)
        Me.txtFiltroDataFineDal.Name = "txtFiltroDataFineDal"
        Me.txtFiltroDataFineDal.Size = New System.Drawing.Size(119, 28)
        Me.txtFiltroDataFineDal.TabIndex = 54
        '
        'txtFiltroDataFineAl
        '
        Me.txtFiltroDataFineAl.Location = New System.Drawing.Point(710, 80)
        Me.txtFiltroDataFineAl.Name = "txtFiltroDataFineAl"
        Me.txtFiltroDataFineAl.Size = New System.Drawing.Size(119, 27)
        Me.txtFiltroDataFineAl.TabIndex = 55
        '
        'cmbFiltroTipoSoggetto
        '
        Me.cmbFiltroTipoSoggetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoSoggetto.FormattingEnabled = True
        Me.cmbFiltroTipoSoggetto.Location = New System.Drawing.Point(629, 36)
        Me.cmbFiltroTipoSoggetto.Name = "cmbFiltroTipoSoggetto"
        Me.cmbFiltroTipoSoggetto.Size = New System.Drawing.Size(189, 21)
        Me.cmbFiltroTipoSoggetto.TabIndex = 46
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(626, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Tipo soggetto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(535, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Cod.Pratica"
        '
        'txtFiltroCodPratica
        '
        Me.txtFiltroCodPratica.Location = New System.Drawing.Point(538, 36)
        Me.txtFiltroCodPratica.Name = "txtFiltroCodPratica"
        Me.txtFiltroCodPratica.Size = New System.Drawing.Size(85, 20)
        Me.txtFiltroCodPratica.TabIndex = 42
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = Global.GALLAREX.My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(917, 22)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 39
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(152, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Denominazione"
        '
        'txtFiltroDenominazione
        '
        Me.txtFiltroDenominazione.Location = New System.Drawing.Point(155, 36)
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
        Me.Label4.Location = New System.Drawing.Point(359, 20)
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
        Me.Label3.Size = New System.Drawing.Size(105, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Codice fiscale/P.IVA"
        '
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(362, 36)
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(170, 20)
        Me.txtFiltroIndirizzo.TabIndex = 2
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(9, 36)
        Me.txtFiltroCodiceFiscale.MaxLength = 16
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
        Me.GroupBox3.Controls.Add(Me.txtPiano)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtPR_DAT_FIN)
        Me.GroupBox3.Controls.Add(Me.btnChiudi2)
        Me.GroupBox3.Controls.Add(Me.txtM1_COD_SUB)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.txtM1_COD_BARRA)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.txtM1_COD_PART)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.txtM1_COD_FG)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.txtM1_COD_SEZ)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.txtM1_TIPO_CAT)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.txtInterno)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.txtSCALA)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.txtBIS)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.txtNUMERO)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.txtDES_VIA)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.txtNOMINATIVO)
        Me.GroupBox3.Controls.Add(Me.txtM1_COD_CLA)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtM1_COD_OBJ)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtM1_MAST_CODFIS)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.txtPR_DAT_INI)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtM1_TAB_DES)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtGI_COD_TIT)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtM1_MAST_COD)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtPR_PRAT_DESC)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtPR_PRAT_NUM3)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtPR_PRAT_NUM2)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtPR_PRAT_NUM1)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtPR_COD_PRAT)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(972, 550)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "C-FISCALE"
        '
        'txtPiano
        '
        Me.txtPiano.Location = New System.Drawing.Point(646, 181)
        Me.txtPiano.Name = "txtPiano"
        Me.txtPiano.ReadOnly = True
        Me.txtPiano.Size = New System.Drawing.Size(293, 20)
        Me.txtPiano.TabIndex = 82
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(550, 185)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 13)
        Me.Label21.TabIndex = 81
        Me.Label21.Text = "PIANO"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(33, 338)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 13)
        Me.Label20.TabIndex = 80
        Me.Label20.Text = "NOMINATIVO"
        '
        'txtPR_DAT_FIN
        '
        Me.txtPR_DAT_FIN.Location = New System.Drawing.Point(152, 202)
        Me.txtPR_DAT_FIN.Mask = "00/00/0000"
        Me.txtPR_DAT_FIN.Name = "txtPR_DAT_FIN"
        Me.txtPR_DAT_FIN.ReadOnly = True
        Me.txtPR_DAT_FIN.Size = New System.Drawing.Size(81, 20)
        Me.txtPR_DAT_FIN.TabIndex = 79
        Me.txtPR_DAT_FIN.ValidatingType = GetType(Date)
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
        'txtM1_COD_SUB
        '
        Me.txtM1_COD_SUB.Location = New System.Drawing.Point(646, 361)
        Me.txtM1_COD_SUB.Name = "txtM1_COD_SUB"
        Me.txtM1_COD_SUB.ReadOnly = True
        Me.txtM1_COD_SUB.Size = New System.Drawing.Size(293, 20)
        Me.txtM1_COD_SUB.TabIndex = 74
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(551, 364)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(79, 13)
        Me.Label47.TabIndex = 73
        Me.Label47.Text = "M1_COD_SUB"
        '
        'txtM1_COD_BARRA
        '
        Me.txtM1_COD_BARRA.Location = New System.Drawing.Point(646, 335)
        Me.txtM1_COD_BARRA.Name = "txtM1_COD_BARRA"
        Me.txtM1_COD_BARRA.ReadOnly = True
        Me.txtM1_COD_BARRA.Size = New System.Drawing.Size(293, 20)
        Me.txtM1_COD_BARRA.TabIndex = 72
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(551, 338)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(94, 13)
        Me.Label38.TabIndex = 71
        Me.Label38.Text = "M1_COD_BARRA"
        '
        'txtM1_COD_PART
        '
        Me.txtM1_COD_PART.Location = New System.Drawing.Point(646, 310)
        Me.txtM1_COD_PART.Name = "txtM1_COD_PART"
        Me.txtM1_COD_PART.ReadOnly = True
        Me.txtM1_COD_PART.Size = New System.Drawing.Size(293, 20)
        Me.txtM1_COD_PART.TabIndex = 70
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(551, 313)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(86, 13)
        Me.Label39.TabIndex = 69
        Me.Label39.Text = "M1_COD_PART"
        '
        'txtM1_COD_FG
        '
        Me.txtM1_COD_FG.Location = New System.Drawing.Point(646, 284)
        Me.txtM1_COD_FG.Name = "txtM1_COD_FG"
        Me.txtM1_COD_FG.ReadOnly = True
        Me.txtM1_COD_FG.Size = New System.Drawing.Size(293, 20)
        Me.txtM1_COD_FG.TabIndex = 68
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(551, 287)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(71, 13)
        Me.Label40.TabIndex = 67
        Me.Label40.Text = "M1_COD_FG"
        '
        'txtM1_COD_SEZ
        '
        Me.txtM1_COD_SEZ.Location = New System.Drawing.Point(646, 258)
        Me.txtM1_COD_SEZ.Name = "txtM1_COD_SEZ"
        Me.txtM1_COD_SEZ.ReadOnly = True
        Me.txtM1_COD_SEZ.Size = New System.Drawing.Size(293, 20)
        Me.txtM1_COD_SEZ.TabIndex = 66
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(551, 261)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(78, 13)
        Me.Label41.TabIndex = 65
        Me.Label41.Text = "M1_COD_SEZ"
        '
        'txtM1_TIPO_CAT
        '
        Me.txtM1_TIPO_CAT.Location = New System.Drawing.Point(646, 232)
        Me.txtM1_TIPO_CAT.Name = "txtM1_TIPO_CAT"
        Me.txtM1_TIPO_CAT.ReadOnly = True
        Me.txtM1_TIPO_CAT.Size = New System.Drawing.Size(293, 20)
        Me.txtM1_TIPO_CAT.TabIndex = 64
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(551, 235)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 13)
        Me.Label35.TabIndex = 63
        Me.Label35.Text = "M1_TIPO_CAT"
        '
        'txtInterno
        '
        Me.txtInterno.Location = New System.Drawing.Point(646, 207)
        Me.txtInterno.Name = "txtInterno"
        Me.txtInterno.ReadOnly = True
        Me.txtInterno.Size = New System.Drawing.Size(293, 20)
        Me.txtInterno.TabIndex = 62
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(551, 210)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 13)
        Me.Label36.TabIndex = 61
        Me.Label36.Text = "INTERNO"
        '
        'txtSCALA
        '
        Me.txtSCALA.Location = New System.Drawing.Point(646, 155)
        Me.txtSCALA.Name = "txtSCALA"
        Me.txtSCALA.ReadOnly = True
        Me.txtSCALA.Size = New System.Drawing.Size(293, 20)
        Me.txtSCALA.TabIndex = 60
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(550, 211)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(40, 13)
        Me.Label37.TabIndex = 59
        Me.Label37.Text = "PIANO"
        '
        'txtBIS
        '
        Me.txtBIS.Location = New System.Drawing.Point(646, 129)
        Me.txtBIS.Name = "txtBIS"
        Me.txtBIS.ReadOnly = True
        Me.txtBIS.Size = New System.Drawing.Size(293, 20)
        Me.txtBIS.TabIndex = 58
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(550, 159)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 13)
        Me.Label31.TabIndex = 57
        Me.Label31.Text = "SCALA"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(551, 131)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 13)
        Me.Label32.TabIndex = 55
        Me.Label32.Text = "BIS"
        '
        'txtNUMERO
        '
        Me.txtNUMERO.Location = New System.Drawing.Point(646, 104)
        Me.txtNUMERO.Name = "txtNUMERO"
        Me.txtNUMERO.ReadOnly = True
        Me.txtNUMERO.Size = New System.Drawing.Size(293, 20)
        Me.txtNUMERO.TabIndex = 54
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(551, 107)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(55, 13)
        Me.Label33.TabIndex = 53
        Me.Label33.Text = "NUMERO"
        '
        'txtDES_VIA
        '
        Me.txtDES_VIA.Location = New System.Drawing.Point(646, 78)
        Me.txtDES_VIA.Name = "txtDES_VIA"
        Me.txtDES_VIA.ReadOnly = True
        Me.txtDES_VIA.Size = New System.Drawing.Size(293, 20)
        Me.txtDES_VIA.TabIndex = 52
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(551, 81)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(52, 13)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "DES_VIA"
        '
        'txtNOMINATIVO
        '
        Me.txtNOMINATIVO.Location = New System.Drawing.Point(152, 335)
        Me.txtNOMINATIVO.Name = "txtNOMINATIVO"
        Me.txtNOMINATIVO.ReadOnly = True
        Me.txtNOMINATIVO.Size = New System.Drawing.Size(383, 20)
        Me.txtNOMINATIVO.TabIndex = 50
        '
        'txtM1_COD_CLA
        '
        Me.txtM1_COD_CLA.Location = New System.Drawing.Point(644, 52)
        Me.txtM1_COD_CLA.Name = "txtM1_COD_CLA"
        Me.txtM1_COD_CLA.ReadOnly = True
        Me.txtM1_COD_CLA.Size = New System.Drawing.Size(295, 20)
        Me.txtM1_COD_CLA.TabIndex = 48
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(551, 55)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(77, 13)
        Me.Label29.TabIndex = 47
        Me.Label29.Text = "M1_COD_CLA"
        '
        'txtM1_COD_OBJ
        '
        Me.txtM1_COD_OBJ.Location = New System.Drawing.Point(152, 361)
        Me.txtM1_COD_OBJ.Name = "txtM1_COD_OBJ"
        Me.txtM1_COD_OBJ.ReadOnly = True
        Me.txtM1_COD_OBJ.Size = New System.Drawing.Size(383, 20)
        Me.txtM1_COD_OBJ.TabIndex = 46
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(33, 368)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(77, 13)
        Me.Label30.TabIndex = 45
        Me.Label30.Text = "M1_COD_OBJ"
        '
        'txtM1_MAST_CODFIS
        '
        Me.txtM1_MAST_CODFIS.Location = New System.Drawing.Point(152, 307)
        Me.txtM1_MAST_CODFIS.Name = "txtM1_MAST_CODFIS"
        Me.txtM1_MAST_CODFIS.ReadOnly = True
        Me.txtM1_MAST_CODFIS.Size = New System.Drawing.Size(383, 20)
        Me.txtM1_MAST_CODFIS.TabIndex = 44
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(33, 314)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(103, 13)
        Me.Label27.TabIndex = 43
        Me.Label27.Text = "M1_MAST_CODFIS"
        '
        'txtPR_DAT_INI
        '
        Me.txtPR_DAT_INI.Location = New System.Drawing.Point(152, 177)
        Me.txtPR_DAT_INI.Mask = "00/00/0000"
        Me.txtPR_DAT_INI.Name = "txtPR_DAT_INI"
        Me.txtPR_DAT_INI.ReadOnly = True
        Me.txtPR_DAT_INI.Size = New System.Drawing.Size(81, 20)
        Me.txtPR_DAT_INI.TabIndex = 42
        Me.txtPR_DAT_INI.ValidatingType = GetType(Date)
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
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(33, 209)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "PR_DAT_FIN"
        '
        'txtM1_TAB_DES
        '
        Me.txtM1_TAB_DES.Location = New System.Drawing.Point(152, 281)
        Me.txtM1_TAB_DES.Name = "txtM1_TAB_DES"
        Me.txtM1_TAB_DES.ReadOnly = True
        Me.txtM1_TAB_DES.Size = New System.Drawing.Size(383, 20)
        Me.txtM1_TAB_DES.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(33, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "PR_DAT_INI"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(33, 286)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "M1_TAB_DES"
        '
        'txtGI_COD_TIT
        '
        Me.txtGI_COD_TIT.Location = New System.Drawing.Point(152, 256)
        Me.txtGI_COD_TIT.Name = "txtGI_COD_TIT"
        Me.txtGI_COD_TIT.ReadOnly = True
        Me.txtGI_COD_TIT.Size = New System.Drawing.Size(383, 20)
        Me.txtGI_COD_TIT.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(33, 263)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "GI_COD_TIT"
        '
        'txtM1_MAST_COD
        '
        Me.txtM1_MAST_COD.Location = New System.Drawing.Point(152, 230)
        Me.txtM1_MAST_COD.Name = "txtM1_MAST_COD"
        Me.txtM1_MAST_COD.ReadOnly = True
        Me.txtM1_MAST_COD.Size = New System.Drawing.Size(383, 20)
        Me.txtM1_MAST_COD.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(33, 237)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "M1_MAST_COD"
        '
        'txtPR_PRAT_DESC
        '
        Me.txtPR_PRAT_DESC.Location = New System.Drawing.Point(152, 151)
        Me.txtPR_PRAT_DESC.Name = "txtPR_PRAT_DESC"
        Me.txtPR_PRAT_DESC.ReadOnly = True
        Me.txtPR_PRAT_DESC.Size = New System.Drawing.Size(383, 20)
        Me.txtPR_PRAT_DESC.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(33, 158)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "PR_PRAT_DESC"
        '
        'txtPR_PRAT_NUM3
        '
        Me.txtPR_PRAT_NUM3.Location = New System.Drawing.Point(152, 125)
        Me.txtPR_PRAT_NUM3.Name = "txtPR_PRAT_NUM3"
        Me.txtPR_PRAT_NUM3.ReadOnly = True
        Me.txtPR_PRAT_NUM3.Size = New System.Drawing.Size(383, 20)
        Me.txtPR_PRAT_NUM3.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(33, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "PR_PRAT_NUM3"
        '
        'txtPR_PRAT_NUM2
        '
        Me.txtPR_PRAT_NUM2.Location = New System.Drawing.Point(152, 100)
        Me.txtPR_PRAT_NUM2.Name = "txtPR_PRAT_NUM2"
        Me.txtPR_PRAT_NUM2.ReadOnly = True
        Me.txtPR_PRAT_NUM2.Size = New System.Drawing.Size(383, 20)
        Me.txtPR_PRAT_NUM2.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(33, 107)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "PR_PRAT_NUM2"
        '
        'txtPR_PRAT_NUM1
        '
        Me.txtPR_PRAT_NUM1.Location = New System.Drawing.Point(152, 74)
        Me.txtPR_PRAT_NUM1.Name = "txtPR_PRAT_NUM1"
        Me.txtPR_PRAT_NUM1.ReadOnly = True
        Me.txtPR_PRAT_NUM1.Size = New System.Drawing.Size(383, 20)
        Me.txtPR_PRAT_NUM1.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(33, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "PR_PRAT_NUM1"
        '
        'txtPR_COD_PRAT
        '
        Me.txtPR_COD_PRAT.Location = New System.Drawing.Point(152, 49)
        Me.txtPR_COD_PRAT.Name = "txtPR_COD_PRAT"
        Me.txtPR_COD_PRAT.ReadOnly = True
        Me.txtPR_COD_PRAT.Size = New System.Drawing.Size(157, 20)
        Me.txtPR_COD_PRAT.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(33, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "PR_COD_PRAT"
        '
        'frmEnterprisePermessiCostruireRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(996, 590)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterprisePermessiCostruireRicerca"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Permessi a costruire"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPermessiCostruire, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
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
    Friend WithEvents grdPermessiCostruire As System.Windows.Forms.DataGridView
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
    Friend WithEvents txtPR_DAT_INI As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtM1_TAB_DES As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtGI_COD_TIT As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtM1_MAST_COD As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPR_PRAT_DESC As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPR_PRAT_NUM3 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPR_PRAT_NUM2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPR_PRAT_NUM1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPR_COD_PRAT As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodPratica As System.Windows.Forms.TextBox
    Friend WithEvents txtM1_COD_SUB As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtM1_COD_BARRA As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtM1_COD_PART As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtM1_COD_FG As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtM1_COD_SEZ As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtM1_TIPO_CAT As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtInterno As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtSCALA As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtBIS As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtNUMERO As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtDES_VIA As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtNOMINATIVO As System.Windows.Forms.TextBox
    Friend WithEvents txtM1_COD_CLA As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtM1_COD_OBJ As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtM1_MAST_CODFIS As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtPR_DAT_FIN As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroTipoSoggetto As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSez As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDataInizioDal As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents txtFiltroDataInizioAl As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDataFineDal As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents txtFiltroDataFineAl As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPiano As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
