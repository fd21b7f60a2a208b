Partial Class frmEnterpriseAgevolazioni
    Inherits GallarexForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterpriseAgevolazioni))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCalcolaEsitiAutomaticiConiugi = New System.Windows.Forms.Button()
        Me.txtFiltroCodUI = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.txtFiltroIdentifIMM = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.chkFiltroDomPresentata = New System.Windows.Forms.CheckBox()
        Me.chkFiltroDiversamenteAbili = New System.Windows.Forms.CheckBox()
        Me.cmbFiltroProvenienza = New System.Windows.Forms.ComboBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.cmbFiltroDatiDelCAF = New System.Windows.Forms.ComboBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.btnCalcolaEsitiAutomatici = New System.Windows.Forms.Button()
        Me.cmbFiltroEsitoCalcolatoAutomatico = New System.Windows.Forms.ComboBox()
        Me.lblNumeroElementi = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.btnEsportazioni = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFiltroNumeroComponentiNucleo = New System.Windows.Forms.TextBox()
        Me.txtFiltroNumeroDomanda = New System.Windows.Forms.TextBox()
        Me.cmbFiltroServizio = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cmbFiltroDirezione = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cmbFiltroDomandaPersonalizzata = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbFiltroEsito = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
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
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFiltroDataDomanda = New GALLAREX.cntMaskedDateTimePicker()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtFiltroDataProtocollo = New GALLAREX.cntMaskedDateTimePicker()
        Me.grdAgevolazioni = New System.Windows.Forms.DataGridView()
        Me.repRequisiti = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.txtRequisitoNome = New System.Windows.Forms.TextBox()
        Me.txtRequisitoAltro = New System.Windows.Forms.TextBox()
        Me.lblRequisitoEsito = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCognome = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNumProtocollo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCodUI = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.txtIdentifIMM = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.chkDomPresentata = New System.Windows.Forms.CheckBox()
        Me.btnStampa = New System.Windows.Forms.Button()
        Me.chkMaggiorazioneEntrambiGenit = New System.Windows.Forms.CheckBox()
        Me.txtMutuoResiduo = New System.Windows.Forms.TextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.txtCanoneLocazione = New System.Windows.Forms.TextBox()
        Me.pbxAnnoWarning = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblRiepDetrPatrMobiliare = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.lblRiepDetrMaxRendPatrMob = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.lblRiepMaxAnnDetrCanoneLocaz = New System.Windows.Forms.Label()
        Me.lblRiepMaxAnnDetrPatrImmob = New System.Windows.Forms.Label()
        Me.Label423 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.CrudContainer1 = New GALLAREX.CRUDContainer()
        Me.cmbProvenienza = New System.Windows.Forms.ComboBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtRecapitoTelefonico = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.btnEnterpriseRI = New System.Windows.Forms.Button()
        Me.txtCodiceFiscaleGenitore = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.chkCompilaDichiarazione = New System.Windows.Forms.CheckBox()
        Me.cmbEsitoCalcolatoAutomatico = New System.Windows.Forms.ComboBox()
        Me.txtAnnoCatasto = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbStato = New System.Windows.Forms.ComboBox()
        Me.txtErogato = New System.Windows.Forms.TextBox()
        Me.lblREQVerifica = New System.Windows.Forms.Label()
        Me.txtNumeroDiversamenteAbili = New System.Windows.Forms.TextBox()
        Me.txtNumeroComponentiNucleo = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblABDVerifica = New System.Windows.Forms.Label()
        Me.chkABDVariazioniImmobiliari = New System.Windows.Forms.CheckBox()
        Me.chkABDUtenzeElettriche = New System.Windows.Forms.CheckBox()
        Me.chkABDSuccessioni = New System.Windows.Forms.CheckBox()
        Me.chkABDLocazioni = New System.Windows.Forms.CheckBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.lnkVerifica = New System.Windows.Forms.LinkLabel()
        Me.chkABDUtenzeGas = New System.Windows.Forms.CheckBox()
        Me.cmbStatoCivile = New System.Windows.Forms.ComboBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtSesso = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.cmbDirezione = New System.Windows.Forms.ComboBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.cmbServizio = New System.Windows.Forms.ComboBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtRedditi = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNumeroDomanda = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtDataDomanda = New GALLAREX.cntMaskedDateTimePicker()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkCSConConiuge = New System.Windows.Forms.CheckBox()
        Me.txtCSDetrazioni = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.lblISEEVerifica = New System.Windows.Forms.Label()
        Me.lnkISEEErrori = New System.Windows.Forms.LinkLabel()
        Me.lnkCalcolaISEE = New System.Windows.Forms.LinkLabel()
        Me.txtCSRedditi = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.btnEnterpriseRICalcSist = New System.Windows.Forms.Button()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtCSDetrPatrImmob = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtCSPatrimImmob = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtCSISP = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtCSDetrPatrMob = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtCSPatrMobil = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtCSISR = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtCSRendPatrMob = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtCSISE = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtCSISEE = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtCSScalaEquivalenza = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.btnDuplica = New System.Windows.Forms.Button()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lnkREQErrori = New System.Windows.Forms.LinkLabel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lnkDettaglio = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtEsitoNote = New System.Windows.Forms.TextBox()
        Me.cmbEsito = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkEsitoNotificata = New System.Windows.Forms.CheckBox()
        Me.txtDataProtocollo = New GALLAREX.cntMaskedDateTimePicker()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.chkDomandaPersonalizzata = New System.Windows.Forms.CheckBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.pnlCompilaDichiarazione = New System.Windows.Forms.Panel()
        Me.txtISEE = New System.Windows.Forms.TextBox()
        Me.txtAnnoISEE = New System.Windows.Forms.TextBox()
        Me.txtDataISEE = New GALLAREX.cntMaskedDateTimePicker()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtDetrPatrImmob = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtPatrimImmob = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtISP = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtDetrPatrMob = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtPatrMobil = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtISR = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtDetrazioni = New System.Windows.Forms.TextBox()
        Me.txtRendPatrMob = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtISE = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtISEECalcolato = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtScalaEquivalenza = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkCAFCalcolaISEE = New System.Windows.Forms.CheckBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.txtDataNascita = New GALLAREX.cntMaskedDateTimePicker()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxEsportazioni = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EsportazioneCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneISEEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EspoerazioneCSVReportComuneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneCSVReportComuneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.grdAgevolazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.repRequisiti.ItemTemplate.SuspendLayout()
        Me.repRequisiti.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.pbxAnnoWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCompilaDichiarazione.SuspendLayout()
        Me.ctxEsportazioni.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Linen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnCalcolaEsitiAutomaticiConiugi)
        Me.Panel1.Controls.Add(Me.txtFiltroCodUI)
        Me.Panel1.Controls.Add(Me.Label110)
        Me.Panel1.Controls.Add(Me.txtFiltroIdentifIMM)
        Me.Panel1.Controls.Add(Me.Label111)
        Me.Panel1.Controls.Add(Me.chkFiltroDomPresentata)
        Me.Panel1.Controls.Add(Me.chkFiltroDiversamenteAbili)
        Me.Panel1.Controls.Add(Me.cmbFiltroProvenienza)
        Me.Panel1.Controls.Add(Me.Label99)
        Me.Panel1.Controls.Add(Me.cmbFiltroDatiDelCAF)
        Me.Panel1.Controls.Add(Me.Label97)
        Me.Panel1.Controls.Add(Me.btnCalcolaEsitiAutomatici)
        Me.Panel1.Controls.Add(Me.cmbFiltroEsitoCalcolatoAutomatico)
        Me.Panel1.Controls.Add(Me.lblNumeroElementi)
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Controls.Add(Me.btnEsportazioni)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltri)
        Me.Panel1.Controls.Add(Me.btnCerca)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtFiltroNumeroComponentiNucleo)
        Me.Panel1.Controls.Add(Me.txtFiltroNumeroDomanda)
        Me.Panel1.Controls.Add(Me.cmbFiltroServizio)
        Me.Panel1.Controls.Add(Me.Label57)
        Me.Panel1.Controls.Add(Me.cmbFiltroDirezione)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.cmbFiltroDomandaPersonalizzata)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.cmbFiltroEsito)
        Me.Panel1.Controls.Add(Me.Label30)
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
        Me.Panel1.Controls.Add(Me.Label60)
        Me.Panel1.Controls.Add(Me.Label58)
        Me.Panel1.Controls.Add(Me.Label59)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtFiltroDataDomanda)
        Me.Panel1.Controls.Add(Me.Label56)
        Me.Panel1.Controls.Add(Me.txtFiltroDataProtocollo)
        Me.Panel1.Controls.Add(Me.grdAgevolazioni)
        Me.Panel1.Location = New System.Drawing.Point(5, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(975, 271)
        Me.Panel1.TabIndex = 0
        '
        'btnCalcolaEsitiAutomaticiConiugi
        '
        Me.btnCalcolaEsitiAutomaticiConiugi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalcolaEsitiAutomaticiConiugi.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalcolaEsitiAutomaticiConiugi.ForeColor = System.Drawing.Color.Blue
        Me.btnCalcolaEsitiAutomaticiConiugi.Location = New System.Drawing.Point(594, 247)
        Me.btnCalcolaEsitiAutomaticiConiugi.Name = "btnCalcolaEsitiAutomaticiConiugi"
        Me.btnCalcolaEsitiAutomaticiConiugi.Size = New System.Drawing.Size(376, 22)
        Me.btnCalcolaEsitiAutomaticiConiugi.TabIndex = 100026
        Me.btnCalcolaEsitiAutomaticiConiugi.Text = "Calcolo Esiti Automatici Domande Con Coniugi Associati "
        Me.ToolTip1.SetToolTip(Me.btnCalcolaEsitiAutomaticiConiugi, "Avvia esportazione utenze su  file CSV")
        Me.btnCalcolaEsitiAutomaticiConiugi.UseVisualStyleBackColor = True
        '
        'txtFiltroCodUI
        '
        Me.txtFiltroCodUI.Location = New System.Drawing.Point(545, 91)
        Me.txtFiltroCodUI.MaxLength = 4
        Me.txtFiltroCodUI.Name = "txtFiltroCodUI"
        Me.txtFiltroCodUI.Size = New System.Drawing.Size(112, 20)
        Me.txtFiltroCodUI.TabIndex = 100023
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(542, 78)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(45, 14)
        Me.Label110.TabIndex = 100022
        Me.Label110.Text = "Cod. UI"
        '
        'txtFiltroIdentifIMM
        '
        Me.txtFiltroIdentifIMM.Location = New System.Drawing.Point(427, 91)
        Me.txtFiltroIdentifIMM.MaxLength = 6
        Me.txtFiltroIdentifIMM.Name = "txtFiltroIdentifIMM"
        Me.txtFiltroIdentifIMM.Size = New System.Drawing.Size(112, 20)
        Me.txtFiltroIdentifIMM.TabIndex = 100021
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(424, 78)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(74, 14)
        Me.Label111.TabIndex = 100020
        Me.Label111.Text = "Identif. IMM."
        '
        'chkFiltroDomPresentata
        '
        Me.chkFiltroDomPresentata.AutoSize = True
        Me.chkFiltroDomPresentata.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkFiltroDomPresentata.ForeColor = System.Drawing.Color.Black
        Me.chkFiltroDomPresentata.Location = New System.Drawing.Point(579, 57)
        Me.chkFiltroDomPresentata.Name = "chkFiltroDomPresentata"
        Me.chkFiltroDomPresentata.Size = New System.Drawing.Size(117, 18)
        Me.chkFiltroDomPresentata.TabIndex = 100012
        Me.chkFiltroDomPresentata.TabStop = False
        Me.chkFiltroDomPresentata.Text = "Dom. presentata"
        Me.chkFiltroDomPresentata.UseVisualStyleBackColor = True
        '
        'chkFiltroDiversamenteAbili
        '
        Me.chkFiltroDiversamenteAbili.AutoSize = True
        Me.chkFiltroDiversamenteAbili.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkFiltroDiversamenteAbili.Location = New System.Drawing.Point(335, 91)
        Me.chkFiltroDiversamenteAbili.Name = "chkFiltroDiversamenteAbili"
        Me.chkFiltroDiversamenteAbili.Size = New System.Drawing.Size(94, 18)
        Me.chkFiltroDiversamenteAbili.TabIndex = 823
        Me.chkFiltroDiversamenteAbili.Text = "Con div. abili"
        Me.chkFiltroDiversamenteAbili.UseVisualStyleBackColor = True
        '
        'cmbFiltroProvenienza
        '
        Me.cmbFiltroProvenienza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroProvenienza.FormattingEnabled = True
        Me.cmbFiltroProvenienza.Location = New System.Drawing.Point(259, 88)
        Me.cmbFiltroProvenienza.Name = "cmbFiltroProvenienza"
        Me.cmbFiltroProvenienza.Size = New System.Drawing.Size(69, 21)
        Me.cmbFiltroProvenienza.TabIndex = 821
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(257, 76)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(75, 14)
        Me.Label99.TabIndex = 822
        Me.Label99.Text = "Provenienza"
        '
        'cmbFiltroDatiDelCAF
        '
        Me.cmbFiltroDatiDelCAF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDatiDelCAF.FormattingEnabled = True
        Me.cmbFiltroDatiDelCAF.Items.AddRange(New Object() {"", "Vuoto", "solo redditi", "solo patr.immob."})
        Me.cmbFiltroDatiDelCAF.Location = New System.Drawing.Point(122, 88)
        Me.cmbFiltroDatiDelCAF.Name = "cmbFiltroDatiDelCAF"
        Me.cmbFiltroDatiDelCAF.Size = New System.Drawing.Size(131, 21)
        Me.cmbFiltroDatiDelCAF.TabIndex = 820
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(120, 76)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(52, 14)
        Me.Label97.TabIndex = 819
        Me.Label97.Text = "Dati CAF"
        '
        'btnCalcolaEsitiAutomatici
        '
        Me.btnCalcolaEsitiAutomatici.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalcolaEsitiAutomatici.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalcolaEsitiAutomatici.ForeColor = System.Drawing.Color.Blue
        Me.btnCalcolaEsitiAutomatici.Location = New System.Drawing.Point(290, 247)
        Me.btnCalcolaEsitiAutomatici.Name = "btnCalcolaEsitiAutomatici"
        Me.btnCalcolaEsitiAutomatici.Size = New System.Drawing.Size(301, 22)
        Me.btnCalcolaEsitiAutomatici.TabIndex = 815
        Me.btnCalcolaEsitiAutomatici.Text = "Calcolo Esiti Automatici Domande Complete"
        Me.ToolTip1.SetToolTip(Me.btnCalcolaEsitiAutomatici, "Avvia esportazione utenze su  file CSV")
        Me.btnCalcolaEsitiAutomatici.UseVisualStyleBackColor = True
        '
        'cmbFiltroEsitoCalcolatoAutomatico
        '
        Me.cmbFiltroEsitoCalcolatoAutomatico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroEsitoCalcolatoAutomatico.FormattingEnabled = True
        Me.cmbFiltroEsitoCalcolatoAutomatico.Items.AddRange(New Object() {"", "Accettato", "Rifiutato", "Non calcolato"})
        Me.cmbFiltroEsitoCalcolatoAutomatico.Location = New System.Drawing.Point(6, 88)
        Me.cmbFiltroEsitoCalcolatoAutomatico.Name = "cmbFiltroEsitoCalcolatoAutomatico"
        Me.cmbFiltroEsitoCalcolatoAutomatico.Size = New System.Drawing.Size(110, 21)
        Me.cmbFiltroEsitoCalcolatoAutomatico.TabIndex = 813
        '
        'lblNumeroElementi
        '
        Me.lblNumeroElementi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroElementi.AutoSize = True
        Me.lblNumeroElementi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroElementi.Location = New System.Drawing.Point(160, 250)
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
        Me.Label54.Location = New System.Drawing.Point(5, 250)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(150, 14)
        Me.Label54.TabIndex = 124
        Me.Label54.Text = "Num.elementi visualizzati:"
        '
        'btnEsportazioni
        '
        Me.btnEsportazioni.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEsportazioni.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportazioni.ForeColor = System.Drawing.Color.Blue
        Me.btnEsportazioni.Location = New System.Drawing.Point(845, 90)
        Me.btnEsportazioni.Name = "btnEsportazioni"
        Me.btnEsportazioni.Size = New System.Drawing.Size(125, 22)
        Me.btnEsportazioni.TabIndex = 180
        Me.btnEsportazioni.Text = "ESPORTAZIONI"
        Me.ToolTip1.SetToolTip(Me.btnEsportazioni, "Avvia esportazione utenze su  file CSV")
        Me.btnEsportazioni.UseVisualStyleBackColor = True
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
        Me.Label1.Size = New System.Drawing.Size(307, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "RICERCA RICHIESTE AGEVOLAZIONE/ESENZIONE"
        '
        'txtFiltroNumeroComponentiNucleo
        '
        Me.txtFiltroNumeroComponentiNucleo.Location = New System.Drawing.Point(352, 55)
        Me.txtFiltroNumeroComponentiNucleo.Name = "txtFiltroNumeroComponentiNucleo"
        Me.txtFiltroNumeroComponentiNucleo.Size = New System.Drawing.Size(67, 20)
        Me.txtFiltroNumeroComponentiNucleo.TabIndex = 120
        '
        'txtFiltroNumeroDomanda
        '
        Me.txtFiltroNumeroDomanda.Location = New System.Drawing.Point(180, 55)
        Me.txtFiltroNumeroDomanda.Name = "txtFiltroNumeroDomanda"
        Me.txtFiltroNumeroDomanda.Size = New System.Drawing.Size(62, 20)
        Me.txtFiltroNumeroDomanda.TabIndex = 100
        '
        'cmbFiltroServizio
        '
        Me.cmbFiltroServizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroServizio.FormattingEnabled = True
        Me.cmbFiltroServizio.Location = New System.Drawing.Point(732, 21)
        Me.cmbFiltroServizio.Name = "cmbFiltroServizio"
        Me.cmbFiltroServizio.Size = New System.Drawing.Size(148, 21)
        Me.cmbFiltroServizio.TabIndex = 70
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(730, 9)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(51, 14)
        Me.Label57.TabIndex = 129
        Me.Label57.Text = "Servizio"
        '
        'cmbFiltroDirezione
        '
        Me.cmbFiltroDirezione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDirezione.FormattingEnabled = True
        Me.cmbFiltroDirezione.Location = New System.Drawing.Point(600, 21)
        Me.cmbFiltroDirezione.Name = "cmbFiltroDirezione"
        Me.cmbFiltroDirezione.Size = New System.Drawing.Size(126, 21)
        Me.cmbFiltroDirezione.TabIndex = 60
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(598, 9)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(59, 14)
        Me.Label55.TabIndex = 127
        Me.Label55.Text = "Direzione"
        '
        'cmbFiltroDomandaPersonalizzata
        '
        Me.cmbFiltroDomandaPersonalizzata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDomandaPersonalizzata.FormattingEnabled = True
        Me.cmbFiltroDomandaPersonalizzata.Items.AddRange(New Object() {"", "S", "N"})
        Me.cmbFiltroDomandaPersonalizzata.Location = New System.Drawing.Point(807, 54)
        Me.cmbFiltroDomandaPersonalizzata.Name = "cmbFiltroDomandaPersonalizzata"
        Me.cmbFiltroDomandaPersonalizzata.Size = New System.Drawing.Size(73, 21)
        Me.cmbFiltroDomandaPersonalizzata.TabIndex = 150
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(805, 42)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(78, 14)
        Me.Label24.TabIndex = 122
        Me.Label24.Text = "Dom.Person."
        '
        'cmbFiltroEsito
        '
        Me.cmbFiltroEsito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroEsito.FormattingEnabled = True
        Me.cmbFiltroEsito.Location = New System.Drawing.Point(698, 54)
        Me.cmbFiltroEsito.Name = "cmbFiltroEsito"
        Me.cmbFiltroEsito.Size = New System.Drawing.Size(96, 21)
        Me.cmbFiltroEsito.TabIndex = 140
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(696, 42)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(67, 14)
        Me.Label30.TabIndex = 120
        Me.Label30.Text = "Esito finale"
        '
        'txtFiltroNumProtocollo
        '
        Me.txtFiltroNumProtocollo.Location = New System.Drawing.Point(6, 55)
        Me.txtFiltroNumProtocollo.Name = "txtFiltroNumProtocollo"
        Me.txtFiltroNumProtocollo.Size = New System.Drawing.Size(63, 20)
        Me.txtFiltroNumProtocollo.TabIndex = 80
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 14)
        Me.Label16.TabIndex = 118
        Me.Label16.Text = "Protocollo"
        '
        'cmbFiltroMotivazione
        '
        Me.cmbFiltroMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroMotivazione.FormattingEnabled = True
        Me.cmbFiltroMotivazione.Location = New System.Drawing.Point(426, 54)
        Me.cmbFiltroMotivazione.Name = "cmbFiltroMotivazione"
        Me.cmbFiltroMotivazione.Size = New System.Drawing.Size(147, 21)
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
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(349, 41)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(77, 14)
        Me.Label60.TabIndex = 135
        Me.Label60.Text = "N°Comp.Nuc."
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(177, 42)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(72, 14)
        Me.Label58.TabIndex = 133
        Me.Label58.Text = "Nr.Domanda"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(248, 41)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(84, 14)
        Me.Label59.TabIndex = 132
        Me.Label59.Text = "Data Domanda"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(76, 41)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 14)
        Me.Label17.TabIndex = 117
        Me.Label17.Text = "Data protocollo"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(423, 41)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 14)
        Me.Label15.TabIndex = 114
        Me.Label15.Text = "Motivazione"
        '
        'txtFiltroDataDomanda
        '
        Me.txtFiltroDataDomanda.Location = New System.Drawing.Point(241, 51)
        Me.txtFiltroDataDomanda.Name = "txtFiltroDataDomanda"
        Me.txtFiltroDataDomanda.Size = New System.Drawing.Size(109, 28)
        Me.txtFiltroDataDomanda.TabIndex = 110
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(3, 75)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(75, 14)
        Me.Label56.TabIndex = 812
        Me.Label56.Text = "Esito calcolo"
        '
        'txtFiltroDataProtocollo
        '
        Me.txtFiltroDataProtocollo.Location = New System.Drawing.Point(69, 51)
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAgevolazioni.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdAgevolazioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAgevolazioni.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdAgevolazioni.Location = New System.Drawing.Point(6, 112)
        Me.grdAgevolazioni.MultiSelect = False
        Me.grdAgevolazioni.Name = "grdAgevolazioni"
        Me.grdAgevolazioni.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAgevolazioni.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdAgevolazioni.RowHeadersVisible = False
        Me.grdAgevolazioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAgevolazioni.Size = New System.Drawing.Size(964, 135)
        Me.grdAgevolazioni.TabIndex = 2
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
        Me.repRequisiti.Size = New System.Drawing.Size(322, 146)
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
        Me.txtRequisitoNome.Text = "NOME DEL REQUISITO CORRENTE"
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
        Me.lblRequisitoEsito.Location = New System.Drawing.Point(211, -3)
        Me.lblRequisitoEsito.Name = "lblRequisitoEsito"
        Me.lblRequisitoEsito.Size = New System.Drawing.Size(22, 12)
        Me.lblRequisitoEsito.TabIndex = 239
        Me.lblRequisitoEsito.Text = "OK"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(3, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(253, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "DETTAGLIO AGEVOLAZIONE/ESENZIONE"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(456, 85)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 14)
        Me.Label18.TabIndex = 91
        Me.Label18.Text = "Motivazione"
        '
        'cmbMotivazione
        '
        Me.cmbMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivazione.FormattingEnabled = True
        Me.cmbMotivazione.Location = New System.Drawing.Point(459, 97)
        Me.cmbMotivazione.Name = "cmbMotivazione"
        Me.cmbMotivazione.Size = New System.Drawing.Size(163, 21)
        Me.cmbMotivazione.TabIndex = 330
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(144, 15)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(89, 14)
        Me.Label106.TabIndex = 94
        Me.Label106.Text = "Data protocollo"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(4, 49)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(86, 14)
        Me.Label39.TabIndex = 95
        Me.Label39.Text = "Codice Fiscale"
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(7, 63)
        Me.txtCodiceFiscale.MaxLength = 16
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(127, 20)
        Me.txtCodiceFiscale.TabIndex = 250
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(165, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 14)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Cognome"
        '
        'txtCognome
        '
        Me.txtCognome.Location = New System.Drawing.Point(168, 63)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(142, 20)
        Me.txtCognome.TabIndex = 260
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(327, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 14)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(330, 63)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(112, 20)
        Me.txtNome.TabIndex = 270
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(284, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 14)
        Me.Label5.TabIndex = 101
        Me.Label5.Text = "Indirizzo"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Location = New System.Drawing.Point(287, 97)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(163, 20)
        Me.txtIndirizzo.TabIndex = 320
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(65, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 14)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "N°Protocollo"
        '
        'txtNumProtocollo
        '
        Me.txtNumProtocollo.Location = New System.Drawing.Point(70, 29)
        Me.txtNumProtocollo.Name = "txtNumProtocollo"
        Me.txtNumProtocollo.Size = New System.Drawing.Size(69, 20)
        Me.txtNumProtocollo.TabIndex = 200
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 392)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 14)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "Note relative alla richiesta"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(6, 406)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(448, 28)
        Me.txtNote.TabIndex = 415
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 14)
        Me.Label9.TabIndex = 109
        Me.Label9.Text = "Anno"
        '
        'txtAnnoRiferimento
        '
        Me.txtAnnoRiferimento.Location = New System.Drawing.Point(6, 29)
        Me.txtAnnoRiferimento.MaxLength = 4
        Me.txtAnnoRiferimento.Name = "txtAnnoRiferimento"
        Me.txtAnnoRiferimento.Size = New System.Drawing.Size(60, 20)
        Me.txtAnnoRiferimento.TabIndex = 190
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Honeydew
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtCodUI)
        Me.Panel2.Controls.Add(Me.Label109)
        Me.Panel2.Controls.Add(Me.txtIdentifIMM)
        Me.Panel2.Controls.Add(Me.Label108)
        Me.Panel2.Controls.Add(Me.chkDomPresentata)
        Me.Panel2.Controls.Add(Me.btnStampa)
        Me.Panel2.Controls.Add(Me.chkMaggiorazioneEntrambiGenit)
        Me.Panel2.Controls.Add(Me.txtMutuoResiduo)
        Me.Panel2.Controls.Add(Me.Label104)
        Me.Panel2.Controls.Add(Me.txtCanoneLocazione)
        Me.Panel2.Controls.Add(Me.pbxAnnoWarning)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.CrudContainer1)
        Me.Panel2.Controls.Add(Me.cmbProvenienza)
        Me.Panel2.Controls.Add(Me.Label98)
        Me.Panel2.Controls.Add(Me.txtRecapitoTelefonico)
        Me.Panel2.Controls.Add(Me.Label96)
        Me.Panel2.Controls.Add(Me.btnEnterpriseRI)
        Me.Panel2.Controls.Add(Me.txtCodiceFiscaleGenitore)
        Me.Panel2.Controls.Add(Me.Label95)
        Me.Panel2.Controls.Add(Me.chkCompilaDichiarazione)
        Me.Panel2.Controls.Add(Me.cmbEsitoCalcolatoAutomatico)
        Me.Panel2.Controls.Add(Me.txtAnnoCatasto)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.cmbStato)
        Me.Panel2.Controls.Add(Me.txtErogato)
        Me.Panel2.Controls.Add(Me.lblREQVerifica)
        Me.Panel2.Controls.Add(Me.txtNumeroDiversamenteAbili)
        Me.Panel2.Controls.Add(Me.txtNumeroComponentiNucleo)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.cmbStatoCivile)
        Me.Panel2.Controls.Add(Me.Label90)
        Me.Panel2.Controls.Add(Me.txtSesso)
        Me.Panel2.Controls.Add(Me.Label88)
        Me.Panel2.Controls.Add(Me.cmbDirezione)
        Me.Panel2.Controls.Add(Me.Label87)
        Me.Panel2.Controls.Add(Me.cmbServizio)
        Me.Panel2.Controls.Add(Me.Label86)
        Me.Panel2.Controls.Add(Me.txtRedditi)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.txtNumeroDomanda)
        Me.Panel2.Controls.Add(Me.Label84)
        Me.Panel2.Controls.Add(Me.txtDataDomanda)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.btnDuplica)
        Me.Panel2.Controls.Add(Me.btnRicercaIncrociata)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.txtNote)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.GroupBox2)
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
        Me.Panel2.Controls.Add(Me.chkDomandaPersonalizzata)
        Me.Panel2.Controls.Add(Me.Label89)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.pnlCompilaDichiarazione)
        Me.Panel2.Controls.Add(Me.Label92)
        Me.Panel2.Controls.Add(Me.txtDataNascita)
        Me.Panel2.Controls.Add(Me.Label102)
        Me.Panel2.Location = New System.Drawing.Point(5, 270)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(975, 440)
        Me.Panel2.TabIndex = 1
        '
        'txtCodUI
        '
        Me.txtCodUI.Location = New System.Drawing.Point(133, 163)
        Me.txtCodUI.MaxLength = 4
        Me.txtCodUI.Name = "txtCodUI"
        Me.txtCodUI.Size = New System.Drawing.Size(112, 20)
        Me.txtCodUI.TabIndex = 100017
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(130, 150)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(45, 14)
        Me.Label109.TabIndex = 100016
        Me.Label109.Text = "Cod. UI"
        '
        'txtIdentifIMM
        '
        Me.txtIdentifIMM.Location = New System.Drawing.Point(6, 163)
        Me.txtIdentifIMM.MaxLength = 6
        Me.txtIdentifIMM.Name = "txtIdentifIMM"
        Me.txtIdentifIMM.Size = New System.Drawing.Size(112, 20)
        Me.txtIdentifIMM.TabIndex = 100015
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(3, 150)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(74, 14)
        Me.Label108.TabIndex = 100014
        Me.Label108.Text = "Identif. IMM."
        '
        'chkDomPresentata
        '
        Me.chkDomPresentata.AutoSize = True
        Me.chkDomPresentata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDomPresentata.ForeColor = System.Drawing.Color.Black
        Me.chkDomPresentata.Location = New System.Drawing.Point(427, 0)
        Me.chkDomPresentata.Name = "chkDomPresentata"
        Me.chkDomPresentata.Size = New System.Drawing.Size(119, 17)
        Me.chkDomPresentata.TabIndex = 100011
        Me.chkDomPresentata.TabStop = False
        Me.chkDomPresentata.Text = "Dom. presentata"
        Me.chkDomPresentata.UseVisualStyleBackColor = True
        '
        'btnStampa
        '
        Me.btnStampa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnStampa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStampa.Image = My.Resources.Resources.Print_321
        Me.btnStampa.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnStampa.Location = New System.Drawing.Point(530, 385)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Size = New System.Drawing.Size(69, 53)
        Me.btnStampa.TabIndex = 100010
        Me.btnStampa.Text = "STAMPA"
        Me.btnStampa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStampa.UseVisualStyleBackColor = True
        '
        'chkMaggiorazioneEntrambiGenit
        '
        Me.chkMaggiorazioneEntrambiGenit.AutoSize = True
        Me.chkMaggiorazioneEntrambiGenit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkMaggiorazioneEntrambiGenit.Location = New System.Drawing.Point(620, 177)
        Me.chkMaggiorazioneEntrambiGenit.Name = "chkMaggiorazioneEntrambiGenit"
        Me.chkMaggiorazioneEntrambiGenit.Size = New System.Drawing.Size(139, 18)
        Me.chkMaggiorazioneEntrambiGenit.TabIndex = 100009
        Me.chkMaggiorazioneEntrambiGenit.Text = "Magg. entrambi gen."
        Me.chkMaggiorazioneEntrambiGenit.UseVisualStyleBackColor = True
        '
        'txtMutuoResiduo
        '
        Me.txtMutuoResiduo.Location = New System.Drawing.Point(638, 205)
        Me.txtMutuoResiduo.MaxLength = 15
        Me.txtMutuoResiduo.Name = "txtMutuoResiduo"
        Me.txtMutuoResiduo.Size = New System.Drawing.Size(117, 20)
        Me.txtMutuoResiduo.TabIndex = 100007
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(635, 192)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(88, 14)
        Me.Label104.TabIndex = 100008
        Me.Label104.Text = "Mutuo residuo"
        '
        'txtCanoneLocazione
        '
        Me.txtCanoneLocazione.Location = New System.Drawing.Point(522, 205)
        Me.txtCanoneLocazione.MaxLength = 15
        Me.txtCanoneLocazione.Name = "txtCanoneLocazione"
        Me.txtCanoneLocazione.Size = New System.Drawing.Size(99, 20)
        Me.txtCanoneLocazione.TabIndex = 100005
        '
        'pbxAnnoWarning
        '
        Me.pbxAnnoWarning.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxAnnoWarning.Image = My.Resources.Resources.warning
        Me.pbxAnnoWarning.Location = New System.Drawing.Point(46, 13)
        Me.pbxAnnoWarning.Name = "pbxAnnoWarning"
        Me.pbxAnnoWarning.Size = New System.Drawing.Size(16, 16)
        Me.pbxAnnoWarning.TabIndex = 100004
        Me.pbxAnnoWarning.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.LightCyan
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblRiepDetrPatrMobiliare)
        Me.Panel6.Controls.Add(Me.Label105)
        Me.Panel6.Controls.Add(Me.lblRiepDetrMaxRendPatrMob)
        Me.Panel6.Controls.Add(Me.Label103)
        Me.Panel6.Controls.Add(Me.lblRiepMaxAnnDetrCanoneLocaz)
        Me.Panel6.Controls.Add(Me.lblRiepMaxAnnDetrPatrImmob)
        Me.Panel6.Controls.Add(Me.Label423)
        Me.Panel6.Controls.Add(Me.Label101)
        Me.Panel6.Controls.Add(Me.Label100)
        Me.Panel6.Location = New System.Drawing.Point(762, 316)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(208, 67)
        Me.Panel6.TabIndex = 100003
        '
        'lblRiepDetrPatrMobiliare
        '
        Me.lblRiepDetrPatrMobiliare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiepDetrPatrMobiliare.Location = New System.Drawing.Point(115, 52)
        Me.lblRiepDetrPatrMobiliare.Name = "lblRiepDetrPatrMobiliare"
        Me.lblRiepDetrPatrMobiliare.Size = New System.Drawing.Size(90, 12)
        Me.lblRiepDetrPatrMobiliare.TabIndex = 328
        Me.lblRiepDetrPatrMobiliare.Text = "478,22 €"
        Me.lblRiepDetrPatrMobiliare.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(4, 52)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(103, 13)
        Me.Label105.TabIndex = 327
        Me.Label105.Text = "Detraz.patr.mobiliare"
        '
        'lblRiepDetrMaxRendPatrMob
        '
        Me.lblRiepDetrMaxRendPatrMob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiepDetrMaxRendPatrMob.Location = New System.Drawing.Point(129, 39)
        Me.lblRiepDetrMaxRendPatrMob.Name = "lblRiepDetrMaxRendPatrMob"
        Me.lblRiepDetrMaxRendPatrMob.Size = New System.Drawing.Size(76, 12)
        Me.lblRiepDetrMaxRendPatrMob.TabIndex = 326
        Me.lblRiepDetrMaxRendPatrMob.Text = "5,00"
        Me.lblRiepDetrMaxRendPatrMob.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(4, 39)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(88, 13)
        Me.Label103.TabIndex = 325
        Me.Label103.Text = "Rend.patr.mob %"
        '
        'lblRiepMaxAnnDetrCanoneLocaz
        '
        Me.lblRiepMaxAnnDetrCanoneLocaz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiepMaxAnnDetrCanoneLocaz.Location = New System.Drawing.Point(115, 25)
        Me.lblRiepMaxAnnDetrCanoneLocaz.Name = "lblRiepMaxAnnDetrCanoneLocaz"
        Me.lblRiepMaxAnnDetrCanoneLocaz.Size = New System.Drawing.Size(90, 12)
        Me.lblRiepMaxAnnDetrCanoneLocaz.TabIndex = 324
        Me.lblRiepMaxAnnDetrCanoneLocaz.Text = "315,16 €"
        Me.lblRiepMaxAnnDetrCanoneLocaz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRiepMaxAnnDetrPatrImmob
        '
        Me.lblRiepMaxAnnDetrPatrImmob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiepMaxAnnDetrPatrImmob.Location = New System.Drawing.Point(115, 12)
        Me.lblRiepMaxAnnDetrPatrImmob.Name = "lblRiepMaxAnnDetrPatrImmob"
        Me.lblRiepMaxAnnDetrPatrImmob.Size = New System.Drawing.Size(90, 12)
        Me.lblRiepMaxAnnDetrPatrImmob.TabIndex = 323
        Me.lblRiepMaxAnnDetrPatrImmob.Text = "5000,16 €"
        Me.lblRiepMaxAnnDetrPatrImmob.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label423
        '
        Me.Label423.AutoSize = True
        Me.Label423.Location = New System.Drawing.Point(4, 25)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(108, 13)
        Me.Label423.TabIndex = 322
        Me.Label423.Text = "Detraz.max.locazione"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(4, 12)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(92, 13)
        Me.Label101.TabIndex = 321
        Me.Label101.Text = "Detraz.patr.immob"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Red
        Me.Label100.Location = New System.Drawing.Point(3, -1)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(190, 15)
        Me.Label100.TabIndex = 320
        Me.Label100.Text = "RIEPILOGO MASSIMALI ANNUALI"
        '
        'CrudContainer1
        '
        Me.CrudContainer1.Location = New System.Drawing.Point(603, 386)
        Me.CrudContainer1.Name = "CrudContainer1"
        Me.CrudContainer1.OldOperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.CrudContainer1.OperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.CrudContainer1.Size = New System.Drawing.Size(374, 53)
        Me.CrudContainer1.TabIndex = 100002
        '
        'cmbProvenienza
        '
        Me.cmbProvenienza.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbProvenienza.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbProvenienza.FormattingEnabled = True
        Me.cmbProvenienza.Location = New System.Drawing.Point(340, 131)
        Me.cmbProvenienza.Name = "cmbProvenienza"
        Me.cmbProvenienza.Size = New System.Drawing.Size(163, 21)
        Me.cmbProvenienza.TabIndex = 100000
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(337, 119)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(75, 14)
        Me.Label98.TabIndex = 100001
        Me.Label98.Text = "Provenienza"
        '
        'txtRecapitoTelefonico
        '
        Me.txtRecapitoTelefonico.Location = New System.Drawing.Point(163, 130)
        Me.txtRecapitoTelefonico.Name = "txtRecapitoTelefonico"
        Me.txtRecapitoTelefonico.Size = New System.Drawing.Size(163, 20)
        Me.txtRecapitoTelefonico.TabIndex = 335
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(160, 117)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(112, 14)
        Me.Label96.TabIndex = 814
        Me.Label96.Text = "Recapito telefonico"
        '
        'btnEnterpriseRI
        '
        Me.btnEnterpriseRI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEnterpriseRI.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnEnterpriseRI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnterpriseRI.Location = New System.Drawing.Point(487, 225)
        Me.btnEnterpriseRI.Name = "btnEnterpriseRI"
        Me.btnEnterpriseRI.Size = New System.Drawing.Size(28, 29)
        Me.btnEnterpriseRI.TabIndex = 312
        Me.btnEnterpriseRI.TabStop = False
        Me.btnEnterpriseRI.UseVisualStyleBackColor = True
        '
        'txtCodiceFiscaleGenitore
        '
        Me.txtCodiceFiscaleGenitore.Location = New System.Drawing.Point(6, 130)
        Me.txtCodiceFiscaleGenitore.MaxLength = 16
        Me.txtCodiceFiscaleGenitore.Name = "txtCodiceFiscaleGenitore"
        Me.txtCodiceFiscaleGenitore.Size = New System.Drawing.Size(127, 20)
        Me.txtCodiceFiscaleGenitore.TabIndex = 333
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(3, 117)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(144, 14)
        Me.Label95.TabIndex = 812
        Me.Label95.Text = "Codice Fiscale Associato"
        '
        'chkCompilaDichiarazione
        '
        Me.chkCompilaDichiarazione.AutoSize = True
        Me.chkCompilaDichiarazione.BackColor = System.Drawing.Color.LavenderBlush
        Me.chkCompilaDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompilaDichiarazione.Location = New System.Drawing.Point(393, 200)
        Me.chkCompilaDichiarazione.Name = "chkCompilaDichiarazione"
        Me.chkCompilaDichiarazione.Size = New System.Drawing.Size(123, 17)
        Me.chkCompilaDichiarazione.TabIndex = 430
        Me.chkCompilaDichiarazione.Text = "Compila dichiara."
        Me.chkCompilaDichiarazione.UseVisualStyleBackColor = False
        '
        'cmbEsitoCalcolatoAutomatico
        '
        Me.cmbEsitoCalcolatoAutomatico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEsitoCalcolatoAutomatico.FormattingEnabled = True
        Me.cmbEsitoCalcolatoAutomatico.Items.AddRange(New Object() {"", "Accettato", "Rifiutato", "Non calcolato"})
        Me.cmbEsitoCalcolatoAutomatico.Location = New System.Drawing.Point(605, 273)
        Me.cmbEsitoCalcolatoAutomatico.Name = "cmbEsitoCalcolatoAutomatico"
        Me.cmbEsitoCalcolatoAutomatico.Size = New System.Drawing.Size(150, 21)
        Me.cmbEsitoCalcolatoAutomatico.TabIndex = 380
        '
        'txtAnnoCatasto
        '
        Me.txtAnnoCatasto.Location = New System.Drawing.Point(522, 273)
        Me.txtAnnoCatasto.MaxLength = 4
        Me.txtAnnoCatasto.Name = "txtAnnoCatasto"
        Me.txtAnnoCatasto.Size = New System.Drawing.Size(76, 20)
        Me.txtAnnoCatasto.TabIndex = 370
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(519, 260)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(79, 14)
        Me.Label25.TabIndex = 808
        Me.Label25.Text = "Anno catasto"
        '
        'cmbStato
        '
        Me.cmbStato.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStato.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStato.FormattingEnabled = True
        Me.cmbStato.Location = New System.Drawing.Point(605, 237)
        Me.cmbStato.Name = "cmbStato"
        Me.cmbStato.Size = New System.Drawing.Size(150, 21)
        Me.cmbStato.TabIndex = 360
        '
        'txtErogato
        '
        Me.txtErogato.Location = New System.Drawing.Point(523, 238)
        Me.txtErogato.MaxLength = 15
        Me.txtErogato.Name = "txtErogato"
        Me.txtErogato.Size = New System.Drawing.Size(76, 20)
        Me.txtErogato.TabIndex = 350
        '
        'lblREQVerifica
        '
        Me.lblREQVerifica.BackColor = System.Drawing.Color.Lavender
        Me.lblREQVerifica.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREQVerifica.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREQVerifica.ForeColor = System.Drawing.Color.Red
        Me.lblREQVerifica.Location = New System.Drawing.Point(737, 72)
        Me.lblREQVerifica.Name = "lblREQVerifica"
        Me.lblREQVerifica.Size = New System.Drawing.Size(139, 36)
        Me.lblREQVerifica.TabIndex = 803
        Me.lblREQVerifica.Text = "VERIFICA IN CORSO..."
        Me.lblREQVerifica.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblREQVerifica.Visible = False
        '
        'txtNumeroDiversamenteAbili
        '
        Me.txtNumeroDiversamenteAbili.Location = New System.Drawing.Point(521, 171)
        Me.txtNumeroDiversamenteAbili.MaxLength = 2
        Me.txtNumeroDiversamenteAbili.Name = "txtNumeroDiversamenteAbili"
        Me.txtNumeroDiversamenteAbili.Size = New System.Drawing.Size(95, 20)
        Me.txtNumeroDiversamenteAbili.TabIndex = 345
        '
        'txtNumeroComponentiNucleo
        '
        Me.txtNumeroComponentiNucleo.Location = New System.Drawing.Point(521, 136)
        Me.txtNumeroComponentiNucleo.MaxLength = 2
        Me.txtNumeroComponentiNucleo.Name = "txtNumeroComponentiNucleo"
        Me.txtNumeroComponentiNucleo.Size = New System.Drawing.Size(95, 20)
        Me.txtNumeroComponentiNucleo.TabIndex = 340
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Ivory
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.lblABDVerifica)
        Me.Panel5.Controls.Add(Me.chkABDVariazioniImmobiliari)
        Me.Panel5.Controls.Add(Me.chkABDUtenzeElettriche)
        Me.Panel5.Controls.Add(Me.chkABDSuccessioni)
        Me.Panel5.Controls.Add(Me.chkABDLocazioni)
        Me.Panel5.Controls.Add(Me.Label91)
        Me.Panel5.Controls.Add(Me.lnkVerifica)
        Me.Panel5.Controls.Add(Me.chkABDUtenzeGas)
        Me.Panel5.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel5.Location = New System.Drawing.Point(762, 184)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(208, 128)
        Me.Panel5.TabIndex = 99999
        '
        'lblABDVerifica
        '
        Me.lblABDVerifica.BackColor = System.Drawing.Color.Lavender
        Me.lblABDVerifica.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblABDVerifica.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblABDVerifica.ForeColor = System.Drawing.Color.Red
        Me.lblABDVerifica.Location = New System.Drawing.Point(40, 52)
        Me.lblABDVerifica.Name = "lblABDVerifica"
        Me.lblABDVerifica.Size = New System.Drawing.Size(139, 36)
        Me.lblABDVerifica.TabIndex = 325
        Me.lblABDVerifica.Text = "VERIFICA IN CORSO..."
        Me.lblABDVerifica.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblABDVerifica.Visible = False
        '
        'chkABDVariazioniImmobiliari
        '
        Me.chkABDVariazioniImmobiliari.AutoCheck = False
        Me.chkABDVariazioniImmobiliari.AutoSize = True
        Me.chkABDVariazioniImmobiliari.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkABDVariazioniImmobiliari.ForeColor = System.Drawing.Color.Black
        Me.chkABDVariazioniImmobiliari.Location = New System.Drawing.Point(23, 76)
        Me.chkABDVariazioniImmobiliari.Name = "chkABDVariazioniImmobiliari"
        Me.chkABDVariazioniImmobiliari.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkABDVariazioniImmobiliari.Size = New System.Drawing.Size(163, 17)
        Me.chkABDVariazioniImmobiliari.TabIndex = 323
        Me.chkABDVariazioniImmobiliari.TabStop = False
        Me.chkABDVariazioniImmobiliari.Text = "     Variazioni immobiliari"
        Me.chkABDVariazioniImmobiliari.UseVisualStyleBackColor = True
        '
        'chkABDUtenzeElettriche
        '
        Me.chkABDUtenzeElettriche.AutoCheck = False
        Me.chkABDUtenzeElettriche.AutoSize = True
        Me.chkABDUtenzeElettriche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkABDUtenzeElettriche.ForeColor = System.Drawing.Color.Black
        Me.chkABDUtenzeElettriche.Location = New System.Drawing.Point(23, 54)
        Me.chkABDUtenzeElettriche.Name = "chkABDUtenzeElettriche"
        Me.chkABDUtenzeElettriche.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkABDUtenzeElettriche.Size = New System.Drawing.Size(163, 17)
        Me.chkABDUtenzeElettriche.TabIndex = 322
        Me.chkABDUtenzeElettriche.TabStop = False
        Me.chkABDUtenzeElettriche.Text = "          Utenze elettriche"
        Me.chkABDUtenzeElettriche.UseVisualStyleBackColor = True
        '
        'chkABDSuccessioni
        '
        Me.chkABDSuccessioni.AutoCheck = False
        Me.chkABDSuccessioni.AutoSize = True
        Me.chkABDSuccessioni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkABDSuccessioni.ForeColor = System.Drawing.Color.Black
        Me.chkABDSuccessioni.Location = New System.Drawing.Point(24, 31)
        Me.chkABDSuccessioni.Name = "chkABDSuccessioni"
        Me.chkABDSuccessioni.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkABDSuccessioni.Size = New System.Drawing.Size(162, 17)
        Me.chkABDSuccessioni.TabIndex = 321
        Me.chkABDSuccessioni.TabStop = False
        Me.chkABDSuccessioni.Text = "                 Successioni"
        Me.chkABDSuccessioni.UseVisualStyleBackColor = True
        '
        'chkABDLocazioni
        '
        Me.chkABDLocazioni.AutoCheck = False
        Me.chkABDLocazioni.AutoSize = True
        Me.chkABDLocazioni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkABDLocazioni.ForeColor = System.Drawing.Color.Black
        Me.chkABDLocazioni.Location = New System.Drawing.Point(22, 10)
        Me.chkABDLocazioni.Name = "chkABDLocazioni"
        Me.chkABDLocazioni.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkABDLocazioni.Size = New System.Drawing.Size(164, 17)
        Me.chkABDLocazioni.TabIndex = 320
        Me.chkABDLocazioni.TabStop = False
        Me.chkABDLocazioni.Text = "                     Locazioni"
        Me.chkABDLocazioni.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Red
        Me.Label91.Location = New System.Drawing.Point(3, -2)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(121, 15)
        Me.Label91.TabIndex = 319
        Me.Label91.Text = "ALTRE BANCHE DATI"
        '
        'lnkVerifica
        '
        Me.lnkVerifica.AutoSize = True
        Me.lnkVerifica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkVerifica.Location = New System.Drawing.Point(9, 111)
        Me.lnkVerifica.Name = "lnkVerifica"
        Me.lnkVerifica.Size = New System.Drawing.Size(195, 13)
        Me.lnkVerifica.TabIndex = 240
        Me.lnkVerifica.TabStop = True
        Me.lnkVerifica.Text = "VERIFICA REQUISITI \ INCROCI"
        '
        'chkABDUtenzeGas
        '
        Me.chkABDUtenzeGas.AutoCheck = False
        Me.chkABDUtenzeGas.AutoSize = True
        Me.chkABDUtenzeGas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkABDUtenzeGas.ForeColor = System.Drawing.Color.Black
        Me.chkABDUtenzeGas.Location = New System.Drawing.Point(25, 96)
        Me.chkABDUtenzeGas.Name = "chkABDUtenzeGas"
        Me.chkABDUtenzeGas.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkABDUtenzeGas.Size = New System.Drawing.Size(162, 17)
        Me.chkABDUtenzeGas.TabIndex = 324
        Me.chkABDUtenzeGas.TabStop = False
        Me.chkABDUtenzeGas.Text = "                  Utenze gas"
        Me.chkABDUtenzeGas.UseVisualStyleBackColor = True
        '
        'cmbStatoCivile
        '
        Me.cmbStatoCivile.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStatoCivile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStatoCivile.FormattingEnabled = True
        Me.cmbStatoCivile.Location = New System.Drawing.Point(163, 96)
        Me.cmbStatoCivile.Name = "cmbStatoCivile"
        Me.cmbStatoCivile.Size = New System.Drawing.Size(118, 21)
        Me.cmbStatoCivile.TabIndex = 310
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(160, 84)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(68, 14)
        Me.Label90.TabIndex = 331
        Me.Label90.Text = "Stato Civile"
        '
        'txtSesso
        '
        Me.txtSesso.Location = New System.Drawing.Point(123, 97)
        Me.txtSesso.MaxLength = 1
        Me.txtSesso.Name = "txtSesso"
        Me.txtSesso.Size = New System.Drawing.Size(32, 20)
        Me.txtSesso.TabIndex = 300
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(4, 83)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(72, 14)
        Me.Label88.TabIndex = 327
        Me.Label88.Text = "Data nascita"
        '
        'cmbDirezione
        '
        Me.cmbDirezione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbDirezione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDirezione.FormattingEnabled = True
        Me.cmbDirezione.Location = New System.Drawing.Point(459, 29)
        Me.cmbDirezione.Name = "cmbDirezione"
        Me.cmbDirezione.Size = New System.Drawing.Size(163, 21)
        Me.cmbDirezione.TabIndex = 240
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.Location = New System.Drawing.Point(456, 16)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(59, 14)
        Me.Label87.TabIndex = 325
        Me.Label87.Text = "Direzione"
        '
        'cmbServizio
        '
        Me.cmbServizio.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbServizio.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbServizio.FormattingEnabled = True
        Me.cmbServizio.Location = New System.Drawing.Point(459, 62)
        Me.cmbServizio.Name = "cmbServizio"
        Me.cmbServizio.Size = New System.Drawing.Size(163, 21)
        Me.cmbServizio.TabIndex = 280
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(456, 49)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(51, 14)
        Me.Label86.TabIndex = 323
        Me.Label86.Text = "Servizio"
        '
        'txtRedditi
        '
        Me.txtRedditi.Location = New System.Drawing.Point(14, 198)
        Me.txtRedditi.MaxLength = 16
        Me.txtRedditi.Name = "txtRedditi"
        Me.txtRedditi.Size = New System.Drawing.Size(80, 20)
        Me.txtRedditi.TabIndex = 420
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 185)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 14)
        Me.Label7.TabIndex = 115
        Me.Label7.Text = "Redditi"
        '
        'txtNumeroDomanda
        '
        Me.txtNumeroDomanda.Location = New System.Drawing.Point(263, 29)
        Me.txtNumeroDomanda.MaxLength = 45
        Me.txtNumeroDomanda.Name = "txtNumeroDomanda"
        Me.txtNumeroDomanda.Size = New System.Drawing.Size(64, 20)
        Me.txtNumeroDomanda.TabIndex = 220
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(337, 15)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(84, 14)
        Me.Label84.TabIndex = 320
        Me.Label84.Text = "Data domanda"
        '
        'txtDataDomanda
        '
        Me.txtDataDomanda.Location = New System.Drawing.Point(333, 25)
        Me.txtDataDomanda.Name = "txtDataDomanda"
        Me.txtDataDomanda.Size = New System.Drawing.Size(122, 28)
        Me.txtDataDomanda.TabIndex = 230
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.PapayaWhip
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.chkCSConConiuge)
        Me.Panel4.Controls.Add(Me.txtCSDetrazioni)
        Me.Panel4.Controls.Add(Me.Label94)
        Me.Panel4.Controls.Add(Me.lblISEEVerifica)
        Me.Panel4.Controls.Add(Me.lnkISEEErrori)
        Me.Panel4.Controls.Add(Me.lnkCalcolaISEE)
        Me.Panel4.Controls.Add(Me.txtCSRedditi)
        Me.Panel4.Controls.Add(Me.Label85)
        Me.Panel4.Controls.Add(Me.btnEnterpriseRICalcSist)
        Me.Panel4.Controls.Add(Me.Label61)
        Me.Panel4.Controls.Add(Me.Label62)
        Me.Panel4.Controls.Add(Me.txtCSDetrPatrImmob)
        Me.Panel4.Controls.Add(Me.Label63)
        Me.Panel4.Controls.Add(Me.txtCSPatrimImmob)
        Me.Panel4.Controls.Add(Me.Label64)
        Me.Panel4.Controls.Add(Me.Label65)
        Me.Panel4.Controls.Add(Me.Label66)
        Me.Panel4.Controls.Add(Me.txtCSISP)
        Me.Panel4.Controls.Add(Me.Label67)
        Me.Panel4.Controls.Add(Me.txtCSDetrPatrMob)
        Me.Panel4.Controls.Add(Me.Label68)
        Me.Panel4.Controls.Add(Me.txtCSPatrMobil)
        Me.Panel4.Controls.Add(Me.Label69)
        Me.Panel4.Controls.Add(Me.Label70)
        Me.Panel4.Controls.Add(Me.Label71)
        Me.Panel4.Controls.Add(Me.txtCSISR)
        Me.Panel4.Controls.Add(Me.Label72)
        Me.Panel4.Controls.Add(Me.txtCSRendPatrMob)
        Me.Panel4.Controls.Add(Me.Label74)
        Me.Panel4.Controls.Add(Me.txtCSISE)
        Me.Panel4.Controls.Add(Me.Label75)
        Me.Panel4.Controls.Add(Me.Label76)
        Me.Panel4.Controls.Add(Me.Label77)
        Me.Panel4.Controls.Add(Me.txtCSISEE)
        Me.Panel4.Controls.Add(Me.Label78)
        Me.Panel4.Controls.Add(Me.Label79)
        Me.Panel4.Controls.Add(Me.txtCSScalaEquivalenza)
        Me.Panel4.Controls.Add(Me.Label80)
        Me.Panel4.Controls.Add(Me.Label73)
        Me.Panel4.Controls.Add(Me.Label82)
        Me.Panel4.Location = New System.Drawing.Point(2, 290)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(515, 104)
        Me.Panel4.TabIndex = 9999
        '
        'chkCSConConiuge
        '
        Me.chkCSConConiuge.AutoSize = True
        Me.chkCSConConiuge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCSConConiuge.ForeColor = System.Drawing.Color.Black
        Me.chkCSConConiuge.Location = New System.Drawing.Point(392, 15)
        Me.chkCSConConiuge.Name = "chkCSConConiuge"
        Me.chkCSConConiuge.Size = New System.Drawing.Size(98, 17)
        Me.chkCSConConiuge.TabIndex = 100012
        Me.chkCSConConiuge.TabStop = False
        Me.chkCSConConiuge.Text = "Con Coniuge"
        Me.chkCSConConiuge.UseVisualStyleBackColor = True
        '
        'txtCSDetrazioni
        '
        Me.txtCSDetrazioni.Location = New System.Drawing.Point(195, 11)
        Me.txtCSDetrazioni.MaxLength = 16
        Me.txtCSDetrazioni.Name = "txtCSDetrazioni"
        Me.txtCSDetrazioni.Size = New System.Drawing.Size(80, 20)
        Me.txtCSDetrazioni.TabIndex = 540
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(194, -2)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(62, 14)
        Me.Label94.TabIndex = 714
        Me.Label94.Text = "Detrazioni"
        '
        'lblISEEVerifica
        '
        Me.lblISEEVerifica.BackColor = System.Drawing.Color.Lavender
        Me.lblISEEVerifica.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblISEEVerifica.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblISEEVerifica.ForeColor = System.Drawing.Color.Red
        Me.lblISEEVerifica.Location = New System.Drawing.Point(187, 32)
        Me.lblISEEVerifica.Name = "lblISEEVerifica"
        Me.lblISEEVerifica.Size = New System.Drawing.Size(139, 36)
        Me.lblISEEVerifica.TabIndex = 713
        Me.lblISEEVerifica.Text = "VERIFICA IN CORSO..."
        Me.lblISEEVerifica.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblISEEVerifica.Visible = False
        '
        'lnkISEEErrori
        '
        Me.lnkISEEErrori.AutoSize = True
        Me.lnkISEEErrori.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkISEEErrori.LinkColor = System.Drawing.Color.Red
        Me.lnkISEEErrori.Location = New System.Drawing.Point(384, 68)
        Me.lnkISEEErrori.Name = "lnkISEEErrori"
        Me.lnkISEEErrori.Size = New System.Drawing.Size(108, 18)
        Me.lnkISEEErrori.TabIndex = 712
        Me.lnkISEEErrori.TabStop = True
        Me.lnkISEEErrori.Text = "Attenzione !"
        Me.lnkISEEErrori.Visible = False
        '
        'lnkCalcolaISEE
        '
        Me.lnkCalcolaISEE.AutoSize = True
        Me.lnkCalcolaISEE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCalcolaISEE.Location = New System.Drawing.Point(345, 87)
        Me.lnkCalcolaISEE.Name = "lnkCalcolaISEE"
        Me.lnkCalcolaISEE.Size = New System.Drawing.Size(169, 13)
        Me.lnkCalcolaISEE.TabIndex = 711
        Me.lnkCalcolaISEE.TabStop = True
        Me.lnkCalcolaISEE.Text = "OTTIENI DATI DA SISTEMA"
        '
        'txtCSRedditi
        '
        Me.txtCSRedditi.Location = New System.Drawing.Point(11, 14)
        Me.txtCSRedditi.MaxLength = 16
        Me.txtCSRedditi.Name = "txtCSRedditi"
        Me.txtCSRedditi.Size = New System.Drawing.Size(80, 20)
        Me.txtCSRedditi.TabIndex = 520
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(8, 1)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(45, 14)
        Me.Label85.TabIndex = 321
        Me.Label85.Text = "Redditi"
        '
        'btnEnterpriseRICalcSist
        '
        Me.btnEnterpriseRICalcSist.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEnterpriseRICalcSist.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnEnterpriseRICalcSist.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnterpriseRICalcSist.Location = New System.Drawing.Point(484, 42)
        Me.btnEnterpriseRICalcSist.Name = "btnEnterpriseRICalcSist"
        Me.btnEnterpriseRICalcSist.Size = New System.Drawing.Size(28, 29)
        Me.btnEnterpriseRICalcSist.TabIndex = 312
        Me.btnEnterpriseRICalcSist.TabStop = False
        Me.btnEnterpriseRICalcSist.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(283, 48)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(11, 14)
        Me.Label61.TabIndex = 229
        Me.Label61.Text = "-"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(186, 51)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(13, 14)
        Me.Label62.TabIndex = 228
        Me.Label62.Text = "+"
        '
        'txtCSDetrPatrImmob
        '
        Me.txtCSDetrPatrImmob.Location = New System.Drawing.Point(295, 48)
        Me.txtCSDetrPatrImmob.MaxLength = 16
        Me.txtCSDetrPatrImmob.Name = "txtCSDetrPatrImmob"
        Me.txtCSDetrPatrImmob.Size = New System.Drawing.Size(80, 20)
        Me.txtCSDetrPatrImmob.TabIndex = 580
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(292, 34)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(98, 14)
        Me.Label63.TabIndex = 227
        Me.Label63.Text = "Detr.Patr.Immob."
        '
        'txtCSPatrimImmob
        '
        Me.txtCSPatrimImmob.Location = New System.Drawing.Point(202, 48)
        Me.txtCSPatrimImmob.MaxLength = 16
        Me.txtCSPatrimImmob.Name = "txtCSPatrimImmob"
        Me.txtCSPatrimImmob.Size = New System.Drawing.Size(80, 20)
        Me.txtCSPatrimImmob.TabIndex = 570
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(199, 34)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(73, 14)
        Me.Label64.TabIndex = 226
        Me.Label64.Text = "Patr.Immob."
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(92, 48)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(11, 14)
        Me.Label65.TabIndex = 223
        Me.Label65.Text = "-"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(380, 48)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(13, 14)
        Me.Label66.TabIndex = 221
        Me.Label66.Text = "="
        '
        'txtCSISP
        '
        Me.txtCSISP.Location = New System.Drawing.Point(396, 47)
        Me.txtCSISP.MaxLength = 16
        Me.txtCSISP.Name = "txtCSISP"
        Me.txtCSISP.ReadOnly = True
        Me.txtCSISP.Size = New System.Drawing.Size(88, 20)
        Me.txtCSISP.TabIndex = 680
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(396, 34)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(24, 14)
        Me.Label67.TabIndex = 220
        Me.Label67.Text = "ISP"
        '
        'txtCSDetrPatrMob
        '
        Me.txtCSDetrPatrMob.Location = New System.Drawing.Point(105, 48)
        Me.txtCSDetrPatrMob.MaxLength = 16
        Me.txtCSDetrPatrMob.Name = "txtCSDetrPatrMob"
        Me.txtCSDetrPatrMob.Size = New System.Drawing.Size(80, 20)
        Me.txtCSDetrPatrMob.TabIndex = 560
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(102, 35)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(83, 14)
        Me.Label68.TabIndex = 218
        Me.Label68.Text = "Detr.Patr.Mob."
        '
        'txtCSPatrMobil
        '
        Me.txtCSPatrMobil.Location = New System.Drawing.Point(11, 48)
        Me.txtCSPatrMobil.MaxLength = 16
        Me.txtCSPatrMobil.Name = "txtCSPatrMobil"
        Me.txtCSPatrMobil.Size = New System.Drawing.Size(80, 20)
        Me.txtCSPatrMobil.TabIndex = 550
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(8, 34)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(58, 14)
        Me.Label69.TabIndex = 217
        Me.Label69.Text = "Patr.Mob."
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(183, 13)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(11, 14)
        Me.Label70.TabIndex = 213
        Me.Label70.Text = "-"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(277, 13)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(13, 14)
        Me.Label71.TabIndex = 125
        Me.Label71.Text = "="
        '
        'txtCSISR
        '
        Me.txtCSISR.Location = New System.Drawing.Point(293, 13)
        Me.txtCSISR.MaxLength = 16
        Me.txtCSISR.Name = "txtCSISR"
        Me.txtCSISR.ReadOnly = True
        Me.txtCSISR.Size = New System.Drawing.Size(88, 20)
        Me.txtCSISR.TabIndex = 630
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(290, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(24, 14)
        Me.Label72.TabIndex = 121
        Me.Label72.Text = "ISR"
        '
        'txtCSRendPatrMob
        '
        Me.txtCSRendPatrMob.Location = New System.Drawing.Point(102, 13)
        Me.txtCSRendPatrMob.MaxLength = 16
        Me.txtCSRendPatrMob.Name = "txtCSRendPatrMob"
        Me.txtCSRendPatrMob.Size = New System.Drawing.Size(80, 20)
        Me.txtCSRendPatrMob.TabIndex = 530
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(92, 16)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(13, 14)
        Me.Label74.TabIndex = 212
        Me.Label74.Text = "+"
        '
        'txtCSISE
        '
        Me.txtCSISE.Location = New System.Drawing.Point(85, 80)
        Me.txtCSISE.MaxLength = 16
        Me.txtCSISE.Name = "txtCSISE"
        Me.txtCSISE.ReadOnly = True
        Me.txtCSISE.Size = New System.Drawing.Size(67, 20)
        Me.txtCSISE.TabIndex = 690
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(82, 66)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(23, 14)
        Me.Label75.TabIndex = 235
        Me.Label75.Text = "ISE"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(1, 83)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(83, 14)
        Me.Label76.TabIndex = 233
        Me.Label76.Text = "ISR + 20% ISP="
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(236, 83)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(13, 14)
        Me.Label77.TabIndex = 232
        Me.Label77.Text = "="
        '
        'txtCSISEE
        '
        Me.txtCSISEE.Location = New System.Drawing.Point(249, 80)
        Me.txtCSISEE.MaxLength = 16
        Me.txtCSISEE.Name = "txtCSISEE"
        Me.txtCSISEE.ReadOnly = True
        Me.txtCSISEE.Size = New System.Drawing.Size(83, 20)
        Me.txtCSISEE.TabIndex = 710
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(246, 68)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(29, 14)
        Me.Label78.TabIndex = 231
        Me.Label78.Text = "ISEE"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(155, 83)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(10, 14)
        Me.Label79.TabIndex = 214
        Me.Label79.Text = "/"
        '
        'txtCSScalaEquivalenza
        '
        Me.txtCSScalaEquivalenza.Location = New System.Drawing.Point(169, 80)
        Me.txtCSScalaEquivalenza.MaxLength = 16
        Me.txtCSScalaEquivalenza.Name = "txtCSScalaEquivalenza"
        Me.txtCSScalaEquivalenza.Size = New System.Drawing.Size(66, 20)
        Me.txtCSScalaEquivalenza.TabIndex = 590
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(166, 66)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(69, 14)
        Me.Label80.TabIndex = 119
        Me.Label80.Text = "Scala Equiv."
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(99, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(89, 14)
        Me.Label73.TabIndex = 117
        Me.Label73.Text = "Rend.Patr.Mob."
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label82.Location = New System.Drawing.Point(370, -1)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(136, 15)
        Me.Label82.TabIndex = 319
        Me.Label82.Text = "CALCOLO DA SISTEMA"
        '
        'btnDuplica
        '
        Me.btnDuplica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDuplica.BackColor = System.Drawing.Color.White
        Me.btnDuplica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuplica.Image = My.Resources.Resources._1341929073_editcopy
        Me.btnDuplica.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDuplica.Location = New System.Drawing.Point(461, 394)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(60, 44)
        Me.btnDuplica.TabIndex = 790
        Me.btnDuplica.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnDuplica, "Duplica la domanda corrente")
        Me.btnDuplica.UseVisualStyleBackColor = False
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(134, 55)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(28, 29)
        Me.btnRicercaIncrociata.TabIndex = 311
        Me.btnRicercaIncrociata.TabStop = False
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.PowderBlue
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.repRequisiti)
        Me.Panel3.Controls.Add(Me.lnkREQErrori)
        Me.Panel3.Controls.Add(Me.Label53)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.lnkDettaglio)
        Me.Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(640, 2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(330, 175)
        Me.Panel3.TabIndex = 99999
        '
        'lnkREQErrori
        '
        Me.lnkREQErrori.AutoSize = True
        Me.lnkREQErrori.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkREQErrori.LinkColor = System.Drawing.Color.Red
        Me.lnkREQErrori.Location = New System.Drawing.Point(221, 155)
        Me.lnkREQErrori.Name = "lnkREQErrori"
        Me.lnkREQErrori.Size = New System.Drawing.Size(108, 18)
        Me.lnkREQErrori.TabIndex = 327
        Me.lnkREQErrori.TabStop = True
        Me.lnkREQErrori.Text = "Attenzione !"
        Me.lnkREQErrori.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Red
        Me.Label53.Location = New System.Drawing.Point(253, -1)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 13)
        Me.Label53.TabIndex = 7
        Me.Label53.Text = "ESITO"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(4, -2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(138, 15)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "CONTROLLO REQUISITI"
        '
        'lnkDettaglio
        '
        Me.lnkDettaglio.AutoSize = True
        Me.lnkDettaglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDettaglio.Location = New System.Drawing.Point(0, 159)
        Me.lnkDettaglio.Name = "lnkDettaglio"
        Me.lnkDettaglio.Size = New System.Drawing.Size(77, 13)
        Me.lnkDettaglio.TabIndex = 239
        Me.lnkDettaglio.TabStop = True
        Me.lnkDettaglio.Text = "DETTAGLIO"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtEsitoNote)
        Me.GroupBox2.Controls.Add(Me.cmbEsito)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.chkEsitoNotificata)
        Me.GroupBox2.Location = New System.Drawing.Point(520, 294)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(235, 89)
        Me.GroupBox2.TabIndex = 113
        Me.GroupBox2.TabStop = False
        '
        'txtEsitoNote
        '
        Me.txtEsitoNote.Location = New System.Drawing.Point(5, 51)
        Me.txtEsitoNote.Multiline = True
        Me.txtEsitoNote.Name = "txtEsitoNote"
        Me.txtEsitoNote.Size = New System.Drawing.Size(227, 34)
        Me.txtEsitoNote.TabIndex = 410
        '
        'cmbEsito
        '
        Me.cmbEsito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEsito.FormattingEnabled = True
        Me.cmbEsito.Items.AddRange(New Object() {"", "Negativo", "Disagio Economico", "Invalidità"})
        Me.cmbEsito.Location = New System.Drawing.Point(39, 13)
        Me.cmbEsito.Name = "cmbEsito"
        Me.cmbEsito.Size = New System.Drawing.Size(192, 21)
        Me.cmbEsito.TabIndex = 390
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(34, 14)
        Me.Label27.TabIndex = 107
        Me.Label27.Text = "Esito"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Orange
        Me.Label26.Location = New System.Drawing.Point(11, 1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(91, 13)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "ESITO FINALE"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 39)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(32, 14)
        Me.Label28.TabIndex = 110
        Me.Label28.Text = "Note"
        '
        'chkEsitoNotificata
        '
        Me.chkEsitoNotificata.AutoSize = True
        Me.chkEsitoNotificata.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkEsitoNotificata.Location = New System.Drawing.Point(89, 34)
        Me.chkEsitoNotificata.Name = "chkEsitoNotificata"
        Me.chkEsitoNotificata.Size = New System.Drawing.Size(100, 18)
        Me.chkEsitoNotificata.TabIndex = 400
        Me.chkEsitoNotificata.Text = "Inviata lettera"
        Me.chkEsitoNotificata.UseVisualStyleBackColor = True
        '
        'txtDataProtocollo
        '
        Me.txtDataProtocollo.Location = New System.Drawing.Point(139, 25)
        Me.txtDataProtocollo.Name = "txtDataProtocollo"
        Me.txtDataProtocollo.Size = New System.Drawing.Size(122, 28)
        Me.txtDataProtocollo.TabIndex = 210
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(258, 15)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(69, 14)
        Me.Label83.TabIndex = 321
        Me.Label83.Text = "N°Domanda"
        '
        'chkDomandaPersonalizzata
        '
        Me.chkDomandaPersonalizzata.AutoSize = True
        Me.chkDomandaPersonalizzata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDomandaPersonalizzata.ForeColor = System.Drawing.Color.Black
        Me.chkDomandaPersonalizzata.Location = New System.Drawing.Point(271, 0)
        Me.chkDomandaPersonalizzata.Name = "chkDomandaPersonalizzata"
        Me.chkDomandaPersonalizzata.Size = New System.Drawing.Size(140, 17)
        Me.chkDomandaPersonalizzata.TabIndex = 0
        Me.chkDomandaPersonalizzata.TabStop = False
        Me.chkDomandaPersonalizzata.Text = "Dom. personalizzata"
        Me.chkDomandaPersonalizzata.UseVisualStyleBackColor = True
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(118, 83)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(42, 14)
        Me.Label89.TabIndex = 329
        Me.Label89.Text = "Sesso"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(518, 158)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 14)
        Me.Label23.TabIndex = 801
        Me.Label23.Text = "N°Diversamente abili"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(520, 225)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 14)
        Me.Label20.TabIndex = 804
        Me.Label20.Text = "Erogato"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(602, 224)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(98, 14)
        Me.Label21.TabIndex = 807
        Me.Label21.Text = "Stato (Bollettato)"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(600, 260)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(162, 14)
        Me.Label41.TabIndex = 810
        Me.Label41.Text = "Esito calcolato in automatico"
        '
        'pnlCompilaDichiarazione
        '
        Me.pnlCompilaDichiarazione.BackColor = System.Drawing.Color.LavenderBlush
        Me.pnlCompilaDichiarazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtISEE)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtAnnoISEE)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtDataISEE)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label93)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label22)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label46)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label47)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtDetrPatrImmob)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label48)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtPatrimImmob)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label49)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label40)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label42)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtISP)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label43)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtDetrPatrMob)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label44)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtPatrMobil)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label45)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label34)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label37)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtISR)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label33)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtDetrazioni)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtRendPatrMob)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label29)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label35)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtISE)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label52)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label51)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtISEECalcolato)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label38)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label36)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.txtScalaEquivalenza)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label32)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label81)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label31)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.chkCAFCalcolaISEE)
        Me.pnlCompilaDichiarazione.Controls.Add(Me.Label50)
        Me.pnlCompilaDichiarazione.Location = New System.Drawing.Point(2, 184)
        Me.pnlCompilaDichiarazione.Name = "pnlCompilaDichiarazione"
        Me.pnlCompilaDichiarazione.Size = New System.Drawing.Size(515, 104)
        Me.pnlCompilaDichiarazione.TabIndex = 99999
        '
        'txtISEE
        '
        Me.txtISEE.Location = New System.Drawing.Point(249, 80)
        Me.txtISEE.MaxLength = 16
        Me.txtISEE.Name = "txtISEE"
        Me.txtISEE.Size = New System.Drawing.Size(83, 20)
        Me.txtISEE.TabIndex = 529
        '
        'txtAnnoISEE
        '
        Me.txtAnnoISEE.Location = New System.Drawing.Point(337, 80)
        Me.txtAnnoISEE.MaxLength = 4
        Me.txtAnnoISEE.Name = "txtAnnoISEE"
        Me.txtAnnoISEE.Size = New System.Drawing.Size(57, 20)
        Me.txtAnnoISEE.TabIndex = 500
        '
        'txtDataISEE
        '
        Me.txtDataISEE.Location = New System.Drawing.Point(392, 76)
        Me.txtDataISEE.Name = "txtDataISEE"
        Me.txtDataISEE.Size = New System.Drawing.Size(122, 28)
        Me.txtDataISEE.TabIndex = 510
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.Location = New System.Drawing.Point(400, 65)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(55, 14)
        Me.Label93.TabIndex = 527
        Me.Label93.Text = "Data ISEE"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(334, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 14)
        Me.Label22.TabIndex = 521
        Me.Label22.Text = "Anno ISEE"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(283, 46)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(11, 14)
        Me.Label46.TabIndex = 229
        Me.Label46.Text = "-"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(186, 49)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(13, 14)
        Me.Label47.TabIndex = 228
        Me.Label47.Text = "+"
        '
        'txtDetrPatrImmob
        '
        Me.txtDetrPatrImmob.Location = New System.Drawing.Point(295, 46)
        Me.txtDetrPatrImmob.MaxLength = 16
        Me.txtDetrPatrImmob.Name = "txtDetrPatrImmob"
        Me.txtDetrPatrImmob.Size = New System.Drawing.Size(80, 20)
        Me.txtDetrPatrImmob.TabIndex = 480
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(292, 33)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(98, 14)
        Me.Label48.TabIndex = 227
        Me.Label48.Text = "Detr.Patr.Immob."
        '
        'txtPatrimImmob
        '
        Me.txtPatrimImmob.Location = New System.Drawing.Point(202, 46)
        Me.txtPatrimImmob.MaxLength = 16
        Me.txtPatrimImmob.Name = "txtPatrimImmob"
        Me.txtPatrimImmob.Size = New System.Drawing.Size(80, 20)
        Me.txtPatrimImmob.TabIndex = 470
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(199, 33)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(73, 14)
        Me.Label49.TabIndex = 226
        Me.Label49.Text = "Patr.Immob."
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(92, 46)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(11, 14)
        Me.Label40.TabIndex = 223
        Me.Label40.Text = "-"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(380, 46)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(13, 14)
        Me.Label42.TabIndex = 221
        Me.Label42.Text = "="
        '
        'txtISP
        '
        Me.txtISP.Location = New System.Drawing.Point(396, 45)
        Me.txtISP.MaxLength = 16
        Me.txtISP.Name = "txtISP"
        Me.txtISP.ReadOnly = True
        Me.txtISP.Size = New System.Drawing.Size(88, 20)
        Me.txtISP.TabIndex = 480
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(396, 33)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(24, 14)
        Me.Label43.TabIndex = 220
        Me.Label43.Text = "ISP"
        '
        'txtDetrPatrMob
        '
        Me.txtDetrPatrMob.Location = New System.Drawing.Point(105, 46)
        Me.txtDetrPatrMob.MaxLength = 16
        Me.txtDetrPatrMob.Name = "txtDetrPatrMob"
        Me.txtDetrPatrMob.Size = New System.Drawing.Size(80, 20)
        Me.txtDetrPatrMob.TabIndex = 460
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(102, 34)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(83, 14)
        Me.Label44.TabIndex = 218
        Me.Label44.Text = "Detr.Patr.Mob."
        '
        'txtPatrMobil
        '
        Me.txtPatrMobil.Location = New System.Drawing.Point(11, 46)
        Me.txtPatrMobil.MaxLength = 16
        Me.txtPatrMobil.Name = "txtPatrMobil"
        Me.txtPatrMobil.Size = New System.Drawing.Size(80, 20)
        Me.txtPatrMobil.TabIndex = 450
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(8, 33)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(58, 14)
        Me.Label45.TabIndex = 217
        Me.Label45.Text = "Patr.Mob."
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(186, 13)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(11, 14)
        Me.Label34.TabIndex = 213
        Me.Label34.Text = "-"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(280, 13)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(13, 14)
        Me.Label37.TabIndex = 125
        Me.Label37.Text = "="
        '
        'txtISR
        '
        Me.txtISR.Location = New System.Drawing.Point(296, 13)
        Me.txtISR.MaxLength = 16
        Me.txtISR.Name = "txtISR"
        Me.txtISR.ReadOnly = True
        Me.txtISR.Size = New System.Drawing.Size(88, 20)
        Me.txtISR.TabIndex = 120
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(293, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(24, 14)
        Me.Label33.TabIndex = 121
        Me.Label33.Text = "ISR"
        '
        'txtDetrazioni
        '
        Me.txtDetrazioni.Location = New System.Drawing.Point(198, 11)
        Me.txtDetrazioni.MaxLength = 16
        Me.txtDetrazioni.Name = "txtDetrazioni"
        Me.txtDetrazioni.Size = New System.Drawing.Size(80, 20)
        Me.txtDetrazioni.TabIndex = 440
        '
        'txtRendPatrMob
        '
        Me.txtRendPatrMob.Location = New System.Drawing.Point(105, 13)
        Me.txtRendPatrMob.MaxLength = 16
        Me.txtRendPatrMob.Name = "txtRendPatrMob"
        Me.txtRendPatrMob.Size = New System.Drawing.Size(80, 20)
        Me.txtRendPatrMob.TabIndex = 430
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(102, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(89, 14)
        Me.Label29.TabIndex = 117
        Me.Label29.Text = "Rend.Patr.Mob."
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(95, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(13, 14)
        Me.Label35.TabIndex = 212
        Me.Label35.Text = "+"
        '
        'txtISE
        '
        Me.txtISE.Location = New System.Drawing.Point(85, 80)
        Me.txtISE.MaxLength = 16
        Me.txtISE.Name = "txtISE"
        Me.txtISE.ReadOnly = True
        Me.txtISE.Size = New System.Drawing.Size(67, 20)
        Me.txtISE.TabIndex = 500
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(82, 68)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(23, 14)
        Me.Label52.TabIndex = 235
        Me.Label52.Text = "ISE"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(1, 83)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(83, 14)
        Me.Label51.TabIndex = 233
        Me.Label51.Text = "ISR + 20% ISP="
        '
        'txtISEECalcolato
        '
        Me.txtISEECalcolato.Location = New System.Drawing.Point(249, 80)
        Me.txtISEECalcolato.MaxLength = 16
        Me.txtISEECalcolato.Name = "txtISEECalcolato"
        Me.txtISEECalcolato.ReadOnly = True
        Me.txtISEECalcolato.Size = New System.Drawing.Size(83, 20)
        Me.txtISEECalcolato.TabIndex = 520
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(197, -1)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(62, 14)
        Me.Label38.TabIndex = 117
        Me.Label38.Text = "Detrazioni"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(155, 84)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(10, 14)
        Me.Label36.TabIndex = 214
        Me.Label36.Text = "/"
        '
        'txtScalaEquivalenza
        '
        Me.txtScalaEquivalenza.Location = New System.Drawing.Point(169, 80)
        Me.txtScalaEquivalenza.MaxLength = 16
        Me.txtScalaEquivalenza.Name = "txtScalaEquivalenza"
        Me.txtScalaEquivalenza.Size = New System.Drawing.Size(66, 20)
        Me.txtScalaEquivalenza.TabIndex = 490
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(166, 68)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(69, 14)
        Me.Label32.TabIndex = 119
        Me.Label32.Text = "Scala Equiv."
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label81.Location = New System.Drawing.Point(369, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(147, 15)
        Me.Label81.TabIndex = 318
        Me.Label81.Text = "DATI PRESENTATI AL CAF"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(236, 81)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 14)
        Me.Label31.TabIndex = 232
        Me.Label31.Text = "="
        '
        'chkCAFCalcolaISEE
        '
        Me.chkCAFCalcolaISEE.AutoSize = True
        Me.chkCAFCalcolaISEE.BackColor = System.Drawing.Color.LavenderBlush
        Me.chkCAFCalcolaISEE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkCAFCalcolaISEE.Location = New System.Drawing.Point(272, 65)
        Me.chkCAFCalcolaISEE.Name = "chkCAFCalcolaISEE"
        Me.chkCAFCalcolaISEE.Size = New System.Drawing.Size(65, 18)
        Me.chkCAFCalcolaISEE.TabIndex = 528
        Me.chkCAFCalcolaISEE.Text = "Calcola"
        Me.chkCAFCalcolaISEE.UseVisualStyleBackColor = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(246, 68)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(29, 14)
        Me.Label50.TabIndex = 231
        Me.Label50.Text = "ISEE"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(515, 123)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(126, 14)
        Me.Label92.TabIndex = 334
        Me.Label92.Text = "N°Componenti Nucleo"
        '
        'txtDataNascita
        '
        Me.txtDataNascita.Location = New System.Drawing.Point(-1, 93)
        Me.txtDataNascita.Name = "txtDataNascita"
        Me.txtDataNascita.Size = New System.Drawing.Size(122, 28)
        Me.txtDataNascita.TabIndex = 290
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.Location = New System.Drawing.Point(519, 192)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(104, 14)
        Me.Label102.TabIndex = 100006
        Me.Label102.Text = "Canone locazione"
        '
        'ctxEsportazioni
        '
        Me.ctxEsportazioni.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsportazioneCSVToolStripMenuItem, Me.EsportazioneISEEToolStripMenuItem, Me.EspoerazioneCSVReportComuneToolStripMenuItem, Me.EsportazioneCSVReportComuneToolStripMenuItem})
        Me.ctxEsportazioni.Name = "ctxImportazioneFile"
        Me.ctxEsportazioni.Size = New System.Drawing.Size(375, 92)
        '
        'EsportazioneCSVToolStripMenuItem
        '
        Me.EsportazioneCSVToolStripMenuItem.Name = "EsportazioneCSVToolStripMenuItem"
        Me.EsportazioneCSVToolStripMenuItem.Size = New System.Drawing.Size(374, 22)
        Me.EsportazioneCSVToolStripMenuItem.Text = "Esportazione CSV"
        '
        'EsportazioneISEEToolStripMenuItem
        '
        Me.EsportazioneISEEToolStripMenuItem.Name = "EsportazioneISEEToolStripMenuItem"
        Me.EsportazioneISEEToolStripMenuItem.Size = New System.Drawing.Size(374, 22)
        Me.EsportazioneISEEToolStripMenuItem.Text = "Esportazione CSV con ISEE calcolato da sistema"
        '
        'EspoerazioneCSVReportComuneToolStripMenuItem
        '
        Me.EspoerazioneCSVReportComuneToolStripMenuItem.Name = "EspoerazioneCSVReportComuneToolStripMenuItem"
        Me.EspoerazioneCSVReportComuneToolStripMenuItem.Size = New System.Drawing.Size(374, 22)
        Me.EspoerazioneCSVReportComuneToolStripMenuItem.Text = "Esportazione CSV  - Report comune"
        '
        'EsportazioneCSVReportComuneToolStripMenuItem
        '
        Me.EsportazioneCSVReportComuneToolStripMenuItem.Name = "EsportazioneCSVReportComuneToolStripMenuItem"
        Me.EsportazioneCSVReportComuneToolStripMenuItem.Size = New System.Drawing.Size(374, 22)
        Me.EsportazioneCSVReportComuneToolStripMenuItem.Text = "Esportazione CSV  -  Report comune con dettaglio redditi"
        '
        'frmEnterpriseAgevolazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 711)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEnterpriseAgevolazioni"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione Agevolazioni/Esenzioni"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdAgevolazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.repRequisiti.ItemTemplate.ResumeLayout(False)
        Me.repRequisiti.ItemTemplate.PerformLayout()
        Me.repRequisiti.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.pbxAnnoWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCompilaDichiarazione.ResumeLayout(False)
        Me.pnlCompilaDichiarazione.PerformLayout()
        Me.ctxEsportazioni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
