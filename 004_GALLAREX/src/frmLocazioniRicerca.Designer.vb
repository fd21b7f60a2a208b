<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocazioniRicerca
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocazioniRicerca))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.lblNumeroElementiVisualizzati = New System.Windows.Forms.Label()
        Me.grdLocazioni = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtFiltroIdentificativoSubalterno = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtFiltroIdentificativoNumero = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtFiltroIdentificativoFoglio = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtFiltroIdentificativoSezione = New System.Windows.Forms.TextBox()
        Me.cmbFiltroNegozio = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbFiltroFlusso = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CodiceFlusso = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.cbxRimuoviDuplicati = New System.Windows.Forms.CheckBox()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.cmbFiltroOggetto = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroNumeroContratto = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroAnno = New System.Windows.Forms.MaskedTextBox()
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxFiltroVariazioni = New System.Windows.Forms.CheckBox()
        Me.tabcLocazioni = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.btnRiepilogoDatiSoggetto = New System.Windows.Forms.Button()
        Me.btnStampaGriglia = New System.Windows.Forms.Button()
        Me.btnVisualizzaDettaglio = New System.Windows.Forms.Button()
        Me.btnEsportaCSV = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.pnlAttiLocazione = New System.Windows.Forms.Panel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.grdALSoggetti = New System.Windows.Forms.DataGridView()
        Me.btnALRicercaIncrociata = New System.Windows.Forms.Button()
        Me.btnALChiudi = New System.Windows.Forms.Button()
        Me.txtALDataFine = New System.Windows.Forms.MaskedTextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtALDataInizio = New System.Windows.Forms.MaskedTextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtALUfficio = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtALAnno = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtALSerie = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtALNumero = New System.Windows.Forms.TextBox()
        Me.txtALDataRegistrazione = New System.Windows.Forms.MaskedTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtALDataStipula = New System.Windows.Forms.MaskedTextBox()
        Me.txtALNegozio = New System.Windows.Forms.TextBox()
        Me.txtALImportoCanone = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnlLocazioniTelematiche = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.grdLTImmobileLocazione = New System.Windows.Forms.DataGridView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtLTNegozio = New System.Windows.Forms.TextBox()
        Me.grdLTSoggetti = New System.Windows.Forms.DataGridView()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnLTRicercaIncrociataDettaglio = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnLTChiudi = New System.Windows.Forms.Button()
        Me.txtLTUfficio = New System.Windows.Forms.TextBox()
        Me.txtLTProvincia = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLTIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtLTAnno = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtLTComune = New System.Windows.Forms.TextBox()
        Me.txtLTSerie = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtLTDataFine = New System.Windows.Forms.MaskedTextBox()
        Me.txtLTNumero = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtLTDataRegistrazione = New System.Windows.Forms.MaskedTextBox()
        Me.txtLTDataInizio = New System.Windows.Forms.MaskedTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtLTDataStipula = New System.Windows.Forms.MaskedTextBox()
        Me.txtLTTipoCanone = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtLTDescrizioneOggetto = New System.Windows.Forms.TextBox()
        Me.txtLTImportoCanone = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLocazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.tabcLocazioni.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pnlAttiLocazione.SuspendLayout()
        CType(Me.grdALSoggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLocazioniTelematiche.SuspendLayout()
        CType(Me.grdLTImmobileLocazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLTSoggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Khaki
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(988, 505)
        Me.Panel1.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.lblNumeroElementiVisualizzati)
        Me.GroupBox2.Controls.Add(Me.grdLocazioni)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 131)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(980, 368)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 355)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(632, 13)
        Me.Label30.TabIndex = 14
        Me.Label30.Text = "Legenda colonna Flusso: (LT) - Locazioni Telematiche, (LTI) - Locazioni telematich" & _
            "e con identificarivo, (AL) - Atti di locazione manuali"
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox5)
        Me.pnlCaricamento.Location = New System.Drawing.Point(290, 238)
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
        'grdLocazioni
        '
        Me.grdLocazioni.AllowUserToAddRows = False
        Me.grdLocazioni.AllowUserToDeleteRows = False
        Me.grdLocazioni.AllowUserToResizeRows = False
        Me.grdLocazioni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLocazioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLocazioni.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdLocazioni.Location = New System.Drawing.Point(3, 24)
        Me.grdLocazioni.MultiSelect = False
        Me.grdLocazioni.Name = "grdLocazioni"
        Me.grdLocazioni.ReadOnly = True
        Me.grdLocazioni.RowHeadersVisible = False
        Me.grdLocazioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLocazioni.Size = New System.Drawing.Size(974, 327)
        Me.grdLocazioni.TabIndex = 2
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
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIdentificativoSubalterno)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIdentificativoNumero)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIdentificativoFoglio)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIdentificativoSezione)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroNegozio)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroFlusso)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.CodiceFlusso)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceFlusso)
        Me.GroupBox1.Controls.Add(Me.btnRicerca)
        Me.GroupBox1.Controls.Add(Me.cbxRimuoviDuplicati)
        Me.GroupBox1.Controls.Add(Me.btnSvuotaFiltri)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroOggetto)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNumeroContratto)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIndirizzo)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbxFiltroVariazioni)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(980, 128)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(340, 89)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(58, 13)
        Me.Label34.TabIndex = 52
        Me.Label34.Text = "Subalterno"
        '
        'txtFiltroIdentificativoSubalterno
        '
        Me.txtFiltroIdentificativoSubalterno.Location = New System.Drawing.Point(343, 102)
        Me.txtFiltroIdentificativoSubalterno.Name = "txtFiltroIdentificativoSubalterno"
        Me.txtFiltroIdentificativoSubalterno.Size = New System.Drawing.Size(86, 20)
        Me.txtFiltroIdentificativoSubalterno.TabIndex = 51
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(228, 89)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 13)
        Me.Label33.TabIndex = 50
        Me.Label33.Text = "Numero"
        '
        'txtFiltroIdentificativoNumero
        '
        Me.txtFiltroIdentificativoNumero.Location = New System.Drawing.Point(231, 102)
        Me.txtFiltroIdentificativoNumero.Name = "txtFiltroIdentificativoNumero"
        Me.txtFiltroIdentificativoNumero.Size = New System.Drawing.Size(86, 20)
        Me.txtFiltroIdentificativoNumero.TabIndex = 49
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(117, 89)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 13)
        Me.Label32.TabIndex = 48
        Me.Label32.Text = "Foglio"
        '
        'txtFiltroIdentificativoFoglio
        '
        Me.txtFiltroIdentificativoFoglio.Location = New System.Drawing.Point(120, 102)
        Me.txtFiltroIdentificativoFoglio.Name = "txtFiltroIdentificativoFoglio"
        Me.txtFiltroIdentificativoFoglio.Size = New System.Drawing.Size(86, 20)
        Me.txtFiltroIdentificativoFoglio.TabIndex = 47
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 89)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 13)
        Me.Label31.TabIndex = 46
        Me.Label31.Text = "Sezione"
        '
        'txtFiltroIdentificativoSezione
        '
        Me.txtFiltroIdentificativoSezione.Location = New System.Drawing.Point(9, 102)
        Me.txtFiltroIdentificativoSezione.Name = "txtFiltroIdentificativoSezione"
        Me.txtFiltroIdentificativoSezione.Size = New System.Drawing.Size(86, 20)
        Me.txtFiltroIdentificativoSezione.TabIndex = 45
        '
        'cmbFiltroNegozio
        '
        Me.cmbFiltroNegozio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroNegozio.FormattingEnabled = True
        Me.cmbFiltroNegozio.Location = New System.Drawing.Point(583, 30)
        Me.cmbFiltroNegozio.Name = "cmbFiltroNegozio"
        Me.cmbFiltroNegozio.Size = New System.Drawing.Size(337, 21)
        Me.cmbFiltroNegozio.TabIndex = 44
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(580, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(344, 13)
        Me.Label25.TabIndex = 43
        Me.Label25.Text = "Negozio(atti di locazione e contratti di locaz.telematici con identificativo)"
        '
        'cmbFiltroFlusso
        '
        Me.cmbFiltroFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFlusso.FormattingEnabled = True
        Me.cmbFiltroFlusso.Location = New System.Drawing.Point(482, 67)
        Me.cmbFiltroFlusso.Name = "cmbFiltroFlusso"
        Me.cmbFiltroFlusso.Size = New System.Drawing.Size(492, 21)
        Me.cmbFiltroFlusso.TabIndex = 42
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(479, 54)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(98, 13)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "Flusso provenienza"
        '
        'CodiceFlusso
        '
        Me.CodiceFlusso.AutoSize = True
        Me.CodiceFlusso.Location = New System.Drawing.Point(5, 16)
        Me.CodiceFlusso.Name = "CodiceFlusso"
        Me.CodiceFlusso.Size = New System.Drawing.Size(70, 13)
        Me.CodiceFlusso.TabIndex = 40
        Me.CodiceFlusso.Text = "Codice flusso"
        '
        'txtFiltroCodiceFlusso
        '
        Me.txtFiltroCodiceFlusso.Location = New System.Drawing.Point(8, 30)
        Me.txtFiltroCodiceFlusso.Mask = "9999"
        Me.txtFiltroCodiceFlusso.Name = "txtFiltroCodiceFlusso"
        Me.txtFiltroCodiceFlusso.Size = New System.Drawing.Size(67, 20)
        Me.txtFiltroCodiceFlusso.TabIndex = 39
        '
        'btnRicerca
        '
        Me.btnRicerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRicerca.Location = New System.Drawing.Point(858, 91)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(82, 34)
        Me.btnRicerca.TabIndex = 9
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        '
        'cbxRimuoviDuplicati
        '
        Me.cbxRimuoviDuplicati.AutoSize = True
        Me.cbxRimuoviDuplicati.Checked = True
        Me.cbxRimuoviDuplicati.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxRimuoviDuplicati.Location = New System.Drawing.Point(482, 104)
        Me.cbxRimuoviDuplicati.Name = "cbxRimuoviDuplicati"
        Me.cbxRimuoviDuplicati.Size = New System.Drawing.Size(106, 17)
        Me.cbxRimuoviDuplicati.TabIndex = 38
        Me.cbxRimuoviDuplicati.Text = "Rimuovi duplicati"
        Me.ToolTip1.SetToolTip(Me.cbxRimuoviDuplicati, "Rimuove dai risultati contratti duplicati presenti in più flussi")
        Me.cbxRimuoviDuplicati.UseVisualStyleBackColor = True
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(939, 91)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltri, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'cmbFiltroOggetto
        '
        Me.cmbFiltroOggetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroOggetto.FormattingEnabled = True
        Me.cmbFiltroOggetto.Location = New System.Drawing.Point(8, 67)
        Me.cmbFiltroOggetto.Name = "cmbFiltroOggetto"
        Me.cmbFiltroOggetto.Size = New System.Drawing.Size(451, 21)
        Me.cmbFiltroOggetto.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(166, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Oggetto (escluso atti di locazione)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(479, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Numero"
        '
        'txtFiltroNumeroContratto
        '
        Me.txtFiltroNumeroContratto.Location = New System.Drawing.Point(482, 32)
        Me.txtFiltroNumeroContratto.Name = "txtFiltroNumeroContratto"
        Me.txtFiltroNumeroContratto.Size = New System.Drawing.Size(86, 20)
        Me.txtFiltroNumeroContratto.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(926, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Anno"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(250, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Indirizzo(escluso atti di locazione)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(84, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Codice fiscale"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Location = New System.Drawing.Point(929, 31)
        Me.txtFiltroAnno.Mask = "9999"
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(41, 20)
        Me.txtFiltroAnno.TabIndex = 4
        '
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(253, 31)
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(214, 20)
        Me.txtFiltroIndirizzo.TabIndex = 2
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(87, 30)
        Me.txtFiltroCodiceFiscale.MaxLength = 16
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(155, 20)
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
        'cbxFiltroVariazioni
        '
        Me.cbxFiltroVariazioni.AutoSize = True
        Me.cbxFiltroVariazioni.Location = New System.Drawing.Point(623, 104)
        Me.cbxFiltroVariazioni.Name = "cbxFiltroVariazioni"
        Me.cbxFiltroVariazioni.Size = New System.Drawing.Size(92, 17)
        Me.cbxFiltroVariazioni.TabIndex = 15
        Me.cbxFiltroVariazioni.Text = "Con variazioni"
        Me.cbxFiltroVariazioni.UseVisualStyleBackColor = True
        '
        'tabcLocazioni
        '
        Me.tabcLocazioni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabcLocazioni.Controls.Add(Me.TabPage1)
        Me.tabcLocazioni.Controls.Add(Me.TabPage2)
        Me.tabcLocazioni.Location = New System.Drawing.Point(5, 5)
        Me.tabcLocazioni.Name = "tabcLocazioni"
        Me.tabcLocazioni.SelectedIndex = 0
        Me.tabcLocazioni.Size = New System.Drawing.Size(1005, 574)
        Me.tabcLocazioni.TabIndex = 14
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnRicercaIncrociata)
        Me.TabPage1.Controls.Add(Me.btnRiepilogoDatiSoggetto)
        Me.TabPage1.Controls.Add(Me.btnStampaGriglia)
        Me.TabPage1.Controls.Add(Me.btnVisualizzaDettaglio)
        Me.TabPage1.Controls.Add(Me.btnEsportaCSV)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(997, 548)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ricerca locazioni telematiche"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(191, 516)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(173, 29)
        Me.btnRicercaIncrociata.TabIndex = 43
        Me.btnRicercaIncrociata.Text = "RICERCA INCROCIATA"
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'btnRiepilogoDatiSoggetto
        '
        Me.btnRiepilogoDatiSoggetto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRiepilogoDatiSoggetto.Location = New System.Drawing.Point(691, 515)
        Me.btnRiepilogoDatiSoggetto.Name = "btnRiepilogoDatiSoggetto"
        Me.btnRiepilogoDatiSoggetto.Size = New System.Drawing.Size(168, 29)
        Me.btnRiepilogoDatiSoggetto.TabIndex = 42
        Me.btnRiepilogoDatiSoggetto.Text = "RIEPILOGO DATI SOGGETTO"
        Me.btnRiepilogoDatiSoggetto.UseVisualStyleBackColor = True
        '
        'btnStampaGriglia
        '
        Me.btnStampaGriglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGriglia.Image = My.Resources.Resources.Print_321
        Me.btnStampaGriglia.Location = New System.Drawing.Point(868, 515)
        Me.btnStampaGriglia.Name = "btnStampaGriglia"
        Me.btnStampaGriglia.Size = New System.Drawing.Size(45, 29)
        Me.btnStampaGriglia.TabIndex = 41
        Me.btnStampaGriglia.UseVisualStyleBackColor = True
        '
        'btnVisualizzaDettaglio
        '
        Me.btnVisualizzaDettaglio.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnVisualizzaDettaglio.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisualizzaDettaglio.Location = New System.Drawing.Point(386, 516)
        Me.btnVisualizzaDettaglio.Name = "btnVisualizzaDettaglio"
        Me.btnVisualizzaDettaglio.Size = New System.Drawing.Size(224, 29)
        Me.btnVisualizzaDettaglio.TabIndex = 40
        Me.btnVisualizzaDettaglio.Text = "VISUALIZZA DETTAGLIO>>"
        Me.btnVisualizzaDettaglio.UseVisualStyleBackColor = True
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEsportaCSV.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSV.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnEsportaCSV.Location = New System.Drawing.Point(6, 516)
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(173, 30)
        Me.btnEsportaCSV.TabIndex = 39
        Me.btnEsportaCSV.Text = "ESPORTA CSV"
        Me.btnEsportaCSV.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(919, 515)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 29)
        Me.btnChiudi.TabIndex = 38
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pnlAttiLocazione)
        Me.TabPage2.Controls.Add(Me.pnlLocazioniTelematiche)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(997, 548)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dettaglio locazione                           "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'pnlAttiLocazione
        '
        Me.pnlAttiLocazione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAttiLocazione.Controls.Add(Me.Label45)
        Me.pnlAttiLocazione.Controls.Add(Me.grdALSoggetti)
        Me.pnlAttiLocazione.Controls.Add(Me.btnALRicercaIncrociata)
        Me.pnlAttiLocazione.Controls.Add(Me.btnALChiudi)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALDataFine)
        Me.pnlAttiLocazione.Controls.Add(Me.Label43)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALDataInizio)
        Me.pnlAttiLocazione.Controls.Add(Me.Label44)
        Me.pnlAttiLocazione.Controls.Add(Me.Label29)
        Me.pnlAttiLocazione.Controls.Add(Me.Label35)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALUfficio)
        Me.pnlAttiLocazione.Controls.Add(Me.Label36)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALAnno)
        Me.pnlAttiLocazione.Controls.Add(Me.Label37)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALSerie)
        Me.pnlAttiLocazione.Controls.Add(Me.Label38)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALNumero)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALDataRegistrazione)
        Me.pnlAttiLocazione.Controls.Add(Me.Label39)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALDataStipula)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALNegozio)
        Me.pnlAttiLocazione.Controls.Add(Me.txtALImportoCanone)
        Me.pnlAttiLocazione.Controls.Add(Me.Label40)
        Me.pnlAttiLocazione.Controls.Add(Me.Label41)
        Me.pnlAttiLocazione.Controls.Add(Me.Label28)
        Me.pnlAttiLocazione.Controls.Add(Me.Panel3)
        Me.pnlAttiLocazione.Location = New System.Drawing.Point(1, 19)
        Me.pnlAttiLocazione.Name = "pnlAttiLocazione"
        Me.pnlAttiLocazione.Size = New System.Drawing.Size(995, 530)
        Me.pnlAttiLocazione.TabIndex = 77
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(5, 379)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(234, 14)
        Me.Label45.TabIndex = 79
        Me.Label45.Text = "DATI PROPRIETARIO/INQUILINO"
        '
        'grdALSoggetti
        '
        Me.grdALSoggetti.AllowUserToAddRows = False
        Me.grdALSoggetti.AllowUserToDeleteRows = False
        Me.grdALSoggetti.AllowUserToResizeRows = False
        Me.grdALSoggetti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdALSoggetti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdALSoggetti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdALSoggetti.DefaultCellStyle = DataGridViewCellStyle15
        Me.grdALSoggetti.Location = New System.Drawing.Point(8, 395)
        Me.grdALSoggetti.MultiSelect = False
        Me.grdALSoggetti.Name = "grdALSoggetti"
        Me.grdALSoggetti.ReadOnly = True
        Me.grdALSoggetti.RowHeadersVisible = False
        Me.grdALSoggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdALSoggetti.Size = New System.Drawing.Size(982, 99)
        Me.grdALSoggetti.TabIndex = 80
        '
        'btnALRicercaIncrociata
        '
        Me.btnALRicercaIncrociata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnALRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnALRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnALRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnALRicercaIncrociata.Location = New System.Drawing.Point(8, 496)
        Me.btnALRicercaIncrociata.Name = "btnALRicercaIncrociata"
        Me.btnALRicercaIncrociata.Size = New System.Drawing.Size(173, 29)
        Me.btnALRicercaIncrociata.TabIndex = 82
        Me.btnALRicercaIncrociata.Text = "RICERCA INCROCIATA"
        Me.btnALRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'btnALChiudi
        '
        Me.btnALChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnALChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnALChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnALChiudi.Location = New System.Drawing.Point(915, 496)
        Me.btnALChiudi.Name = "btnALChiudi"
        Me.btnALChiudi.Size = New System.Drawing.Size(75, 29)
        Me.btnALChiudi.TabIndex = 81
        Me.btnALChiudi.Text = "CHIUDI"
        Me.btnALChiudi.UseVisualStyleBackColor = True
        '
        'txtALDataFine
        '
        Me.txtALDataFine.Location = New System.Drawing.Point(116, 256)
        Me.txtALDataFine.Mask = "00/00/0000"
        Me.txtALDataFine.Name = "txtALDataFine"
        Me.txtALDataFine.ReadOnly = True
        Me.txtALDataFine.Size = New System.Drawing.Size(100, 20)
        Me.txtALDataFine.TabIndex = 77
        Me.txtALDataFine.ValidatingType = GetType(Date)
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(14, 263)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 13)
        Me.Label43.TabIndex = 78
        Me.Label43.Text = "Data fine:"
        '
        'txtALDataInizio
        '
        Me.txtALDataInizio.Location = New System.Drawing.Point(116, 230)
        Me.txtALDataInizio.Mask = "00/00/0000"
        Me.txtALDataInizio.Name = "txtALDataInizio"
        Me.txtALDataInizio.ReadOnly = True
        Me.txtALDataInizio.Size = New System.Drawing.Size(100, 20)
        Me.txtALDataInizio.TabIndex = 75
        Me.txtALDataInizio.ValidatingType = GetType(Date)
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(14, 237)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(59, 13)
        Me.Label44.TabIndex = 76
        Me.Label44.Text = "Data inizio:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 133)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(95, 13)
        Me.Label29.TabIndex = 68
        Me.Label29.Text = "Data registrazione:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(14, 29)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 13)
        Me.Label35.TabIndex = 59
        Me.Label35.Text = "Ufficio:"
        '
        'txtALUfficio
        '
        Me.txtALUfficio.Location = New System.Drawing.Point(116, 22)
        Me.txtALUfficio.Name = "txtALUfficio"
        Me.txtALUfficio.ReadOnly = True
        Me.txtALUfficio.Size = New System.Drawing.Size(229, 20)
        Me.txtALUfficio.TabIndex = 60
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(14, 55)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(35, 13)
        Me.Label36.TabIndex = 61
        Me.Label36.Text = "Anno:"
        '
        'txtALAnno
        '
        Me.txtALAnno.Location = New System.Drawing.Point(116, 48)
        Me.txtALAnno.Name = "txtALAnno"
        Me.txtALAnno.ReadOnly = True
        Me.txtALAnno.Size = New System.Drawing.Size(229, 20)
        Me.txtALAnno.TabIndex = 62
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(14, 81)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 13)
        Me.Label37.TabIndex = 63
        Me.Label37.Text = "Serie:"
        '
        'txtALSerie
        '
        Me.txtALSerie.Location = New System.Drawing.Point(116, 74)
        Me.txtALSerie.Name = "txtALSerie"
        Me.txtALSerie.ReadOnly = True
        Me.txtALSerie.Size = New System.Drawing.Size(229, 20)
        Me.txtALSerie.TabIndex = 64
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(14, 107)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(47, 13)
        Me.Label38.TabIndex = 65
        Me.Label38.Text = "Numero:"
        '
        'txtALNumero
        '
        Me.txtALNumero.Location = New System.Drawing.Point(116, 100)
        Me.txtALNumero.Name = "txtALNumero"
        Me.txtALNumero.ReadOnly = True
        Me.txtALNumero.Size = New System.Drawing.Size(229, 20)
        Me.txtALNumero.TabIndex = 66
        '
        'txtALDataRegistrazione
        '
        Me.txtALDataRegistrazione.Location = New System.Drawing.Point(116, 126)
        Me.txtALDataRegistrazione.Mask = "00/00/0000"
        Me.txtALDataRegistrazione.Name = "txtALDataRegistrazione"
        Me.txtALDataRegistrazione.ReadOnly = True
        Me.txtALDataRegistrazione.Size = New System.Drawing.Size(100, 20)
        Me.txtALDataRegistrazione.TabIndex = 67
        Me.txtALDataRegistrazione.ValidatingType = GetType(Date)
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(14, 159)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(66, 13)
        Me.Label39.TabIndex = 70
        Me.Label39.Text = "Data stipula:"
        '
        'txtALDataStipula
        '
        Me.txtALDataStipula.Location = New System.Drawing.Point(116, 152)
        Me.txtALDataStipula.Mask = "00/00/0000"
        Me.txtALDataStipula.Name = "txtALDataStipula"
        Me.txtALDataStipula.ReadOnly = True
        Me.txtALDataStipula.Size = New System.Drawing.Size(100, 20)
        Me.txtALDataStipula.TabIndex = 69
        Me.txtALDataStipula.ValidatingType = GetType(Date)
        '
        'txtALNegozio
        '
        Me.txtALNegozio.Location = New System.Drawing.Point(116, 178)
        Me.txtALNegozio.Name = "txtALNegozio"
        Me.txtALNegozio.ReadOnly = True
        Me.txtALNegozio.Size = New System.Drawing.Size(482, 20)
        Me.txtALNegozio.TabIndex = 72
        '
        'txtALImportoCanone
        '
        Me.txtALImportoCanone.Location = New System.Drawing.Point(116, 204)
        Me.txtALImportoCanone.Name = "txtALImportoCanone"
        Me.txtALImportoCanone.ReadOnly = True
        Me.txtALImportoCanone.Size = New System.Drawing.Size(100, 20)
        Me.txtALImportoCanone.TabIndex = 74
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(14, 211)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(84, 13)
        Me.Label40.TabIndex = 73
        Me.Label40.Text = "Importo canone:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(14, 185)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(49, 13)
        Me.Label41.TabIndex = 71
        Me.Label41.Text = "Negozio:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(3, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(229, 14)
        Me.Label28.TabIndex = 43
        Me.Label28.Text = "DETTAGLIO ATTO DI LOCAZIONE"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Blue
        Me.Panel3.Location = New System.Drawing.Point(234, 12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(750, 2)
        Me.Panel3.TabIndex = 44
        '
        'pnlLocazioniTelematiche
        '
        Me.pnlLocazioniTelematiche.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label11)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.grdLTImmobileLocazione)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label15)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label27)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label9)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTNegozio)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.grdLTSoggetti)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label26)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Panel2)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.btnLTRicercaIncrociataDettaglio)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label10)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.btnLTChiudi)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTUfficio)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTProvincia)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label12)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTIndirizzo)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTAnno)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label22)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label13)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTComune)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTSerie)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label23)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label14)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTDataFine)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTNumero)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label20)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTDataRegistrazione)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTDataInizio)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label16)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label21)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTDataStipula)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTTipoCanone)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label19)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTDescrizioneOggetto)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.txtLTImportoCanone)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label18)
        Me.pnlLocazioniTelematiche.Controls.Add(Me.Label17)
        Me.pnlLocazioniTelematiche.Location = New System.Drawing.Point(-1, 6)
        Me.pnlLocazioniTelematiche.Name = "pnlLocazioniTelematiche"
        Me.pnlLocazioniTelematiche.Size = New System.Drawing.Size(998, 546)
        Me.pnlLocazioniTelematiche.TabIndex = 76
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(7, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(257, 14)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "DETTAGLIO LOCAZIONE TELEMATICA"
        '
        'grdLTImmobileLocazione
        '
        Me.grdLTImmobileLocazione.AllowUserToAddRows = False
        Me.grdLTImmobileLocazione.AllowUserToDeleteRows = False
        Me.grdLTImmobileLocazione.AllowUserToResizeRows = False
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLTImmobileLocazione.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.grdLTImmobileLocazione.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLTImmobileLocazione.DefaultCellStyle = DataGridViewCellStyle17
        Me.grdLTImmobileLocazione.Location = New System.Drawing.Point(353, 46)
        Me.grdLTImmobileLocazione.MultiSelect = False
        Me.grdLTImmobileLocazione.Name = "grdLTImmobileLocazione"
        Me.grdLTImmobileLocazione.ReadOnly = True
        Me.grdLTImmobileLocazione.RowHeadersVisible = False
        Me.grdLTImmobileLocazione.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLTImmobileLocazione.Size = New System.Drawing.Size(639, 115)
        Me.grdLTImmobileLocazione.TabIndex = 75
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 140)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 13)
        Me.Label15.TabIndex = 52
        Me.Label15.Text = "Data registrazione:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(350, 29)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(274, 14)
        Me.Label27.TabIndex = 74
        Me.Label27.Text = "IDENTIFICATIVI IMMOBILE LOCAZIONE"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(7, 396)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(234, 14)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "DATI PROPRIETARIO/INQUILINO"
        '
        'txtLTNegozio
        '
        Me.txtLTNegozio.Location = New System.Drawing.Point(109, 315)
        Me.txtLTNegozio.Name = "txtLTNegozio"
        Me.txtLTNegozio.ReadOnly = True
        Me.txtLTNegozio.Size = New System.Drawing.Size(482, 20)
        Me.txtLTNegozio.TabIndex = 73
        '
        'grdLTSoggetti
        '
        Me.grdLTSoggetti.AllowUserToAddRows = False
        Me.grdLTSoggetti.AllowUserToDeleteRows = False
        Me.grdLTSoggetti.AllowUserToResizeRows = False
        Me.grdLTSoggetti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLTSoggetti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.grdLTSoggetti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLTSoggetti.DefaultCellStyle = DataGridViewCellStyle19
        Me.grdLTSoggetti.Location = New System.Drawing.Point(10, 412)
        Me.grdLTSoggetti.MultiSelect = False
        Me.grdLTSoggetti.Name = "grdLTSoggetti"
        Me.grdLTSoggetti.ReadOnly = True
        Me.grdLTSoggetti.RowHeadersVisible = False
        Me.grdLTSoggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLTSoggetti.Size = New System.Drawing.Size(982, 99)
        Me.grdLTSoggetti.TabIndex = 40
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 322)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = "Negozio:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Blue
        Me.Panel2.Location = New System.Drawing.Point(271, 18)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(700, 2)
        Me.Panel2.TabIndex = 42
        '
        'btnLTRicercaIncrociataDettaglio
        '
        Me.btnLTRicercaIncrociataDettaglio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLTRicercaIncrociataDettaglio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnLTRicercaIncrociataDettaglio.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnLTRicercaIncrociataDettaglio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLTRicercaIncrociataDettaglio.Location = New System.Drawing.Point(10, 513)
        Me.btnLTRicercaIncrociataDettaglio.Name = "btnLTRicercaIncrociataDettaglio"
        Me.btnLTRicercaIncrociataDettaglio.Size = New System.Drawing.Size(173, 29)
        Me.btnLTRicercaIncrociataDettaglio.TabIndex = 71
        Me.btnLTRicercaIncrociataDettaglio.Text = "RICERCA INCROCIATA"
        Me.btnLTRicercaIncrociataDettaglio.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Ufficio:"
        '
        'btnLTChiudi
        '
        Me.btnLTChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLTChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLTChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnLTChiudi.Location = New System.Drawing.Point(917, 513)
        Me.btnLTChiudi.Name = "btnLTChiudi"
        Me.btnLTChiudi.Size = New System.Drawing.Size(75, 29)
        Me.btnLTChiudi.TabIndex = 70
        Me.btnLTChiudi.Text = "CHIUDI"
        Me.btnLTChiudi.UseVisualStyleBackColor = True
        '
        'txtLTUfficio
        '
        Me.txtLTUfficio.Location = New System.Drawing.Point(109, 29)
        Me.txtLTUfficio.Name = "txtLTUfficio"
        Me.txtLTUfficio.ReadOnly = True
        Me.txtLTUfficio.Size = New System.Drawing.Size(229, 20)
        Me.txtLTUfficio.TabIndex = 44
        '
        'txtLTProvincia
        '
        Me.txtLTProvincia.Location = New System.Drawing.Point(551, 340)
        Me.txtLTProvincia.Name = "txtLTProvincia"
        Me.txtLTProvincia.ReadOnly = True
        Me.txtLTProvincia.Size = New System.Drawing.Size(40, 20)
        Me.txtLTProvincia.TabIndex = 69
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "Anno:"
        '
        'txtLTIndirizzo
        '
        Me.txtLTIndirizzo.Location = New System.Drawing.Point(109, 366)
        Me.txtLTIndirizzo.Name = "txtLTIndirizzo"
        Me.txtLTIndirizzo.ReadOnly = True
        Me.txtLTIndirizzo.Size = New System.Drawing.Size(482, 20)
        Me.txtLTIndirizzo.TabIndex = 68
        '
        'txtLTAnno
        '
        Me.txtLTAnno.Location = New System.Drawing.Point(109, 55)
        Me.txtLTAnno.Name = "txtLTAnno"
        Me.txtLTAnno.ReadOnly = True
        Me.txtLTAnno.Size = New System.Drawing.Size(229, 20)
        Me.txtLTAnno.TabIndex = 46
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 373)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 13)
        Me.Label22.TabIndex = 67
        Me.Label22.Text = "Indirizzo:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Serie:"
        '
        'txtLTComune
        '
        Me.txtLTComune.Location = New System.Drawing.Point(109, 340)
        Me.txtLTComune.Name = "txtLTComune"
        Me.txtLTComune.ReadOnly = True
        Me.txtLTComune.Size = New System.Drawing.Size(436, 20)
        Me.txtLTComune.TabIndex = 66
        '
        'txtLTSerie
        '
        Me.txtLTSerie.Location = New System.Drawing.Point(109, 81)
        Me.txtLTSerie.Name = "txtLTSerie"
        Me.txtLTSerie.ReadOnly = True
        Me.txtLTSerie.Size = New System.Drawing.Size(229, 20)
        Me.txtLTSerie.TabIndex = 48
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 347)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 13)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "Comune:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "Numero:"
        '
        'txtLTDataFine
        '
        Me.txtLTDataFine.Location = New System.Drawing.Point(109, 289)
        Me.txtLTDataFine.Mask = "00/00/0000"
        Me.txtLTDataFine.Name = "txtLTDataFine"
        Me.txtLTDataFine.ReadOnly = True
        Me.txtLTDataFine.Size = New System.Drawing.Size(100, 20)
        Me.txtLTDataFine.TabIndex = 63
        Me.txtLTDataFine.ValidatingType = GetType(Date)
        '
        'txtLTNumero
        '
        Me.txtLTNumero.Location = New System.Drawing.Point(109, 107)
        Me.txtLTNumero.Name = "txtLTNumero"
        Me.txtLTNumero.ReadOnly = True
        Me.txtLTNumero.Size = New System.Drawing.Size(229, 20)
        Me.txtLTNumero.TabIndex = 50
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 296)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 64
        Me.Label20.Text = "Data fine:"
        '
        'txtLTDataRegistrazione
        '
        Me.txtLTDataRegistrazione.Location = New System.Drawing.Point(109, 133)
        Me.txtLTDataRegistrazione.Mask = "00/00/0000"
        Me.txtLTDataRegistrazione.Name = "txtLTDataRegistrazione"
        Me.txtLTDataRegistrazione.ReadOnly = True
        Me.txtLTDataRegistrazione.Size = New System.Drawing.Size(100, 20)
        Me.txtLTDataRegistrazione.TabIndex = 51
        Me.txtLTDataRegistrazione.ValidatingType = GetType(Date)
        '
        'txtLTDataInizio
        '
        Me.txtLTDataInizio.Location = New System.Drawing.Point(109, 263)
        Me.txtLTDataInizio.Mask = "00/00/0000"
        Me.txtLTDataInizio.Name = "txtLTDataInizio"
        Me.txtLTDataInizio.ReadOnly = True
        Me.txtLTDataInizio.Size = New System.Drawing.Size(100, 20)
        Me.txtLTDataInizio.TabIndex = 61
        Me.txtLTDataInizio.ValidatingType = GetType(Date)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 166)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 13)
        Me.Label16.TabIndex = 54
        Me.Label16.Text = "Data stipula:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 270)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 13)
        Me.Label21.TabIndex = 62
        Me.Label21.Text = "Data inizio:"
        '
        'txtLTDataStipula
        '
        Me.txtLTDataStipula.Location = New System.Drawing.Point(109, 159)
        Me.txtLTDataStipula.Mask = "00/00/0000"
        Me.txtLTDataStipula.Name = "txtLTDataStipula"
        Me.txtLTDataStipula.ReadOnly = True
        Me.txtLTDataStipula.Size = New System.Drawing.Size(100, 20)
        Me.txtLTDataStipula.TabIndex = 53
        Me.txtLTDataStipula.ValidatingType = GetType(Date)
        '
        'txtLTTipoCanone
        '
        Me.txtLTTipoCanone.Location = New System.Drawing.Point(109, 237)
        Me.txtLTTipoCanone.Name = "txtLTTipoCanone"
        Me.txtLTTipoCanone.ReadOnly = True
        Me.txtLTTipoCanone.Size = New System.Drawing.Size(482, 20)
        Me.txtLTTipoCanone.TabIndex = 60
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 244)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 13)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "Tipo canone:"
        '
        'txtLTDescrizioneOggetto
        '
        Me.txtLTDescrizioneOggetto.Location = New System.Drawing.Point(109, 185)
        Me.txtLTDescrizioneOggetto.Name = "txtLTDescrizioneOggetto"
        Me.txtLTDescrizioneOggetto.ReadOnly = True
        Me.txtLTDescrizioneOggetto.Size = New System.Drawing.Size(482, 20)
        Me.txtLTDescrizioneOggetto.TabIndex = 56
        '
        'txtLTImportoCanone
        '
        Me.txtLTImportoCanone.Location = New System.Drawing.Point(109, 211)
        Me.txtLTImportoCanone.Name = "txtLTImportoCanone"
        Me.txtLTImportoCanone.ReadOnly = True
        Me.txtLTImportoCanone.Size = New System.Drawing.Size(100, 20)
        Me.txtLTImportoCanone.TabIndex = 58
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 218)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(84, 13)
        Me.Label18.TabIndex = 57
        Me.Label18.Text = "Importo canone:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 192)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 13)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "Descrizione oggetto:"
        '
        'frmLocazioniRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 582)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.tabcLocazioni)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmLocazioniRicerca"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricerca locazioni"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLocazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabcLocazioni.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.pnlAttiLocazione.ResumeLayout(False)
        Me.pnlAttiLocazione.PerformLayout()
        CType(Me.grdALSoggetti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLocazioniTelematiche.ResumeLayout(False)
        Me.pnlLocazioniTelematiche.PerformLayout()
        CType(Me.grdLTImmobileLocazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLTSoggetti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblNumeroElementiVisualizzati As System.Windows.Forms.Label
    Friend WithEvents grdLocazioni As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumeroContratto As System.Windows.Forms.TextBox
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAnno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroOggetto As System.Windows.Forms.ComboBox
    Friend WithEvents cbxFiltroVariazioni As System.Windows.Forms.CheckBox
    Friend WithEvents tabcLocazioni As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents grdLTSoggetti As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtLTDataStipula As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtLTDataRegistrazione As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtLTNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtLTSerie As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtLTAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtLTUfficio As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtLTIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtLTComune As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtLTDataFine As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtLTDataInizio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtLTTipoCanone As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtLTImportoCanone As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtLTDescrizioneOggetto As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtLTProvincia As System.Windows.Forms.TextBox
    Friend WithEvents btnRiepilogoDatiSoggetto As System.Windows.Forms.Button
    Friend WithEvents btnStampaGriglia As System.Windows.Forms.Button
    Friend WithEvents btnVisualizzaDettaglio As System.Windows.Forms.Button
    Friend WithEvents btnEsportaCSV As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnLTChiudi As System.Windows.Forms.Button
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbxRimuoviDuplicati As System.Windows.Forms.CheckBox
    Friend WithEvents btnLTRicercaIncrociataDettaglio As System.Windows.Forms.Button
    Friend WithEvents CodiceFlusso As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFlusso As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmbFiltroFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroNegozio As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIdentificativoSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIdentificativoNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIdentificativoFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIdentificativoSezione As System.Windows.Forms.TextBox
    Friend WithEvents grdLTImmobileLocazione As System.Windows.Forms.DataGridView
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtLTNegozio As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pnlAttiLocazione As System.Windows.Forms.Panel
    Friend WithEvents pnlLocazioniTelematiche As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents grdALSoggetti As System.Windows.Forms.DataGridView
    Friend WithEvents btnALRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents btnALChiudi As System.Windows.Forms.Button
    Friend WithEvents txtALDataFine As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtALDataInizio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtALUfficio As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtALAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtALSerie As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtALNumero As System.Windows.Forms.TextBox
    Friend WithEvents txtALDataRegistrazione As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtALDataStipula As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtALNegozio As System.Windows.Forms.TextBox
    Friend WithEvents txtALImportoCanone As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
End Class
