<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsplora
    Inherits LeggiRuoloForm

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsplora))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.bckRicerca = New System.ComponentModel.BackgroundWorker
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblNumeroDatiMetriciTarsu = New System.Windows.Forms.Label
        Me.grdDatiMetriciTarsu = New System.Windows.Forms.DataGridView
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlCaricamento = New System.Windows.Forms.Panel
        Me.pbarFabbricatiRicerca = New System.Windows.Forms.ProgressBar
        Me.btnAnnullaRicercaFabbricati = New System.Windows.Forms.Button
        Me.Label52 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblNumeroCointestatari = New System.Windows.Forms.Label
        Me.grdCointestatari = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblNumeroDatiContabili = New System.Windows.Forms.Label
        Me.grdDatiContabili = New System.Windows.Forms.DataGridView
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnRicercaIntestatari = New System.Windows.Forms.Button
        Me.txtFiltroCategoriaDatiMetriciTARSU = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.btnRiepilogoSoggetto = New System.Windows.Forms.Button
        Me.lblSincronizzazioneControlloInCorso = New System.Windows.Forms.Label
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmbFiltroIncrocio = New System.Windows.Forms.ComboBox
        Me.lblSincronizzato = New System.Windows.Forms.Label
        Me.lblNonSincronizzato = New System.Windows.Forms.Label
        Me.cmbFiltroRuolo = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btnAnnullaRicerca = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblTarsuConnesso = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTarsuNonConnesso = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioRSComune = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioRSCivico = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioRSIndirizzo = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioRPComune = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioRPCivico = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioRPIndirizzo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioDataNascita = New System.Windows.Forms.MaskedTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmbFiltroIntestatarioTipoPersona = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioComune = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioDenominazione = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtFiltroIntestatarioCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblNumeroIntestatari = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.grdIntestatari = New System.Windows.Forms.DataGridView
        Me.ctxMenuIntestatari = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXRicercaIncrociata = New System.Windows.Forms.ToolStripMenuItem
        Me.btnGALLAREXCruscottoAccertamenti = New System.Windows.Forms.ToolStripMenuItem
        Me.Label31 = New System.Windows.Forms.Label
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bckControlloSincronizzazione = New System.ComponentModel.BackgroundWorker
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdDatiMetriciTarsu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCointestatari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdDatiContabili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIntestatari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuIntestatari.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bckRicerca
        '
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lblNumeroDatiMetriciTarsu)
        Me.GroupBox3.Controls.Add(Me.grdDatiMetriciTarsu)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 511)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(982, 125)
        Me.GroupBox3.TabIndex = 40
        Me.GroupBox3.TabStop = False
        '
        'lblNumeroDatiMetriciTarsu
        '
        Me.lblNumeroDatiMetriciTarsu.AutoSize = True
        Me.lblNumeroDatiMetriciTarsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroDatiMetriciTarsu.Location = New System.Drawing.Point(168, 5)
        Me.lblNumeroDatiMetriciTarsu.Name = "lblNumeroDatiMetriciTarsu"
        Me.lblNumeroDatiMetriciTarsu.Size = New System.Drawing.Size(158, 13)
        Me.lblNumeroDatiMetriciTarsu.TabIndex = 23
        Me.lblNumeroDatiMetriciTarsu.Text = "Selezionare un intestatario"
        '
        'grdDatiMetriciTarsu
        '
        Me.grdDatiMetriciTarsu.AllowUserToAddRows = False
        Me.grdDatiMetriciTarsu.AllowUserToDeleteRows = False
        Me.grdDatiMetriciTarsu.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.PowderBlue
        Me.grdDatiMetriciTarsu.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdDatiMetriciTarsu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDatiMetriciTarsu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDatiMetriciTarsu.Location = New System.Drawing.Point(7, 18)
        Me.grdDatiMetriciTarsu.MultiSelect = False
        Me.grdDatiMetriciTarsu.Name = "grdDatiMetriciTarsu"
        Me.grdDatiMetriciTarsu.ReadOnly = True
        Me.grdDatiMetriciTarsu.RowHeadersVisible = False
        Me.grdDatiMetriciTarsu.RowTemplate.Height = 20
        Me.grdDatiMetriciTarsu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDatiMetriciTarsu.Size = New System.Drawing.Size(968, 102)
        Me.grdDatiMetriciTarsu.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label7.Location = New System.Drawing.Point(6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "DATI METRICI TARSU"
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.pbarFabbricatiRicerca)
        Me.pnlCaricamento.Controls.Add(Me.btnAnnullaRicercaFabbricati)
        Me.pnlCaricamento.Controls.Add(Me.Label52)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Location = New System.Drawing.Point(280, 283)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 39
        Me.pnlCaricamento.Visible = False
        '
        'pbarFabbricatiRicerca
        '
        Me.pbarFabbricatiRicerca.Location = New System.Drawing.Point(109, 46)
        Me.pbarFabbricatiRicerca.Name = "pbarFabbricatiRicerca"
        Me.pbarFabbricatiRicerca.Size = New System.Drawing.Size(212, 15)
        Me.pbarFabbricatiRicerca.TabIndex = 29
        '
        'btnAnnullaRicercaFabbricati
        '
        Me.btnAnnullaRicercaFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaRicercaFabbricati.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaRicercaFabbricati.Location = New System.Drawing.Point(157, 67)
        Me.btnAnnullaRicercaFabbricati.Name = "btnAnnullaRicercaFabbricati"
        Me.btnAnnullaRicercaFabbricati.Size = New System.Drawing.Size(118, 30)
        Me.btnAnnullaRicercaFabbricati.TabIndex = 28
        Me.btnAnnullaRicercaFabbricati.Text = "ANNULLA"
        Me.btnAnnullaRicercaFabbricati.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(109, 6)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(215, 36)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTE" & _
            "NDERE PREGO"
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblNumeroCointestatari)
        Me.GroupBox1.Controls.Add(Me.grdCointestatari)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 415)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(982, 93)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        '
        'lblNumeroCointestatari
        '
        Me.lblNumeroCointestatari.AutoSize = True
        Me.lblNumeroCointestatari.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroCointestatari.Location = New System.Drawing.Point(168, 5)
        Me.lblNumeroCointestatari.Name = "lblNumeroCointestatari"
        Me.lblNumeroCointestatari.Size = New System.Drawing.Size(158, 13)
        Me.lblNumeroCointestatari.TabIndex = 23
        Me.lblNumeroCointestatari.Text = "Selezionare un intestatario"
        '
        'grdCointestatari
        '
        Me.grdCointestatari.AllowUserToAddRows = False
        Me.grdCointestatari.AllowUserToDeleteRows = False
        Me.grdCointestatari.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdCointestatari.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdCointestatari.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCointestatari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCointestatari.Location = New System.Drawing.Point(7, 18)
        Me.grdCointestatari.MultiSelect = False
        Me.grdCointestatari.Name = "grdCointestatari"
        Me.grdCointestatari.ReadOnly = True
        Me.grdCointestatari.RowHeadersVisible = False
        Me.grdCointestatari.RowTemplate.Height = 20
        Me.grdCointestatari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCointestatari.Size = New System.Drawing.Size(968, 70)
        Me.grdCointestatari.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "COINTESTATARI"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblNumeroDatiContabili)
        Me.GroupBox2.Controls.Add(Me.grdDatiContabili)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 317)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(982, 97)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        '
        'lblNumeroDatiContabili
        '
        Me.lblNumeroDatiContabili.AutoSize = True
        Me.lblNumeroDatiContabili.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroDatiContabili.Location = New System.Drawing.Point(168, 5)
        Me.lblNumeroDatiContabili.Name = "lblNumeroDatiContabili"
        Me.lblNumeroDatiContabili.Size = New System.Drawing.Size(158, 13)
        Me.lblNumeroDatiContabili.TabIndex = 23
        Me.lblNumeroDatiContabili.Text = "Selezionare un intestatario"
        '
        'grdDatiContabili
        '
        Me.grdDatiContabili.AllowUserToAddRows = False
        Me.grdDatiContabili.AllowUserToDeleteRows = False
        Me.grdDatiContabili.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdDatiContabili.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdDatiContabili.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDatiContabili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDatiContabili.Location = New System.Drawing.Point(7, 18)
        Me.grdDatiContabili.MultiSelect = False
        Me.grdDatiContabili.Name = "grdDatiContabili"
        Me.grdDatiContabili.ReadOnly = True
        Me.grdDatiContabili.RowHeadersVisible = False
        Me.grdDatiContabili.RowTemplate.Height = 20
        Me.grdDatiContabili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDatiContabili.Size = New System.Drawing.Size(968, 74)
        Me.grdDatiContabili.TabIndex = 22
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label14.Location = New System.Drawing.Point(6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "DATI CONTABILI"
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(905, 638)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(83, 30)
        Me.btnChiudi.TabIndex = 36
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.LightBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnRicercaIntestatari)
        Me.Panel1.Controls.Add(Me.txtFiltroCategoriaDatiMetriciTARSU)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.btnRiepilogoSoggetto)
        Me.Panel1.Controls.Add(Me.lblSincronizzazioneControlloInCorso)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltri)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.cmbFiltroIncrocio)
        Me.Panel1.Controls.Add(Me.lblSincronizzato)
        Me.Panel1.Controls.Add(Me.lblNonSincronizzato)
        Me.Panel1.Controls.Add(Me.cmbFiltroRuolo)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.lblTarsuConnesso)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.lblTarsuNonConnesso)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioRSComune)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioRSCivico)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioRSIndirizzo)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioRPComune)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioRPCivico)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioRPIndirizzo)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioDataNascita)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.cmbFiltroIntestatarioTipoPersona)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioComune)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioDenominazione)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.txtFiltroIntestatarioCodiceFiscale)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblNumeroIntestatari)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.grdIntestatari)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.PictureBox10)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(982, 307)
        Me.Panel1.TabIndex = 35
        '
        'btnRicercaIntestatari
        '
        Me.btnRicercaIntestatari.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRicercaIntestatari.Location = New System.Drawing.Point(841, 13)
        Me.btnRicercaIntestatari.Name = "btnRicercaIntestatari"
        Me.btnRicercaIntestatari.Size = New System.Drawing.Size(99, 34)
        Me.btnRicercaIntestatari.TabIndex = 40
        Me.btnRicercaIntestatari.Text = "CERCA"
        Me.btnRicercaIntestatari.UseVisualStyleBackColor = True
        '
        'txtFiltroCategoriaDatiMetriciTARSU
        '
        Me.txtFiltroCategoriaDatiMetriciTARSU.Location = New System.Drawing.Point(695, 49)
        Me.txtFiltroCategoriaDatiMetriciTARSU.MaxLength = 3
        Me.txtFiltroCategoriaDatiMetriciTARSU.Name = "txtFiltroCategoriaDatiMetriciTARSU"
        Me.txtFiltroCategoriaDatiMetriciTARSU.Size = New System.Drawing.Size(55, 20)
        Me.txtFiltroCategoriaDatiMetriciTARSU.TabIndex = 70
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(687, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(95, 13)
        Me.Label30.TabIndex = 69
        Me.Label30.Text = "Cat.D.M.TARSU"
        '
        'btnRiepilogoSoggetto
        '
        Me.btnRiepilogoSoggetto.Location = New System.Drawing.Point(811, 108)
        Me.btnRiepilogoSoggetto.Name = "btnRiepilogoSoggetto"
        Me.btnRiepilogoSoggetto.Size = New System.Drawing.Size(165, 26)
        Me.btnRiepilogoSoggetto.TabIndex = 62
        Me.btnRiepilogoSoggetto.Text = "RIEPILOGO DATI SOGGETTO"
        Me.btnRiepilogoSoggetto.UseVisualStyleBackColor = True
        '
        'lblSincronizzazioneControlloInCorso
        '
        Me.lblSincronizzazioneControlloInCorso.AutoSize = True
        Me.lblSincronizzazioneControlloInCorso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSincronizzazioneControlloInCorso.ForeColor = System.Drawing.Color.Red
        Me.lblSincronizzazioneControlloInCorso.Location = New System.Drawing.Point(863, 73)
        Me.lblSincronizzazioneControlloInCorso.Name = "lblSincronizzazioneControlloInCorso"
        Me.lblSincronizzazioneControlloInCorso.Size = New System.Drawing.Size(118, 13)
        Me.lblSincronizzazioneControlloInCorso.TabIndex = 68
        Me.lblSincronizzazioneControlloInCorso.Text = "Controllo in corso..."
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(939, 13)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltri, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(580, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 13)
        Me.Label28.TabIndex = 66
        Me.Label28.Text = "Incrocio"
        '
        'cmbFiltroIncrocio
        '
        Me.cmbFiltroIncrocio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroIncrocio.FormattingEnabled = True
        Me.cmbFiltroIncrocio.Items.AddRange(New Object() {"", "Dati che incrociano Tarsu", "Dati che non incrociano Tarsu"})
        Me.cmbFiltroIncrocio.Location = New System.Drawing.Point(584, 13)
        Me.cmbFiltroIncrocio.Name = "cmbFiltroIncrocio"
        Me.cmbFiltroIncrocio.Size = New System.Drawing.Size(166, 21)
        Me.cmbFiltroIncrocio.TabIndex = 65
        '
        'lblSincronizzato
        '
        Me.lblSincronizzato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSincronizzato.AutoSize = True
        Me.lblSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSincronizzato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSincronizzato.Location = New System.Drawing.Point(864, 85)
        Me.lblSincronizzato.Name = "lblSincronizzato"
        Me.lblSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblSincronizzato.TabIndex = 64
        Me.lblSincronizzato.Text = "Sincronizzato"
        Me.lblSincronizzato.Visible = False
        '
        'lblNonSincronizzato
        '
        Me.lblNonSincronizzato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNonSincronizzato.AutoSize = True
        Me.lblNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonSincronizzato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNonSincronizzato.Location = New System.Drawing.Point(864, 85)
        Me.lblNonSincronizzato.Name = "lblNonSincronizzato"
        Me.lblNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblNonSincronizzato.TabIndex = 63
        Me.lblNonSincronizzato.Text = "Non sincronizzato"
        Me.lblNonSincronizzato.Visible = False
        '
        'cmbFiltroRuolo
        '
        Me.cmbFiltroRuolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroRuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbFiltroRuolo.FormattingEnabled = True
        Me.cmbFiltroRuolo.Location = New System.Drawing.Point(83, 13)
        Me.cmbFiltroRuolo.Name = "cmbFiltroRuolo"
        Me.cmbFiltroRuolo.Size = New System.Drawing.Size(494, 21)
        Me.cmbFiltroRuolo.TabIndex = 60
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 21)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 13)
        Me.Label27.TabIndex = 61
        Me.Label27.Text = "Filtro ruolo:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.DataGridView3)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Location = New System.Drawing.Point(-1, 538)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(982, 91)
        Me.GroupBox6.TabIndex = 40
        Me.GroupBox6.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(168, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(158, 13)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Selezionare un intestatario"
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView3.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(7, 18)
        Me.DataGridView3.MultiSelect = False
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.RowTemplate.Height = 20
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.Size = New System.Drawing.Size(968, 68)
        Me.DataGridView3.TabIndex = 22
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label23.Location = New System.Drawing.Point(6, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(137, 13)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "DATI METRICI TARSU"
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.btnAnnullaRicerca)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Location = New System.Drawing.Point(273, 276)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(434, 106)
        Me.Panel2.TabIndex = 39
        Me.Panel2.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(109, 46)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(212, 15)
        Me.ProgressBar1.TabIndex = 29
        '
        'btnAnnullaRicerca
        '
        Me.btnAnnullaRicerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaRicerca.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaRicerca.Location = New System.Drawing.Point(157, 67)
        Me.btnAnnullaRicerca.Name = "btnAnnullaRicerca"
        Me.btnAnnullaRicerca.Size = New System.Drawing.Size(118, 30)
        Me.btnAnnullaRicerca.TabIndex = 28
        Me.btnAnnullaRicerca.Text = "ANNULLA"
        Me.btnAnnullaRicerca.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(109, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(215, 36)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTE" & _
            "NDERE PREGO"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(313, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(119, 100)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 27
        Me.PictureBox2.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.DataGridView2)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Location = New System.Drawing.Point(0, 455)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(982, 81)
        Me.GroupBox5.TabIndex = 38
        Me.GroupBox5.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(168, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(158, 13)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "Selezionare un intestatario"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(7, 18)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowTemplate.Height = 20
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(968, 58)
        Me.DataGridView2.TabIndex = 22
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label18.Location = New System.Drawing.Point(6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "COINTESTATARI"
        '
        'lblTarsuConnesso
        '
        Me.lblTarsuConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTarsuConnesso.AutoSize = True
        Me.lblTarsuConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarsuConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblTarsuConnesso.Location = New System.Drawing.Point(865, 72)
        Me.lblTarsuConnesso.Name = "lblTarsuConnesso"
        Me.lblTarsuConnesso.Size = New System.Drawing.Size(62, 13)
        Me.lblTarsuConnesso.TabIndex = 59
        Me.lblTarsuConnesso.Text = "Connesso"
        Me.lblTarsuConnesso.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.DataGridView1)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(-1, 357)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(982, 97)
        Me.GroupBox4.TabIndex = 37
        Me.GroupBox4.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(168, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Selezionare un intestatario"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(7, 18)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 20
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(968, 74)
        Me.DataGridView1.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label6.Location = New System.Drawing.Point(6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "DATI CONTABILI"
        '
        'lblTarsuNonConnesso
        '
        Me.lblTarsuNonConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTarsuNonConnesso.AutoSize = True
        Me.lblTarsuNonConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarsuNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblTarsuNonConnesso.Location = New System.Drawing.Point(868, 72)
        Me.lblTarsuNonConnesso.Name = "lblTarsuNonConnesso"
        Me.lblTarsuNonConnesso.Size = New System.Drawing.Size(88, 13)
        Me.lblTarsuNonConnesso.TabIndex = 58
        Me.lblTarsuNonConnesso.Text = "Non connesso"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label11.Location = New System.Drawing.Point(385, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(114, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "ALTRO RECAPITO"
        '
        'txtFiltroIntestatarioRSComune
        '
        Me.txtFiltroIntestatarioRSComune.Location = New System.Drawing.Point(631, 95)
        Me.txtFiltroIntestatarioRSComune.Name = "txtFiltroIntestatarioRSComune"
        Me.txtFiltroIntestatarioRSComune.Size = New System.Drawing.Size(119, 20)
        Me.txtFiltroIntestatarioRSComune.TabIndex = 53
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(628, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 52
        Me.Label12.Text = "Comune"
        '
        'txtFiltroIntestatarioRSCivico
        '
        Me.txtFiltroIntestatarioRSCivico.Location = New System.Drawing.Point(584, 95)
        Me.txtFiltroIntestatarioRSCivico.Name = "txtFiltroIntestatarioRSCivico"
        Me.txtFiltroIntestatarioRSCivico.Size = New System.Drawing.Size(39, 20)
        Me.txtFiltroIntestatarioRSCivico.TabIndex = 51
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(581, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 50
        Me.Label13.Text = "Civico"
        '
        'txtFiltroIntestatarioRSIndirizzo
        '
        Me.txtFiltroIntestatarioRSIndirizzo.Location = New System.Drawing.Point(388, 95)
        Me.txtFiltroIntestatarioRSIndirizzo.Name = "txtFiltroIntestatarioRSIndirizzo"
        Me.txtFiltroIntestatarioRSIndirizzo.Size = New System.Drawing.Size(189, 20)
        Me.txtFiltroIntestatarioRSIndirizzo.TabIndex = 49
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(385, 82)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 13)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "Indirizzo"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label10.Location = New System.Drawing.Point(6, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(146, 13)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "RECAPITO PRINCIPALE"
        '
        'txtFiltroIntestatarioRPComune
        '
        Me.txtFiltroIntestatarioRPComune.Location = New System.Drawing.Point(252, 95)
        Me.txtFiltroIntestatarioRPComune.Name = "txtFiltroIntestatarioRPComune"
        Me.txtFiltroIntestatarioRPComune.Size = New System.Drawing.Size(121, 20)
        Me.txtFiltroIntestatarioRPComune.TabIndex = 46
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(249, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "Comune"
        '
        'txtFiltroIntestatarioRPCivico
        '
        Me.txtFiltroIntestatarioRPCivico.Location = New System.Drawing.Point(205, 95)
        Me.txtFiltroIntestatarioRPCivico.Name = "txtFiltroIntestatarioRPCivico"
        Me.txtFiltroIntestatarioRPCivico.Size = New System.Drawing.Size(39, 20)
        Me.txtFiltroIntestatarioRPCivico.TabIndex = 44
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(202, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Civico"
        '
        'txtFiltroIntestatarioRPIndirizzo
        '
        Me.txtFiltroIntestatarioRPIndirizzo.Location = New System.Drawing.Point(9, 95)
        Me.txtFiltroIntestatarioRPIndirizzo.Name = "txtFiltroIntestatarioRPIndirizzo"
        Me.txtFiltroIntestatarioRPIndirizzo.Size = New System.Drawing.Size(189, 20)
        Me.txtFiltroIntestatarioRPIndirizzo.TabIndex = 42
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Indirizzo"
        '
        'txtFiltroIntestatarioDataNascita
        '
        Me.txtFiltroIntestatarioDataNascita.Location = New System.Drawing.Point(388, 50)
        Me.txtFiltroIntestatarioDataNascita.Mask = "00/00/0000"
        Me.txtFiltroIntestatarioDataNascita.Name = "txtFiltroIntestatarioDataNascita"
        Me.txtFiltroIntestatarioDataNascita.Size = New System.Drawing.Size(74, 20)
        Me.txtFiltroIntestatarioDataNascita.TabIndex = 39
        Me.txtFiltroIntestatarioDataNascita.ValidatingType = GetType(Date)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(580, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "Tipo persone"
        '
        'cmbFiltroIntestatarioTipoPersona
        '
        Me.cmbFiltroIntestatarioTipoPersona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroIntestatarioTipoPersona.FormattingEnabled = True
        Me.cmbFiltroIntestatarioTipoPersona.Location = New System.Drawing.Point(584, 49)
        Me.cmbFiltroIntestatarioTipoPersona.Name = "cmbFiltroIntestatarioTipoPersona"
        Me.cmbFiltroIntestatarioTipoPersona.Size = New System.Drawing.Size(105, 21)
        Me.cmbFiltroIntestatarioTipoPersona.TabIndex = 37
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(384, 37)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Data nascita"
        '
        'txtFiltroIntestatarioComune
        '
        Me.txtFiltroIntestatarioComune.Location = New System.Drawing.Point(470, 50)
        Me.txtFiltroIntestatarioComune.Name = "txtFiltroIntestatarioComune"
        Me.txtFiltroIntestatarioComune.Size = New System.Drawing.Size(107, 20)
        Me.txtFiltroIntestatarioComune.TabIndex = 35
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(467, 37)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(97, 13)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "Comune nascita"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(307, 37)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(39, 13)
        Me.Label24.TabIndex = 32
        Me.Label24.Text = "Nome"
        '
        'txtFiltroIntestatarioDenominazione
        '
        Me.txtFiltroIntestatarioDenominazione.Location = New System.Drawing.Point(145, 50)
        Me.txtFiltroIntestatarioDenominazione.Name = "txtFiltroIntestatarioDenominazione"
        Me.txtFiltroIntestatarioDenominazione.Size = New System.Drawing.Size(228, 20)
        Me.txtFiltroIntestatarioDenominazione.TabIndex = 31
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(143, 37)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(160, 13)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Cognome o Denominazione"
        '
        'txtFiltroIntestatarioCodiceFiscale
        '
        Me.txtFiltroIntestatarioCodiceFiscale.Location = New System.Drawing.Point(9, 50)
        Me.txtFiltroIntestatarioCodiceFiscale.MaxLength = 16
        Me.txtFiltroIntestatarioCodiceFiscale.Name = "txtFiltroIntestatarioCodiceFiscale"
        Me.txtFiltroIntestatarioCodiceFiscale.Size = New System.Drawing.Size(128, 20)
        Me.txtFiltroIntestatarioCodiceFiscale.TabIndex = 29
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 37)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(133, 13)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "CodiceFiscale o P.IVA"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(3, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "FILTRI"
        '
        'lblNumeroIntestatari
        '
        Me.lblNumeroIntestatari.AutoSize = True
        Me.lblNumeroIntestatari.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroIntestatari.Location = New System.Drawing.Point(81, 118)
        Me.lblNumeroIntestatari.Name = "lblNumeroIntestatari"
        Me.lblNumeroIntestatari.Size = New System.Drawing.Size(140, 13)
        Me.lblNumeroIntestatari.TabIndex = 24
        Me.lblNumeroIntestatari.Text = "0 intestatari visualizzati"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(3, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "RISULTATI"
        '
        'grdIntestatari
        '
        Me.grdIntestatari.AllowUserToAddRows = False
        Me.grdIntestatari.AllowUserToDeleteRows = False
        Me.grdIntestatari.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdIntestatari.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdIntestatari.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdIntestatari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIntestatari.ContextMenuStrip = Me.ctxMenuIntestatari
        Me.grdIntestatari.Location = New System.Drawing.Point(6, 134)
        Me.grdIntestatari.MultiSelect = False
        Me.grdIntestatari.Name = "grdIntestatari"
        Me.grdIntestatari.ReadOnly = True
        Me.grdIntestatari.RowHeadersVisible = False
        Me.grdIntestatari.RowTemplate.Height = 20
        Me.grdIntestatari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIntestatari.Size = New System.Drawing.Size(970, 165)
        Me.grdIntestatari.TabIndex = 22
        '
        'ctxMenuIntestatari
        '
        Me.ctxMenuIntestatari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXRicercaIncrociata, Me.btnGALLAREXCruscottoAccertamenti})
        Me.ctxMenuIntestatari.Name = "ctxMenuIntestatari"
        Me.ctxMenuIntestatari.Size = New System.Drawing.Size(367, 52)
        '
        'btnGALLAREXRicercaIncrociata
        '
        Me.btnGALLAREXRicercaIncrociata.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXRicercaIncrociata.Name = "btnGALLAREXRicercaIncrociata"
        Me.btnGALLAREXRicercaIncrociata.Size = New System.Drawing.Size(366, 24)
        Me.btnGALLAREXRicercaIncrociata.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'btnGALLAREXCruscottoAccertamenti
        '
        Me.btnGALLAREXCruscottoAccertamenti.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXCruscottoAccertamenti.Name = "btnGALLAREXCruscottoAccertamenti"
        Me.btnGALLAREXCruscottoAccertamenti.Size = New System.Drawing.Size(366, 24)
        Me.btnGALLAREXCruscottoAccertamenti.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(747, 55)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 13)
        Me.Label31.TabIndex = 73
        Me.Label31.Text = "Es.A02"
        '
        'PictureBox10
        '
        Me.PictureBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox10.Image = My.Resources.Resources.Tarsu
        Me.PictureBox10.Location = New System.Drawing.Point(857, 46)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(33, 27)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox10.TabIndex = 56
        Me.PictureBox10.TabStop = False
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(887, 57)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 13)
        Me.Label29.TabIndex = 57
        Me.Label29.Text = "TARSU:"
        '
        'bckControlloSincronizzazione
        '
        '
        'frmEsplora
        '
        Me.AcceptButton = Me.btnRicercaIntestatari
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 672)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnChiudi)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEsplora"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esplora dati"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdDatiMetriciTarsu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCointestatari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdDatiContabili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIntestatari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuIntestatari.ResumeLayout(False)
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bckRicerca As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumeroDatiMetriciTarsu As System.Windows.Forms.Label
    Friend WithEvents grdDatiMetriciTarsu As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents pbarFabbricatiRicerca As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaRicercaFabbricati As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumeroCointestatari As System.Windows.Forms.Label
    Friend WithEvents grdCointestatari As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumeroDatiContabili As System.Windows.Forms.Label
    Friend WithEvents grdDatiContabili As System.Windows.Forms.DataGridView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtFiltroIntestatarioRPIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnRicercaIntestatari As System.Windows.Forms.Button
    Friend WithEvents txtFiltroIntestatarioDataNascita As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroIntestatarioTipoPersona As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioComune As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNumeroIntestatari As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdIntestatari As System.Windows.Forms.DataGridView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioRPComune As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioRPCivico As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioRSComune As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioRSCivico As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIntestatarioRSIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTarsuConnesso As System.Windows.Forms.Label
    Friend WithEvents lblTarsuNonConnesso As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaRicerca As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroRuolo As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btnRiepilogoSoggetto As System.Windows.Forms.Button
    Friend WithEvents lblSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroIncrocio As System.Windows.Forms.ComboBox
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctxMenuIntestatari As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnGALLAREXRicercaIncrociata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSincronizzazioneControlloInCorso As System.Windows.Forms.Label
    Friend WithEvents bckControlloSincronizzazione As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtFiltroCategoriaDatiMetriciTARSU As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnGALLAREXCruscottoAccertamenti As System.Windows.Forms.ToolStripMenuItem
End Class
