Namespace Forms.Moduli.Accertamenti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCruscotto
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCruscotto))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnIndirizzoDaAnagrafeStorica = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtIndirizzoStorico = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtPeriodoDa = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtPeriodoA = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtRendita4 = New System.Windows.Forms.TextBox()
        Me.txtCategoria4 = New System.Windows.Forms.TextBox()
        Me.txtCivicoImmobile4 = New System.Windows.Forms.TextBox()
        Me.txtIndirizzoImmobile4 = New System.Windows.Forms.TextBox()
        Me.txtSubalterno4 = New System.Windows.Forms.TextBox()
        Me.txtDenominatore4 = New System.Windows.Forms.TextBox()
        Me.txtNumero4 = New System.Windows.Forms.TextBox()
        Me.txtFoglio4 = New System.Windows.Forms.TextBox()
        Me.txtSezione4 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRendita3 = New System.Windows.Forms.TextBox()
        Me.txtCategoria3 = New System.Windows.Forms.TextBox()
        Me.txtCivicoImmobile3 = New System.Windows.Forms.TextBox()
        Me.txtIndirizzoImmobile3 = New System.Windows.Forms.TextBox()
        Me.txtSubalterno3 = New System.Windows.Forms.TextBox()
        Me.txtDenominatore3 = New System.Windows.Forms.TextBox()
        Me.txtNumero3 = New System.Windows.Forms.TextBox()
        Me.txtFoglio3 = New System.Windows.Forms.TextBox()
        Me.txtSezione3 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtRendita2 = New System.Windows.Forms.TextBox()
        Me.txtCategoria2 = New System.Windows.Forms.TextBox()
        Me.txtCivicoImmobile2 = New System.Windows.Forms.TextBox()
        Me.txtIndirizzoImmobile2 = New System.Windows.Forms.TextBox()
        Me.txtSubalterno2 = New System.Windows.Forms.TextBox()
        Me.txtDenominatore2 = New System.Windows.Forms.TextBox()
        Me.txtNumero2 = New System.Windows.Forms.TextBox()
        Me.txtFoglio2 = New System.Windows.Forms.TextBox()
        Me.txtSezione2 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btnIndirizzoDaStoricoEAnagrafe = New System.Windows.Forms.Button()
        Me.cmbResponsabile = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtNumeroProtocollo = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtDataLettera = New GALLAREX.cntMaskedDateTimePicker()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtRendita = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtCategoria = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtCivicoImmobile = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtIndirizzoImmobile = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtSubalterno = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDenominatore = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFoglio = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtSezione = New System.Windows.Forms.TextBox()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.cmbStato = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDenominazione = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtComune = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCAP = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCodiceFiscalePartita = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.cmbMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCognome = New System.Windows.Forms.TextBox()
        Me.grdAccertamenti = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnEsportaCSV = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFiltroNote = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbFiltroStato = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtFiltroCodice = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFiltroNome = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFiltroCognome = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscalePartitaIVA = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFiltroAnno = New System.Windows.Forms.TextBox()
        Me.cmbFiltroMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnAnteprimaModello = New System.Windows.Forms.Button()
        Me.btnPDFMassivi = New System.Windows.Forms.Button()
        Me.crud = New GALLAREX.CRUDContainer()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtDataNascita = New GALLAREX.cntMaskedDateTimePicker()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtLuogoNascita = New System.Windows.Forms.TextBox()
        Me.btnRilevaDaAnagrafe = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAccertamenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnRilevaDaAnagrafe)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.txtLuogoNascita)
        Me.GroupBox3.Controls.Add(Me.btnIndirizzoDaAnagrafeStorica)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.txtIndirizzoStorico)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.txtPeriodoDa)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.txtPeriodoA)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.txtRendita4)
        Me.GroupBox3.Controls.Add(Me.txtCategoria4)
        Me.GroupBox3.Controls.Add(Me.txtCivicoImmobile4)
        Me.GroupBox3.Controls.Add(Me.txtIndirizzoImmobile4)
        Me.GroupBox3.Controls.Add(Me.txtSubalterno4)
        Me.GroupBox3.Controls.Add(Me.txtDenominatore4)
        Me.GroupBox3.Controls.Add(Me.txtNumero4)
        Me.GroupBox3.Controls.Add(Me.txtFoglio4)
        Me.GroupBox3.Controls.Add(Me.txtSezione4)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.txtRendita3)
        Me.GroupBox3.Controls.Add(Me.txtCategoria3)
        Me.GroupBox3.Controls.Add(Me.txtCivicoImmobile3)
        Me.GroupBox3.Controls.Add(Me.txtIndirizzoImmobile3)
        Me.GroupBox3.Controls.Add(Me.txtSubalterno3)
        Me.GroupBox3.Controls.Add(Me.txtDenominatore3)
        Me.GroupBox3.Controls.Add(Me.txtNumero3)
        Me.GroupBox3.Controls.Add(Me.txtFoglio3)
        Me.GroupBox3.Controls.Add(Me.txtSezione3)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.txtRendita2)
        Me.GroupBox3.Controls.Add(Me.txtCategoria2)
        Me.GroupBox3.Controls.Add(Me.txtCivicoImmobile2)
        Me.GroupBox3.Controls.Add(Me.txtIndirizzoImmobile2)
        Me.GroupBox3.Controls.Add(Me.txtSubalterno2)
        Me.GroupBox3.Controls.Add(Me.txtDenominatore2)
        Me.GroupBox3.Controls.Add(Me.txtNumero2)
        Me.GroupBox3.Controls.Add(Me.txtFoglio2)
        Me.GroupBox3.Controls.Add(Me.txtSezione2)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.btnIndirizzoDaStoricoEAnagrafe)
        Me.GroupBox3.Controls.Add(Me.cmbResponsabile)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.txtNumeroProtocollo)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.txtDataLettera)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtRendita)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtCategoria)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.txtCivicoImmobile)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.txtIndirizzoImmobile)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtSubalterno)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtDenominatore)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtNumero)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtFoglio)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtSezione)
        Me.GroupBox3.Controls.Add(Me.btnRicercaIncrociata)
        Me.GroupBox3.Controls.Add(Me.cmbStato)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtNote)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtDenominazione)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtProvincia)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtComune)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtCAP)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtIndirizzo)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtNome)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtCodiceFiscalePartita)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtAnnoRiferimento)
        Me.GroupBox3.Controls.Add(Me.cmbMotivazione)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtCognome)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.txtDataNascita)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 351)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(971, 285)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DETTAGLI"
        '
        'btnIndirizzoDaAnagrafeStorica
        '
        Me.btnIndirizzoDaAnagrafeStorica.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnIndirizzoDaAnagrafeStorica.Image = My.Resources.Resources._1269336790_Maps
        Me.btnIndirizzoDaAnagrafeStorica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIndirizzoDaAnagrafeStorica.Location = New System.Drawing.Point(930, 135)
        Me.btnIndirizzoDaAnagrafeStorica.Name = "btnIndirizzoDaAnagrafeStorica"
        Me.btnIndirizzoDaAnagrafeStorica.Size = New System.Drawing.Size(34, 29)
        Me.btnIndirizzoDaAnagrafeStorica.TabIndex = 385
        Me.btnIndirizzoDaAnagrafeStorica.TabStop = False
        Me.btnIndirizzoDaAnagrafeStorica.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(598, 130)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(79, 13)
        Me.Label41.TabIndex = 384
        Me.Label41.Text = "Indirizzo storico"
        '
        'txtIndirizzoStorico
        '
        Me.txtIndirizzoStorico.Location = New System.Drawing.Point(601, 143)
        Me.txtIndirizzoStorico.Name = "txtIndirizzoStorico"
        Me.txtIndirizzoStorico.Size = New System.Drawing.Size(327, 20)
        Me.txtIndirizzoStorico.TabIndex = 383
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(692, 79)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(13, 13)
        Me.Label40.TabIndex = 382
        Me.Label40.Text = "a"
        '
        'txtPeriodoDa
        '
        Me.txtPeriodoDa.Location = New System.Drawing.Point(618, 72)
        Me.txtPeriodoDa.MaxLength = 4
        Me.txtPeriodoDa.Name = "txtPeriodoDa"
        Me.txtPeriodoDa.Size = New System.Drawing.Size(71, 20)
        Me.txtPeriodoDa.TabIndex = 378
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(599, 79)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(21, 13)
        Me.Label39.TabIndex = 381
        Me.Label39.Text = "Da"
        '
        'txtPeriodoA
        '
        Me.txtPeriodoA.Location = New System.Drawing.Point(706, 72)
        Me.txtPeriodoA.MaxLength = 4
        Me.txtPeriodoA.Name = "txtPeriodoA"
        Me.txtPeriodoA.Size = New System.Drawing.Size(71, 20)
        Me.txtPeriodoA.TabIndex = 380
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(599, 56)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(152, 13)
        Me.Label38.TabIndex = 379
        Me.Label38.Text = "Periodo riferimento (Anno da-a)"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(0, 264)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(13, 13)
        Me.Label36.TabIndex = 377
        Me.Label36.Text = "4"
        '
        'txtRendita4
        '
        Me.txtRendita4.Location = New System.Drawing.Point(527, 258)
        Me.txtRendita4.MaxLength = 10
        Me.txtRendita4.Name = "txtRendita4"
        Me.txtRendita4.Size = New System.Drawing.Size(67, 20)
        Me.txtRendita4.TabIndex = 376
        '
        'txtCategoria4
        '
        Me.txtCategoria4.Location = New System.Drawing.Point(473, 258)
        Me.txtCategoria4.MaxLength = 3
        Me.txtCategoria4.Name = "txtCategoria4"
        Me.txtCategoria4.Size = New System.Drawing.Size(48, 20)
        Me.txtCategoria4.TabIndex = 375
        '
        'txtCivicoImmobile4
        '
        Me.txtCivicoImmobile4.Location = New System.Drawing.Point(419, 258)
        Me.txtCivicoImmobile4.MaxLength = 6
        Me.txtCivicoImmobile4.Name = "txtCivicoImmobile4"
        Me.txtCivicoImmobile4.Size = New System.Drawing.Size(48, 20)
        Me.txtCivicoImmobile4.TabIndex = 374
        '
        'txtIndirizzoImmobile4
        '
        Me.txtIndirizzoImmobile4.Location = New System.Drawing.Point(183, 258)
        Me.txtIndirizzoImmobile4.MaxLength = 255
        Me.txtIndirizzoImmobile4.Name = "txtIndirizzoImmobile4"
        Me.txtIndirizzoImmobile4.Size = New System.Drawing.Size(233, 20)
        Me.txtIndirizzoImmobile4.TabIndex = 373
        '
        'txtSubalterno4
        '
        Me.txtSubalterno4.Location = New System.Drawing.Point(147, 258)
        Me.txtSubalterno4.MaxLength = 7
        Me.txtSubalterno4.Name = "txtSubalterno4"
        Me.txtSubalterno4.Size = New System.Drawing.Size(30, 20)
        Me.txtSubalterno4.TabIndex = 372
        '
        'txtDenominatore4
        '
        Me.txtDenominatore4.Location = New System.Drawing.Point(114, 258)
        Me.txtDenominatore4.MaxLength = 7
        Me.txtDenominatore4.Name = "txtDenominatore4"
        Me.txtDenominatore4.Size = New System.Drawing.Size(30, 20)
        Me.txtDenominatore4.TabIndex = 371
        '
        'txtNumero4
        '
        Me.txtNumero4.Location = New System.Drawing.Point(81, 258)
        Me.txtNumero4.MaxLength = 7
        Me.txtNumero4.Name = "txtNumero4"
        Me.txtNumero4.Size = New System.Drawing.Size(30, 20)
        Me.txtNumero4.TabIndex = 370
        '
        'txtFoglio4
        '
        Me.txtFoglio4.Location = New System.Drawing.Point(47, 258)
        Me.txtFoglio4.MaxLength = 7
        Me.txtFoglio4.Name = "txtFoglio4"
        Me.txtFoglio4.Size = New System.Drawing.Size(30, 20)
        Me.txtFoglio4.TabIndex = 369
        '
        'txtSezione4
        '
        Me.txtSezione4.Location = New System.Drawing.Point(13, 258)
        Me.txtSezione4.MaxLength = 7
        Me.txtSezione4.Name = "txtSezione4"
        Me.txtSezione4.Size = New System.Drawing.Size(30, 20)
        Me.txtSezione4.TabIndex = 368
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(0, 238)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(13, 13)
        Me.Label37.TabIndex = 367
        Me.Label37.Text = "3"
        '
        'txtRendita3
        '
        Me.txtRendita3.Location = New System.Drawing.Point(527, 232)
        Me.txtRendita3.MaxLength = 10
        Me.txtRendita3.Name = "txtRendita3"
        Me.txtRendita3.Size = New System.Drawing.Size(67, 20)
        Me.txtRendita3.TabIndex = 366
        '
        'txtCategoria3
        '
        Me.txtCategoria3.Location = New System.Drawing.Point(473, 232)
        Me.txtCategoria3.MaxLength = 3
        Me.txtCategoria3.Name = "txtCategoria3"
        Me.txtCategoria3.Size = New System.Drawing.Size(48, 20)
        Me.txtCategoria3.TabIndex = 365
        '
        'txtCivicoImmobile3
        '
        Me.txtCivicoImmobile3.Location = New System.Drawing.Point(419, 232)
        Me.txtCivicoImmobile3.MaxLength = 6
        Me.txtCivicoImmobile3.Name = "txtCivicoImmobile3"
        Me.txtCivicoImmobile3.Size = New System.Drawing.Size(48, 20)
        Me.txtCivicoImmobile3.TabIndex = 364
        '
        'txtIndirizzoImmobile3
        '
        Me.txtIndirizzoImmobile3.Location = New System.Drawing.Point(183, 232)
        Me.txtIndirizzoImmobile3.MaxLength = 255
        Me.txtIndirizzoImmobile3.Name = "txtIndirizzoImmobile3"
        Me.txtIndirizzoImmobile3.Size = New System.Drawing.Size(233, 20)
        Me.txtIndirizzoImmobile3.TabIndex = 363
        '
        'txtSubalterno3
        '
        Me.txtSubalterno3.Location = New System.Drawing.Point(147, 232)
        Me.txtSubalterno3.MaxLength = 7
        Me.txtSubalterno3.Name = "txtSubalterno3"
        Me.txtSubalterno3.Size = New System.Drawing.Size(30, 20)
        Me.txtSubalterno3.TabIndex = 362
        '
        'txtDenominatore3
        '
        Me.txtDenominatore3.Location = New System.Drawing.Point(114, 232)
        Me.txtDenominatore3.MaxLength = 7
        Me.txtDenominatore3.Name = "txtDenominatore3"
        Me.txtDenominatore3.Size = New System.Drawing.Size(30, 20)
        Me.txtDenominatore3.TabIndex = 361
        '
        'txtNumero3
        '
        Me.txtNumero3.Location = New System.Drawing.Point(81, 232)
        Me.txtNumero3.MaxLength = 7
        Me.txtNumero3.Name = "txtNumero3"
        Me.txtNumero3.Size = New System.Drawing.Size(30, 20)
        Me.txtNumero3.TabIndex = 360
        '
        'txtFoglio3
        '
        Me.txtFoglio3.Location = New System.Drawing.Point(47, 232)
        Me.txtFoglio3.MaxLength = 7
        Me.txtFoglio3.Name = "txtFoglio3"
        Me.txtFoglio3.Size = New System.Drawing.Size(30, 20)
        Me.txtFoglio3.TabIndex = 359
        '
        'txtSezione3
        '
        Me.txtSezione3.Location = New System.Drawing.Point(13, 232)
        Me.txtSezione3.MaxLength = 7
        Me.txtSezione3.Name = "txtSezione3"
        Me.txtSezione3.Size = New System.Drawing.Size(30, 20)
        Me.txtSezione3.TabIndex = 358
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(0, 212)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(13, 13)
        Me.Label35.TabIndex = 357
        Me.Label35.Text = "2"
        '
        'txtRendita2
        '
        Me.txtRendita2.Location = New System.Drawing.Point(527, 206)
        Me.txtRendita2.MaxLength = 10
        Me.txtRendita2.Name = "txtRendita2"
        Me.txtRendita2.Size = New System.Drawing.Size(67, 20)
        Me.txtRendita2.TabIndex = 347
        '
        'txtCategoria2
        '
        Me.txtCategoria2.Location = New System.Drawing.Point(473, 206)
        Me.txtCategoria2.MaxLength = 3
        Me.txtCategoria2.Name = "txtCategoria2"
        Me.txtCategoria2.Size = New System.Drawing.Size(48, 20)
        Me.txtCategoria2.TabIndex = 346
        '
        'txtCivicoImmobile2
        '
        Me.txtCivicoImmobile2.Location = New System.Drawing.Point(419, 206)
        Me.txtCivicoImmobile2.MaxLength = 6
        Me.txtCivicoImmobile2.Name = "txtCivicoImmobile2"
        Me.txtCivicoImmobile2.Size = New System.Drawing.Size(48, 20)
        Me.txtCivicoImmobile2.TabIndex = 345
        '
        'txtIndirizzoImmobile2
        '
        Me.txtIndirizzoImmobile2.Location = New System.Drawing.Point(183, 206)
        Me.txtIndirizzoImmobile2.MaxLength = 255
        Me.txtIndirizzoImmobile2.Name = "txtIndirizzoImmobile2"
        Me.txtIndirizzoImmobile2.Size = New System.Drawing.Size(233, 20)
        Me.txtIndirizzoImmobile2.TabIndex = 344
        '
        'txtSubalterno2
        '
        Me.txtSubalterno2.Location = New System.Drawing.Point(147, 206)
        Me.txtSubalterno2.MaxLength = 7
        Me.txtSubalterno2.Name = "txtSubalterno2"
        Me.txtSubalterno2.Size = New System.Drawing.Size(30, 20)
        Me.txtSubalterno2.TabIndex = 343
        '
        'txtDenominatore2
        '
        Me.txtDenominatore2.Location = New System.Drawing.Point(114, 206)
        Me.txtDenominatore2.MaxLength = 7
        Me.txtDenominatore2.Name = "txtDenominatore2"
        Me.txtDenominatore2.Size = New System.Drawing.Size(30, 20)
        Me.txtDenominatore2.TabIndex = 342
        '
        'txtNumero2
        '
        Me.txtNumero2.Location = New System.Drawing.Point(81, 206)
        Me.txtNumero2.MaxLength = 7
        Me.txtNumero2.Name = "txtNumero2"
        Me.txtNumero2.Size = New System.Drawing.Size(30, 20)
        Me.txtNumero2.TabIndex = 341
        '
        'txtFoglio2
        '
        Me.txtFoglio2.Location = New System.Drawing.Point(47, 206)
        Me.txtFoglio2.MaxLength = 7
        Me.txtFoglio2.Name = "txtFoglio2"
        Me.txtFoglio2.Size = New System.Drawing.Size(30, 20)
        Me.txtFoglio2.TabIndex = 340
        '
        'txtSezione2
        '
        Me.txtSezione2.Location = New System.Drawing.Point(13, 206)
        Me.txtSezione2.MaxLength = 7
        Me.txtSezione2.Name = "txtSezione2"
        Me.txtSezione2.Size = New System.Drawing.Size(30, 20)
        Me.txtSezione2.TabIndex = 339
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(0, 186)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(13, 13)
        Me.Label34.TabIndex = 338
        Me.Label34.Text = "1"
        '
        'btnIndirizzoDaStoricoEAnagrafe
        '
        Me.btnIndirizzoDaStoricoEAnagrafe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnIndirizzoDaStoricoEAnagrafe.Image = My.Resources.Resources._1269336790_Maps
        Me.btnIndirizzoDaStoricoEAnagrafe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIndirizzoDaStoricoEAnagrafe.Location = New System.Drawing.Point(236, 135)
        Me.btnIndirizzoDaStoricoEAnagrafe.Name = "btnIndirizzoDaStoricoEAnagrafe"
        Me.btnIndirizzoDaStoricoEAnagrafe.Size = New System.Drawing.Size(34, 29)
        Me.btnIndirizzoDaStoricoEAnagrafe.TabIndex = 337
        Me.btnIndirizzoDaStoricoEAnagrafe.TabStop = False
        Me.btnIndirizzoDaStoricoEAnagrafe.UseVisualStyleBackColor = True
        '
        'cmbResponsabile
        '
        Me.cmbResponsabile.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbResponsabile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbResponsabile.FormattingEnabled = True
        Me.cmbResponsabile.Location = New System.Drawing.Point(771, 30)
        Me.cmbResponsabile.Name = "cmbResponsabile"
        Me.cmbResponsabile.Size = New System.Drawing.Size(194, 21)
        Me.cmbResponsabile.TabIndex = 40
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(767, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(71, 13)
        Me.Label33.TabIndex = 336
        Me.Label33.Text = "Responsabile"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(714, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 13)
        Me.Label32.TabIndex = 334
        Me.Label32.Text = "Protocollo"
        '
        'txtNumeroProtocollo
        '
        Me.txtNumeroProtocollo.Location = New System.Drawing.Point(717, 30)
        Me.txtNumeroProtocollo.MaxLength = 5
        Me.txtNumeroProtocollo.Name = "txtNumeroProtocollo"
        Me.txtNumeroProtocollo.Size = New System.Drawing.Size(48, 20)
        Me.txtNumeroProtocollo.TabIndex = 30
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(599, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(62, 13)
        Me.Label31.TabIndex = 332
        Me.Label31.Text = "Data lettera"
        '
        'txtDataLettera
        '
        Me.txtDataLettera.Location = New System.Drawing.Point(597, 27)
        Me.txtDataLettera.Name = "txtDataLettera"
        Me.txtDataLettera.Size = New System.Drawing.Size(119, 27)
        Me.txtDataLettera.TabIndex = 20
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(524, 167)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(44, 13)
        Me.Label30.TabIndex = 330
        Me.Label30.Text = "Rendita"
        '
        'txtRendita
        '
        Me.txtRendita.Location = New System.Drawing.Point(527, 180)
        Me.txtRendita.MaxLength = 10
        Me.txtRendita.Name = "txtRendita"
        Me.txtRendita.Size = New System.Drawing.Size(67, 20)
        Me.txtRendita.TabIndex = 220
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(470, 167)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 328
        Me.Label29.Text = "Categoria"
        '
        'txtCategoria
        '
        Me.txtCategoria.Location = New System.Drawing.Point(473, 180)
        Me.txtCategoria.MaxLength = 3
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.Size = New System.Drawing.Size(48, 20)
        Me.txtCategoria.TabIndex = 210
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(416, 167)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(36, 13)
        Me.Label28.TabIndex = 326
        Me.Label28.Text = "Civico"
        '
        'txtCivicoImmobile
        '
        Me.txtCivicoImmobile.Location = New System.Drawing.Point(419, 180)
        Me.txtCivicoImmobile.MaxLength = 6
        Me.txtCivicoImmobile.Name = "txtCivicoImmobile"
        Me.txtCivicoImmobile.Size = New System.Drawing.Size(48, 20)
        Me.txtCivicoImmobile.TabIndex = 200
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(180, 167)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 13)
        Me.Label27.TabIndex = 324
        Me.Label27.Text = "Indirizzo immobile"
        '
        'txtIndirizzoImmobile
        '
        Me.txtIndirizzoImmobile.Location = New System.Drawing.Point(183, 180)
        Me.txtIndirizzoImmobile.MaxLength = 255
        Me.txtIndirizzoImmobile.Name = "txtIndirizzoImmobile"
        Me.txtIndirizzoImmobile.Size = New System.Drawing.Size(233, 20)
        Me.txtIndirizzoImmobile.TabIndex = 190
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(144, 167)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 13)
        Me.Label26.TabIndex = 322
        Me.Label26.Text = "Sub."
        '
        'txtSubalterno
        '
        Me.txtSubalterno.Location = New System.Drawing.Point(147, 180)
        Me.txtSubalterno.MaxLength = 7
        Me.txtSubalterno.Name = "txtSubalterno"
        Me.txtSubalterno.Size = New System.Drawing.Size(30, 20)
        Me.txtSubalterno.TabIndex = 180
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(111, 167)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(30, 13)
        Me.Label25.TabIndex = 320
        Me.Label25.Text = "Den."
        '
        'txtDenominatore
        '
        Me.txtDenominatore.Location = New System.Drawing.Point(114, 180)
        Me.txtDenominatore.MaxLength = 7
        Me.txtDenominatore.Name = "txtDenominatore"
        Me.txtDenominatore.Size = New System.Drawing.Size(30, 20)
        Me.txtDenominatore.TabIndex = 170
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(78, 167)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 13)
        Me.Label24.TabIndex = 318
        Me.Label24.Text = "Num."
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(81, 180)
        Me.txtNumero.MaxLength = 7
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(30, 20)
        Me.txtNumero.TabIndex = 160
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(44, 167)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 13)
        Me.Label23.TabIndex = 316
        Me.Label23.Text = "Fog."
        '
        'txtFoglio
        '
        Me.txtFoglio.Location = New System.Drawing.Point(47, 180)
        Me.txtFoglio.MaxLength = 7
        Me.txtFoglio.Name = "txtFoglio"
        Me.txtFoglio.Size = New System.Drawing.Size(30, 20)
        Me.txtFoglio.TabIndex = 150
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 167)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(28, 13)
        Me.Label22.TabIndex = 314
        Me.Label22.Text = "Sez."
        '
        'txtSezione
        '
        Me.txtSezione.Location = New System.Drawing.Point(13, 180)
        Me.txtSezione.MaxLength = 7
        Me.txtSezione.Name = "txtSezione"
        Me.txtSezione.Size = New System.Drawing.Size(30, 20)
        Me.txtSezione.TabIndex = 140
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociatapiccola
        Me.btnRicercaIncrociata.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(169, 60)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(28, 29)
        Me.btnRicercaIncrociata.TabIndex = 312
        Me.btnRicercaIncrociata.TabStop = False
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'cmbStato
        '
        Me.cmbStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStato.FormattingEnabled = True
        Me.cmbStato.Location = New System.Drawing.Point(443, 67)
        Me.cmbStato.Name = "cmbStato"
        Me.cmbStato.Size = New System.Drawing.Size(152, 21)
        Me.cmbStato.TabIndex = 70
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(439, 54)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 13)
        Me.Label21.TabIndex = 195
        Me.Label21.Text = "Stato"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(598, 167)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(149, 13)
        Me.Label12.TabIndex = 189
        Me.Label12.Text = "Note e informazioni aggiuntive"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(601, 180)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(364, 98)
        Me.txtNote.TabIndex = 230
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(201, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 187
        Me.Label11.Text = "Denominazione"
        '
        'txtDenominazione
        '
        Me.txtDenominazione.Location = New System.Drawing.Point(204, 68)
        Me.txtDenominazione.Name = "txtDenominazione"
        Me.txtDenominazione.Size = New System.Drawing.Size(232, 20)
        Me.txtDenominazione.TabIndex = 60
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(547, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 185
        Me.Label9.Text = "Provincia"
        '
        'txtProvincia
        '
        Me.txtProvincia.Location = New System.Drawing.Point(550, 143)
        Me.txtProvincia.MaxLength = 2
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(45, 20)
        Me.txtProvincia.TabIndex = 130
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(335, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 183
        Me.Label10.Text = "Comune"
        '
        'txtComune
        '
        Me.txtComune.Location = New System.Drawing.Point(338, 143)
        Me.txtComune.Name = "txtComune"
        Me.txtComune.Size = New System.Drawing.Size(206, 20)
        Me.txtComune.TabIndex = 120
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(276, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 181
        Me.Label8.Text = "CAP"
        '
        'txtCAP
        '
        Me.txtCAP.Location = New System.Drawing.Point(279, 143)
        Me.txtCAP.MaxLength = 5
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.Size = New System.Drawing.Size(48, 20)
        Me.txtCAP.TabIndex = 110
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 179
        Me.Label7.Text = "Indirizzo"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Location = New System.Drawing.Point(6, 143)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(229, 20)
        Me.txtIndirizzo.TabIndex = 100
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(276, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 177
        Me.Label6.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(279, 107)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(316, 20)
        Me.txtNome.TabIndex = 90
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 13)
        Me.Label5.TabIndex = 175
        Me.Label5.Text = "CodiceFiscale\Partita IVA"
        '
        'txtCodiceFiscalePartita
        '
        Me.txtCodiceFiscalePartita.Location = New System.Drawing.Point(6, 68)
        Me.txtCodiceFiscalePartita.MaxLength = 16
        Me.txtCodiceFiscalePartita.Name = "txtCodiceFiscalePartita"
        Me.txtCodiceFiscalePartita.Size = New System.Drawing.Size(163, 20)
        Me.txtCodiceFiscalePartita.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 173
        Me.Label1.Text = "Anno"
        '
        'txtAnnoRiferimento
        '
        Me.txtAnnoRiferimento.Location = New System.Drawing.Point(6, 30)
        Me.txtAnnoRiferimento.MaxLength = 4
        Me.txtAnnoRiferimento.Name = "txtAnnoRiferimento"
        Me.txtAnnoRiferimento.Size = New System.Drawing.Size(71, 20)
        Me.txtAnnoRiferimento.TabIndex = 0
        '
        'cmbMotivazione
        '
        Me.cmbMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivazione.FormattingEnabled = True
        Me.cmbMotivazione.Location = New System.Drawing.Point(86, 30)
        Me.cmbMotivazione.Name = "cmbMotivazione"
        Me.cmbMotivazione.Size = New System.Drawing.Size(510, 21)
        Me.cmbMotivazione.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(83, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Motivazione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 169
        Me.Label2.Text = "Cognome"
        '
        'txtCognome
        '
        Me.txtCognome.Location = New System.Drawing.Point(6, 107)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(260, 20)
        Me.txtCognome.TabIndex = 80
        '
        'grdAccertamenti
        '
        Me.grdAccertamenti.AllowUserToAddRows = False
        Me.grdAccertamenti.AllowUserToDeleteRows = False
        Me.grdAccertamenti.AllowUserToResizeRows = False
        Me.grdAccertamenti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAccertamenti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAccertamenti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAccertamenti.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdAccertamenti.Location = New System.Drawing.Point(6, 19)
        Me.grdAccertamenti.MultiSelect = False
        Me.grdAccertamenti.Name = "grdAccertamenti"
        Me.grdAccertamenti.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAccertamenti.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdAccertamenti.RowHeadersVisible = False
        Me.grdAccertamenti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAccertamenti.Size = New System.Drawing.Size(959, 188)
        Me.grdAccertamenti.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnEsportaCSV)
        Me.GroupBox2.Controls.Add(Me.grdAccertamenti)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 106)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(971, 239)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "RISULTATI"
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEsportaCSV.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSV.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnEsportaCSV.Location = New System.Drawing.Point(398, 208)
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(174, 30)
        Me.btnEsportaCSV.TabIndex = 7
        Me.btnEsportaCSV.Text = "ESPORTA CSV"
        Me.btnEsportaCSV.UseVisualStyleBackColor = True
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltri.Image = CType(resources.GetObject("btnSvuotaFiltri.Image"), System.Drawing.Image)
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(927, 21)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(38, 39)
        Me.btnSvuotaFiltri.TabIndex = 173
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'btnCerca
        '
        Me.btnCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Image = CType(resources.GetObject("btnCerca.Image"), System.Drawing.Image)
        Me.btnCerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerca.Location = New System.Drawing.Point(844, 21)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(84, 39)
        Me.btnCerca.TabIndex = 172
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(242, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(149, 13)
        Me.Label4.TabIndex = 171
        Me.Label4.Text = "Note e informazioni aggiuntive"
        '
        'txtFiltroNote
        '
        Me.txtFiltroNote.Location = New System.Drawing.Point(245, 30)
        Me.txtFiltroNote.Name = "txtFiltroNote"
        Me.txtFiltroNote.Size = New System.Drawing.Size(174, 20)
        Me.txtFiltroNote.TabIndex = 170
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroStato)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNote)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodice)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDenominazione)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNome)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCognome)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceFiscalePartitaIVA)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroMotivazione)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.btnSvuotaFiltri)
        Me.GroupBox1.Controls.Add(Me.btnCerca)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(971, 94)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "FILTRI DI RICERCA"
        '
        'cmbFiltroStato
        '
        Me.cmbFiltroStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroStato.FormattingEnabled = True
        Me.cmbFiltroStato.Location = New System.Drawing.Point(83, 30)
        Me.cmbFiltroStato.Name = "cmbFiltroStato"
        Me.cmbFiltroStato.Size = New System.Drawing.Size(152, 21)
        Me.cmbFiltroStato.TabIndex = 192
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(78, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 13)
        Me.Label20.TabIndex = 193
        Me.Label20.Text = "Stato"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 14)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 191
        Me.Label19.Text = "Codice"
        '
        'txtFiltroCodice
        '
        Me.txtFiltroCodice.Location = New System.Drawing.Point(6, 30)
        Me.txtFiltroCodice.MaxLength = 4
        Me.txtFiltroCodice.Name = "txtFiltroCodice"
        Me.txtFiltroCodice.Size = New System.Drawing.Size(71, 20)
        Me.txtFiltroCodice.TabIndex = 190
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(633, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 13)
        Me.Label18.TabIndex = 189
        Me.Label18.Text = "Denominazione"
        '
        'txtFiltroDenominazione
        '
        Me.txtFiltroDenominazione.Location = New System.Drawing.Point(634, 68)
        Me.txtFiltroDenominazione.Name = "txtFiltroDenominazione"
        Me.txtFiltroDenominazione.Size = New System.Drawing.Size(331, 20)
        Me.txtFiltroDenominazione.TabIndex = 188
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(430, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 183
        Me.Label16.Text = "Nome"
        '
        'txtFiltroNome
        '
        Me.txtFiltroNome.Location = New System.Drawing.Point(433, 68)
        Me.txtFiltroNome.Name = "txtFiltroNome"
        Me.txtFiltroNome.Size = New System.Drawing.Size(193, 20)
        Me.txtFiltroNome.TabIndex = 181
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(242, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 13)
        Me.Label17.TabIndex = 182
        Me.Label17.Text = "Cognome"
        '
        'txtFiltroCognome
        '
        Me.txtFiltroCognome.Location = New System.Drawing.Point(245, 68)
        Me.txtFiltroCognome.Name = "txtFiltroCognome"
        Me.txtFiltroCognome.Size = New System.Drawing.Size(177, 20)
        Me.txtFiltroCognome.TabIndex = 180
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(83, 55)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(128, 13)
        Me.Label15.TabIndex = 179
        Me.Label15.Text = "CodiceFiscale\Partita IVA"
        '
        'txtFiltroCodiceFiscalePartitaIVA
        '
        Me.txtFiltroCodiceFiscalePartitaIVA.Location = New System.Drawing.Point(86, 68)
        Me.txtFiltroCodiceFiscalePartitaIVA.MaxLength = 16
        Me.txtFiltroCodiceFiscalePartitaIVA.Name = "txtFiltroCodiceFiscalePartitaIVA"
        Me.txtFiltroCodiceFiscalePartitaIVA.Size = New System.Drawing.Size(149, 20)
        Me.txtFiltroCodiceFiscalePartitaIVA.TabIndex = 178
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 52)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 177
        Me.Label14.Text = "Anno"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Location = New System.Drawing.Point(6, 68)
        Me.txtFiltroAnno.MaxLength = 4
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(71, 20)
        Me.txtFiltroAnno.TabIndex = 176
        '
        'cmbFiltroMotivazione
        '
        Me.cmbFiltroMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroMotivazione.FormattingEnabled = True
        Me.cmbFiltroMotivazione.Location = New System.Drawing.Point(433, 30)
        Me.cmbFiltroMotivazione.Name = "cmbFiltroMotivazione"
        Me.cmbFiltroMotivazione.Size = New System.Drawing.Size(405, 21)
        Me.cmbFiltroMotivazione.TabIndex = 174
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(428, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 13)
        Me.Label13.TabIndex = 175
        Me.Label13.Text = "Motivazione"
        '
        'btnAnteprimaModello
        '
        Me.btnAnteprimaModello.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAnteprimaModello.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnteprimaModello.Image = My.Resources.Resources.modello
        Me.btnAnteprimaModello.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAnteprimaModello.Location = New System.Drawing.Point(12, 642)
        Me.btnAnteprimaModello.Name = "btnAnteprimaModello"
        Me.btnAnteprimaModello.Size = New System.Drawing.Size(92, 53)
        Me.btnAnteprimaModello.TabIndex = 8
        Me.btnAnteprimaModello.Text = "ANTEPRIMA"
        Me.btnAnteprimaModello.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnteprimaModello.UseVisualStyleBackColor = True
        '
        'btnPDFMassivi
        '
        Me.btnPDFMassivi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPDFMassivi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPDFMassivi.Image = My.Resources.Resources.pdf
        Me.btnPDFMassivi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPDFMassivi.Location = New System.Drawing.Point(889, 642)
        Me.btnPDFMassivi.Name = "btnPDFMassivi"
        Me.btnPDFMassivi.Size = New System.Drawing.Size(94, 53)
        Me.btnPDFMassivi.TabIndex = 9
        Me.btnPDFMassivi.Text = "PDF MASSIVI"
        Me.btnPDFMassivi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPDFMassivi.UseVisualStyleBackColor = True
        '
        'crud
        '
        Me.crud.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.crud.Location = New System.Drawing.Point(312, 642)
        Me.crud.Name = "crud"
        Me.crud.OldOperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.crud.OperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.crud.Size = New System.Drawing.Size(371, 53)
        Me.crud.TabIndex = 4
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(597, 94)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(67, 13)
        Me.Label42.TabIndex = 387
        Me.Label42.Text = "Data nascita"
        '
        'txtDataNascita
        '
        Me.txtDataNascita.Location = New System.Drawing.Point(595, 104)
        Me.txtDataNascita.Name = "txtDataNascita"
        Me.txtDataNascita.Size = New System.Drawing.Size(119, 27)
        Me.txtDataNascita.TabIndex = 386
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(719, 94)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(74, 13)
        Me.Label43.TabIndex = 389
        Me.Label43.Text = "Luogo nascita"
        '
        'txtLuogoNascita
        '
        Me.txtLuogoNascita.Location = New System.Drawing.Point(722, 107)
        Me.txtLuogoNascita.Name = "txtLuogoNascita"
        Me.txtLuogoNascita.Size = New System.Drawing.Size(206, 20)
        Me.txtLuogoNascita.TabIndex = 388
        '
        'btnRilevaDaAnagrafe
        '
        Me.btnRilevaDaAnagrafe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRilevaDaAnagrafe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRilevaDaAnagrafe.Location = New System.Drawing.Point(930, 99)
        Me.btnRilevaDaAnagrafe.Name = "btnRilevaDaAnagrafe"
        Me.btnRilevaDaAnagrafe.Size = New System.Drawing.Size(34, 29)
        Me.btnRilevaDaAnagrafe.TabIndex = 390
        Me.btnRilevaDaAnagrafe.TabStop = False
        Me.btnRilevaDaAnagrafe.Text = "A"
        Me.btnRilevaDaAnagrafe.UseVisualStyleBackColor = True
        '
        'frmCruscotto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(995, 701)
        Me.Controls.Add(Me.btnPDFMassivi)
        Me.Controls.Add(Me.btnAnteprimaModello)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.crud)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmCruscotto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cruscotto accertamento"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdAccertamenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceFiscalePartita As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents cmbMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents crud As GALLAREX.CRUDContainer
    Friend WithEvents grdAccertamenti As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNote As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtComune As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCAP As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNome As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscalePartitaIVA As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAnno As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnAnteprimaModello As System.Windows.Forms.Button
    Friend WithEvents btnPDFMassivi As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodice As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroStato As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbStato As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents cmbResponsabile As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroProtocollo As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtDataLettera As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtRendita As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtCategoria As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtCivicoImmobile As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzoImmobile As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtDenominatore As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtSezione As System.Windows.Forms.TextBox
    Friend WithEvents btnIndirizzoDaStoricoEAnagrafe As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtRendita4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCategoria4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCivicoImmobile4 As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzoImmobile4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSubalterno4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDenominatore4 As System.Windows.Forms.TextBox
    Friend WithEvents txtNumero4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFoglio4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSezione4 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtRendita3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCategoria3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCivicoImmobile3 As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzoImmobile3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSubalterno3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDenominatore3 As System.Windows.Forms.TextBox
    Friend WithEvents txtNumero3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFoglio3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSezione3 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtRendita2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCategoria2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCivicoImmobile2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzoImmobile2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSubalterno2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDenominatore2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNumero2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFoglio2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSezione2 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtPeriodoDa As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtPeriodoA As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents btnEsportaCSV As System.Windows.Forms.Button
    Friend WithEvents btnIndirizzoDaAnagrafeStorica As System.Windows.Forms.Button
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzoStorico As System.Windows.Forms.TextBox
    Friend WithEvents btnRilevaDaAnagrafe As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtLuogoNascita As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtDataNascita As GALLAREX.cntMaskedDateTimePicker
End Class
End Namespace
