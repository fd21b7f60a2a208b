<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEsploraGestionaleTarsu
    Inherits TaresForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctxMenuSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitmSoggettiApriRicercaIncrociataBraredexCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsitmSoggettiApriRicercaIncrociataBraredexPIVA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenuImmobiliSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblSincronizzato = New System.Windows.Forms.Label()
        Me.lblNonSincronizzato = New System.Windows.Forms.Label()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.tabcGestionaleTarsu = New System.Windows.Forms.TabControl()
        Me.tabRicercaIntestatario = New System.Windows.Forms.TabPage()
        Me.tabImmobile = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRIFiltroCodFiscale = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRIFiltroPIVA = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRIFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRIFiltroNome = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbRIFiltroTipoPersona = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRIFiltroDataNascita = New Tares.cntMaskedDateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRIFiltroComuneNascita = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRIFiltroIndirizzoResidenza = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtRIFiltroComuneResidenza = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbRIIncrocioCatasto = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbRIIncrocioDocfa = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbRIIncrocioDatiMetrici = New System.Windows.Forms.ComboBox()
        Me.btnRICerca = New System.Windows.Forms.Button()
        Me.btnRISvuotaFiltri = New System.Windows.Forms.Button()
        Me.lblRINumeroRisultati = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btnStampaGrigliaIntestatari = New System.Windows.Forms.Button()
        Me.grdRIIntestatari = New System.Windows.Forms.DataGridView()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblRINumeroDenunceImmobili = New System.Windows.Forms.Label()
        Me.grdRIDenunceImmobili = New System.Windows.Forms.DataGridView()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabRIDatiMetrici = New System.Windows.Forms.TabPage()
        Me.grdRIDatiMetrici = New System.Windows.Forms.DataGridView()
        Me.tabRICatasto = New System.Windows.Forms.TabPage()
        Me.grdRICatasto = New System.Windows.Forms.DataGridView()
        Me.tabRIDocfa = New System.Windows.Forms.TabPage()
        Me.grdRIDocfa = New System.Windows.Forms.DataGridView()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnRIApriLeggiTarsu = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.btnRIApriLeggiCatasto = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.btnRIApriLeggiDocfa = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtRDFiltroAnno = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtRDFiltroNumDichiarazione = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtRDFiltroDataDenuncia = New Tares.cntMaskedDateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtRDDataFineDenuncia = New Tares.cntMaskedDateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtRDFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtRDFiltroCivico = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRDFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtRDFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtRDFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtRDFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtRDFiltroSupDa = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtRDFiltroSupA = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbRDIncrocioCatasto = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbRDIncrocioDocfa = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbRDIncrocioDatiMerici = New System.Windows.Forms.ComboBox()
        Me.btnRDCerca = New System.Windows.Forms.Button()
        Me.btnRDSvuotaFiltri = New System.Windows.Forms.Button()
        Me.lblRDNumeroRisultati = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.btnStampaGrigliaImmobile = New System.Windows.Forms.Button()
        Me.grdRDDenunceImmobili = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblRDNumeroIntestatari = New System.Windows.Forms.Label()
        Me.grdRDIntestatari = New System.Windows.Forms.DataGridView()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tabRDDatiMetrici = New System.Windows.Forms.TabPage()
        Me.grdRDDatiMetrici = New System.Windows.Forms.DataGridView()
        Me.tabRDCatasto = New System.Windows.Forms.TabPage()
        Me.grdRDCatasto = New System.Windows.Forms.DataGridView()
        Me.tabRDDocfa = New System.Windows.Forms.TabPage()
        Me.grdRDDocfa = New System.Windows.Forms.DataGridView()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.btnRDApriLeggiTarsu = New System.Windows.Forms.Button()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.btnRDApriLeggiCatasto = New System.Windows.Forms.Button()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.btnRDApriLeggiDocfa = New System.Windows.Forms.Button()
        Me.ctxMenuSoggetti.SuspendLayout()
        Me.ctxMenuImmobiliSoggetti.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        Me.tabcGestionaleTarsu.SuspendLayout()
        Me.tabRicercaIntestatario.SuspendLayout()
        Me.tabImmobile.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabRIDatiMetrici.SuspendLayout()
        Me.tabRICatasto.SuspendLayout()
        Me.tabRIDocfa.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tabRDDatiMetrici.SuspendLayout()
        Me.tabRDCatasto.SuspendLayout()
        Me.tabRDDocfa.SuspendLayout()
        CType(Me.grdRIIntestatari, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRIDenunceImmobili, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRIDatiMetrici, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRICatasto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRIDocfa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRDDenunceImmobili, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRDIntestatari, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRDDatiMetrici, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRDCatasto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRDDocfa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctxMenuSoggetti
        '
        Me.ctxMenuSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitmSoggettiApriRicercaIncrociataBraredexCF, Me.tsitmSoggettiApriRicercaIncrociataBraredexPIVA})
        Me.ctxMenuSoggetti.Name = "ctxMenuSoggetti"
        Me.ctxMenuSoggetti.Size = New System.Drawing.Size(260, 48)
        '
        'tsitmSoggettiApriRicercaIncrociataBraredexCF
        '
        Me.tsitmSoggettiApriRicercaIncrociataBraredexCF.Name = "tsitmSoggettiApriRicercaIncrociataBraredexCF"
        Me.tsitmSoggettiApriRicercaIncrociataBraredexCF.Size = New System.Drawing.Size(259, 22)
        Me.tsitmSoggettiApriRicercaIncrociataBraredexCF.Text = "Ricerca incrociata per codice fiscale"
        '
        'tsitmSoggettiApriRicercaIncrociataBraredexPIVA
        '
        Me.tsitmSoggettiApriRicercaIncrociataBraredexPIVA.Name = "tsitmSoggettiApriRicercaIncrociataBraredexPIVA"
        Me.tsitmSoggettiApriRicercaIncrociataBraredexPIVA.Size = New System.Drawing.Size(259, 22)
        Me.tsitmSoggettiApriRicercaIncrociataBraredexPIVA.Text = "Ricerca incrociata per partita IVA"
        '
        'ctxMenuImmobiliSoggetti
        '
        Me.ctxMenuImmobiliSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF, Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA})
        Me.ctxMenuImmobiliSoggetti.Name = "ctxMenuImmobiliSoggetti"
        Me.ctxMenuImmobiliSoggetti.Size = New System.Drawing.Size(260, 48)
        '
        'tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF
        '
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF.Name = "tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF"
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF.Size = New System.Drawing.Size(259, 22)
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF.Text = "Ricerca incrociata per codice fiscale"
        '
        'tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA
        '
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA.Name = "tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA"
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA.Size = New System.Drawing.Size(259, 22)
        Me.tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA.Text = "Ricerca incrociata per partita IVA"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.AutoSize = True
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Stato sincronizzazione banche dati:"
        '
        'lblSincronizzato
        '
        Me.lblSincronizzato.Location = New System.Drawing.Point(210, 9)
        Me.lblSincronizzato.Name = "lblSincronizzato"
        Me.lblSincronizzato.AutoSize = True
        Me.lblSincronizzato.TabIndex = 1
        Me.lblSincronizzato.Text = "DATI SINCRONIZZATI"
        Me.lblSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblSincronizzato.Visible = False
        '
        'lblNonSincronizzato
        '
        Me.lblNonSincronizzato.Location = New System.Drawing.Point(210, 9)
        Me.lblNonSincronizzato.Name = "lblNonSincronizzato"
        Me.lblNonSincronizzato.AutoSize = True
        Me.lblNonSincronizzato.TabIndex = 2
        Me.lblNonSincronizzato.Text = "DATI NON SINCRONIZZATI"
        Me.lblNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblNonSincronizzato.Visible = False
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Controls.Add(Me.Label52)
        Me.pnlCaricamento.Location = New System.Drawing.Point(480, 380)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(300, 80)
        Me.pnlCaricamento.TabIndex = 3
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 58)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.Image = My.Resources.Resources.loading
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(80, 30)
        Me.Label52.Name = "Label52"
        Me.Label52.AutoSize = True
        Me.Label52.TabIndex = 5
        Me.Label52.Text = "Caricamento in corso..."
        '
        'tabcGestionaleTarsu
        '
        Me.tabcGestionaleTarsu.Controls.Add(Me.tabRicercaIntestatario)
        Me.tabcGestionaleTarsu.Controls.Add(Me.tabImmobile)
        Me.tabcGestionaleTarsu.Location = New System.Drawing.Point(0, 30)
        Me.tabcGestionaleTarsu.Name = "tabcGestionaleTarsu"
        Me.tabcGestionaleTarsu.Size = New System.Drawing.Size(1260, 830)
        Me.tabcGestionaleTarsu.TabIndex = 6
        Me.tabcGestionaleTarsu.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        '
        'tabRicercaIntestatario
        '
        Me.tabRicercaIntestatario.Controls.Add(Me.Panel1)
        Me.tabRicercaIntestatario.Controls.Add(Me.lblRINumeroRisultati)
        Me.tabRicercaIntestatario.Controls.Add(Me.Label35)
        Me.tabRicercaIntestatario.Controls.Add(Me.btnStampaGrigliaIntestatari)
        Me.tabRicercaIntestatario.Controls.Add(Me.grdRIIntestatari)
        Me.tabRicercaIntestatario.Controls.Add(Me.GroupBox5)
        Me.tabRicercaIntestatario.Controls.Add(Me.Label26)
        Me.tabRicercaIntestatario.Controls.Add(Me.TabControl1)
        Me.tabRicercaIntestatario.Controls.Add(Me.Label24)
        Me.tabRicercaIntestatario.Controls.Add(Me.PictureBox2)
        Me.tabRicercaIntestatario.Controls.Add(Me.btnRIApriLeggiTarsu)
        Me.tabRicercaIntestatario.Controls.Add(Me.PictureBox3)
        Me.tabRicercaIntestatario.Controls.Add(Me.btnRIApriLeggiCatasto)
        Me.tabRicercaIntestatario.Controls.Add(Me.PictureBox4)
        Me.tabRicercaIntestatario.Controls.Add(Me.btnRIApriLeggiDocfa)
        Me.tabRicercaIntestatario.Location = New System.Drawing.Point(4, 22)
        Me.tabRicercaIntestatario.Name = "tabRicercaIntestatario"
        Me.tabRicercaIntestatario.Size = New System.Drawing.Size(1252, 804)
        Me.tabRicercaIntestatario.TabIndex = 7
        Me.tabRicercaIntestatario.Text = "Ricerca intestatario"
        '
        'tabImmobile
        '
        Me.tabImmobile.Controls.Add(Me.Panel2)
        Me.tabImmobile.Controls.Add(Me.lblRDNumeroRisultati)
        Me.tabImmobile.Controls.Add(Me.Label36)
        Me.tabImmobile.Controls.Add(Me.btnStampaGrigliaImmobile)
        Me.tabImmobile.Controls.Add(Me.grdRDDenunceImmobili)
        Me.tabImmobile.Controls.Add(Me.GroupBox1)
        Me.tabImmobile.Controls.Add(Me.Label23)
        Me.tabImmobile.Controls.Add(Me.TabControl2)
        Me.tabImmobile.Controls.Add(Me.Label34)
        Me.tabImmobile.Controls.Add(Me.PictureBox5)
        Me.tabImmobile.Controls.Add(Me.btnRDApriLeggiTarsu)
        Me.tabImmobile.Controls.Add(Me.PictureBox6)
        Me.tabImmobile.Controls.Add(Me.btnRDApriLeggiCatasto)
        Me.tabImmobile.Controls.Add(Me.PictureBox7)
        Me.tabImmobile.Controls.Add(Me.btnRDApriLeggiDocfa)
        Me.tabImmobile.Location = New System.Drawing.Point(4, 22)
        Me.tabImmobile.Name = "tabImmobile"
        Me.tabImmobile.Size = New System.Drawing.Size(1252, 804)
        Me.tabImmobile.TabIndex = 8
        Me.tabImmobile.Text = "Ricerca immobile"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtRIFiltroCodFiscale)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtRIFiltroPIVA)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtRIFiltroDenominazione)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtRIFiltroNome)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cmbRIFiltroTipoPersona)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtRIFiltroDataNascita)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtRIFiltroComuneNascita)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtRIFiltroIndirizzoResidenza)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtRIFiltroComuneResidenza)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cmbRIIncrocioCatasto)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cmbRIIncrocioDocfa)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.cmbRIIncrocioDatiMetrici)
        Me.Panel1.Controls.Add(Me.btnRICerca)
        Me.Panel1.Controls.Add(Me.btnRISvuotaFiltri)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1240, 100)
        Me.Panel1.TabIndex = 9
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Codice fiscale"
        '
        'txtRIFiltroCodFiscale
        '
        Me.txtRIFiltroCodFiscale.Location = New System.Drawing.Point(110, 8)
        Me.txtRIFiltroCodFiscale.Name = "txtRIFiltroCodFiscale"
        Me.txtRIFiltroCodFiscale.Size = New System.Drawing.Size(160, 20)
        Me.txtRIFiltroCodFiscale.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(280, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.AutoSize = True
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Partita IVA"
        '
        'txtRIFiltroPIVA
        '
        Me.txtRIFiltroPIVA.Location = New System.Drawing.Point(382, 8)
        Me.txtRIFiltroPIVA.Name = "txtRIFiltroPIVA"
        Me.txtRIFiltroPIVA.Size = New System.Drawing.Size(160, 20)
        Me.txtRIFiltroPIVA.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(552, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Denominazione"
        '
        'txtRIFiltroDenominazione
        '
        Me.txtRIFiltroDenominazione.Location = New System.Drawing.Point(654, 8)
        Me.txtRIFiltroDenominazione.Name = "txtRIFiltroDenominazione"
        Me.txtRIFiltroDenominazione.Size = New System.Drawing.Size(160, 20)
        Me.txtRIFiltroDenominazione.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(824, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Nome"
        '
        'txtRIFiltroNome
        '
        Me.txtRIFiltroNome.Location = New System.Drawing.Point(926, 8)
        Me.txtRIFiltroNome.Name = "txtRIFiltroNome"
        Me.txtRIFiltroNome.Size = New System.Drawing.Size(160, 20)
        Me.txtRIFiltroNome.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.AutoSize = True
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Tipo persona"
        '
        'cmbRIFiltroTipoPersona
        '
        Me.cmbRIFiltroTipoPersona.Location = New System.Drawing.Point(110, 36)
        Me.cmbRIFiltroTipoPersona.Name = "cmbRIFiltroTipoPersona"
        Me.cmbRIFiltroTipoPersona.Size = New System.Drawing.Size(160, 20)
        Me.cmbRIFiltroTipoPersona.TabIndex = 19
        Me.cmbRIFiltroTipoPersona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRIFiltroTipoPersona.Items.AddRange(New Object() {"", "Persona fisica", "Persona giuridica"})
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(280, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.AutoSize = True
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Data nascita"
        '
        'txtRIFiltroDataNascita
        '
        Me.txtRIFiltroDataNascita.Location = New System.Drawing.Point(382, 34)
        Me.txtRIFiltroDataNascita.Name = "txtRIFiltroDataNascita"
        Me.txtRIFiltroDataNascita.Size = New System.Drawing.Size(119, 27)
        Me.txtRIFiltroDataNascita.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(552, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Comune nascita"
        '
        'txtRIFiltroComuneNascita
        '
        Me.txtRIFiltroComuneNascita.Location = New System.Drawing.Point(654, 36)
        Me.txtRIFiltroComuneNascita.Name = "txtRIFiltroComuneNascita"
        Me.txtRIFiltroComuneNascita.Size = New System.Drawing.Size(160, 20)
        Me.txtRIFiltroComuneNascita.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(824, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.AutoSize = True
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Indirizzo resid."
        '
        'txtRIFiltroIndirizzoResidenza
        '
        Me.txtRIFiltroIndirizzoResidenza.Location = New System.Drawing.Point(926, 36)
        Me.txtRIFiltroIndirizzoResidenza.Name = "txtRIFiltroIndirizzoResidenza"
        Me.txtRIFiltroIndirizzoResidenza.Size = New System.Drawing.Size(160, 20)
        Me.txtRIFiltroIndirizzoResidenza.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.AutoSize = True
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Comune resid."
        '
        'txtRIFiltroComuneResidenza
        '
        Me.txtRIFiltroComuneResidenza.Location = New System.Drawing.Point(110, 64)
        Me.txtRIFiltroComuneResidenza.Name = "txtRIFiltroComuneResidenza"
        Me.txtRIFiltroComuneResidenza.Size = New System.Drawing.Size(160, 20)
        Me.txtRIFiltroComuneResidenza.TabIndex = 27
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(280, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Incrocio Catasto"
        '
        'cmbRIIncrocioCatasto
        '
        Me.cmbRIIncrocioCatasto.Location = New System.Drawing.Point(382, 64)
        Me.cmbRIIncrocioCatasto.Name = "cmbRIIncrocioCatasto"
        Me.cmbRIIncrocioCatasto.Size = New System.Drawing.Size(160, 20)
        Me.cmbRIIncrocioCatasto.TabIndex = 29
        Me.cmbRIIncrocioCatasto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRIIncrocioCatasto.Items.AddRange(New Object() {"", "SI", "NO"})
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(552, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Incrocio Docfa"
        '
        'cmbRIIncrocioDocfa
        '
        Me.cmbRIIncrocioDocfa.Location = New System.Drawing.Point(654, 64)
        Me.cmbRIIncrocioDocfa.Name = "cmbRIIncrocioDocfa"
        Me.cmbRIIncrocioDocfa.Size = New System.Drawing.Size(160, 20)
        Me.cmbRIIncrocioDocfa.TabIndex = 31
        Me.cmbRIIncrocioDocfa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRIIncrocioDocfa.Items.AddRange(New Object() {"", "SI", "NO"})
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(824, 67)
        Me.Label31.Name = "Label31"
        Me.Label31.AutoSize = True
        Me.Label31.TabIndex = 32
        Me.Label31.Text = "Incrocio dati metrici"
        '
        'cmbRIIncrocioDatiMetrici
        '
        Me.cmbRIIncrocioDatiMetrici.Location = New System.Drawing.Point(926, 64)
        Me.cmbRIIncrocioDatiMetrici.Name = "cmbRIIncrocioDatiMetrici"
        Me.cmbRIIncrocioDatiMetrici.Size = New System.Drawing.Size(160, 20)
        Me.cmbRIIncrocioDatiMetrici.TabIndex = 33
        Me.cmbRIIncrocioDatiMetrici.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRIIncrocioDatiMetrici.Items.AddRange(New Object() {"", "SI", "NO"})
        '
        'btnRICerca
        '
        Me.btnRICerca.Location = New System.Drawing.Point(1100, 8)
        Me.btnRICerca.Name = "btnRICerca"
        Me.btnRICerca.Size = New System.Drawing.Size(125, 36)
        Me.btnRICerca.TabIndex = 34
        Me.btnRICerca.Text = "CERCA"
        Me.btnRICerca.Image = My.Resources.Resources.Search_64
        Me.btnRICerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRISvuotaFiltri
        '
        Me.btnRISvuotaFiltri.Location = New System.Drawing.Point(1100, 52)
        Me.btnRISvuotaFiltri.Name = "btnRISvuotaFiltri"
        Me.btnRISvuotaFiltri.Size = New System.Drawing.Size(125, 36)
        Me.btnRISvuotaFiltri.TabIndex = 35
        Me.btnRISvuotaFiltri.Text = "SVUOTA FILTRI"
        Me.btnRISvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnRISvuotaFiltri.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRINumeroRisultati
        '
        Me.lblRINumeroRisultati.Location = New System.Drawing.Point(5, 113)
        Me.lblRINumeroRisultati.Name = "lblRINumeroRisultati"
        Me.lblRINumeroRisultati.AutoSize = True
        Me.lblRINumeroRisultati.TabIndex = 36
        Me.lblRINumeroRisultati.Text = "0 elementi visualizzati"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(300, 113)
        Me.Label35.Name = "Label35"
        Me.Label35.AutoSize = True
        Me.Label35.TabIndex = 37
        Me.Label35.Text = "Doppio clic su un intestatario per le denunce e i dati incrociati; tasto destro per la ricerca incrociata"
        '
        'btnStampaGrigliaIntestatari
        '
        Me.btnStampaGrigliaIntestatari.Location = New System.Drawing.Point(1125, 108)
        Me.btnStampaGrigliaIntestatari.Name = "btnStampaGrigliaIntestatari"
        Me.btnStampaGrigliaIntestatari.Size = New System.Drawing.Size(120, 26)
        Me.btnStampaGrigliaIntestatari.TabIndex = 38
        Me.btnStampaGrigliaIntestatari.Text = "STAMPA"
        '
        'grdRIIntestatari
        '
        Me.grdRIIntestatari.Location = New System.Drawing.Point(5, 138)
        Me.grdRIIntestatari.Name = "grdRIIntestatari"
        Me.grdRIIntestatari.Size = New System.Drawing.Size(1240, 260)
        Me.grdRIIntestatari.TabIndex = 39
        Me.grdRIIntestatari.AllowUserToAddRows = False
        Me.grdRIIntestatari.AllowUserToDeleteRows = False
        Me.grdRIIntestatari.ReadOnly = True
        Me.grdRIIntestatari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIIntestatari.MultiSelect = False
        Me.grdRIIntestatari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRIIntestatari.ContextMenuStrip = Me.ctxMenuSoggetti
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.lblRINumeroDenunceImmobili)
        Me.GroupBox5.Controls.Add(Me.grdRIDenunceImmobili)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 402)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(615, 350)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.Text = "Denunce / immobili"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.AutoSize = True
        Me.Label25.TabIndex = 41
        Me.Label25.Text = "Denunce e immobili dell'intestatario:"
        '
        'lblRINumeroDenunceImmobili
        '
        Me.lblRINumeroDenunceImmobili.Location = New System.Drawing.Point(300, 18)
        Me.lblRINumeroDenunceImmobili.Name = "lblRINumeroDenunceImmobili"
        Me.lblRINumeroDenunceImmobili.AutoSize = True
        Me.lblRINumeroDenunceImmobili.TabIndex = 42
        Me.lblRINumeroDenunceImmobili.Text = "0 elementi visualizzati"
        '
        'grdRIDenunceImmobili
        '
        Me.grdRIDenunceImmobili.Location = New System.Drawing.Point(8, 38)
        Me.grdRIDenunceImmobili.Name = "grdRIDenunceImmobili"
        Me.grdRIDenunceImmobili.Size = New System.Drawing.Size(598, 304)
        Me.grdRIDenunceImmobili.TabIndex = 43
        Me.grdRIDenunceImmobili.AllowUserToAddRows = False
        Me.grdRIDenunceImmobili.AllowUserToDeleteRows = False
        Me.grdRIDenunceImmobili.ReadOnly = True
        Me.grdRIDenunceImmobili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIDenunceImmobili.MultiSelect = False
        Me.grdRIDenunceImmobili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(630, 405)
        Me.Label26.Name = "Label26"
        Me.Label26.AutoSize = True
        Me.Label26.TabIndex = 44
        Me.Label26.Text = "Dati incrociati dell'intestatario:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabRIDatiMetrici)
        Me.TabControl1.Controls.Add(Me.tabRICatasto)
        Me.TabControl1.Controls.Add(Me.tabRIDocfa)
        Me.TabControl1.Location = New System.Drawing.Point(630, 422)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(615, 330)
        Me.TabControl1.TabIndex = 45
        '
        'tabRIDatiMetrici
        '
        Me.tabRIDatiMetrici.Controls.Add(Me.grdRIDatiMetrici)
        Me.tabRIDatiMetrici.Location = New System.Drawing.Point(4, 22)
        Me.tabRIDatiMetrici.Name = "tabRIDatiMetrici"
        Me.tabRIDatiMetrici.Size = New System.Drawing.Size(607, 304)
        Me.tabRIDatiMetrici.TabIndex = 46
        Me.tabRIDatiMetrici.Text = "DATI METRICI"
        '
        'grdRIDatiMetrici
        '
        Me.grdRIDatiMetrici.Location = New System.Drawing.Point(0, 0)
        Me.grdRIDatiMetrici.Name = "grdRIDatiMetrici"
        Me.grdRIDatiMetrici.Size = New System.Drawing.Size(607, 304)
        Me.grdRIDatiMetrici.TabIndex = 47
        Me.grdRIDatiMetrici.AllowUserToAddRows = False
        Me.grdRIDatiMetrici.AllowUserToDeleteRows = False
        Me.grdRIDatiMetrici.ReadOnly = True
        Me.grdRIDatiMetrici.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIDatiMetrici.MultiSelect = False
        Me.grdRIDatiMetrici.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRIDatiMetrici.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tabRICatasto
        '
        Me.tabRICatasto.Controls.Add(Me.grdRICatasto)
        Me.tabRICatasto.Location = New System.Drawing.Point(4, 22)
        Me.tabRICatasto.Name = "tabRICatasto"
        Me.tabRICatasto.Size = New System.Drawing.Size(607, 304)
        Me.tabRICatasto.TabIndex = 48
        Me.tabRICatasto.Text = "CATASTO"
        '
        'grdRICatasto
        '
        Me.grdRICatasto.Location = New System.Drawing.Point(0, 0)
        Me.grdRICatasto.Name = "grdRICatasto"
        Me.grdRICatasto.Size = New System.Drawing.Size(607, 304)
        Me.grdRICatasto.TabIndex = 49
        Me.grdRICatasto.AllowUserToAddRows = False
        Me.grdRICatasto.AllowUserToDeleteRows = False
        Me.grdRICatasto.ReadOnly = True
        Me.grdRICatasto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRICatasto.MultiSelect = False
        Me.grdRICatasto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRICatasto.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tabRIDocfa
        '
        Me.tabRIDocfa.Controls.Add(Me.grdRIDocfa)
        Me.tabRIDocfa.Location = New System.Drawing.Point(4, 22)
        Me.tabRIDocfa.Name = "tabRIDocfa"
        Me.tabRIDocfa.Size = New System.Drawing.Size(607, 304)
        Me.tabRIDocfa.TabIndex = 50
        Me.tabRIDocfa.Text = "DOCFA"
        '
        'grdRIDocfa
        '
        Me.grdRIDocfa.Location = New System.Drawing.Point(0, 0)
        Me.grdRIDocfa.Name = "grdRIDocfa"
        Me.grdRIDocfa.Size = New System.Drawing.Size(607, 304)
        Me.grdRIDocfa.TabIndex = 51
        Me.grdRIDocfa.AllowUserToAddRows = False
        Me.grdRIDocfa.AllowUserToDeleteRows = False
        Me.grdRIDocfa.ReadOnly = True
        Me.grdRIDocfa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRIDocfa.MultiSelect = False
        Me.grdRIDocfa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRIDocfa.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(590, 770)
        Me.Label24.Name = "Label24"
        Me.Label24.AutoSize = True
        Me.Label24.TabIndex = 52
        Me.Label24.Text = "Apri in:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(640, 760)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox2.TabIndex = 53
        Me.PictureBox2.Image = My.Resources.Resources.Tarsu
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'btnRIApriLeggiTarsu
        '
        Me.btnRIApriLeggiTarsu.Location = New System.Drawing.Point(680, 760)
        Me.btnRIApriLeggiTarsu.Name = "btnRIApriLeggiTarsu"
        Me.btnRIApriLeggiTarsu.Size = New System.Drawing.Size(155, 36)
        Me.btnRIApriLeggiTarsu.TabIndex = 54
        Me.btnRIApriLeggiTarsu.Text = "Leggi Tarsu"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(845, 760)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox3.TabIndex = 55
        Me.PictureBox3.Image = My.Resources.Resources.catasto
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'btnRIApriLeggiCatasto
        '
        Me.btnRIApriLeggiCatasto.Location = New System.Drawing.Point(885, 760)
        Me.btnRIApriLeggiCatasto.Name = "btnRIApriLeggiCatasto"
        Me.btnRIApriLeggiCatasto.Size = New System.Drawing.Size(155, 36)
        Me.btnRIApriLeggiCatasto.TabIndex = 56
        Me.btnRIApriLeggiCatasto.Text = "Leggi Catasto"
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(1050, 760)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox4.TabIndex = 57
        Me.PictureBox4.Image = My.Resources.Resources.docfa
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'btnRIApriLeggiDocfa
        '
        Me.btnRIApriLeggiDocfa.Location = New System.Drawing.Point(1090, 760)
        Me.btnRIApriLeggiDocfa.Name = "btnRIApriLeggiDocfa"
        Me.btnRIApriLeggiDocfa.Size = New System.Drawing.Size(155, 36)
        Me.btnRIApriLeggiDocfa.TabIndex = 58
        Me.btnRIApriLeggiDocfa.Text = "Leggi Docfa"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.txtRDFiltroAnno)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.txtRDFiltroNumDichiarazione)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtRDFiltroDataDenuncia)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtRDDataFineDenuncia)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.txtRDFiltroIndirizzo)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.txtRDFiltroCivico)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.txtRDFiltroSezione)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.txtRDFiltroFoglio)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.txtRDFiltroNumero)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.txtRDFiltroSubalterno)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.txtRDFiltroSupDa)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.txtRDFiltroSupA)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.cmbRDIncrocioCatasto)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.cmbRDIncrocioDocfa)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.cmbRDIncrocioDatiMerici)
        Me.Panel2.Controls.Add(Me.btnRDCerca)
        Me.Panel2.Controls.Add(Me.btnRDSvuotaFiltri)
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1240, 128)
        Me.Panel2.TabIndex = 59
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.AutoSize = True
        Me.Label20.TabIndex = 60
        Me.Label20.Text = "Anno"
        '
        'txtRDFiltroAnno
        '
        Me.txtRDFiltroAnno.Location = New System.Drawing.Point(110, 8)
        Me.txtRDFiltroAnno.Name = "txtRDFiltroAnno"
        Me.txtRDFiltroAnno.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroAnno.TabIndex = 61
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(280, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.AutoSize = True
        Me.Label16.TabIndex = 62
        Me.Label16.Text = "Num. dichiarazione"
        '
        'txtRDFiltroNumDichiarazione
        '
        Me.txtRDFiltroNumDichiarazione.Location = New System.Drawing.Point(382, 8)
        Me.txtRDFiltroNumDichiarazione.Name = "txtRDFiltroNumDichiarazione"
        Me.txtRDFiltroNumDichiarazione.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroNumDichiarazione.TabIndex = 63
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(552, 11)
        Me.Label15.Name = "Label15"
        Me.Label15.AutoSize = True
        Me.Label15.TabIndex = 64
        Me.Label15.Text = "Data denuncia"
        '
        'txtRDFiltroDataDenuncia
        '
        Me.txtRDFiltroDataDenuncia.Location = New System.Drawing.Point(654, 6)
        Me.txtRDFiltroDataDenuncia.Name = "txtRDFiltroDataDenuncia"
        Me.txtRDFiltroDataDenuncia.Size = New System.Drawing.Size(119, 27)
        Me.txtRDFiltroDataDenuncia.TabIndex = 65
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(824, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.AutoSize = True
        Me.Label17.TabIndex = 66
        Me.Label17.Text = "Data fine"
        '
        'txtRDDataFineDenuncia
        '
        Me.txtRDDataFineDenuncia.Location = New System.Drawing.Point(926, 6)
        Me.txtRDDataFineDenuncia.Name = "txtRDDataFineDenuncia"
        Me.txtRDDataFineDenuncia.Size = New System.Drawing.Size(119, 27)
        Me.txtRDDataFineDenuncia.TabIndex = 67
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 39)
        Me.Label22.Name = "Label22"
        Me.Label22.AutoSize = True
        Me.Label22.TabIndex = 68
        Me.Label22.Text = "Indirizzo"
        '
        'txtRDFiltroIndirizzo
        '
        Me.txtRDFiltroIndirizzo.Location = New System.Drawing.Point(110, 36)
        Me.txtRDFiltroIndirizzo.Name = "txtRDFiltroIndirizzo"
        Me.txtRDFiltroIndirizzo.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroIndirizzo.TabIndex = 69
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(280, 39)
        Me.Label21.Name = "Label21"
        Me.Label21.AutoSize = True
        Me.Label21.TabIndex = 70
        Me.Label21.Text = "Civico"
        '
        'txtRDFiltroCivico
        '
        Me.txtRDFiltroCivico.Location = New System.Drawing.Point(382, 36)
        Me.txtRDFiltroCivico.Name = "txtRDFiltroCivico"
        Me.txtRDFiltroCivico.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroCivico.TabIndex = 71
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(552, 39)
        Me.Label19.Name = "Label19"
        Me.Label19.AutoSize = True
        Me.Label19.TabIndex = 72
        Me.Label19.Text = "Sezione"
        '
        'txtRDFiltroSezione
        '
        Me.txtRDFiltroSezione.Location = New System.Drawing.Point(654, 36)
        Me.txtRDFiltroSezione.Name = "txtRDFiltroSezione"
        Me.txtRDFiltroSezione.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroSezione.TabIndex = 73
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(824, 39)
        Me.Label14.Name = "Label14"
        Me.Label14.AutoSize = True
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Foglio"
        '
        'txtRDFiltroFoglio
        '
        Me.txtRDFiltroFoglio.Location = New System.Drawing.Point(926, 36)
        Me.txtRDFiltroFoglio.Name = "txtRDFiltroFoglio"
        Me.txtRDFiltroFoglio.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroFoglio.TabIndex = 75
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 67)
        Me.Label28.Name = "Label28"
        Me.Label28.AutoSize = True
        Me.Label28.TabIndex = 76
        Me.Label28.Text = "Numero"
        '
        'txtRDFiltroNumero
        '
        Me.txtRDFiltroNumero.Location = New System.Drawing.Point(110, 64)
        Me.txtRDFiltroNumero.Name = "txtRDFiltroNumero"
        Me.txtRDFiltroNumero.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroNumero.TabIndex = 77
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(280, 67)
        Me.Label27.Name = "Label27"
        Me.Label27.AutoSize = True
        Me.Label27.TabIndex = 78
        Me.Label27.Text = "Subalterno"
        '
        'txtRDFiltroSubalterno
        '
        Me.txtRDFiltroSubalterno.Location = New System.Drawing.Point(382, 64)
        Me.txtRDFiltroSubalterno.Name = "txtRDFiltroSubalterno"
        Me.txtRDFiltroSubalterno.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroSubalterno.TabIndex = 79
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(552, 67)
        Me.Label29.Name = "Label29"
        Me.Label29.AutoSize = True
        Me.Label29.TabIndex = 80
        Me.Label29.Text = "Superficie da"
        '
        'txtRDFiltroSupDa
        '
        Me.txtRDFiltroSupDa.Location = New System.Drawing.Point(654, 64)
        Me.txtRDFiltroSupDa.Name = "txtRDFiltroSupDa"
        Me.txtRDFiltroSupDa.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroSupDa.TabIndex = 81
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(824, 67)
        Me.Label30.Name = "Label30"
        Me.Label30.AutoSize = True
        Me.Label30.TabIndex = 82
        Me.Label30.Text = "Superficie a"
        '
        'txtRDFiltroSupA
        '
        Me.txtRDFiltroSupA.Location = New System.Drawing.Point(926, 64)
        Me.txtRDFiltroSupA.Name = "txtRDFiltroSupA"
        Me.txtRDFiltroSupA.Size = New System.Drawing.Size(160, 20)
        Me.txtRDFiltroSupA.TabIndex = 83
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 95)
        Me.Label32.Name = "Label32"
        Me.Label32.AutoSize = True
        Me.Label32.TabIndex = 84
        Me.Label32.Text = "Incrocio Catasto"
        '
        'cmbRDIncrocioCatasto
        '
        Me.cmbRDIncrocioCatasto.Location = New System.Drawing.Point(110, 92)
        Me.cmbRDIncrocioCatasto.Name = "cmbRDIncrocioCatasto"
        Me.cmbRDIncrocioCatasto.Size = New System.Drawing.Size(160, 20)
        Me.cmbRDIncrocioCatasto.TabIndex = 85
        Me.cmbRDIncrocioCatasto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRDIncrocioCatasto.Items.AddRange(New Object() {"", "SI", "NO"})
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(280, 95)
        Me.Label33.Name = "Label33"
        Me.Label33.AutoSize = True
        Me.Label33.TabIndex = 86
        Me.Label33.Text = "Incrocio Docfa"
        '
        'cmbRDIncrocioDocfa
        '
        Me.cmbRDIncrocioDocfa.Location = New System.Drawing.Point(382, 92)
        Me.cmbRDIncrocioDocfa.Name = "cmbRDIncrocioDocfa"
        Me.cmbRDIncrocioDocfa.Size = New System.Drawing.Size(160, 20)
        Me.cmbRDIncrocioDocfa.TabIndex = 87
        Me.cmbRDIncrocioDocfa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRDIncrocioDocfa.Items.AddRange(New Object() {"", "SI", "NO"})
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(552, 95)
        Me.Label18.Name = "Label18"
        Me.Label18.AutoSize = True
        Me.Label18.TabIndex = 88
        Me.Label18.Text = "Incrocio dati metrici"
        '
        'cmbRDIncrocioDatiMerici
        '
        Me.cmbRDIncrocioDatiMerici.Location = New System.Drawing.Point(654, 92)
        Me.cmbRDIncrocioDatiMerici.Name = "cmbRDIncrocioDatiMerici"
        Me.cmbRDIncrocioDatiMerici.Size = New System.Drawing.Size(160, 20)
        Me.cmbRDIncrocioDatiMerici.TabIndex = 89
        Me.cmbRDIncrocioDatiMerici.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRDIncrocioDatiMerici.Items.AddRange(New Object() {"", "SI", "NO"})
        '
        'btnRDCerca
        '
        Me.btnRDCerca.Location = New System.Drawing.Point(1100, 8)
        Me.btnRDCerca.Name = "btnRDCerca"
        Me.btnRDCerca.Size = New System.Drawing.Size(125, 36)
        Me.btnRDCerca.TabIndex = 90
        Me.btnRDCerca.Text = "CERCA"
        Me.btnRDCerca.Image = My.Resources.Resources.Search_64
        Me.btnRDCerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRDSvuotaFiltri
        '
        Me.btnRDSvuotaFiltri.Location = New System.Drawing.Point(1100, 52)
        Me.btnRDSvuotaFiltri.Name = "btnRDSvuotaFiltri"
        Me.btnRDSvuotaFiltri.Size = New System.Drawing.Size(125, 36)
        Me.btnRDSvuotaFiltri.TabIndex = 91
        Me.btnRDSvuotaFiltri.Text = "SVUOTA FILTRI"
        Me.btnRDSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnRDSvuotaFiltri.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRDNumeroRisultati
        '
        Me.lblRDNumeroRisultati.Location = New System.Drawing.Point(5, 141)
        Me.lblRDNumeroRisultati.Name = "lblRDNumeroRisultati"
        Me.lblRDNumeroRisultati.AutoSize = True
        Me.lblRDNumeroRisultati.TabIndex = 92
        Me.lblRDNumeroRisultati.Text = "0 elementi visualizzati"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(300, 141)
        Me.Label36.Name = "Label36"
        Me.Label36.AutoSize = True
        Me.Label36.TabIndex = 93
        Me.Label36.Text = "Doppio clic su un immobile per gli intestatari e i dati incrociati; tasto destro su un intestatario per la ricerca incrociata"
        '
        'btnStampaGrigliaImmobile
        '
        Me.btnStampaGrigliaImmobile.Location = New System.Drawing.Point(1125, 136)
        Me.btnStampaGrigliaImmobile.Name = "btnStampaGrigliaImmobile"
        Me.btnStampaGrigliaImmobile.Size = New System.Drawing.Size(120, 26)
        Me.btnStampaGrigliaImmobile.TabIndex = 94
        Me.btnStampaGrigliaImmobile.Text = "STAMPA"
        '
        'grdRDDenunceImmobili
        '
        Me.grdRDDenunceImmobili.Location = New System.Drawing.Point(5, 166)
        Me.grdRDDenunceImmobili.Name = "grdRDDenunceImmobili"
        Me.grdRDDenunceImmobili.Size = New System.Drawing.Size(1240, 232)
        Me.grdRDDenunceImmobili.TabIndex = 95
        Me.grdRDDenunceImmobili.AllowUserToAddRows = False
        Me.grdRDDenunceImmobili.AllowUserToDeleteRows = False
        Me.grdRDDenunceImmobili.ReadOnly = True
        Me.grdRDDenunceImmobili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRDDenunceImmobili.MultiSelect = False
        Me.grdRDDenunceImmobili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.lblRDNumeroIntestatari)
        Me.GroupBox1.Controls.Add(Me.grdRDIntestatari)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 402)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(615, 350)
        Me.GroupBox1.TabIndex = 96
        Me.GroupBox1.Text = "Intestatari"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.AutoSize = True
        Me.Label13.TabIndex = 97
        Me.Label13.Text = "Intestatari dell'immobile:"
        '
        'lblRDNumeroIntestatari
        '
        Me.lblRDNumeroIntestatari.Location = New System.Drawing.Point(300, 18)
        Me.lblRDNumeroIntestatari.Name = "lblRDNumeroIntestatari"
        Me.lblRDNumeroIntestatari.AutoSize = True
        Me.lblRDNumeroIntestatari.TabIndex = 98
        Me.lblRDNumeroIntestatari.Text = "0 elementi visualizzati"
        '
        'grdRDIntestatari
        '
        Me.grdRDIntestatari.Location = New System.Drawing.Point(8, 38)
        Me.grdRDIntestatari.Name = "grdRDIntestatari"
        Me.grdRDIntestatari.Size = New System.Drawing.Size(598, 304)
        Me.grdRDIntestatari.TabIndex = 99
        Me.grdRDIntestatari.AllowUserToAddRows = False
        Me.grdRDIntestatari.AllowUserToDeleteRows = False
        Me.grdRDIntestatari.ReadOnly = True
        Me.grdRDIntestatari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRDIntestatari.MultiSelect = False
        Me.grdRDIntestatari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRDIntestatari.ContextMenuStrip = Me.ctxMenuImmobiliSoggetti
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(630, 405)
        Me.Label23.Name = "Label23"
        Me.Label23.AutoSize = True
        Me.Label23.TabIndex = 100
        Me.Label23.Text = "Dati incrociati dell'immobile:"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tabRDDatiMetrici)
        Me.TabControl2.Controls.Add(Me.tabRDCatasto)
        Me.TabControl2.Controls.Add(Me.tabRDDocfa)
        Me.TabControl2.Location = New System.Drawing.Point(630, 422)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Size = New System.Drawing.Size(615, 330)
        Me.TabControl2.TabIndex = 101
        '
        'tabRDDatiMetrici
        '
        Me.tabRDDatiMetrici.Controls.Add(Me.grdRDDatiMetrici)
        Me.tabRDDatiMetrici.Location = New System.Drawing.Point(4, 22)
        Me.tabRDDatiMetrici.Name = "tabRDDatiMetrici"
        Me.tabRDDatiMetrici.Size = New System.Drawing.Size(607, 304)
        Me.tabRDDatiMetrici.TabIndex = 102
        Me.tabRDDatiMetrici.Text = "DATI METRICI"
        '
        'grdRDDatiMetrici
        '
        Me.grdRDDatiMetrici.Location = New System.Drawing.Point(0, 0)
        Me.grdRDDatiMetrici.Name = "grdRDDatiMetrici"
        Me.grdRDDatiMetrici.Size = New System.Drawing.Size(607, 304)
        Me.grdRDDatiMetrici.TabIndex = 103
        Me.grdRDDatiMetrici.AllowUserToAddRows = False
        Me.grdRDDatiMetrici.AllowUserToDeleteRows = False
        Me.grdRDDatiMetrici.ReadOnly = True
        Me.grdRDDatiMetrici.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRDDatiMetrici.MultiSelect = False
        Me.grdRDDatiMetrici.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRDDatiMetrici.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tabRDCatasto
        '
        Me.tabRDCatasto.Controls.Add(Me.grdRDCatasto)
        Me.tabRDCatasto.Location = New System.Drawing.Point(4, 22)
        Me.tabRDCatasto.Name = "tabRDCatasto"
        Me.tabRDCatasto.Size = New System.Drawing.Size(607, 304)
        Me.tabRDCatasto.TabIndex = 104
        Me.tabRDCatasto.Text = "CATASTO"
        '
        'grdRDCatasto
        '
        Me.grdRDCatasto.Location = New System.Drawing.Point(0, 0)
        Me.grdRDCatasto.Name = "grdRDCatasto"
        Me.grdRDCatasto.Size = New System.Drawing.Size(607, 304)
        Me.grdRDCatasto.TabIndex = 105
        Me.grdRDCatasto.AllowUserToAddRows = False
        Me.grdRDCatasto.AllowUserToDeleteRows = False
        Me.grdRDCatasto.ReadOnly = True
        Me.grdRDCatasto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRDCatasto.MultiSelect = False
        Me.grdRDCatasto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRDCatasto.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tabRDDocfa
        '
        Me.tabRDDocfa.Controls.Add(Me.grdRDDocfa)
        Me.tabRDDocfa.Location = New System.Drawing.Point(4, 22)
        Me.tabRDDocfa.Name = "tabRDDocfa"
        Me.tabRDDocfa.Size = New System.Drawing.Size(607, 304)
        Me.tabRDDocfa.TabIndex = 106
        Me.tabRDDocfa.Text = "DOCFA"
        '
        'grdRDDocfa
        '
        Me.grdRDDocfa.Location = New System.Drawing.Point(0, 0)
        Me.grdRDDocfa.Name = "grdRDDocfa"
        Me.grdRDDocfa.Size = New System.Drawing.Size(607, 304)
        Me.grdRDDocfa.TabIndex = 107
        Me.grdRDDocfa.AllowUserToAddRows = False
        Me.grdRDDocfa.AllowUserToDeleteRows = False
        Me.grdRDDocfa.ReadOnly = True
        Me.grdRDDocfa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRDDocfa.MultiSelect = False
        Me.grdRDDocfa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRDDocfa.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(590, 770)
        Me.Label34.Name = "Label34"
        Me.Label34.AutoSize = True
        Me.Label34.TabIndex = 108
        Me.Label34.Text = "Apri in:"
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(640, 760)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox5.TabIndex = 109
        Me.PictureBox5.Image = My.Resources.Resources.Tarsu
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'btnRDApriLeggiTarsu
        '
        Me.btnRDApriLeggiTarsu.Location = New System.Drawing.Point(680, 760)
        Me.btnRDApriLeggiTarsu.Name = "btnRDApriLeggiTarsu"
        Me.btnRDApriLeggiTarsu.Size = New System.Drawing.Size(155, 36)
        Me.btnRDApriLeggiTarsu.TabIndex = 110
        Me.btnRDApriLeggiTarsu.Text = "Leggi Tarsu"
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(845, 760)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox6.TabIndex = 111
        Me.PictureBox6.Image = My.Resources.Resources.catasto
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'btnRDApriLeggiCatasto
        '
        Me.btnRDApriLeggiCatasto.Location = New System.Drawing.Point(885, 760)
        Me.btnRDApriLeggiCatasto.Name = "btnRDApriLeggiCatasto"
        Me.btnRDApriLeggiCatasto.Size = New System.Drawing.Size(155, 36)
        Me.btnRDApriLeggiCatasto.TabIndex = 112
        Me.btnRDApriLeggiCatasto.Text = "Leggi Catasto"
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(1050, 760)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox7.TabIndex = 113
        Me.PictureBox7.Image = My.Resources.Resources.docfa
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'btnRDApriLeggiDocfa
        '
        Me.btnRDApriLeggiDocfa.Location = New System.Drawing.Point(1090, 760)
        Me.btnRDApriLeggiDocfa.Name = "btnRDApriLeggiDocfa"
        Me.btnRDApriLeggiDocfa.Size = New System.Drawing.Size(155, 36)
        Me.btnRDApriLeggiDocfa.TabIndex = 114
        Me.btnRDApriLeggiDocfa.Text = "Leggi Docfa"
        '
        'frmEsploraGestionaleTarsu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1260, 860)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblSincronizzato)
        Me.Controls.Add(Me.lblNonSincronizzato)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.tabcGestionaleTarsu)
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.Name = "frmEsploraGestionaleTarsu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Esplora dati gestionale TARSU"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdRIIntestatari, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRIDenunceImmobili, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRIDatiMetrici, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRICatasto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRIDocfa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRDDenunceImmobili, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRDIntestatari, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRDDatiMetrici, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRDCatasto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRDDocfa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuSoggetti.ResumeLayout(False)
        Me.ctxMenuImmobiliSoggetti.ResumeLayout(False)
        Me.tabRDDocfa.ResumeLayout(False)
        Me.tabRDDocfa.PerformLayout()
        Me.tabRDCatasto.ResumeLayout(False)
        Me.tabRDCatasto.PerformLayout()
        Me.tabRDDatiMetrici.ResumeLayout(False)
        Me.tabRDDatiMetrici.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabControl2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tabRIDocfa.ResumeLayout(False)
        Me.tabRIDocfa.PerformLayout()
        Me.tabRICatasto.ResumeLayout(False)
        Me.tabRICatasto.PerformLayout()
        Me.tabRIDatiMetrici.ResumeLayout(False)
        Me.tabRIDatiMetrici.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControl1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabImmobile.ResumeLayout(False)
        Me.tabImmobile.PerformLayout()
        Me.tabRicercaIntestatario.ResumeLayout(False)
        Me.tabRicercaIntestatario.PerformLayout()
        Me.tabcGestionaleTarsu.ResumeLayout(False)
        Me.tabcGestionaleTarsu.PerformLayout()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        Me.pnlCaricamento.BringToFront()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub


    Friend WithEvents tabcGestionaleTarsu As System.Windows.Forms.TabControl
    Friend WithEvents tabRicercaIntestatario As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tabImmobile As System.Windows.Forms.TabPage
    Friend WithEvents btnStampaGrigliaIntestatari As System.Windows.Forms.Button
    Friend WithEvents lblRINumeroRisultati As System.Windows.Forms.Label
    Friend WithEvents grdRIIntestatari As System.Windows.Forms.DataGridView
    Friend WithEvents btnRICerca As System.Windows.Forms.Button
    Friend WithEvents btnRISvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbRIFiltroTipoPersona As System.Windows.Forms.ComboBox
    Friend WithEvents txtRIFiltroComuneNascita As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRIFiltroCodFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRIFiltroNome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRIFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRIFiltroPIVA As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRIFiltroDataNascita As Tares.cntMaskedDateTimePicker
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRINumeroDenunceImmobili As System.Windows.Forms.Label
    Friend WithEvents grdRIDenunceImmobili As System.Windows.Forms.DataGridView
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtRIFiltroComuneResidenza As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtRIFiltroIndirizzoResidenza As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRDNumeroIntestatari As System.Windows.Forms.Label
    Friend WithEvents grdRDIntestatari As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtRDFiltroSupDa As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroNumDichiarazione As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroDataDenuncia As Tares.cntMaskedDateTimePicker
    Friend WithEvents btnStampaGrigliaImmobile As System.Windows.Forms.Button
    Friend WithEvents lblRDNumeroRisultati As System.Windows.Forms.Label
    Friend WithEvents grdRDDenunceImmobili As System.Windows.Forms.DataGridView
    Friend WithEvents btnRDCerca As System.Windows.Forms.Button
    Friend WithEvents btnRDSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents txtRDFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroCivico As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtRDDataFineDenuncia As Tares.cntMaskedDateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
