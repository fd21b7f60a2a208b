Partial Public Class frmRicerca
    Inherits ICIForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRicerca))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Intestatario = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbFiltroIntestatarioPeriodoFlusso = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnSvuotaFiltriIntestatario = New System.Windows.Forms.Button()
        Me.txtIntestatarioCodiceFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.btnSoggettoRiepilogoNote = New System.Windows.Forms.Button()
        Me.txtIntestatarioFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.txtIntestatarioAnnoFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.lblIntestatarioNumero = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnCercaIntestatario = New System.Windows.Forms.Button()
        Me.txtIntestatarioFiltroComune = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtIntestatarioFiltroDataNascita = New cntMaskedDateTimePicker()
        Me.txtIntestatarioFiltroNome = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtIntestatarioFiltroCognome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grdIntestatario = New System.Windows.Forms.DataGridView()
        Me.ctxMenuIntestatari = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnIntestatariGALLAREXRicercaIncrociata = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnIntestatatariGALLAREXCruscottoAccertamenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnStampaIntestatari = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnIntestatarioFabbricatiVisualizza = New System.Windows.Forms.Button()
        Me.btnIntestatarioTerreniVisualizza = New System.Windows.Forms.Button()
        Me.lblIntestatarioTerreniNumero = New System.Windows.Forms.Label()
        Me.lblIntestatarioFabbricatiNumero = New System.Windows.Forms.Label()
        Me.grdIntestatarioTerreni = New System.Windows.Forms.DataGridView()
        Me.grdIntestatarioFabbricati = New System.Windows.Forms.DataGridView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdIntestatarioNote = New System.Windows.Forms.DataGridView()
        Me.btnIntestatarioVisualizzaNote = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblIntestatarioNoteNumero = New System.Windows.Forms.Label()
        Me.Fabbricato = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtFabbricatoFiltroSezione = New System.Windows.Forms.TextBox()
        Me.chkFabbricatiNoteMultiple = New System.Windows.Forms.CheckBox()
        Me.cmbFiltroFabbricatoPeriodoFlusso = New System.Windows.Forms.ComboBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.btnSvuotaFiltriFabbricato = New System.Windows.Forms.Button()
        Me.txtFabbricatoCodiceFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.btnStampaFabbricato = New System.Windows.Forms.Button()
        Me.txtFabbricatoAnnoFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblFabbricatoNumero = New System.Windows.Forms.Label()
        Me.btnFabbricatiVisualizza = New System.Windows.Forms.Button()
        Me.grdFabbricati = New System.Windows.Forms.DataGridView()
        Me.txtFabbricatoFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbFabbricatoFiltroCategoria = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnCercaFabbricato = New System.Windows.Forms.Button()
        Me.txtFabbricatoFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtFabbricatoFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtFabbricatoFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblFabbricatoIntestatariNumero = New System.Windows.Forms.Label()
        Me.btnFabbricatoVisualizzaIntestatari = New System.Windows.Forms.Button()
        Me.grdFabbricatoIntestatari = New System.Windows.Forms.DataGridView()
        Me.ctxMenuFabbricatiSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnFabbricatiSoggettiGALLAREXRicercaIncrociata = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFabbricatiSoggettiGALLAREXCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnFabbricatoVisualizzaNote = New System.Windows.Forms.Button()
        Me.grdFabbricatoNote = New System.Windows.Forms.DataGridView()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblFabbricatoNoteNumero = New System.Windows.Forms.Label()
        Me.Terreno = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtTerrenoFiltroSezione = New System.Windows.Forms.TextBox()
        Me.chkTerrenoFiltroNoteMultiple = New System.Windows.Forms.CheckBox()
        Me.cmbFiltroTerrenoPeriodoFlusso = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.btnSvuotaFiltriTerreno = New System.Windows.Forms.Button()
        Me.btnEsportaCSVTerreni = New System.Windows.Forms.Button()
        Me.txtTerrenoCodiceFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.btnStampaTerreno = New System.Windows.Forms.Button()
        Me.txtTerrenoAnnoFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblTerrenoNumero = New System.Windows.Forms.Label()
        Me.btnTerrenoVisualizza = New System.Windows.Forms.Button()
        Me.grdTerreni = New System.Windows.Forms.DataGridView()
        Me.cmbTerrenoFiltroQualita = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbTerrenoFiltroTipologia = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnCercaTerreno = New System.Windows.Forms.Button()
        Me.txtTerrenoFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTerrenoFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtTerrenoFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTerrenoIntestatariNumero = New System.Windows.Forms.Label()
        Me.btnTerrenoVisualizzaIntestatari = New System.Windows.Forms.Button()
        Me.grdTerrenoIntestatari = New System.Windows.Forms.DataGridView()
        Me.ctxMenuTerreniSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnTerreniSoggettiGALLAREXRicercaIncrociata = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnTerreniSoggettiGALLAREXCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnTerrenoVisualizzaNote = New System.Windows.Forms.Button()
        Me.grdTerrenoNote = New System.Windows.Forms.DataGridView()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblTerrenoNoteNumero = New System.Windows.Forms.Label()
        Me.Rogante = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmbFiltroRogantePeriodoFlusso = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.btnSvuotaFiltriRogante = New System.Windows.Forms.Button()
        Me.txtRoganteCodiceFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.btnStampaRogante = New System.Windows.Forms.Button()
        Me.txtRoganteAnnoFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblRogantiNumero = New System.Windows.Forms.Label()
        Me.grdNotaio = New System.Windows.Forms.DataGridView()
        Me.txtNotaioFiltroSede = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtNotaioFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtNotaioFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.btnCercaRogante = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lblRoganteNoteNumero = New System.Windows.Forms.Label()
        Me.btnRoganteVisualizzaNote = New System.Windows.Forms.Button()
        Me.grdNotaioNote = New System.Windows.Forms.DataGridView()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.RicercaNota = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblNoteNumeroImmobili = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.btnNoteImmobileVisualizza = New System.Windows.Forms.Button()
        Me.grdNoteImmobili = New System.Windows.Forms.DataGridView()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.lblNoteNumeroSoggetti = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.btnNoteSoggettoVisualizza = New System.Windows.Forms.Button()
        Me.grdNoteSoggetti = New System.Windows.Forms.DataGridView()
        Me.ctxMenuNotaSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnNotaSoggettiGALLAREXRicercaIncrociata = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cmbFiltroNotaPeriodoFlusso = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.btnSvuotaFiltriNota = New System.Windows.Forms.Button()
        Me.txtNotaCodiceFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.btnStampaNota = New System.Windows.Forms.Button()
        Me.btnNotaVisualizza = New System.Windows.Forms.Button()
        Me.cmbNotaEsito = New System.Windows.Forms.ComboBox()
        Me.txtNotaAnnoFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtNotaNumero = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtNotaDataAtto = New cntMaskedDateTimePicker()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtNotaNomeRogante = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lblNoteNumero = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.btnCercaNote = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.grdNote = New System.Windows.Forms.DataGridView()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.Intestatario.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grdIntestatario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuIntestatari.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdIntestatarioTerreni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIntestatarioFabbricati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdIntestatarioNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Fabbricato.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.grdFabbricati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdFabbricatoIntestatari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuFabbricatiSoggetti.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdFabbricatoNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Terreno.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grdTerreni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdTerrenoIntestatari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuTerreniSoggetti.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdTerrenoNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Rogante.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.grdNotaio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.grdNotaioNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RicercaNota.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.grdNoteImmobili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.grdNoteSoggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuNotaSoggetti.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.grdNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.Intestatario)
        Me.TabControl1.Controls.Add(Me.Fabbricato)
        Me.TabControl1.Controls.Add(Me.Terreno)
        Me.TabControl1.Controls.Add(Me.Rogante)
        Me.TabControl1.Controls.Add(Me.RicercaNota)
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(894, 626)
        Me.TabControl1.TabIndex = 0
        '
        'Intestatario
        '
        Me.Intestatario.Controls.Add(Me.Panel1)
        Me.Intestatario.Controls.Add(Me.GroupBox3)
        Me.Intestatario.Controls.Add(Me.GroupBox2)
        Me.Intestatario.Location = New System.Drawing.Point(4, 22)
        Me.Intestatario.Name = "Intestatario"
        Me.Intestatario.Padding = New System.Windows.Forms.Padding(3)
        Me.Intestatario.Size = New System.Drawing.Size(886, 600)
        Me.Intestatario.TabIndex = 0
        Me.Intestatario.Text = "Ricerca Intestatario            "
        Me.Intestatario.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmbFiltroIntestatarioPeriodoFlusso)
        Me.Panel1.Controls.Add(Me.Label57)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltriIntestatario)
        Me.Panel1.Controls.Add(Me.txtIntestatarioCodiceFlusso)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.btnSoggettoRiepilogoNote)
        Me.Panel1.Controls.Add(Me.txtIntestatarioFiltroCodiceFiscale)
        Me.Panel1.Controls.Add(Me.txtIntestatarioAnnoFlusso)
        Me.Panel1.Controls.Add(Me.lblIntestatarioNumero)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.btnCercaIntestatario)
        Me.Panel1.Controls.Add(Me.txtIntestatarioFiltroComune)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtIntestatarioFiltroDataNascita)
        Me.Panel1.Controls.Add(Me.txtIntestatarioFiltroNome)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtIntestatarioFiltroCognome)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.grdIntestatario)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.btnStampaIntestatari)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(870, 269)
        Me.Panel1.TabIndex = 4
        '
        'cmbFiltroIntestatarioPeriodoFlusso
        '
        Me.cmbFiltroIntestatarioPeriodoFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroIntestatarioPeriodoFlusso.FormattingEnabled = True
        Me.cmbFiltroIntestatarioPeriodoFlusso.Location = New System.Drawing.Point(172, 61)
        Me.cmbFiltroIntestatarioPeriodoFlusso.Name = "cmbFiltroIntestatarioPeriodoFlusso"
        Me.cmbFiltroIntestatarioPeriodoFlusso.Size = New System.Drawing.Size(84, 21)
        Me.cmbFiltroIntestatarioPeriodoFlusso.TabIndex = 38
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(169, 49)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(87, 13)
        Me.Label57.TabIndex = 39
        Me.Label57.Text = "Periodo flusso"
        '
        'btnSvuotaFiltriIntestatario
        '
        Me.btnSvuotaFiltriIntestatario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltriIntestatario.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltriIntestatario.Location = New System.Drawing.Point(827, 21)
        Me.btnSvuotaFiltriIntestatario.Name = "btnSvuotaFiltriIntestatario"
        Me.btnSvuotaFiltriIntestatario.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltriIntestatario.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltriIntestatario, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltriIntestatario.UseVisualStyleBackColor = True
        '
        'txtIntestatarioCodiceFlusso
        '
        Me.txtIntestatarioCodiceFlusso.Location = New System.Drawing.Point(94, 62)
        Me.txtIntestatarioCodiceFlusso.Mask = "9999"
        Me.txtIntestatarioCodiceFlusso.Name = "txtIntestatarioCodiceFlusso"
        Me.txtIntestatarioCodiceFlusso.Size = New System.Drawing.Size(64, 20)
        Me.txtIntestatarioCodiceFlusso.TabIndex = 30
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(92, 50)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(66, 13)
        Me.Label51.TabIndex = 29
        Me.Label51.Text = "Cod.flusso"
        '
        'btnSoggettoRiepilogoNote
        '
        Me.btnSoggettoRiepilogoNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSoggettoRiepilogoNote.Location = New System.Drawing.Point(644, 66)
        Me.btnSoggettoRiepilogoNote.Name = "btnSoggettoRiepilogoNote"
        Me.btnSoggettoRiepilogoNote.Size = New System.Drawing.Size(171, 32)
        Me.btnSoggettoRiepilogoNote.TabIndex = 28
        Me.btnSoggettoRiepilogoNote.Text = "RIEPILOGO NOTE SOGGETTO"
        Me.btnSoggettoRiepilogoNote.UseVisualStyleBackColor = True
        '
        'txtIntestatarioFiltroCodiceFiscale
        '
        Me.txtIntestatarioFiltroCodiceFiscale.Location = New System.Drawing.Point(13, 29)
        Me.txtIntestatarioFiltroCodiceFiscale.MaxLength = 16
        Me.txtIntestatarioFiltroCodiceFiscale.Name = "txtIntestatarioFiltroCodiceFiscale"
        Me.txtIntestatarioFiltroCodiceFiscale.Size = New System.Drawing.Size(133, 20)
        Me.txtIntestatarioFiltroCodiceFiscale.TabIndex = 13
        '
        'txtIntestatarioAnnoFlusso
        '
        Me.txtIntestatarioAnnoFlusso.Location = New System.Drawing.Point(12, 62)
        Me.txtIntestatarioAnnoFlusso.Mask = "9999"
        Me.txtIntestatarioAnnoFlusso.Name = "txtIntestatarioAnnoFlusso"
        Me.txtIntestatarioAnnoFlusso.Size = New System.Drawing.Size(70, 20)
        Me.txtIntestatarioAnnoFlusso.TabIndex = 26
        '
        'lblIntestatarioNumero
        '
        Me.lblIntestatarioNumero.AutoSize = True
        Me.lblIntestatarioNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntestatarioNumero.Location = New System.Drawing.Point(88, 85)
        Me.lblIntestatarioNumero.Name = "lblIntestatarioNumero"
        Me.lblIntestatarioNumero.Size = New System.Drawing.Size(140, 13)
        Me.lblIntestatarioNumero.TabIndex = 24
        Me.lblIntestatarioNumero.Text = "0 intestatari visualizzati"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.PaleGreen
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(9, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "FILTRI"
        '
        'btnCercaIntestatario
        '
        Me.btnCercaIntestatario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaIntestatario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaIntestatario.Location = New System.Drawing.Point(729, 21)
        Me.btnCercaIntestatario.Name = "btnCercaIntestatario"
        Me.btnCercaIntestatario.Size = New System.Drawing.Size(99, 34)
        Me.btnCercaIntestatario.TabIndex = 22
        Me.btnCercaIntestatario.Text = "CERCA"
        Me.btnCercaIntestatario.UseVisualStyleBackColor = True
        '
        'txtIntestatarioFiltroComune
        '
        Me.txtIntestatarioFiltroComune.Location = New System.Drawing.Point(591, 29)
        Me.txtIntestatarioFiltroComune.MaxLength = 16
        Me.txtIntestatarioFiltroComune.Name = "txtIntestatarioFiltroComune"
        Me.txtIntestatarioFiltroComune.Size = New System.Drawing.Size(124, 20)
        Me.txtIntestatarioFiltroComune.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(588, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Comune nascita"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(470, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Data Nascita"
        '
        'txtIntestatarioFiltroDataNascita
        '
        Me.txtIntestatarioFiltroDataNascita.Location = New System.Drawing.Point(465, 26)
        Me.txtIntestatarioFiltroDataNascita.Name = "txtIntestatarioFiltroDataNascita"
        Me.txtIntestatarioFiltroDataNascita.ReadOnly = False
        Me.txtIntestatarioFiltroDataNascita.Size = New System.Drawing.Size(119, 26)
        Me.txtIntestatarioFiltroDataNascita.TabIndex = 18
        '
        'txtIntestatarioFiltroNome
        '
        Me.txtIntestatarioFiltroNome.Location = New System.Drawing.Point(328, 29)
        Me.txtIntestatarioFiltroNome.MaxLength = 16
        Me.txtIntestatarioFiltroNome.Name = "txtIntestatarioFiltroNome"
        Me.txtIntestatarioFiltroNome.Size = New System.Drawing.Size(136, 20)
        Me.txtIntestatarioFiltroNome.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(325, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Nome"
        '
        'txtIntestatarioFiltroCognome
        '
        Me.txtIntestatarioFiltroCognome.Location = New System.Drawing.Point(159, 29)
        Me.txtIntestatarioFiltroCognome.MaxLength = 16
        Me.txtIntestatarioFiltroCognome.Name = "txtIntestatarioFiltroCognome"
        Me.txtIntestatarioFiltroCognome.Size = New System.Drawing.Size(157, 20)
        Me.txtIntestatarioFiltroCognome.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(156, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Cognome o Denominazione"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Codice Fiscale  o P.Iva"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.PaleGreen
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(10, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "RISULTATI"
        '
        'grdIntestatario
        '
        Me.grdIntestatario.AllowUserToAddRows = False
        Me.grdIntestatario.AllowUserToDeleteRows = False
        Me.grdIntestatario.AllowUserToResizeRows = False
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdIntestatario.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle50
        Me.grdIntestatario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIntestatario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIntestatario.ContextMenuStrip = Me.ctxMenuIntestatari
        Me.grdIntestatario.Location = New System.Drawing.Point(8, 98)
        Me.grdIntestatario.MultiSelect = False
        Me.grdIntestatario.Name = "grdIntestatario"
        Me.grdIntestatario.ReadOnly = True
        Me.grdIntestatario.RowHeadersVisible = False
        Me.grdIntestatario.RowTemplate.Height = 20
        Me.grdIntestatario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIntestatario.Size = New System.Drawing.Size(853, 163)
        Me.grdIntestatario.TabIndex = 0
        '
        'ctxMenuIntestatari
        '
        Me.ctxMenuIntestatari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnIntestatariGALLAREXRicercaIncrociata, Me.btnIntestatatariGALLAREXCruscottoAccertamenti})
        Me.ctxMenuIntestatari.Name = "ctxMenuIntestatari"
        Me.ctxMenuIntestatari.Size = New System.Drawing.Size(367, 52)
        '
        'btnIntestatariGALLAREXRicercaIncrociata
        '
        Me.btnIntestatariGALLAREXRicercaIncrociata.Image = My.Resources.Resources.gallarex
        Me.btnIntestatariGALLAREXRicercaIncrociata.Name = "btnIntestatariGALLAREXRicercaIncrociata"
        Me.btnIntestatariGALLAREXRicercaIncrociata.Size = New System.Drawing.Size(366, 24)
        Me.btnIntestatariGALLAREXRicercaIncrociata.Text = "Apri ricerca codice fiscale in GE.DA.T"
        '
        'btnIntestatatariGALLAREXCruscottoAccertamenti
        '
        Me.btnIntestatatariGALLAREXCruscottoAccertamenti.Image = My.Resources.Resources.gallarex
        Me.btnIntestatatariGALLAREXCruscottoAccertamenti.Name = "btnIntestatatariGALLAREXCruscottoAccertamenti"
        Me.btnIntestatatariGALLAREXCruscottoAccertamenti.Size = New System.Drawing.Size(366, 24)
        Me.btnIntestatatariGALLAREXCruscottoAccertamenti.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(10, 50)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(73, 13)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "Anno flusso"
        '
        'btnStampaIntestatari
        '
        Me.btnStampaIntestatari.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaIntestatari.Image = My.Resources.Resources.Print_32
        Me.btnStampaIntestatari.Location = New System.Drawing.Point(817, 66)
        Me.btnStampaIntestatari.Name = "btnStampaIntestatari"
        Me.btnStampaIntestatari.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaIntestatari.TabIndex = 27
        Me.btnStampaIntestatari.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnIntestatarioFabbricatiVisualizza)
        Me.GroupBox3.Controls.Add(Me.btnIntestatarioTerreniVisualizza)
        Me.GroupBox3.Controls.Add(Me.lblIntestatarioTerreniNumero)
        Me.GroupBox3.Controls.Add(Me.lblIntestatarioFabbricatiNumero)
        Me.GroupBox3.Controls.Add(Me.grdIntestatarioTerreni)
        Me.GroupBox3.Controls.Add(Me.grdIntestatarioFabbricati)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 447)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(874, 150)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'btnIntestatarioFabbricatiVisualizza
        '
        Me.btnIntestatarioFabbricatiVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIntestatarioFabbricatiVisualizza.Location = New System.Drawing.Point(176, 127)
        Me.btnIntestatarioFabbricatiVisualizza.Name = "btnIntestatarioFabbricatiVisualizza"
        Me.btnIntestatarioFabbricatiVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnIntestatarioFabbricatiVisualizza.TabIndex = 34
        Me.btnIntestatarioFabbricatiVisualizza.Text = "VISUALIZZA"
        Me.btnIntestatarioFabbricatiVisualizza.UseVisualStyleBackColor = True
        '
        'btnIntestatarioTerreniVisualizza
        '
        Me.btnIntestatarioTerreniVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIntestatarioTerreniVisualizza.Location = New System.Drawing.Point(606, 127)
        Me.btnIntestatarioTerreniVisualizza.Name = "btnIntestatarioTerreniVisualizza"
        Me.btnIntestatarioTerreniVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnIntestatarioTerreniVisualizza.TabIndex = 33
        Me.btnIntestatarioTerreniVisualizza.Text = "VISUALIZZA"
        Me.btnIntestatarioTerreniVisualizza.UseVisualStyleBackColor = True
        '
        'lblIntestatarioTerreniNumero
        '
        Me.lblIntestatarioTerreniNumero.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIntestatarioTerreniNumero.AutoSize = True
        Me.lblIntestatarioTerreniNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntestatarioTerreniNumero.Location = New System.Drawing.Point(508, 16)
        Me.lblIntestatarioTerreniNumero.Name = "lblIntestatarioTerreniNumero"
        Me.lblIntestatarioTerreniNumero.Size = New System.Drawing.Size(146, 13)
        Me.lblIntestatarioTerreniNumero.TabIndex = 27
        Me.lblIntestatarioTerreniNumero.Text = "Selezionare l'intestatario"
        '
        'lblIntestatarioFabbricatiNumero
        '
        Me.lblIntestatarioFabbricatiNumero.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblIntestatarioFabbricatiNumero.AutoSize = True
        Me.lblIntestatarioFabbricatiNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntestatarioFabbricatiNumero.Location = New System.Drawing.Point(87, 16)
        Me.lblIntestatarioFabbricatiNumero.Name = "lblIntestatarioFabbricatiNumero"
        Me.lblIntestatarioFabbricatiNumero.Size = New System.Drawing.Size(146, 13)
        Me.lblIntestatarioFabbricatiNumero.TabIndex = 26
        Me.lblIntestatarioFabbricatiNumero.Text = "Selezionare l'intestatario"
        '
        'grdIntestatarioTerreni
        '
        Me.grdIntestatarioTerreni.AllowUserToAddRows = False
        Me.grdIntestatarioTerreni.AllowUserToDeleteRows = False
        Me.grdIntestatarioTerreni.AllowUserToResizeRows = False
        Me.grdIntestatarioTerreni.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIntestatarioTerreni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIntestatarioTerreni.Location = New System.Drawing.Point(444, 29)
        Me.grdIntestatarioTerreni.MultiSelect = False
        Me.grdIntestatarioTerreni.Name = "grdIntestatarioTerreni"
        Me.grdIntestatarioTerreni.ReadOnly = True
        Me.grdIntestatarioTerreni.RowHeadersVisible = False
        Me.grdIntestatarioTerreni.RowTemplate.Height = 20
        Me.grdIntestatarioTerreni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIntestatarioTerreni.Size = New System.Drawing.Size(423, 98)
        Me.grdIntestatarioTerreni.TabIndex = 26
        '
        'grdIntestatarioFabbricati
        '
        Me.grdIntestatarioFabbricati.AllowUserToAddRows = False
        Me.grdIntestatarioFabbricati.AllowUserToDeleteRows = False
        Me.grdIntestatarioFabbricati.AllowUserToResizeRows = False
        Me.grdIntestatarioFabbricati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIntestatarioFabbricati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIntestatarioFabbricati.Location = New System.Drawing.Point(7, 29)
        Me.grdIntestatarioFabbricati.MultiSelect = False
        Me.grdIntestatarioFabbricati.Name = "grdIntestatarioFabbricati"
        Me.grdIntestatarioFabbricati.ReadOnly = True
        Me.grdIntestatarioFabbricati.RowHeadersVisible = False
        Me.grdIntestatarioFabbricati.RowTemplate.Height = 20
        Me.grdIntestatarioFabbricati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIntestatarioFabbricati.Size = New System.Drawing.Size(431, 98)
        Me.grdIntestatarioFabbricati.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(9, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "ELENCO IMMOBILI"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(440, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "TERRENI"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(2, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "FABBRICATI"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdIntestatarioNote)
        Me.GroupBox2.Controls.Add(Me.btnIntestatarioVisualizzaNote)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblIntestatarioNoteNumero)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 280)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(874, 165)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'grdIntestatarioNote
        '
        Me.grdIntestatarioNote.AllowUserToAddRows = False
        Me.grdIntestatarioNote.AllowUserToDeleteRows = False
        Me.grdIntestatarioNote.AllowUserToResizeRows = False
        Me.grdIntestatarioNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIntestatarioNote.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIntestatarioNote.Location = New System.Drawing.Point(2, 19)
        Me.grdIntestatarioNote.MultiSelect = False
        Me.grdIntestatarioNote.Name = "grdIntestatarioNote"
        Me.grdIntestatarioNote.ReadOnly = True
        Me.grdIntestatarioNote.RowHeadersVisible = False
        Me.grdIntestatarioNote.RowTemplate.Height = 20
        Me.grdIntestatarioNote.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIntestatarioNote.Size = New System.Drawing.Size(870, 120)
        Me.grdIntestatarioNote.TabIndex = 24
        '
        'btnIntestatarioVisualizzaNote
        '
        Me.btnIntestatarioVisualizzaNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIntestatarioVisualizzaNote.Location = New System.Drawing.Point(611, 139)
        Me.btnIntestatarioVisualizzaNote.Name = "btnIntestatarioVisualizzaNote"
        Me.btnIntestatarioVisualizzaNote.Size = New System.Drawing.Size(262, 22)
        Me.btnIntestatarioVisualizzaNote.TabIndex = 23
        Me.btnIntestatarioVisualizzaNote.Text = "VISUALIZZA"
        Me.btnIntestatarioVisualizzaNote.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(9, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "NOTE"
        '
        'lblIntestatarioNoteNumero
        '
        Me.lblIntestatarioNoteNumero.AutoSize = True
        Me.lblIntestatarioNoteNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntestatarioNoteNumero.Location = New System.Drawing.Point(87, 6)
        Me.lblIntestatarioNoteNumero.Name = "lblIntestatarioNoteNumero"
        Me.lblIntestatarioNoteNumero.Size = New System.Drawing.Size(146, 13)
        Me.lblIntestatarioNoteNumero.TabIndex = 25
        Me.lblIntestatarioNoteNumero.Text = "Selezionare l'intestatario"
        '
        'Fabbricato
        '
        Me.Fabbricato.Controls.Add(Me.Panel3)
        Me.Fabbricato.Controls.Add(Me.GroupBox5)
        Me.Fabbricato.Controls.Add(Me.GroupBox6)
        Me.Fabbricato.Location = New System.Drawing.Point(4, 22)
        Me.Fabbricato.Name = "Fabbricato"
        Me.Fabbricato.Size = New System.Drawing.Size(886, 600)
        Me.Fabbricato.TabIndex = 2
        Me.Fabbricato.Text = "Fabbricato                             "
        Me.Fabbricato.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.txtFabbricatoFiltroSezione)
        Me.Panel3.Controls.Add(Me.chkFabbricatiNoteMultiple)
        Me.Panel3.Controls.Add(Me.cmbFiltroFabbricatoPeriodoFlusso)
        Me.Panel3.Controls.Add(Me.Label58)
        Me.Panel3.Controls.Add(Me.btnSvuotaFiltriFabbricato)
        Me.Panel3.Controls.Add(Me.txtFabbricatoCodiceFlusso)
        Me.Panel3.Controls.Add(Me.Label52)
        Me.Panel3.Controls.Add(Me.btnStampaFabbricato)
        Me.Panel3.Controls.Add(Me.txtFabbricatoAnnoFlusso)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.lblFabbricatoNumero)
        Me.Panel3.Controls.Add(Me.btnFabbricatiVisualizza)
        Me.Panel3.Controls.Add(Me.grdFabbricati)
        Me.Panel3.Controls.Add(Me.txtFabbricatoFiltroIndirizzo)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Controls.Add(Me.cmbFabbricatoFiltroCategoria)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.btnCercaFabbricato)
        Me.Panel3.Controls.Add(Me.txtFabbricatoFiltroSubalterno)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.txtFabbricatoFiltroNumero)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.txtFabbricatoFiltroFoglio)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.Label29)
        Me.Panel3.Location = New System.Drawing.Point(8, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(870, 269)
        Me.Panel3.TabIndex = 10
        '
        'txtFabbricatoFiltroSezione
        '
        Me.txtFabbricatoFiltroSezione.Location = New System.Drawing.Point(10, 30)
        Me.txtFabbricatoFiltroSezione.MaxLength = 16
        Me.txtFabbricatoFiltroSezione.Name = "txtFabbricatoFiltroSezione"
        Me.txtFabbricatoFiltroSezione.Size = New System.Drawing.Size(85, 20)
        Me.txtFabbricatoFiltroSezione.TabIndex = 46
        '
        'chkFabbricatiNoteMultiple
        '
        Me.chkFabbricatiNoteMultiple.AutoSize = True
        Me.chkFabbricatiNoteMultiple.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFabbricatiNoteMultiple.Location = New System.Drawing.Point(664, 73)
        Me.chkFabbricatiNoteMultiple.Name = "chkFabbricatiNoteMultiple"
        Me.chkFabbricatiNoteMultiple.Size = New System.Drawing.Size(139, 17)
        Me.chkFabbricatiNoteMultiple.TabIndex = 45
        Me.chkFabbricatiNoteMultiple.Text = "Presenti su più note"
        Me.chkFabbricatiNoteMultiple.UseVisualStyleBackColor = True
        '
        'cmbFiltroFabbricatoPeriodoFlusso
        '
        Me.cmbFiltroFabbricatoPeriodoFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFabbricatoPeriodoFlusso.FormattingEnabled = True
        Me.cmbFiltroFabbricatoPeriodoFlusso.Location = New System.Drawing.Point(571, 67)
        Me.cmbFiltroFabbricatoPeriodoFlusso.Name = "cmbFiltroFabbricatoPeriodoFlusso"
        Me.cmbFiltroFabbricatoPeriodoFlusso.Size = New System.Drawing.Size(84, 21)
        Me.cmbFiltroFabbricatoPeriodoFlusso.TabIndex = 43
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(568, 55)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(87, 13)
        Me.Label58.TabIndex = 44
        Me.Label58.Text = "Periodo flusso"
        '
        'btnSvuotaFiltriFabbricato
        '
        Me.btnSvuotaFiltriFabbricato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltriFabbricato.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltriFabbricato.Location = New System.Drawing.Point(826, 22)
        Me.btnSvuotaFiltriFabbricato.Name = "btnSvuotaFiltriFabbricato"
        Me.btnSvuotaFiltriFabbricato.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltriFabbricato.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltriFabbricato, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltriFabbricato.UseVisualStyleBackColor = True
        '
        'txtFabbricatoCodiceFlusso
        '
        Me.txtFabbricatoCodiceFlusso.Location = New System.Drawing.Point(498, 68)
        Me.txtFabbricatoCodiceFlusso.Mask = "9999"
        Me.txtFabbricatoCodiceFlusso.Name = "txtFabbricatoCodiceFlusso"
        Me.txtFabbricatoCodiceFlusso.Size = New System.Drawing.Size(64, 20)
        Me.txtFabbricatoCodiceFlusso.TabIndex = 41
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(496, 56)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(66, 13)
        Me.Label52.TabIndex = 40
        Me.Label52.Text = "Cod.flusso"
        '
        'btnStampaFabbricato
        '
        Me.btnStampaFabbricato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaFabbricato.Image = My.Resources.Resources.Print_32
        Me.btnStampaFabbricato.Location = New System.Drawing.Point(816, 76)
        Me.btnStampaFabbricato.Name = "btnStampaFabbricato"
        Me.btnStampaFabbricato.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaFabbricato.TabIndex = 39
        Me.btnStampaFabbricato.UseVisualStyleBackColor = True
        '
        'txtFabbricatoAnnoFlusso
        '
        Me.txtFabbricatoAnnoFlusso.Location = New System.Drawing.Point(418, 68)
        Me.txtFabbricatoAnnoFlusso.Mask = "9999"
        Me.txtFabbricatoAnnoFlusso.Name = "txtFabbricatoAnnoFlusso"
        Me.txtFabbricatoAnnoFlusso.Size = New System.Drawing.Size(68, 20)
        Me.txtFabbricatoAnnoFlusso.TabIndex = 38
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(416, 56)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(73, 13)
        Me.Label38.TabIndex = 37
        Me.Label38.Text = "Anno flusso"
        '
        'lblFabbricatoNumero
        '
        Me.lblFabbricatoNumero.AutoSize = True
        Me.lblFabbricatoNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFabbricatoNumero.Location = New System.Drawing.Point(83, 95)
        Me.lblFabbricatoNumero.Name = "lblFabbricatoNumero"
        Me.lblFabbricatoNumero.Size = New System.Drawing.Size(137, 13)
        Me.lblFabbricatoNumero.TabIndex = 36
        Me.lblFabbricatoNumero.Text = "0 fabbricati visualizzati"
        '
        'btnFabbricatiVisualizza
        '
        Me.btnFabbricatiVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFabbricatiVisualizza.Location = New System.Drawing.Point(599, 246)
        Me.btnFabbricatiVisualizza.Name = "btnFabbricatiVisualizza"
        Me.btnFabbricatiVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnFabbricatiVisualizza.TabIndex = 35
        Me.btnFabbricatiVisualizza.Text = "VISUALIZZA"
        Me.btnFabbricatiVisualizza.UseVisualStyleBackColor = True
        '
        'grdFabbricati
        '
        Me.grdFabbricati.AllowUserToAddRows = False
        Me.grdFabbricati.AllowUserToDeleteRows = False
        Me.grdFabbricati.AllowUserToResizeRows = False
        DataGridViewCellStyle64.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdFabbricati.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle64
        Me.grdFabbricati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFabbricati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFabbricati.Location = New System.Drawing.Point(11, 108)
        Me.grdFabbricati.MultiSelect = False
        Me.grdFabbricati.Name = "grdFabbricati"
        Me.grdFabbricati.ReadOnly = True
        Me.grdFabbricati.RowHeadersVisible = False
        Me.grdFabbricati.RowTemplate.Height = 20
        Me.grdFabbricati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFabbricati.Size = New System.Drawing.Size(853, 138)
        Me.grdFabbricati.TabIndex = 32
        '
        'txtFabbricatoFiltroIndirizzo
        '
        Me.txtFabbricatoFiltroIndirizzo.Location = New System.Drawing.Point(10, 68)
        Me.txtFabbricatoFiltroIndirizzo.MaxLength = 16
        Me.txtFabbricatoFiltroIndirizzo.Name = "txtFabbricatoFiltroIndirizzo"
        Me.txtFabbricatoFiltroIndirizzo.Size = New System.Drawing.Size(395, 20)
        Me.txtFabbricatoFiltroIndirizzo.TabIndex = 31
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 55)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 13)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Indirizzo"
        '
        'cmbFabbricatoFiltroCategoria
        '
        Me.cmbFabbricatoFiltroCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFabbricatoFiltroCategoria.FormattingEnabled = True
        Me.cmbFabbricatoFiltroCategoria.Location = New System.Drawing.Point(418, 30)
        Me.cmbFabbricatoFiltroCategoria.Name = "cmbFabbricatoFiltroCategoria"
        Me.cmbFabbricatoFiltroCategoria.Size = New System.Drawing.Size(296, 21)
        Me.cmbFabbricatoFiltroCategoria.TabIndex = 28
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(415, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 13)
        Me.Label21.TabIndex = 29
        Me.Label21.Text = "Categoria"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.PaleGreen
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(6, 3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 13)
        Me.Label24.TabIndex = 23
        Me.Label24.Text = "FILTRI"
        '
        'btnCercaFabbricato
        '
        Me.btnCercaFabbricato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaFabbricato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaFabbricato.Location = New System.Drawing.Point(728, 22)
        Me.btnCercaFabbricato.Name = "btnCercaFabbricato"
        Me.btnCercaFabbricato.Size = New System.Drawing.Size(99, 34)
        Me.btnCercaFabbricato.TabIndex = 22
        Me.btnCercaFabbricato.Text = "CERCA"
        Me.btnCercaFabbricato.UseVisualStyleBackColor = True
        '
        'txtFabbricatoFiltroSubalterno
        '
        Me.txtFabbricatoFiltroSubalterno.Location = New System.Drawing.Point(320, 31)
        Me.txtFabbricatoFiltroSubalterno.MaxLength = 16
        Me.txtFabbricatoFiltroSubalterno.Name = "txtFabbricatoFiltroSubalterno"
        Me.txtFabbricatoFiltroSubalterno.Size = New System.Drawing.Size(85, 20)
        Me.txtFabbricatoFiltroSubalterno.TabIndex = 17
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(317, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(68, 13)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Subalterno"
        '
        'txtFabbricatoFiltroNumero
        '
        Me.txtFabbricatoFiltroNumero.Location = New System.Drawing.Point(217, 30)
        Me.txtFabbricatoFiltroNumero.MaxLength = 16
        Me.txtFabbricatoFiltroNumero.Name = "txtFabbricatoFiltroNumero"
        Me.txtFabbricatoFiltroNumero.Size = New System.Drawing.Size(85, 20)
        Me.txtFabbricatoFiltroNumero.TabIndex = 15
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(213, 17)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(50, 13)
        Me.Label26.TabIndex = 14
        Me.Label26.Text = "Numero"
        '
        'txtFabbricatoFiltroFoglio
        '
        Me.txtFabbricatoFiltroFoglio.Location = New System.Drawing.Point(118, 30)
        Me.txtFabbricatoFiltroFoglio.MaxLength = 16
        Me.txtFabbricatoFiltroFoglio.Name = "txtFabbricatoFiltroFoglio"
        Me.txtFabbricatoFiltroFoglio.Size = New System.Drawing.Size(85, 20)
        Me.txtFabbricatoFiltroFoglio.TabIndex = 13
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(114, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 13)
        Me.Label27.TabIndex = 12
        Me.Label27.Text = "Foglio"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.PaleGreen
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(5, 95)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "RISULTATI"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(7, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 25
        Me.Label29.Text = "Sezione"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.lblFabbricatoIntestatariNumero)
        Me.GroupBox5.Controls.Add(Me.btnFabbricatoVisualizzaIntestatari)
        Me.GroupBox5.Controls.Add(Me.grdFabbricatoIntestatari)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 446)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(874, 147)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        '
        'lblFabbricatoIntestatariNumero
        '
        Me.lblFabbricatoIntestatariNumero.AutoSize = True
        Me.lblFabbricatoIntestatariNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFabbricatoIntestatariNumero.Location = New System.Drawing.Point(171, 3)
        Me.lblFabbricatoIntestatariNumero.Name = "lblFabbricatoIntestatariNumero"
        Me.lblFabbricatoIntestatariNumero.Size = New System.Drawing.Size(144, 13)
        Me.lblFabbricatoIntestatariNumero.TabIndex = 38
        Me.lblFabbricatoIntestatariNumero.Text = "Selezionare il fabbricato"
        '
        'btnFabbricatoVisualizzaIntestatari
        '
        Me.btnFabbricatoVisualizzaIntestatari.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFabbricatoVisualizzaIntestatari.Location = New System.Drawing.Point(613, 124)
        Me.btnFabbricatoVisualizzaIntestatari.Name = "btnFabbricatoVisualizzaIntestatari"
        Me.btnFabbricatoVisualizzaIntestatari.Size = New System.Drawing.Size(262, 22)
        Me.btnFabbricatoVisualizzaIntestatari.TabIndex = 35
        Me.btnFabbricatoVisualizzaIntestatari.Text = "VISUALIZZA"
        Me.btnFabbricatoVisualizzaIntestatari.UseVisualStyleBackColor = True
        '
        'grdFabbricatoIntestatari
        '
        Me.grdFabbricatoIntestatari.AllowUserToAddRows = False
        Me.grdFabbricatoIntestatari.AllowUserToDeleteRows = False
        Me.grdFabbricatoIntestatari.AllowUserToResizeRows = False
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.White
        Me.grdFabbricatoIntestatari.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle59
        Me.grdFabbricatoIntestatari.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFabbricatoIntestatari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFabbricatoIntestatari.ContextMenuStrip = Me.ctxMenuFabbricatiSoggetti
        Me.grdFabbricatoIntestatari.Location = New System.Drawing.Point(6, 17)
        Me.grdFabbricatoIntestatari.MultiSelect = False
        Me.grdFabbricatoIntestatari.Name = "grdFabbricatoIntestatari"
        Me.grdFabbricatoIntestatari.ReadOnly = True
        Me.grdFabbricatoIntestatari.RowHeadersVisible = False
        Me.grdFabbricatoIntestatari.RowTemplate.Height = 20
        Me.grdFabbricatoIntestatari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFabbricatoIntestatari.Size = New System.Drawing.Size(862, 107)
        Me.grdFabbricatoIntestatari.TabIndex = 34
        '
        'ctxMenuFabbricatiSoggetti
        '
        Me.ctxMenuFabbricatiSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFabbricatiSoggettiGALLAREXRicercaIncrociata, Me.btnFabbricatiSoggettiGALLAREXCruscottoAccertamento})
        Me.ctxMenuFabbricatiSoggetti.Name = "ctxMenuFabbricatiSoggetti"
        Me.ctxMenuFabbricatiSoggetti.Size = New System.Drawing.Size(367, 52)
        '
        'btnFabbricatiSoggettiGALLAREXRicercaIncrociata
        '
        Me.btnFabbricatiSoggettiGALLAREXRicercaIncrociata.Image = My.Resources.Resources.gallarex
        Me.btnFabbricatiSoggettiGALLAREXRicercaIncrociata.Name = "btnFabbricatiSoggettiGALLAREXRicercaIncrociata"
        Me.btnFabbricatiSoggettiGALLAREXRicercaIncrociata.Size = New System.Drawing.Size(366, 24)
        Me.btnFabbricatiSoggettiGALLAREXRicercaIncrociata.Text = "Apri ricerca codice fiscale in GE.DA.T"
        '
        'btnFabbricatiSoggettiGALLAREXCruscottoAccertamento
        '
        Me.btnFabbricatiSoggettiGALLAREXCruscottoAccertamento.Image = My.Resources.Resources.gallarex
        Me.btnFabbricatiSoggettiGALLAREXCruscottoAccertamento.Name = "btnFabbricatiSoggettiGALLAREXCruscottoAccertamento"
        Me.btnFabbricatiSoggettiGALLAREXCruscottoAccertamento.Size = New System.Drawing.Size(366, 24)
        Me.btnFabbricatiSoggettiGALLAREXCruscottoAccertamento.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(9, 1)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(140, 16)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "ELENCO SOGGETTI"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.btnFabbricatoVisualizzaNote)
        Me.GroupBox6.Controls.Add(Me.grdFabbricatoNote)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.lblFabbricatoNoteNumero)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 279)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(874, 165)
        Me.GroupBox6.TabIndex = 8
        Me.GroupBox6.TabStop = False
        '
        'btnFabbricatoVisualizzaNote
        '
        Me.btnFabbricatoVisualizzaNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFabbricatoVisualizzaNote.Location = New System.Drawing.Point(612, 139)
        Me.btnFabbricatoVisualizzaNote.Name = "btnFabbricatoVisualizzaNote"
        Me.btnFabbricatoVisualizzaNote.Size = New System.Drawing.Size(262, 22)
        Me.btnFabbricatoVisualizzaNote.TabIndex = 34
        Me.btnFabbricatoVisualizzaNote.Text = "VISUALIZZA"
        Me.btnFabbricatoVisualizzaNote.UseVisualStyleBackColor = True
        '
        'grdFabbricatoNote
        '
        Me.grdFabbricatoNote.AllowUserToAddRows = False
        Me.grdFabbricatoNote.AllowUserToDeleteRows = False
        Me.grdFabbricatoNote.AllowUserToResizeRows = False
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.White
        Me.grdFabbricatoNote.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle60
        Me.grdFabbricatoNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFabbricatoNote.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFabbricatoNote.Location = New System.Drawing.Point(6, 19)
        Me.grdFabbricatoNote.MultiSelect = False
        Me.grdFabbricatoNote.Name = "grdFabbricatoNote"
        Me.grdFabbricatoNote.ReadOnly = True
        Me.grdFabbricatoNote.RowHeadersVisible = False
        Me.grdFabbricatoNote.RowTemplate.Height = 20
        Me.grdFabbricatoNote.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFabbricatoNote.Size = New System.Drawing.Size(862, 120)
        Me.grdFabbricatoNote.TabIndex = 33
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(9, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(46, 16)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "NOTE"
        '
        'lblFabbricatoNoteNumero
        '
        Me.lblFabbricatoNoteNumero.AutoSize = True
        Me.lblFabbricatoNoteNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFabbricatoNoteNumero.Location = New System.Drawing.Point(84, 6)
        Me.lblFabbricatoNoteNumero.Name = "lblFabbricatoNoteNumero"
        Me.lblFabbricatoNoteNumero.Size = New System.Drawing.Size(144, 13)
        Me.lblFabbricatoNoteNumero.TabIndex = 37
        Me.lblFabbricatoNoteNumero.Text = "Selezionare il fabbricato"
        '
        'Terreno
        '
        Me.Terreno.Controls.Add(Me.Panel2)
        Me.Terreno.Controls.Add(Me.GroupBox1)
        Me.Terreno.Controls.Add(Me.GroupBox4)
        Me.Terreno.Location = New System.Drawing.Point(4, 22)
        Me.Terreno.Name = "Terreno"
        Me.Terreno.Padding = New System.Windows.Forms.Padding(3)
        Me.Terreno.Size = New System.Drawing.Size(886, 600)
        Me.Terreno.TabIndex = 1
        Me.Terreno.Text = "Terreno                                  "
        Me.Terreno.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtTerrenoFiltroSezione)
        Me.Panel2.Controls.Add(Me.chkTerrenoFiltroNoteMultiple)
        Me.Panel2.Controls.Add(Me.cmbFiltroTerrenoPeriodoFlusso)
        Me.Panel2.Controls.Add(Me.Label59)
        Me.Panel2.Controls.Add(Me.btnSvuotaFiltriTerreno)
        Me.Panel2.Controls.Add(Me.btnEsportaCSVTerreni)
        Me.Panel2.Controls.Add(Me.txtTerrenoCodiceFlusso)
        Me.Panel2.Controls.Add(Me.Label53)
        Me.Panel2.Controls.Add(Me.btnStampaTerreno)
        Me.Panel2.Controls.Add(Me.txtTerrenoAnnoFlusso)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.lblTerrenoNumero)
        Me.Panel2.Controls.Add(Me.btnTerrenoVisualizza)
        Me.Panel2.Controls.Add(Me.grdTerreni)
        Me.Panel2.Controls.Add(Me.cmbTerrenoFiltroQualita)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.cmbTerrenoFiltroTipologia)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.btnCercaTerreno)
        Me.Panel2.Controls.Add(Me.txtTerrenoFiltroSubalterno)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtTerrenoFiltroNumero)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.txtTerrenoFiltroFoglio)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Location = New System.Drawing.Point(7, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(872, 269)
        Me.Panel2.TabIndex = 7
        '
        'txtTerrenoFiltroSezione
        '
        Me.txtTerrenoFiltroSezione.Location = New System.Drawing.Point(11, 32)
        Me.txtTerrenoFiltroSezione.MaxLength = 16
        Me.txtTerrenoFiltroSezione.Name = "txtTerrenoFiltroSezione"
        Me.txtTerrenoFiltroSezione.Size = New System.Drawing.Size(70, 20)
        Me.txtTerrenoFiltroSezione.TabIndex = 48
        '
        'chkTerrenoFiltroNoteMultiple
        '
        Me.chkTerrenoFiltroNoteMultiple.AutoSize = True
        Me.chkTerrenoFiltroNoteMultiple.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTerrenoFiltroNoteMultiple.Location = New System.Drawing.Point(289, 70)
        Me.chkTerrenoFiltroNoteMultiple.Name = "chkTerrenoFiltroNoteMultiple"
        Me.chkTerrenoFiltroNoteMultiple.Size = New System.Drawing.Size(139, 17)
        Me.chkTerrenoFiltroNoteMultiple.TabIndex = 47
        Me.chkTerrenoFiltroNoteMultiple.Text = "Presenti su più note"
        Me.chkTerrenoFiltroNoteMultiple.UseVisualStyleBackColor = True
        '
        'cmbFiltroTerrenoPeriodoFlusso
        '
        Me.cmbFiltroTerrenoPeriodoFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTerrenoPeriodoFlusso.FormattingEnabled = True
        Me.cmbFiltroTerrenoPeriodoFlusso.Location = New System.Drawing.Point(194, 64)
        Me.cmbFiltroTerrenoPeriodoFlusso.Name = "cmbFiltroTerrenoPeriodoFlusso"
        Me.cmbFiltroTerrenoPeriodoFlusso.Size = New System.Drawing.Size(84, 21)
        Me.cmbFiltroTerrenoPeriodoFlusso.TabIndex = 45
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(191, 52)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(87, 13)
        Me.Label59.TabIndex = 46
        Me.Label59.Text = "Periodo flusso"
        '
        'btnSvuotaFiltriTerreno
        '
        Me.btnSvuotaFiltriTerreno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltriTerreno.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltriTerreno.Location = New System.Drawing.Point(828, 18)
        Me.btnSvuotaFiltriTerreno.Name = "btnSvuotaFiltriTerreno"
        Me.btnSvuotaFiltriTerreno.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltriTerreno.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltriTerreno, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltriTerreno.UseVisualStyleBackColor = True
        '
        'btnEsportaCSVTerreni
        '
        Me.btnEsportaCSVTerreni.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEsportaCSVTerreni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSVTerreni.ForeColor = System.Drawing.Color.Green
        Me.btnEsportaCSVTerreni.Location = New System.Drawing.Point(8, 244)
        Me.btnEsportaCSVTerreni.Name = "btnEsportaCSVTerreni"
        Me.btnEsportaCSVTerreni.Size = New System.Drawing.Size(187, 22)
        Me.btnEsportaCSVTerreni.TabIndex = 28
        Me.btnEsportaCSVTerreni.Text = "ESPORTA CSV"
        Me.btnEsportaCSVTerreni.UseVisualStyleBackColor = True
        '
        'txtTerrenoCodiceFlusso
        '
        Me.txtTerrenoCodiceFlusso.Location = New System.Drawing.Point(100, 64)
        Me.txtTerrenoCodiceFlusso.Mask = "9999"
        Me.txtTerrenoCodiceFlusso.Name = "txtTerrenoCodiceFlusso"
        Me.txtTerrenoCodiceFlusso.Size = New System.Drawing.Size(64, 20)
        Me.txtTerrenoCodiceFlusso.TabIndex = 42
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(98, 52)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(66, 13)
        Me.Label53.TabIndex = 41
        Me.Label53.Text = "Cod.flusso"
        '
        'btnStampaTerreno
        '
        Me.btnStampaTerreno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaTerreno.Image = My.Resources.Resources.Print_32
        Me.btnStampaTerreno.Location = New System.Drawing.Point(819, 69)
        Me.btnStampaTerreno.Name = "btnStampaTerreno"
        Me.btnStampaTerreno.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaTerreno.TabIndex = 40
        Me.btnStampaTerreno.UseVisualStyleBackColor = True
        '
        'txtTerrenoAnnoFlusso
        '
        Me.txtTerrenoAnnoFlusso.Location = New System.Drawing.Point(10, 64)
        Me.txtTerrenoAnnoFlusso.Mask = "9999"
        Me.txtTerrenoAnnoFlusso.Name = "txtTerrenoAnnoFlusso"
        Me.txtTerrenoAnnoFlusso.Size = New System.Drawing.Size(68, 20)
        Me.txtTerrenoAnnoFlusso.TabIndex = 39
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(8, 52)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(73, 13)
        Me.Label39.TabIndex = 38
        Me.Label39.Text = "Anno flusso"
        '
        'lblTerrenoNumero
        '
        Me.lblTerrenoNumero.AutoSize = True
        Me.lblTerrenoNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerrenoNumero.Location = New System.Drawing.Point(85, 86)
        Me.lblTerrenoNumero.Name = "lblTerrenoNumero"
        Me.lblTerrenoNumero.Size = New System.Drawing.Size(120, 13)
        Me.lblTerrenoNumero.TabIndex = 37
        Me.lblTerrenoNumero.Text = "0 terreni visualizzati"
        '
        'btnTerrenoVisualizza
        '
        Me.btnTerrenoVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTerrenoVisualizza.Location = New System.Drawing.Point(602, 244)
        Me.btnTerrenoVisualizza.Name = "btnTerrenoVisualizza"
        Me.btnTerrenoVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnTerrenoVisualizza.TabIndex = 34
        Me.btnTerrenoVisualizza.Text = "VISUALIZZA"
        Me.btnTerrenoVisualizza.UseVisualStyleBackColor = True
        '
        'grdTerreni
        '
        Me.grdTerreni.AllowUserToAddRows = False
        Me.grdTerreni.AllowUserToDeleteRows = False
        Me.grdTerreni.AllowUserToResizeRows = False
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdTerreni.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle54
        Me.grdTerreni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTerreni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTerreni.Location = New System.Drawing.Point(8, 101)
        Me.grdTerreni.MultiSelect = False
        Me.grdTerreni.Name = "grdTerreni"
        Me.grdTerreni.ReadOnly = True
        Me.grdTerreni.RowHeadersVisible = False
        Me.grdTerreni.RowTemplate.Height = 20
        Me.grdTerreni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTerreni.Size = New System.Drawing.Size(855, 143)
        Me.grdTerreni.TabIndex = 30
        '
        'cmbTerrenoFiltroQualita
        '
        Me.cmbTerrenoFiltroQualita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerrenoFiltroQualita.FormattingEnabled = True
        Me.cmbTerrenoFiltroQualita.Location = New System.Drawing.Point(529, 31)
        Me.cmbTerrenoFiltroQualita.Name = "cmbTerrenoFiltroQualita"
        Me.cmbTerrenoFiltroQualita.Size = New System.Drawing.Size(121, 21)
        Me.cmbTerrenoFiltroQualita.TabIndex = 28
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(526, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 13)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "Qualità"
        '
        'cmbTerrenoFiltroTipologia
        '
        Me.cmbTerrenoFiltroTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerrenoFiltroTipologia.FormattingEnabled = True
        Me.cmbTerrenoFiltroTipologia.Location = New System.Drawing.Point(384, 31)
        Me.cmbTerrenoFiltroTipologia.Name = "cmbTerrenoFiltroTipologia"
        Me.cmbTerrenoFiltroTipologia.Size = New System.Drawing.Size(121, 21)
        Me.cmbTerrenoFiltroTipologia.TabIndex = 26
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(380, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Tipologia"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.PaleGreen
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(8, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "FILTRI"
        '
        'btnCercaTerreno
        '
        Me.btnCercaTerreno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaTerreno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaTerreno.Location = New System.Drawing.Point(730, 18)
        Me.btnCercaTerreno.Name = "btnCercaTerreno"
        Me.btnCercaTerreno.Size = New System.Drawing.Size(99, 34)
        Me.btnCercaTerreno.TabIndex = 22
        Me.btnCercaTerreno.Text = "CERCA"
        Me.btnCercaTerreno.UseVisualStyleBackColor = True
        '
        'txtTerrenoFiltroSubalterno
        '
        Me.txtTerrenoFiltroSubalterno.Location = New System.Drawing.Point(289, 31)
        Me.txtTerrenoFiltroSubalterno.MaxLength = 16
        Me.txtTerrenoFiltroSubalterno.Name = "txtTerrenoFiltroSubalterno"
        Me.txtTerrenoFiltroSubalterno.Size = New System.Drawing.Size(74, 20)
        Me.txtTerrenoFiltroSubalterno.TabIndex = 17
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(286, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 13)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "Subalterno"
        '
        'txtTerrenoFiltroNumero
        '
        Me.txtTerrenoFiltroNumero.Location = New System.Drawing.Point(195, 31)
        Me.txtTerrenoFiltroNumero.MaxLength = 16
        Me.txtTerrenoFiltroNumero.Name = "txtTerrenoFiltroNumero"
        Me.txtTerrenoFiltroNumero.Size = New System.Drawing.Size(74, 20)
        Me.txtTerrenoFiltroNumero.TabIndex = 15
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(191, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Numero"
        '
        'txtTerrenoFiltroFoglio
        '
        Me.txtTerrenoFiltroFoglio.Location = New System.Drawing.Point(100, 31)
        Me.txtTerrenoFiltroFoglio.MaxLength = 16
        Me.txtTerrenoFiltroFoglio.Name = "txtTerrenoFiltroFoglio"
        Me.txtTerrenoFiltroFoglio.Size = New System.Drawing.Size(74, 20)
        Me.txtTerrenoFiltroFoglio.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(96, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Foglio"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.PaleGreen
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(5, 87)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "RISULTATI"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Sezione"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblTerrenoIntestatariNumero)
        Me.GroupBox1.Controls.Add(Me.btnTerrenoVisualizzaIntestatari)
        Me.GroupBox1.Controls.Add(Me.grdTerrenoIntestatari)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 442)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(873, 147)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'lblTerrenoIntestatariNumero
        '
        Me.lblTerrenoIntestatariNumero.AutoSize = True
        Me.lblTerrenoIntestatariNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerrenoIntestatariNumero.Location = New System.Drawing.Point(172, 3)
        Me.lblTerrenoIntestatariNumero.Name = "lblTerrenoIntestatariNumero"
        Me.lblTerrenoIntestatariNumero.Size = New System.Drawing.Size(127, 13)
        Me.lblTerrenoIntestatariNumero.TabIndex = 39
        Me.lblTerrenoIntestatariNumero.Text = "Selezionare il terreno"
        '
        'btnTerrenoVisualizzaIntestatari
        '
        Me.btnTerrenoVisualizzaIntestatari.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTerrenoVisualizzaIntestatari.Location = New System.Drawing.Point(610, 125)
        Me.btnTerrenoVisualizzaIntestatari.Name = "btnTerrenoVisualizzaIntestatari"
        Me.btnTerrenoVisualizzaIntestatari.Size = New System.Drawing.Size(262, 22)
        Me.btnTerrenoVisualizzaIntestatari.TabIndex = 33
        Me.btnTerrenoVisualizzaIntestatari.Text = "VISUALIZZA"
        Me.btnTerrenoVisualizzaIntestatari.UseVisualStyleBackColor = True
        '
        'grdTerrenoIntestatari
        '
        Me.grdTerrenoIntestatari.AllowUserToAddRows = False
        Me.grdTerrenoIntestatari.AllowUserToDeleteRows = False
        Me.grdTerrenoIntestatari.AllowUserToResizeRows = False
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.White
        Me.grdTerrenoIntestatari.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle65
        Me.grdTerrenoIntestatari.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTerrenoIntestatari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTerrenoIntestatari.ContextMenuStrip = Me.ctxMenuTerreniSoggetti
        Me.grdTerrenoIntestatari.Location = New System.Drawing.Point(2, 18)
        Me.grdTerrenoIntestatari.MultiSelect = False
        Me.grdTerrenoIntestatari.Name = "grdTerrenoIntestatari"
        Me.grdTerrenoIntestatari.ReadOnly = True
        Me.grdTerrenoIntestatari.RowHeadersVisible = False
        Me.grdTerrenoIntestatari.RowTemplate.Height = 20
        Me.grdTerrenoIntestatari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTerrenoIntestatari.Size = New System.Drawing.Size(869, 107)
        Me.grdTerrenoIntestatari.TabIndex = 32
        '
        'ctxMenuTerreniSoggetti
        '
        Me.ctxMenuTerreniSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnTerreniSoggettiGALLAREXRicercaIncrociata, Me.btnTerreniSoggettiGALLAREXCruscottoAccertamento})
        Me.ctxMenuTerreniSoggetti.Name = "ContextMenuStrip1"
        Me.ctxMenuTerreniSoggetti.Size = New System.Drawing.Size(367, 52)
        '
        'btnTerreniSoggettiGALLAREXRicercaIncrociata
        '
        Me.btnTerreniSoggettiGALLAREXRicercaIncrociata.Image = My.Resources.Resources.gallarex
        Me.btnTerreniSoggettiGALLAREXRicercaIncrociata.Name = "btnTerreniSoggettiGALLAREXRicercaIncrociata"
        Me.btnTerreniSoggettiGALLAREXRicercaIncrociata.Size = New System.Drawing.Size(366, 24)
        Me.btnTerreniSoggettiGALLAREXRicercaIncrociata.Text = "Apri ricerca codice fiscale in GE.DA.T"
        '
        'btnTerreniSoggettiGALLAREXCruscottoAccertamento
        '
        Me.btnTerreniSoggettiGALLAREXCruscottoAccertamento.Image = My.Resources.Resources.gallarex
        Me.btnTerreniSoggettiGALLAREXCruscottoAccertamento.Name = "btnTerreniSoggettiGALLAREXCruscottoAccertamento"
        Me.btnTerreniSoggettiGALLAREXCruscottoAccertamento.Size = New System.Drawing.Size(366, 24)
        Me.btnTerreniSoggettiGALLAREXCruscottoAccertamento.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(9, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(140, 16)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "ELENCO SOGGETTI"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnTerrenoVisualizzaNote)
        Me.GroupBox4.Controls.Add(Me.grdTerrenoNote)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.lblTerrenoNoteNumero)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 275)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(873, 165)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        '
        'btnTerrenoVisualizzaNote
        '
        Me.btnTerrenoVisualizzaNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTerrenoVisualizzaNote.Location = New System.Drawing.Point(610, 139)
        Me.btnTerrenoVisualizzaNote.Name = "btnTerrenoVisualizzaNote"
        Me.btnTerrenoVisualizzaNote.Size = New System.Drawing.Size(262, 22)
        Me.btnTerrenoVisualizzaNote.TabIndex = 32
        Me.btnTerrenoVisualizzaNote.Text = "VISUALIZZA"
        Me.btnTerrenoVisualizzaNote.UseVisualStyleBackColor = True
        '
        'grdTerrenoNote
        '
        Me.grdTerrenoNote.AllowUserToAddRows = False
        Me.grdTerrenoNote.AllowUserToDeleteRows = False
        Me.grdTerrenoNote.AllowUserToResizeRows = False
        DataGridViewCellStyle56.BackColor = System.Drawing.Color.White
        Me.grdTerrenoNote.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle56
        Me.grdTerrenoNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTerrenoNote.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTerrenoNote.Location = New System.Drawing.Point(2, 19)
        Me.grdTerrenoNote.MultiSelect = False
        Me.grdTerrenoNote.Name = "grdTerrenoNote"
        Me.grdTerrenoNote.ReadOnly = True
        Me.grdTerrenoNote.RowHeadersVisible = False
        Me.grdTerrenoNote.RowTemplate.Height = 20
        Me.grdTerrenoNote.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTerrenoNote.Size = New System.Drawing.Size(869, 120)
        Me.grdTerrenoNote.TabIndex = 31
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(9, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(46, 16)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "NOTE"
        '
        'lblTerrenoNoteNumero
        '
        Me.lblTerrenoNoteNumero.AutoSize = True
        Me.lblTerrenoNoteNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerrenoNoteNumero.Location = New System.Drawing.Point(88, 6)
        Me.lblTerrenoNoteNumero.Name = "lblTerrenoNoteNumero"
        Me.lblTerrenoNoteNumero.Size = New System.Drawing.Size(127, 13)
        Me.lblTerrenoNoteNumero.TabIndex = 38
        Me.lblTerrenoNoteNumero.Text = "Selezionare il terreno"
        '
        'Rogante
        '
        Me.Rogante.Controls.Add(Me.Panel4)
        Me.Rogante.Controls.Add(Me.GroupBox8)
        Me.Rogante.Location = New System.Drawing.Point(4, 22)
        Me.Rogante.Name = "Rogante"
        Me.Rogante.Size = New System.Drawing.Size(886, 600)
        Me.Rogante.TabIndex = 3
        Me.Rogante.Text = "Ricerca Rogante                    "
        Me.Rogante.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.cmbFiltroRogantePeriodoFlusso)
        Me.Panel4.Controls.Add(Me.Label60)
        Me.Panel4.Controls.Add(Me.btnSvuotaFiltriRogante)
        Me.Panel4.Controls.Add(Me.txtRoganteCodiceFlusso)
        Me.Panel4.Controls.Add(Me.Label54)
        Me.Panel4.Controls.Add(Me.btnStampaRogante)
        Me.Panel4.Controls.Add(Me.txtRoganteAnnoFlusso)
        Me.Panel4.Controls.Add(Me.Label41)
        Me.Panel4.Controls.Add(Me.lblRogantiNumero)
        Me.Panel4.Controls.Add(Me.grdNotaio)
        Me.Panel4.Controls.Add(Me.txtNotaioFiltroSede)
        Me.Panel4.Controls.Add(Me.Label33)
        Me.Panel4.Controls.Add(Me.txtNotaioFiltroDenominazione)
        Me.Panel4.Controls.Add(Me.Label34)
        Me.Panel4.Controls.Add(Me.txtNotaioFiltroCodiceFiscale)
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.Label36)
        Me.Panel4.Controls.Add(Me.btnCercaRogante)
        Me.Panel4.Controls.Add(Me.Label40)
        Me.Panel4.Location = New System.Drawing.Point(8, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(871, 269)
        Me.Panel4.TabIndex = 13
        '
        'cmbFiltroRogantePeriodoFlusso
        '
        Me.cmbFiltroRogantePeriodoFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroRogantePeriodoFlusso.FormattingEnabled = True
        Me.cmbFiltroRogantePeriodoFlusso.Location = New System.Drawing.Point(602, 28)
        Me.cmbFiltroRogantePeriodoFlusso.Name = "cmbFiltroRogantePeriodoFlusso"
        Me.cmbFiltroRogantePeriodoFlusso.Size = New System.Drawing.Size(84, 21)
        Me.cmbFiltroRogantePeriodoFlusso.TabIndex = 47
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(599, 16)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(87, 13)
        Me.Label60.TabIndex = 48
        Me.Label60.Text = "Periodo flusso"
        '
        'btnSvuotaFiltriRogante
        '
        Me.btnSvuotaFiltriRogante.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltriRogante.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltriRogante.Location = New System.Drawing.Point(827, 15)
        Me.btnSvuotaFiltriRogante.Name = "btnSvuotaFiltriRogante"
        Me.btnSvuotaFiltriRogante.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltriRogante.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltriRogante, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltriRogante.UseVisualStyleBackColor = True
        '
        'txtRoganteCodiceFlusso
        '
        Me.txtRoganteCodiceFlusso.Location = New System.Drawing.Point(531, 29)
        Me.txtRoganteCodiceFlusso.Mask = "9999"
        Me.txtRoganteCodiceFlusso.Name = "txtRoganteCodiceFlusso"
        Me.txtRoganteCodiceFlusso.Size = New System.Drawing.Size(64, 20)
        Me.txtRoganteCodiceFlusso.TabIndex = 44
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(529, 17)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(66, 13)
        Me.Label54.TabIndex = 43
        Me.Label54.Text = "Cod.flusso"
        '
        'btnStampaRogante
        '
        Me.btnStampaRogante.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaRogante.Image = My.Resources.Resources.Print_32
        Me.btnStampaRogante.Location = New System.Drawing.Point(817, 55)
        Me.btnStampaRogante.Name = "btnStampaRogante"
        Me.btnStampaRogante.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaRogante.TabIndex = 42
        Me.btnStampaRogante.UseVisualStyleBackColor = True
        '
        'txtRoganteAnnoFlusso
        '
        Me.txtRoganteAnnoFlusso.Location = New System.Drawing.Point(454, 29)
        Me.txtRoganteAnnoFlusso.Mask = "9999"
        Me.txtRoganteAnnoFlusso.Name = "txtRoganteAnnoFlusso"
        Me.txtRoganteAnnoFlusso.Size = New System.Drawing.Size(68, 20)
        Me.txtRoganteAnnoFlusso.TabIndex = 41
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(452, 17)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(73, 13)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = "Anno flusso"
        '
        'lblRogantiNumero
        '
        Me.lblRogantiNumero.AutoSize = True
        Me.lblRogantiNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRogantiNumero.Location = New System.Drawing.Point(101, 72)
        Me.lblRogantiNumero.Name = "lblRogantiNumero"
        Me.lblRogantiNumero.Size = New System.Drawing.Size(123, 13)
        Me.lblRogantiNumero.TabIndex = 37
        Me.lblRogantiNumero.Text = "0 roganti visualizzati"
        '
        'grdNotaio
        '
        Me.grdNotaio.AllowUserToAddRows = False
        Me.grdNotaio.AllowUserToDeleteRows = False
        Me.grdNotaio.AllowUserToResizeRows = False
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdNotaio.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle57
        Me.grdNotaio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdNotaio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdNotaio.Location = New System.Drawing.Point(8, 88)
        Me.grdNotaio.MultiSelect = False
        Me.grdNotaio.Name = "grdNotaio"
        Me.grdNotaio.ReadOnly = True
        Me.grdNotaio.RowHeadersVisible = False
        Me.grdNotaio.RowTemplate.Height = 20
        Me.grdNotaio.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNotaio.Size = New System.Drawing.Size(854, 176)
        Me.grdNotaio.TabIndex = 31
        '
        'txtNotaioFiltroSede
        '
        Me.txtNotaioFiltroSede.Location = New System.Drawing.Point(305, 29)
        Me.txtNotaioFiltroSede.MaxLength = 16
        Me.txtNotaioFiltroSede.Name = "txtNotaioFiltroSede"
        Me.txtNotaioFiltroSede.Size = New System.Drawing.Size(141, 20)
        Me.txtNotaioFiltroSede.TabIndex = 29
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(303, 15)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 13)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "Sede"
        '
        'txtNotaioFiltroDenominazione
        '
        Me.txtNotaioFiltroDenominazione.Location = New System.Drawing.Point(144, 29)
        Me.txtNotaioFiltroDenominazione.MaxLength = 16
        Me.txtNotaioFiltroDenominazione.Name = "txtNotaioFiltroDenominazione"
        Me.txtNotaioFiltroDenominazione.Size = New System.Drawing.Size(152, 20)
        Me.txtNotaioFiltroDenominazione.TabIndex = 27
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(141, 15)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(93, 13)
        Me.Label34.TabIndex = 26
        Me.Label34.Text = "Denominazione"
        '
        'txtNotaioFiltroCodiceFiscale
        '
        Me.txtNotaioFiltroCodiceFiscale.Location = New System.Drawing.Point(9, 29)
        Me.txtNotaioFiltroCodiceFiscale.MaxLength = 16
        Me.txtNotaioFiltroCodiceFiscale.Name = "txtNotaioFiltroCodiceFiscale"
        Me.txtNotaioFiltroCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtNotaioFiltroCodiceFiscale.TabIndex = 25
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(90, 13)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "Codice Fiscale"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.PaleGreen
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Red
        Me.Label36.Location = New System.Drawing.Point(6, 3)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(46, 13)
        Me.Label36.TabIndex = 23
        Me.Label36.Text = "FILTRI"
        '
        'btnCercaRogante
        '
        Me.btnCercaRogante.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaRogante.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaRogante.Location = New System.Drawing.Point(729, 15)
        Me.btnCercaRogante.Name = "btnCercaRogante"
        Me.btnCercaRogante.Size = New System.Drawing.Size(99, 34)
        Me.btnCercaRogante.TabIndex = 22
        Me.btnCercaRogante.Text = "CERCA"
        Me.btnCercaRogante.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.PaleGreen
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Red
        Me.Label40.Location = New System.Drawing.Point(6, 72)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(72, 13)
        Me.Label40.TabIndex = 1
        Me.Label40.Text = "RISULTATI"
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.lblRoganteNoteNumero)
        Me.GroupBox8.Controls.Add(Me.btnRoganteVisualizzaNote)
        Me.GroupBox8.Controls.Add(Me.grdNotaioNote)
        Me.GroupBox8.Controls.Add(Me.Label43)
        Me.GroupBox8.Location = New System.Drawing.Point(4, 281)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(878, 316)
        Me.GroupBox8.TabIndex = 11
        Me.GroupBox8.TabStop = False
        '
        'lblRoganteNoteNumero
        '
        Me.lblRoganteNoteNumero.AutoSize = True
        Me.lblRoganteNoteNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoganteNoteNumero.Location = New System.Drawing.Point(105, 7)
        Me.lblRoganteNoteNumero.Name = "lblRoganteNoteNumero"
        Me.lblRoganteNoteNumero.Size = New System.Drawing.Size(130, 13)
        Me.lblRoganteNoteNumero.TabIndex = 38
        Me.lblRoganteNoteNumero.Text = "Selezionare il rogante"
        '
        'btnRoganteVisualizzaNote
        '
        Me.btnRoganteVisualizzaNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRoganteVisualizzaNote.Location = New System.Drawing.Point(613, 288)
        Me.btnRoganteVisualizzaNote.Name = "btnRoganteVisualizzaNote"
        Me.btnRoganteVisualizzaNote.Size = New System.Drawing.Size(262, 22)
        Me.btnRoganteVisualizzaNote.TabIndex = 35
        Me.btnRoganteVisualizzaNote.Text = "VISUALIZZA"
        Me.btnRoganteVisualizzaNote.UseVisualStyleBackColor = True
        '
        'grdNotaioNote
        '
        Me.grdNotaioNote.AllowUserToAddRows = False
        Me.grdNotaioNote.AllowUserToDeleteRows = False
        Me.grdNotaioNote.AllowUserToResizeRows = False
        DataGridViewCellStyle58.BackColor = System.Drawing.Color.White
        Me.grdNotaioNote.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle58
        Me.grdNotaioNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdNotaioNote.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdNotaioNote.Location = New System.Drawing.Point(3, 20)
        Me.grdNotaioNote.MultiSelect = False
        Me.grdNotaioNote.Name = "grdNotaioNote"
        Me.grdNotaioNote.ReadOnly = True
        Me.grdNotaioNote.RowHeadersVisible = False
        Me.grdNotaioNote.RowTemplate.Height = 20
        Me.grdNotaioNote.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNotaioNote.Size = New System.Drawing.Size(871, 268)
        Me.grdNotaioNote.TabIndex = 34
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(9, -1)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(46, 16)
        Me.Label43.TabIndex = 2
        Me.Label43.Text = "NOTE"
        '
        'RicercaNota
        '
        Me.RicercaNota.Controls.Add(Me.GroupBox7)
        Me.RicercaNota.Controls.Add(Me.GroupBox9)
        Me.RicercaNota.Controls.Add(Me.Panel5)
        Me.RicercaNota.Location = New System.Drawing.Point(4, 22)
        Me.RicercaNota.Name = "RicercaNota"
        Me.RicercaNota.Size = New System.Drawing.Size(886, 600)
        Me.RicercaNota.TabIndex = 4
        Me.RicercaNota.Text = "Ricerca Nota                    "
        Me.RicercaNota.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.lblNoteNumeroImmobili)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.btnNoteImmobileVisualizza)
        Me.GroupBox7.Controls.Add(Me.grdNoteImmobili)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 433)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(875, 165)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        '
        'lblNoteNumeroImmobili
        '
        Me.lblNoteNumeroImmobili.AutoSize = True
        Me.lblNoteNumeroImmobili.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoteNumeroImmobili.Location = New System.Drawing.Point(146, 8)
        Me.lblNoteNumeroImmobili.Name = "lblNoteNumeroImmobili"
        Me.lblNoteNumeroImmobili.Size = New System.Drawing.Size(116, 13)
        Me.lblNoteNumeroImmobili.TabIndex = 38
        Me.lblNoteNumeroImmobili.Text = "Selezionare la nota"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.White
        Me.Label47.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(0, 1)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(136, 16)
        Me.Label47.TabIndex = 6
        Me.Label47.Text = "ELENCO IMMOBILI"
        '
        'btnNoteImmobileVisualizza
        '
        Me.btnNoteImmobileVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNoteImmobileVisualizza.Location = New System.Drawing.Point(610, 138)
        Me.btnNoteImmobileVisualizza.Name = "btnNoteImmobileVisualizza"
        Me.btnNoteImmobileVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnNoteImmobileVisualizza.TabIndex = 35
        Me.btnNoteImmobileVisualizza.Text = "VISUALIZZA"
        Me.btnNoteImmobileVisualizza.UseVisualStyleBackColor = True
        '
        'grdNoteImmobili
        '
        Me.grdNoteImmobili.AllowUserToAddRows = False
        Me.grdNoteImmobili.AllowUserToDeleteRows = False
        Me.grdNoteImmobili.AllowUserToResizeRows = False
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.LightBlue
        Me.grdNoteImmobili.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle53
        Me.grdNoteImmobili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdNoteImmobili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdNoteImmobili.Location = New System.Drawing.Point(3, 22)
        Me.grdNoteImmobili.Name = "grdNoteImmobili"
        Me.grdNoteImmobili.ReadOnly = True
        Me.grdNoteImmobili.RowHeadersVisible = False
        Me.grdNoteImmobili.RowTemplate.Height = 20
        Me.grdNoteImmobili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNoteImmobili.Size = New System.Drawing.Size(868, 116)
        Me.grdNoteImmobili.TabIndex = 2
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.lblNoteNumeroSoggetti)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.btnNoteSoggettoVisualizza)
        Me.GroupBox9.Controls.Add(Me.grdNoteSoggetti)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 262)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(875, 168)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        '
        'lblNoteNumeroSoggetti
        '
        Me.lblNoteNumeroSoggetti.AutoSize = True
        Me.lblNoteNumeroSoggetti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoteNumeroSoggetti.Location = New System.Drawing.Point(146, 6)
        Me.lblNoteNumeroSoggetti.Name = "lblNoteNumeroSoggetti"
        Me.lblNoteNumeroSoggetti.Size = New System.Drawing.Size(116, 13)
        Me.lblNoteNumeroSoggetti.TabIndex = 37
        Me.lblNoteNumeroSoggetti.Text = "Selezionare la nota"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(140, 16)
        Me.Label46.TabIndex = 36
        Me.Label46.Text = "ELENCO SOGGETTI"
        '
        'btnNoteSoggettoVisualizza
        '
        Me.btnNoteSoggettoVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNoteSoggettoVisualizza.Location = New System.Drawing.Point(610, 145)
        Me.btnNoteSoggettoVisualizza.Name = "btnNoteSoggettoVisualizza"
        Me.btnNoteSoggettoVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnNoteSoggettoVisualizza.TabIndex = 35
        Me.btnNoteSoggettoVisualizza.Text = "VISUALIZZA"
        Me.btnNoteSoggettoVisualizza.UseVisualStyleBackColor = True
        '
        'grdNoteSoggetti
        '
        Me.grdNoteSoggetti.AllowUserToAddRows = False
        Me.grdNoteSoggetti.AllowUserToDeleteRows = False
        Me.grdNoteSoggetti.AllowUserToResizeRows = False
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.LightBlue
        Me.grdNoteSoggetti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle55
        Me.grdNoteSoggetti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdNoteSoggetti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdNoteSoggetti.ContextMenuStrip = Me.ctxMenuNotaSoggetti
        Me.grdNoteSoggetti.Location = New System.Drawing.Point(3, 19)
        Me.grdNoteSoggetti.Name = "grdNoteSoggetti"
        Me.grdNoteSoggetti.ReadOnly = True
        Me.grdNoteSoggetti.RowHeadersVisible = False
        Me.grdNoteSoggetti.RowTemplate.Height = 20
        Me.grdNoteSoggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNoteSoggetti.Size = New System.Drawing.Size(868, 126)
        Me.grdNoteSoggetti.TabIndex = 1
        '
        'ctxMenuNotaSoggetti
        '
        Me.ctxMenuNotaSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNotaSoggettiGALLAREXRicercaIncrociata, Me.btnNotaSoggettiGALLAREXCruscottoAccertamento})
        Me.ctxMenuNotaSoggetti.Name = "ContextMenuStrip1"
        Me.ctxMenuNotaSoggetti.Size = New System.Drawing.Size(367, 74)
        '
        'btnNotaSoggettiGALLAREXRicercaIncrociata
        '
        Me.btnNotaSoggettiGALLAREXRicercaIncrociata.Image = My.Resources.Resources.gallarex
        Me.btnNotaSoggettiGALLAREXRicercaIncrociata.Name = "btnNotaSoggettiGALLAREXRicercaIncrociata"
        Me.btnNotaSoggettiGALLAREXRicercaIncrociata.Size = New System.Drawing.Size(366, 24)
        Me.btnNotaSoggettiGALLAREXRicercaIncrociata.Text = "Apri ricerca codice fiscale in GE.DA.T"
        '
        'btnNotaSoggettiGALLAREXCruscottoAccertamento
        '
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Image = My.Resources.Resources.gallarex
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Name = "btnNotaSoggettiGALLAREXCruscottoAccertamento"
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Size = New System.Drawing.Size(366, 24)
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.cmbFiltroNotaPeriodoFlusso)
        Me.Panel5.Controls.Add(Me.Label61)
        Me.Panel5.Controls.Add(Me.btnSvuotaFiltriNota)
        Me.Panel5.Controls.Add(Me.txtNotaCodiceFlusso)
        Me.Panel5.Controls.Add(Me.Label55)
        Me.Panel5.Controls.Add(Me.btnStampaNota)
        Me.Panel5.Controls.Add(Me.btnNotaVisualizza)
        Me.Panel5.Controls.Add(Me.cmbNotaEsito)
        Me.Panel5.Controls.Add(Me.txtNotaAnnoFlusso)
        Me.Panel5.Controls.Add(Me.Label50)
        Me.Panel5.Controls.Add(Me.txtNotaNumero)
        Me.Panel5.Controls.Add(Me.Label44)
        Me.Panel5.Controls.Add(Me.txtNotaDataAtto)
        Me.Panel5.Controls.Add(Me.Label48)
        Me.Panel5.Controls.Add(Me.txtNotaNomeRogante)
        Me.Panel5.Controls.Add(Me.Label49)
        Me.Panel5.Controls.Add(Me.Label56)
        Me.Panel5.Controls.Add(Me.lblNoteNumero)
        Me.Panel5.Controls.Add(Me.Label37)
        Me.Panel5.Controls.Add(Me.btnCercaNote)
        Me.Panel5.Controls.Add(Me.Label45)
        Me.Panel5.Controls.Add(Me.grdNote)
        Me.Panel5.Location = New System.Drawing.Point(9, 8)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(872, 246)
        Me.Panel5.TabIndex = 5
        '
        'cmbFiltroNotaPeriodoFlusso
        '
        Me.cmbFiltroNotaPeriodoFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroNotaPeriodoFlusso.FormattingEnabled = True
        Me.cmbFiltroNotaPeriodoFlusso.Location = New System.Drawing.Point(627, 28)
        Me.cmbFiltroNotaPeriodoFlusso.Name = "cmbFiltroNotaPeriodoFlusso"
        Me.cmbFiltroNotaPeriodoFlusso.Size = New System.Drawing.Size(84, 21)
        Me.cmbFiltroNotaPeriodoFlusso.TabIndex = 49
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(624, 16)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(87, 13)
        Me.Label61.TabIndex = 50
        Me.Label61.Text = "Periodo flusso"
        '
        'btnSvuotaFiltriNota
        '
        Me.btnSvuotaFiltriNota.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltriNota.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltriNota.Location = New System.Drawing.Point(828, 15)
        Me.btnSvuotaFiltriNota.Name = "btnSvuotaFiltriNota"
        Me.btnSvuotaFiltriNota.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltriNota.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltriNota, "Svuota i filtri di ricerca")
        Me.btnSvuotaFiltriNota.UseVisualStyleBackColor = True
        '
        'txtNotaCodiceFlusso
        '
        Me.txtNotaCodiceFlusso.Location = New System.Drawing.Point(558, 29)
        Me.txtNotaCodiceFlusso.Mask = "9999"
        Me.txtNotaCodiceFlusso.Name = "txtNotaCodiceFlusso"
        Me.txtNotaCodiceFlusso.Size = New System.Drawing.Size(61, 20)
        Me.txtNotaCodiceFlusso.TabIndex = 39
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(554, 17)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(66, 13)
        Me.Label55.TabIndex = 38
        Me.Label55.Text = "Cod.flusso"
        '
        'btnStampaNota
        '
        Me.btnStampaNota.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampaNota.Image = My.Resources.Resources.Print_32
        Me.btnStampaNota.Location = New System.Drawing.Point(819, 50)
        Me.btnStampaNota.Name = "btnStampaNota"
        Me.btnStampaNota.Size = New System.Drawing.Size(45, 32)
        Me.btnStampaNota.TabIndex = 37
        Me.btnStampaNota.UseVisualStyleBackColor = True
        '
        'btnNotaVisualizza
        '
        Me.btnNotaVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotaVisualizza.Location = New System.Drawing.Point(605, 222)
        Me.btnNotaVisualizza.Name = "btnNotaVisualizza"
        Me.btnNotaVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnNotaVisualizza.TabIndex = 36
        Me.btnNotaVisualizza.Text = "VISUALIZZA"
        Me.btnNotaVisualizza.UseVisualStyleBackColor = True
        '
        'cmbNotaEsito
        '
        Me.cmbNotaEsito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNotaEsito.FormattingEnabled = True
        Me.cmbNotaEsito.Location = New System.Drawing.Point(233, 29)
        Me.cmbNotaEsito.Name = "cmbNotaEsito"
        Me.cmbNotaEsito.Size = New System.Drawing.Size(150, 21)
        Me.cmbNotaEsito.TabIndex = 35
        '
        'txtNotaAnnoFlusso
        '
        Me.txtNotaAnnoFlusso.Location = New System.Drawing.Point(510, 29)
        Me.txtNotaAnnoFlusso.Mask = "9999"
        Me.txtNotaAnnoFlusso.Name = "txtNotaAnnoFlusso"
        Me.txtNotaAnnoFlusso.Size = New System.Drawing.Size(39, 20)
        Me.txtNotaAnnoFlusso.TabIndex = 34
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(509, 17)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(36, 13)
        Me.Label50.TabIndex = 33
        Me.Label50.Text = "Anno"
        '
        'txtNotaNumero
        '
        Me.txtNotaNumero.Location = New System.Drawing.Point(8, 29)
        Me.txtNotaNumero.MaxLength = 16
        Me.txtNotaNumero.Name = "txtNotaNumero"
        Me.txtNotaNumero.Size = New System.Drawing.Size(58, 20)
        Me.txtNotaNumero.TabIndex = 26
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(390, 16)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(60, 13)
        Me.Label44.TabIndex = 32
        Me.Label44.Text = "Data atto"
        '
        'txtNotaDataAtto
        '
        Me.txtNotaDataAtto.Location = New System.Drawing.Point(386, 26)
        Me.txtNotaDataAtto.Name = "txtNotaDataAtto"
        Me.txtNotaDataAtto.ReadOnly = False
        Me.txtNotaDataAtto.Size = New System.Drawing.Size(119, 26)
        Me.txtNotaDataAtto.TabIndex = 31
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(233, 15)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(35, 13)
        Me.Label48.TabIndex = 29
        Me.Label48.Text = "Esito"
        '
        'txtNotaNomeRogante
        '
        Me.txtNotaNomeRogante.Location = New System.Drawing.Point(75, 29)
        Me.txtNotaNomeRogante.MaxLength = 16
        Me.txtNotaNomeRogante.Name = "txtNotaNomeRogante"
        Me.txtNotaNomeRogante.Size = New System.Drawing.Size(149, 20)
        Me.txtNotaNomeRogante.TabIndex = 28
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(73, 15)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(55, 13)
        Me.Label49.TabIndex = 27
        Me.Label49.Text = "Rogante"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(5, 15)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(63, 13)
        Me.Label56.TabIndex = 25
        Me.Label56.Text = "Num.Nota"
        '
        'lblNoteNumero
        '
        Me.lblNoteNumero.AutoSize = True
        Me.lblNoteNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoteNumero.Location = New System.Drawing.Point(88, 69)
        Me.lblNoteNumero.Name = "lblNoteNumero"
        Me.lblNoteNumero.Size = New System.Drawing.Size(113, 13)
        Me.lblNoteNumero.TabIndex = 24
        Me.lblNoteNumero.Text = "0 note visualizzate"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.PaleGreen
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Red
        Me.Label37.Location = New System.Drawing.Point(5, 3)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(46, 13)
        Me.Label37.TabIndex = 23
        Me.Label37.Text = "FILTRI"
        '
        'btnCercaNote
        '
        Me.btnCercaNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaNote.Location = New System.Drawing.Point(730, 15)
        Me.btnCercaNote.Name = "btnCercaNote"
        Me.btnCercaNote.Size = New System.Drawing.Size(99, 34)
        Me.btnCercaNote.TabIndex = 22
        Me.btnCercaNote.Text = "CERCA"
        Me.btnCercaNote.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.PaleGreen
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(5, 69)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(72, 13)
        Me.Label45.TabIndex = 1
        Me.Label45.Text = "RISULTATI"
        '
        'grdNote
        '
        Me.grdNote.AllowUserToAddRows = False
        Me.grdNote.AllowUserToDeleteRows = False
        Me.grdNote.AllowUserToResizeRows = False
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdNote.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle52
        Me.grdNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdNote.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdNote.Location = New System.Drawing.Point(3, 82)
        Me.grdNote.MultiSelect = False
        Me.grdNote.Name = "grdNote"
        Me.grdNote.ReadOnly = True
        Me.grdNote.RowHeadersVisible = False
        Me.grdNote.RowTemplate.Height = 20
        Me.grdNote.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNote.Size = New System.Drawing.Size(864, 140)
        Me.grdNote.TabIndex = 0
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(812, 631)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 1
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Location = New System.Drawing.Point(228, 278)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 27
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
        'frmRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(899, 663)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.Name = "frmRicerca"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricerca"
        Me.TabControl1.ResumeLayout(False)
        Me.Intestatario.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdIntestatario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuIntestatari.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdIntestatarioTerreni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIntestatarioFabbricati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdIntestatarioNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Fabbricato.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.grdFabbricati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdFabbricatoIntestatari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuFabbricatiSoggetti.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdFabbricatoNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Terreno.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.grdTerreni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdTerrenoIntestatari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuTerreniSoggetti.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdTerrenoNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Rogante.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.grdNotaio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.grdNotaioNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RicercaNota.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.grdNoteImmobili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.grdNoteSoggetti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuNotaSoggetti.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.grdNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
