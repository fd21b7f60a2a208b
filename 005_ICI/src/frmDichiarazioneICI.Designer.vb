Partial Class frmDichiarazioneICI
    Inherits ICI.ICIForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDichiarazioneICI))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tabcEsterno = New Global.GALLAREX.cntTabWizard
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnEsportazionePDFAvvia = New System.Windows.Forms.Button
        Me.btnStampaIntestatari = New System.Windows.Forms.Button
        Me.btnSoggettoRiepilogoNote = New System.Windows.Forms.Button
        Me.pnlCaricamento = New System.Windows.Forms.Panel
        Me.Label42 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.btnCompilaDichiarazione = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbFiltroReport31Casistica = New System.Windows.Forms.ComboBox
        Me.lblFiltroReport31 = New System.Windows.Forms.Label
        Me.cmbFiltroScartato = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button
        Me.cmbFiltroTipoDichiarazione = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbFiltroConvalida = New System.Windows.Forms.ComboBox
        Me.cmbAnnoDichiarazione = New System.Windows.Forms.ComboBox
        Me.txtIntestatarioFiltroCodiceFiscale = New System.Windows.Forms.TextBox
        Me.lblIntestatarioNumero = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.btnCercaIntestatario = New System.Windows.Forms.Button
        Me.txtIntestatarioFiltroComune = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtIntestatarioFiltroDataNascita = New Global.GALLAREX.cntMaskedDateTimePicker
        Me.txtIntestatarioFiltroNome = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtIntestatarioFiltroCognome = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.grdIntestatario = New System.Windows.Forms.DataGridView
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkFiltroSoggettiAttivi = New System.Windows.Forms.CheckBox
        Me.btnNuovaDichiarazione = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnChiudi2 = New System.Windows.Forms.Button
        Me.cbxScartata = New System.Windows.Forms.CheckBox
        Me.btnEliminaDichiarazione = New System.Windows.Forms.Button
        Me.btnSalvaDichiarazione = New System.Windows.Forms.Button
        Me.btnStampaDichiarazione = New System.Windows.Forms.Button
        Me.btnIndietro = New System.Windows.Forms.Button
        Me.tabcWizard = New System.Windows.Forms.TabControl
        Me.tabContribuente = New System.Windows.Forms.TabPage
        Me.txtDichiarazioneAnno = New System.Windows.Forms.TextBox
        Me.lblDichiarazioneAnno = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtDenuncianteMail = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtDenunciantePrefisso = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtDenuncianteNumero = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtDenuncianteNome = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtDenuncianteProvincia = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtDenuncianteComune = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtDenuncianteCAP = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtDenuncianteDomicilio = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtDenuncianteCognome = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtDenuncianteNatura = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtDenuncianteCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbSessoNonSpecificato = New System.Windows.Forms.RadioButton
        Me.txtMail = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtProvinciaDomicilio = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtComuneDomicilio = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtCap = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtDomicilioIndirizzo = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtNascitaProvincia = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtNascitaComune = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.rdbFemmina = New System.Windows.Forms.RadioButton
        Me.rdbMaschio = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDataNascita = New Global.GALLAREX.cntMaskedDateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCognome = New System.Windows.Forms.TextBox
        Me.txtTelefonoPrefisso = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTelefonoNumero = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.tabContitolare = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnRimuoviContitolare = New System.Windows.Forms.Button
        Me.lblNumeroContitolari = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.btnAggiungiContitolare = New System.Windows.Forms.Button
        Me.btnVisualizza = New System.Windows.Forms.Button
        Me.grdContitolare = New System.Windows.Forms.DataGridView
        Me.colIncludi = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn
        Me.DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn
        Me.Label30 = New System.Windows.Forms.Label
        Me.tabImmobili = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnDuplicaImmobile = New System.Windows.Forms.Button
        Me.btnRimuoviImmobile = New System.Windows.Forms.Button
        Me.lblNumeroImmobili = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.btnAggiungiImmobile = New System.Windows.Forms.Button
        Me.btnVisualizzaImmobile = New System.Windows.Forms.Button
        Me.grdImmobili = New System.Windows.Forms.DataGridView
        Me.colStampa = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.btnSu = New System.Windows.Forms.DataGridViewButtonColumn
        Me.btnGiu = New System.Windows.Forms.DataGridViewButtonColumn
        Me.Label31 = New System.Windows.Forms.Label
        Me.cbxVisionata = New System.Windows.Forms.CheckBox
        Me.tabcEsterno.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.grdIntestatario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.tabcWizard.SuspendLayout()
        Me.tabContribuente.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabContitolare.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdContitolare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabImmobili.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdImmobili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tabcEsterno
        Me.tabcEsterno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabcEsterno.Controls.Add(Me.TabPage1)
        Me.tabcEsterno.Controls.Add(Me.TabPage2)
        Me.tabcEsterno.Location = New System.Drawing.Point(-3, -22)
        Me.tabcEsterno.Name = "tabcEsterno"
        Me.tabcEsterno.SelectedIndex = 0
        Me.tabcEsterno.Size = New System.Drawing.Size(971, 535)
        Me.tabcEsterno.TabIndex = 0
        'TabPage1
        Me.TabPage1.Controls.Add(Me.btnEsportazionePDFAvvia)
        Me.TabPage1.Controls.Add(Me.btnStampaIntestatari)
        Me.TabPage1.Controls.Add(Me.btnSoggettoRiepilogoNote)
        Me.TabPage1.Controls.Add(Me.pnlCaricamento)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Controls.Add(Me.btnCompilaDichiarazione)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.btnNuovaDichiarazione)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(963, 509)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        'btnEsportazionePDFAvvia
        Me.btnEsportazionePDFAvvia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEsportazionePDFAvvia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportazionePDFAvvia.Image = My.Resources.Resources.pdf
        Me.btnEsportazionePDFAvvia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEsportazionePDFAvvia.Location = New System.Drawing.Point(680, 467)
        Me.btnEsportazionePDFAvvia.Name = "btnEsportazionePDFAvvia"
        Me.btnEsportazionePDFAvvia.Size = New System.Drawing.Size(191, 39)
        Me.btnEsportazionePDFAvvia.TabIndex = 31
        Me.btnEsportazionePDFAvvia.Text = "ESPORTA TUTTO IN PDF"
        Me.btnEsportazionePDFAvvia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEsportazionePDFAvvia.UseVisualStyleBackColor = True
        'btnStampaIntestatari
        Me.btnStampaIntestatari.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStampaIntestatari.Image = My.Resources.Resources.Print_32
        Me.btnStampaIntestatari.Location = New System.Drawing.Point(196, 467)
        Me.btnStampaIntestatari.Name = "btnStampaIntestatari"
        Me.btnStampaIntestatari.Size = New System.Drawing.Size(45, 39)
        Me.btnStampaIntestatari.TabIndex = 30
        Me.btnStampaIntestatari.UseVisualStyleBackColor = True
        'btnSoggettoRiepilogoNote
        Me.btnSoggettoRiepilogoNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSoggettoRiepilogoNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSoggettoRiepilogoNote.Location = New System.Drawing.Point(5, 467)
        Me.btnSoggettoRiepilogoNote.Name = "btnSoggettoRiepilogoNote"
        Me.btnSoggettoRiepilogoNote.Size = New System.Drawing.Size(192, 39)
        Me.btnSoggettoRiepilogoNote.TabIndex = 29
        Me.btnSoggettoRiepilogoNote.Text = "RIEPILOGO NOTE SOGGETTO"
        Me.btnSoggettoRiepilogoNote.UseVisualStyleBackColor = True
        'pnlCaricamento
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Location = New System.Drawing.Point(264, 201)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 28
        Me.pnlCaricamento.Visible = False
        'Label42
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(108, 32)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(215, 36)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTENDERE PREGO"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'PictureBox1
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(313, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(119, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        'btnChiudi
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(873, 467)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 39)
        Me.btnChiudi.TabIndex = 8
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        'btnCompilaDichiarazione
        Me.btnCompilaDichiarazione.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCompilaDichiarazione.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCompilaDichiarazione.Image = My.Resources.Resources.ModificaSmall
        Me.btnCompilaDichiarazione.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompilaDichiarazione.Location = New System.Drawing.Point(368, 467)
        Me.btnCompilaDichiarazione.Name = "btnCompilaDichiarazione"
        Me.btnCompilaDichiarazione.Size = New System.Drawing.Size(107, 40)
        Me.btnCompilaDichiarazione.TabIndex = 6
        Me.btnCompilaDichiarazione.Text = "COMPILA"
        Me.btnCompilaDichiarazione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCompilaDichiarazione.UseVisualStyleBackColor = True
        'Panel1
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmbFiltroReport31Casistica)
        Me.Panel1.Controls.Add(Me.lblFiltroReport31)
        Me.Panel1.Controls.Add(Me.cmbFiltroScartato)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltri)
        Me.Panel1.Controls.Add(Me.cmbFiltroTipoDichiarazione)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.cmbFiltroConvalida)
        Me.Panel1.Controls.Add(Me.cmbAnnoDichiarazione)
        Me.Panel1.Controls.Add(Me.txtIntestatarioFiltroCodiceFiscale)
        Me.Panel1.Controls.Add(Me.lblIntestatarioNumero)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label98)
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
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.chkFiltroSoggettiAttivi)
        Me.Panel1.Location = New System.Drawing.Point(5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(952, 458)
        Me.Panel1.TabIndex = 5
        'cmbFiltroReport31Casistica
        Me.cmbFiltroReport31Casistica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroReport31Casistica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroReport31Casistica.FormattingEnabled = True
        Me.cmbFiltroReport31Casistica.Items.AddRange(New Object() {"", "Originali", "Dich. Utente"})
        Me.cmbFiltroReport31Casistica.Location = New System.Drawing.Point(639, 69)
        Me.cmbFiltroReport31Casistica.Name = "cmbFiltroReport31Casistica"
        Me.cmbFiltroReport31Casistica.Size = New System.Drawing.Size(308, 21)
        Me.cmbFiltroReport31Casistica.TabIndex = 50
        'lblFiltroReport31
        Me.lblFiltroReport31.AutoSize = True
        Me.lblFiltroReport31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFiltroReport31.Location = New System.Drawing.Point(635, 55)
        Me.lblFiltroReport31.Name = "lblFiltroReport31"
        Me.lblFiltroReport31.Size = New System.Drawing.Size(126, 13)
        Me.lblFiltroReport31.TabIndex = 51
        Me.lblFiltroReport31.Text = "Report 31 - Casistica"
        'cmbFiltroScartato
        Me.cmbFiltroScartato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroScartato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroScartato.FormattingEnabled = True
        Me.cmbFiltroScartato.Items.AddRange(New Object() {"", "Scartate", "Non scartate"})
        Me.cmbFiltroScartato.Location = New System.Drawing.Point(291, 69)
        Me.cmbFiltroScartato.Name = "cmbFiltroScartato"
        Me.cmbFiltroScartato.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroScartato.TabIndex = 48
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(287, 55)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 13)
        Me.Label40.TabIndex = 49
        Me.Label40.Text = "Stato scarto:"
        'btnSvuotaFiltri
        Me.btnSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(912, 18)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 47
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        'cmbFiltroTipoDichiarazione
        Me.cmbFiltroTipoDichiarazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroTipoDichiarazione.FormattingEnabled = True
        Me.cmbFiltroTipoDichiarazione.Items.AddRange(New Object() {"", "Originali", "Dich. Utente"})
        Me.cmbFiltroTipoDichiarazione.Location = New System.Drawing.Point(148, 69)
        Me.cmbFiltroTipoDichiarazione.Name = "cmbFiltroTipoDichiarazione"
        Me.cmbFiltroTipoDichiarazione.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroTipoDichiarazione.TabIndex = 28
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label39.Location = New System.Drawing.Point(144, 55)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(115, 13)
        Me.Label39.TabIndex = 29
        Me.Label39.Text = "Tipo dichiarazione:"
        'cmbFiltroConvalida
        Me.cmbFiltroConvalida.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroConvalida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroConvalida.FormattingEnabled = True
        Me.cmbFiltroConvalida.Items.AddRange(New Object() {"", "Convalidati", "Non convalidati"})
        Me.cmbFiltroConvalida.Location = New System.Drawing.Point(6, 69)
        Me.cmbFiltroConvalida.Name = "cmbFiltroConvalida"
        Me.cmbFiltroConvalida.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroConvalida.TabIndex = 26
        'cmbAnnoDichiarazione
        Me.cmbAnnoDichiarazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnnoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmbAnnoDichiarazione.FormattingEnabled = True
        Me.cmbAnnoDichiarazione.Location = New System.Drawing.Point(790, 93)
        Me.cmbAnnoDichiarazione.Name = "cmbAnnoDichiarazione"
        Me.cmbAnnoDichiarazione.Size = New System.Drawing.Size(157, 23)
        Me.cmbAnnoDichiarazione.TabIndex = 9
        'txtIntestatarioFiltroCodiceFiscale
        Me.txtIntestatarioFiltroCodiceFiscale.Location = New System.Drawing.Point(6, 32)
        Me.txtIntestatarioFiltroCodiceFiscale.MaxLength = 16
        Me.txtIntestatarioFiltroCodiceFiscale.Name = "txtIntestatarioFiltroCodiceFiscale"
        Me.txtIntestatarioFiltroCodiceFiscale.Size = New System.Drawing.Size(133, 20)
        Me.txtIntestatarioFiltroCodiceFiscale.TabIndex = 13
        'lblIntestatarioNumero
        Me.lblIntestatarioNumero.AutoSize = True
        Me.lblIntestatarioNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntestatarioNumero.Location = New System.Drawing.Point(72, 99)
        Me.lblIntestatarioNumero.Name = "lblIntestatarioNumero"
        Me.lblIntestatarioNumero.Size = New System.Drawing.Size(131, 13)
        Me.lblIntestatarioNumero.TabIndex = 24
        Me.lblIntestatarioNumero.Text = "0 elementi visualizzati"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.PaleGreen
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(2, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "FILTRI"
        'Label98
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label98.Location = New System.Drawing.Point(638, 98)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(156, 18)
        Me.Label98.TabIndex = 10
        Me.Label98.Text = "Anno dichiarazione:"
        'btnCercaIntestatario
        Me.btnCercaIntestatario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaIntestatario.Location = New System.Drawing.Point(814, 18)
        Me.btnCercaIntestatario.Name = "btnCercaIntestatario"
        Me.btnCercaIntestatario.Size = New System.Drawing.Size(99, 34)
        Me.btnCercaIntestatario.TabIndex = 22
        Me.btnCercaIntestatario.Text = "CERCA"
        Me.btnCercaIntestatario.UseVisualStyleBackColor = True
        'txtIntestatarioFiltroComune
        Me.txtIntestatarioFiltroComune.Location = New System.Drawing.Point(616, 32)
        Me.txtIntestatarioFiltroComune.MaxLength = 16
        Me.txtIntestatarioFiltroComune.Name = "txtIntestatarioFiltroComune"
        Me.txtIntestatarioFiltroComune.Size = New System.Drawing.Size(181, 20)
        Me.txtIntestatarioFiltroComune.TabIndex = 21
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(613, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Comune nascita o Sede"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(493, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Data Nascita"
        'txtIntestatarioFiltroDataNascita
        Me.txtIntestatarioFiltroDataNascita.Location = New System.Drawing.Point(488, 30)
        Me.txtIntestatarioFiltroDataNascita.Name = "txtIntestatarioFiltroDataNascita"
        Me.txtIntestatarioFiltroDataNascita.ReadOnly = False
        Me.txtIntestatarioFiltroDataNascita.Size = New System.Drawing.Size(119, 26)
        Me.txtIntestatarioFiltroDataNascita.TabIndex = 18
        'txtIntestatarioFiltroNome
        Me.txtIntestatarioFiltroNome.Location = New System.Drawing.Point(327, 32)
        Me.txtIntestatarioFiltroNome.MaxLength = 16
        Me.txtIntestatarioFiltroNome.Name = "txtIntestatarioFiltroNome"
        Me.txtIntestatarioFiltroNome.Size = New System.Drawing.Size(155, 20)
        Me.txtIntestatarioFiltroNome.TabIndex = 17
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(324, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Nome"
        'txtIntestatarioFiltroCognome
        Me.txtIntestatarioFiltroCognome.Location = New System.Drawing.Point(148, 32)
        Me.txtIntestatarioFiltroCognome.MaxLength = 16
        Me.txtIntestatarioFiltroCognome.Name = "txtIntestatarioFiltroCognome"
        Me.txtIntestatarioFiltroCognome.Size = New System.Drawing.Size(167, 20)
        Me.txtIntestatarioFiltroCognome.TabIndex = 15
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(145, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Cognome o Denominazione"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Codice Fiscale  o P.Iva"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.PaleGreen
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(3, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "RISULTATI"
        'grdIntestatario
        Me.grdIntestatario.AllowUserToAddRows = False
        Me.grdIntestatario.AllowUserToDeleteRows = False
        Me.grdIntestatario.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdIntestatario.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdIntestatario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIntestatario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIntestatario.Location = New System.Drawing.Point(4, 116)
        Me.grdIntestatario.MultiSelect = False
        Me.grdIntestatario.Name = "grdIntestatario"
        Me.grdIntestatario.RowHeadersVisible = False
        Me.grdIntestatario.RowTemplate.Height = 18
        Me.grdIntestatario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIntestatario.Size = New System.Drawing.Size(943, 335)
        Me.grdIntestatario.TabIndex = 0
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label38.Location = New System.Drawing.Point(2, 55)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(100, 13)
        Me.Label38.TabIndex = 27
        Me.Label38.Text = "Stato convalida:"
        'chkFiltroSoggettiAttivi
        Me.chkFiltroSoggettiAttivi.AutoSize = True
        Me.chkFiltroSoggettiAttivi.Checked = True
        Me.chkFiltroSoggettiAttivi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFiltroSoggettiAttivi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkFiltroSoggettiAttivi.Location = New System.Drawing.Point(427, 76)
        Me.chkFiltroSoggettiAttivi.Name = "chkFiltroSoggettiAttivi"
        Me.chkFiltroSoggettiAttivi.Size = New System.Drawing.Size(209, 17)
        Me.chkFiltroSoggettiAttivi.TabIndex = 30
        Me.chkFiltroSoggettiAttivi.Text = "Dichiarazione con soggetti attivi"
        Me.chkFiltroSoggettiAttivi.UseVisualStyleBackColor = True
        'btnNuovaDichiarazione
        Me.btnNuovaDichiarazione.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNuovaDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuovaDichiarazione.ForeColor = System.Drawing.Color.Black
        Me.btnNuovaDichiarazione.Image = My.Resources.Resources.NuovoSmall
        Me.btnNuovaDichiarazione.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNuovaDichiarazione.Location = New System.Drawing.Point(488, 467)
        Me.btnNuovaDichiarazione.Name = "btnNuovaDichiarazione"
        Me.btnNuovaDichiarazione.Size = New System.Drawing.Size(107, 40)
        Me.btnNuovaDichiarazione.TabIndex = 25
        Me.btnNuovaDichiarazione.Text = "    NUOVA"
        Me.btnNuovaDichiarazione.UseVisualStyleBackColor = True
        'TabPage2
        Me.TabPage2.Controls.Add(Me.btnChiudi2)
        Me.TabPage2.Controls.Add(Me.cbxScartata)
        Me.TabPage2.Controls.Add(Me.btnEliminaDichiarazione)
        Me.TabPage2.Controls.Add(Me.btnSalvaDichiarazione)
        Me.TabPage2.Controls.Add(Me.btnStampaDichiarazione)
        Me.TabPage2.Controls.Add(Me.btnIndietro)
        Me.TabPage2.Controls.Add(Me.tabcWizard)
        Me.TabPage2.Controls.Add(Me.cbxVisionata)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(963, 509)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        'btnChiudi2
        Me.btnChiudi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi2.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi2.Location = New System.Drawing.Point(853, 473)
        Me.btnChiudi2.Name = "btnChiudi2"
        Me.btnChiudi2.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi2.TabIndex = 9
        Me.btnChiudi2.Text = "CHIUDI"
        Me.btnChiudi2.UseVisualStyleBackColor = True
        'cbxScartata
        Me.cbxScartata.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cbxScartata.AutoSize = True
        Me.cbxScartata.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxScartata.Location = New System.Drawing.Point(664, 469)
        Me.cbxScartata.Name = "cbxScartata"
        Me.cbxScartata.Size = New System.Drawing.Size(171, 20)
        Me.cbxScartata.TabIndex = 28
        Me.cbxScartata.Text = "Scarta Dichiarazione"
        Me.cbxScartata.UseVisualStyleBackColor = True
        'btnEliminaDichiarazione
        Me.btnEliminaDichiarazione.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEliminaDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminaDichiarazione.ForeColor = System.Drawing.Color.Red
        Me.btnEliminaDichiarazione.Location = New System.Drawing.Point(546, 474)
        Me.btnEliminaDichiarazione.Name = "btnEliminaDichiarazione"
        Me.btnEliminaDichiarazione.Size = New System.Drawing.Size(115, 30)
        Me.btnEliminaDichiarazione.TabIndex = 27
        Me.btnEliminaDichiarazione.Text = "ELIMINA"
        Me.btnEliminaDichiarazione.UseVisualStyleBackColor = True
        'btnSalvaDichiarazione
        Me.btnSalvaDichiarazione.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSalvaDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaDichiarazione.ForeColor = System.Drawing.Color.Blue
        Me.btnSalvaDichiarazione.Location = New System.Drawing.Point(306, 473)
        Me.btnSalvaDichiarazione.Name = "btnSalvaDichiarazione"
        Me.btnSalvaDichiarazione.Size = New System.Drawing.Size(115, 30)
        Me.btnSalvaDichiarazione.TabIndex = 26
        Me.btnSalvaDichiarazione.Text = "SALVA"
        Me.btnSalvaDichiarazione.UseVisualStyleBackColor = True
        'btnStampaDichiarazione
        Me.btnStampaDichiarazione.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnStampaDichiarazione.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStampaDichiarazione.Location = New System.Drawing.Point(427, 474)
        Me.btnStampaDichiarazione.Name = "btnStampaDichiarazione"
        Me.btnStampaDichiarazione.Size = New System.Drawing.Size(113, 29)
        Me.btnStampaDichiarazione.TabIndex = 8
        Me.btnStampaDichiarazione.Text = "&STAMPA"
        Me.btnStampaDichiarazione.UseVisualStyleBackColor = True
        'btnIndietro
        Me.btnIndietro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnIndietro.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndietro.Location = New System.Drawing.Point(25, 473)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(156, 29)
        Me.btnIndietro.TabIndex = 7
        Me.btnIndietro.Text = "<<INDIETRO"
        Me.btnIndietro.UseVisualStyleBackColor = True
        'tabcWizard
        Me.tabcWizard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabcWizard.Controls.Add(Me.tabContribuente)
        Me.tabcWizard.Controls.Add(Me.tabContitolare)
        Me.tabcWizard.Controls.Add(Me.tabImmobili)
        Me.tabcWizard.Location = New System.Drawing.Point(25, 6)
        Me.tabcWizard.Name = "tabcWizard"
        Me.tabcWizard.SelectedIndex = 0
        Me.tabcWizard.Size = New System.Drawing.Size(912, 461)
        Me.tabcWizard.TabIndex = 0
        'tabContribuente
        Me.tabContribuente.Controls.Add(Me.txtDichiarazioneAnno)
        Me.tabContribuente.Controls.Add(Me.lblDichiarazioneAnno)
        Me.tabContribuente.Controls.Add(Me.Label36)
        Me.tabContribuente.Controls.Add(Me.GroupBox2)
        Me.tabContribuente.Controls.Add(Me.GroupBox1)
        Me.tabContribuente.Location = New System.Drawing.Point(4, 22)
        Me.tabContribuente.Name = "tabContribuente"
        Me.tabContribuente.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContribuente.Size = New System.Drawing.Size(904, 435)
        Me.tabContribuente.TabIndex = 0
        Me.tabContribuente.Text = "Contribuente                        "
        Me.tabContribuente.UseVisualStyleBackColor = True
        'txtDichiarazioneAnno
        Me.txtDichiarazioneAnno.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtDichiarazioneAnno.ForeColor = System.Drawing.Color.Red
        Me.txtDichiarazioneAnno.Location = New System.Drawing.Point(165, 4)
        Me.txtDichiarazioneAnno.MaxLength = 4
        Me.txtDichiarazioneAnno.Name = "txtDichiarazioneAnno"
        Me.txtDichiarazioneAnno.Size = New System.Drawing.Size(55, 24)
        Me.txtDichiarazioneAnno.TabIndex = 4
        'lblDichiarazioneAnno
        Me.lblDichiarazioneAnno.AutoSize = True
        Me.lblDichiarazioneAnno.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDichiarazioneAnno.ForeColor = System.Drawing.Color.Red
        Me.lblDichiarazioneAnno.Location = New System.Drawing.Point(165, 10)
        Me.lblDichiarazioneAnno.Name = "lblDichiarazioneAnno"
        Me.lblDichiarazioneAnno.Size = New System.Drawing.Size(44, 18)
        Me.lblDichiarazioneAnno.TabIndex = 3
        Me.lblDichiarazioneAnno.Text = "2010"
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label36.Location = New System.Drawing.Point(6, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(156, 18)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Anno dichiarazione:"
        'GroupBox2
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteMail)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.txtDenunciantePrefisso)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteNumero)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteNome)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteProvincia)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteComune)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteCAP)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteDomicilio)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteCognome)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteNatura)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.txtDenuncianteCodiceFiscale)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 276)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(892, 153)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        'txtDenuncianteMail
        Me.txtDenuncianteMail.Location = New System.Drawing.Point(647, 34)
        Me.txtDenuncianteMail.Name = "txtDenuncianteMail"
        Me.txtDenuncianteMail.Size = New System.Drawing.Size(174, 20)
        Me.txtDenuncianteMail.TabIndex = 20
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(644, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 13)
        Me.Label33.TabIndex = 40
        Me.Label33.Text = "E-Mail"
        'txtDenunciantePrefisso
        Me.txtDenunciantePrefisso.Location = New System.Drawing.Point(411, 34)
        Me.txtDenunciantePrefisso.Name = "txtDenunciantePrefisso"
        Me.txtDenunciantePrefisso.Size = New System.Drawing.Size(56, 20)
        Me.txtDenunciantePrefisso.TabIndex = 18
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(408, 18)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(140, 13)
        Me.Label34.TabIndex = 38
        Me.Label34.Text = "Prefisso e numero telefonico"
        'txtDenuncianteNumero
        Me.txtDenuncianteNumero.Location = New System.Drawing.Point(473, 34)
        Me.txtDenuncianteNumero.Name = "txtDenuncianteNumero"
        Me.txtDenuncianteNumero.Size = New System.Drawing.Size(160, 20)
        Me.txtDenuncianteNumero.TabIndex = 19
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(521, 62)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 13)
        Me.Label32.TabIndex = 36
        Me.Label32.Text = "Nome"
        'txtDenuncianteNome
        Me.txtDenuncianteNome.Location = New System.Drawing.Point(522, 77)
        Me.txtDenuncianteNome.Name = "txtDenuncianteNome"
        Me.txtDenuncianteNome.Size = New System.Drawing.Size(250, 20)
        Me.txtDenuncianteNome.TabIndex = 22
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(750, 108)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(51, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "Provincia"
        'txtDenuncianteProvincia
        Me.txtDenuncianteProvincia.Location = New System.Drawing.Point(751, 123)
        Me.txtDenuncianteProvincia.Name = "txtDenuncianteProvincia"
        Me.txtDenuncianteProvincia.Size = New System.Drawing.Size(70, 20)
        Me.txtDenuncianteProvincia.TabIndex = 26
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(521, 108)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 13)
        Me.Label27.TabIndex = 32
        Me.Label27.Text = "Comune"
        'txtDenuncianteComune
        Me.txtDenuncianteComune.Location = New System.Drawing.Point(522, 123)
        Me.txtDenuncianteComune.Name = "txtDenuncianteComune"
        Me.txtDenuncianteComune.Size = New System.Drawing.Size(223, 20)
        Me.txtDenuncianteComune.TabIndex = 25
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(438, 108)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(28, 13)
        Me.Label28.TabIndex = 30
        Me.Label28.Text = "CAP"
        'txtDenuncianteCAP
        Me.txtDenuncianteCAP.Location = New System.Drawing.Point(439, 123)
        Me.txtDenuncianteCAP.Name = "txtDenuncianteCAP"
        Me.txtDenuncianteCAP.Size = New System.Drawing.Size(62, 20)
        Me.txtDenuncianteCAP.TabIndex = 24
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(16, 108)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(154, 13)
        Me.Label29.TabIndex = 28
        Me.Label29.Text = "Domicilio fiscale (o sede legale)"
        'txtDenuncianteDomicilio
        Me.txtDenuncianteDomicilio.Location = New System.Drawing.Point(17, 123)
        Me.txtDenuncianteDomicilio.Name = "txtDenuncianteDomicilio"
        Me.txtDenuncianteDomicilio.Size = New System.Drawing.Size(392, 20)
        Me.txtDenuncianteDomicilio.TabIndex = 23
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 62)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(251, 13)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "Cognome (ovvero denominazione o ragione sociale)"
        'txtDenuncianteCognome
        Me.txtDenuncianteCognome.Location = New System.Drawing.Point(17, 77)
        Me.txtDenuncianteCognome.Name = "txtDenuncianteCognome"
        Me.txtDenuncianteCognome.Size = New System.Drawing.Size(492, 20)
        Me.txtDenuncianteCognome.TabIndex = 21
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(209, 19)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 13)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "Natura della carica"
        'txtDenuncianteNatura
        Me.txtDenuncianteNatura.Location = New System.Drawing.Point(210, 34)
        Me.txtDenuncianteNatura.Name = "txtDenuncianteNatura"
        Me.txtDenuncianteNatura.Size = New System.Drawing.Size(187, 20)
        Me.txtDenuncianteNatura.TabIndex = 17
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(16, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(76, 13)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Codice Fiscale"
        'txtDenuncianteCodiceFiscale
        Me.txtDenuncianteCodiceFiscale.Location = New System.Drawing.Point(17, 34)
        Me.txtDenuncianteCodiceFiscale.Name = "txtDenuncianteCodiceFiscale"
        Me.txtDenuncianteCodiceFiscale.Size = New System.Drawing.Size(180, 20)
        Me.txtDenuncianteCodiceFiscale.TabIndex = 16
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(371, 14)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "DENUNCIANTE (compilare se diverso dal contribuente)"
        'GroupBox1
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rdbSessoNonSpecificato)
        Me.GroupBox1.Controls.Add(Me.txtMail)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtProvinciaDomicilio)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtComuneDomicilio)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtCap)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtDomicilioIndirizzo)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtNascitaProvincia)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtNascitaComune)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.rdbFemmina)
        Me.GroupBox1.Controls.Add(Me.rdbMaschio)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtDataNascita)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtNome)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtCognome)
        Me.GroupBox1.Controls.Add(Me.txtTelefonoPrefisso)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtTelefonoNumero)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtCodiceFiscale)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(892, 241)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        'rdbSessoNonSpecificato
        Me.rdbSessoNonSpecificato.AutoSize = True
        Me.rdbSessoNonSpecificato.Location = New System.Drawing.Point(634, 144)
        Me.rdbSessoNonSpecificato.Name = "rdbSessoNonSpecificato"
        Me.rdbSessoNonSpecificato.Size = New System.Drawing.Size(99, 17)
        Me.rdbSessoNonSpecificato.TabIndex = 28
        Me.rdbSessoNonSpecificato.TabStop = True
        Me.rdbSessoNonSpecificato.Text = "Non specificato"
        Me.rdbSessoNonSpecificato.UseVisualStyleBackColor = True
        'txtMail
        Me.txtMail.Location = New System.Drawing.Point(540, 34)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(281, 20)
        Me.txtMail.TabIndex = 4
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(537, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(36, 13)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "E-Mail"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(750, 196)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 26
        Me.Label21.Text = "Provincia"
        'txtProvinciaDomicilio
        Me.txtProvinciaDomicilio.Location = New System.Drawing.Point(751, 211)
        Me.txtProvinciaDomicilio.Name = "txtProvinciaDomicilio"
        Me.txtProvinciaDomicilio.Size = New System.Drawing.Size(70, 20)
        Me.txtProvinciaDomicilio.TabIndex = 15
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(521, 196)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Comune"
        'txtComuneDomicilio
        Me.txtComuneDomicilio.Location = New System.Drawing.Point(522, 211)
        Me.txtComuneDomicilio.Name = "txtComuneDomicilio"
        Me.txtComuneDomicilio.Size = New System.Drawing.Size(223, 20)
        Me.txtComuneDomicilio.TabIndex = 14
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(438, 196)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(28, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "CAP"
        'txtCap
        Me.txtCap.Location = New System.Drawing.Point(439, 211)
        Me.txtCap.Name = "txtCap"
        Me.txtCap.Size = New System.Drawing.Size(62, 20)
        Me.txtCap.TabIndex = 13
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 196)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(154, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Domicilio fiscale (o sede legale)"
        'txtDomicilioIndirizzo
        Me.txtDomicilioIndirizzo.Location = New System.Drawing.Point(17, 211)
        Me.txtDomicilioIndirizzo.Name = "txtDomicilioIndirizzo"
        Me.txtDomicilioIndirizzo.Size = New System.Drawing.Size(392, 20)
        Me.txtDomicilioIndirizzo.TabIndex = 12
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(438, 148)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 13)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Provincia"
        'txtNascitaProvincia
        Me.txtNascitaProvincia.Location = New System.Drawing.Point(439, 163)
        Me.txtNascitaProvincia.Name = "txtNascitaProvincia"
        Me.txtNascitaProvincia.Size = New System.Drawing.Size(70, 20)
        Me.txtNascitaProvincia.TabIndex = 11
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(170, 13)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Comune  (o stato estero) di nascita"
        'txtNascitaComune
        Me.txtNascitaComune.Location = New System.Drawing.Point(19, 163)
        Me.txtNascitaComune.Name = "txtNascitaComune"
        Me.txtNascitaComune.Size = New System.Drawing.Size(392, 20)
        Me.txtNascitaComune.TabIndex = 10
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(631, 108)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Sesso"
        'rdbFemmina
        Me.rdbFemmina.AutoSize = True
        Me.rdbFemmina.Location = New System.Drawing.Point(674, 124)
        Me.rdbFemmina.Name = "rdbFemmina"
        Me.rdbFemmina.Size = New System.Drawing.Size(31, 17)
        Me.rdbFemmina.TabIndex = 9
        Me.rdbFemmina.TabStop = True
        Me.rdbFemmina.Text = "F"
        Me.rdbFemmina.UseVisualStyleBackColor = True
        'rdbMaschio
        Me.rdbMaschio.AutoSize = True
        Me.rdbMaschio.Location = New System.Drawing.Point(634, 124)
        Me.rdbMaschio.Name = "rdbMaschio"
        Me.rdbMaschio.Size = New System.Drawing.Size(34, 17)
        Me.rdbMaschio.TabIndex = 8
        Me.rdbMaschio.TabStop = True
        Me.rdbMaschio.Text = "M"
        Me.rdbMaschio.UseVisualStyleBackColor = True
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(431, 103)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Data di nascita"
        'txtDataNascita
        Me.txtDataNascita.Location = New System.Drawing.Point(429, 114)
        Me.txtDataNascita.Name = "txtDataNascita"
        Me.txtDataNascita.ReadOnly = False
        Me.txtDataNascita.Size = New System.Drawing.Size(119, 27)
        Me.txtDataNascita.TabIndex = 7
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Nome"
        'txtNome
        Me.txtNome.Location = New System.Drawing.Point(17, 118)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(392, 20)
        Me.txtNome.TabIndex = 6
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(299, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Cognome (denominazione o ragione sociale e natura giuridica)"
        'txtCognome
        Me.txtCognome.Location = New System.Drawing.Point(17, 76)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(804, 20)
        Me.txtCognome.TabIndex = 5
        'txtTelefonoPrefisso
        Me.txtTelefonoPrefisso.Location = New System.Drawing.Point(306, 34)
        Me.txtTelefonoPrefisso.Name = "txtTelefonoPrefisso"
        Me.txtTelefonoPrefisso.Size = New System.Drawing.Size(56, 20)
        Me.txtTelefonoPrefisso.TabIndex = 2
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(303, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Prefisso e numero telefonico"
        'txtTelefonoNumero
        Me.txtTelefonoNumero.Location = New System.Drawing.Point(368, 34)
        Me.txtTelefonoNumero.Name = "txtTelefonoNumero"
        Me.txtTelefonoNumero.Size = New System.Drawing.Size(160, 20)
        Me.txtTelefonoNumero.TabIndex = 3
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(139, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Codice Fiscale (obbligatorio)"
        'txtCodiceFiscale
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(17, 34)
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(274, 20)
        Me.txtCodiceFiscale.TabIndex = 1
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "CONTRIBUENTE"
        'tabContitolare
        Me.tabContitolare.Controls.Add(Me.GroupBox3)
        Me.tabContitolare.Location = New System.Drawing.Point(4, 22)
        Me.tabContitolare.Name = "tabContitolare"
        Me.tabContitolare.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContitolare.Size = New System.Drawing.Size(904, 435)
        Me.tabContitolare.TabIndex = 1
        Me.tabContitolare.Text = "Contitolare                                  "
        Me.tabContitolare.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnRimuoviContitolare)
        Me.GroupBox3.Controls.Add(Me.lblNumeroContitolari)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.btnAggiungiContitolare)
        Me.GroupBox3.Controls.Add(Me.btnVisualizza)
        Me.GroupBox3.Controls.Add(Me.grdContitolare)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 11)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(884, 418)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        'btnRimuoviContitolare
        Me.btnRimuoviContitolare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRimuoviContitolare.Location = New System.Drawing.Point(638, 386)
        Me.btnRimuoviContitolare.Name = "btnRimuoviContitolare"
        Me.btnRimuoviContitolare.Size = New System.Drawing.Size(117, 26)
        Me.btnRimuoviContitolare.TabIndex = 8
        Me.btnRimuoviContitolare.Text = "Rimuovi"
        Me.btnRimuoviContitolare.UseVisualStyleBackColor = True
        'lblNumeroContitolari
        Me.lblNumeroContitolari.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblNumeroContitolari.AutoSize = True
        Me.lblNumeroContitolari.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroContitolari.Location = New System.Drawing.Point(484, 9)
        Me.lblNumeroContitolari.Name = "lblNumeroContitolari"
        Me.lblNumeroContitolari.Size = New System.Drawing.Size(15, 13)
        Me.lblNumeroContitolari.TabIndex = 7
        Me.lblNumeroContitolari.Text = "0"
        'Label35
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(321, 9)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(157, 13)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "Contitolari visualizzati:"
        'btnAggiungiContitolare
        Me.btnAggiungiContitolare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAggiungiContitolare.Location = New System.Drawing.Point(761, 386)
        Me.btnAggiungiContitolare.Name = "btnAggiungiContitolare"
        Me.btnAggiungiContitolare.Size = New System.Drawing.Size(117, 26)
        Me.btnAggiungiContitolare.TabIndex = 5
        Me.btnAggiungiContitolare.Text = "Aggiungi"
        Me.btnAggiungiContitolare.UseVisualStyleBackColor = True
        'btnVisualizza
        Me.btnVisualizza.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnVisualizza.Location = New System.Drawing.Point(348, 386)
        Me.btnVisualizza.Name = "btnVisualizza"
        Me.btnVisualizza.Size = New System.Drawing.Size(188, 26)
        Me.btnVisualizza.TabIndex = 4
        Me.btnVisualizza.Text = "Visualizza"
        Me.btnVisualizza.UseVisualStyleBackColor = True
        'grdContitolare
        Me.grdContitolare.AllowUserToAddRows = False
        Me.grdContitolare.AllowUserToDeleteRows = False
        Me.grdContitolare.AllowUserToResizeRows = False
        Me.grdContitolare.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdContitolare.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdContitolare.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIncludi, Me.DataGridViewButtonColumn1, Me.DataGridViewButtonColumn2})
        Me.grdContitolare.Location = New System.Drawing.Point(7, 25)
        Me.grdContitolare.MultiSelect = False
        Me.grdContitolare.Name = "grdContitolare"
        Me.grdContitolare.RowHeadersVisible = False
        Me.grdContitolare.RowTemplate.Height = 20
        Me.grdContitolare.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdContitolare.Size = New System.Drawing.Size(871, 355)
        Me.grdContitolare.TabIndex = 3
        'colIncludi
        Me.colIncludi.HeaderText = "Includi"
        Me.colIncludi.Name = "colIncludi"
        Me.colIncludi.Width = 50
        'DataGridViewButtonColumn1
        Me.DataGridViewButtonColumn1.HeaderText = "Su"
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.Text = "SU"
        Me.DataGridViewButtonColumn1.UseColumnTextForButtonValue = True
        Me.DataGridViewButtonColumn1.Width = 50
        'DataGridViewButtonColumn2
        Me.DataGridViewButtonColumn2.HeaderText = "Giu"
        Me.DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        Me.DataGridViewButtonColumn2.Text = "GIU"
        Me.DataGridViewButtonColumn2.UseColumnTextForButtonValue = True
        Me.DataGridViewButtonColumn2.Width = 50
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(6, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(102, 14)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "CONTITOLARI"
        'tabImmobili
        Me.tabImmobili.Controls.Add(Me.GroupBox4)
        Me.tabImmobili.Location = New System.Drawing.Point(4, 22)
        Me.tabImmobili.Name = "tabImmobili"
        Me.tabImmobili.Size = New System.Drawing.Size(904, 435)
        Me.tabImmobili.TabIndex = 2
        Me.tabImmobili.Text = "Immobili                                   "
        Me.tabImmobili.UseVisualStyleBackColor = True
        'GroupBox4
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnDuplicaImmobile)
        Me.GroupBox4.Controls.Add(Me.btnRimuoviImmobile)
        Me.GroupBox4.Controls.Add(Me.lblNumeroImmobili)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.btnAggiungiImmobile)
        Me.GroupBox4.Controls.Add(Me.btnVisualizzaImmobile)
        Me.GroupBox4.Controls.Add(Me.grdImmobili)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 11)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(887, 421)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        'btnDuplicaImmobile
        Me.btnDuplicaImmobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDuplicaImmobile.Location = New System.Drawing.Point(6, 389)
        Me.btnDuplicaImmobile.Name = "btnDuplicaImmobile"
        Me.btnDuplicaImmobile.Size = New System.Drawing.Size(117, 26)
        Me.btnDuplicaImmobile.TabIndex = 11
        Me.btnDuplicaImmobile.Text = "Duplica immobile"
        Me.btnDuplicaImmobile.UseVisualStyleBackColor = True
        'btnRimuoviImmobile
        Me.btnRimuoviImmobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRimuoviImmobile.Location = New System.Drawing.Point(641, 389)
        Me.btnRimuoviImmobile.Name = "btnRimuoviImmobile"
        Me.btnRimuoviImmobile.Size = New System.Drawing.Size(117, 26)
        Me.btnRimuoviImmobile.TabIndex = 10
        Me.btnRimuoviImmobile.Text = "Rimuovi"
        Me.btnRimuoviImmobile.UseVisualStyleBackColor = True
        'lblNumeroImmobili
        Me.lblNumeroImmobili.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblNumeroImmobili.AutoSize = True
        Me.lblNumeroImmobili.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroImmobili.Location = New System.Drawing.Point(475, 9)
        Me.lblNumeroImmobili.Name = "lblNumeroImmobili"
        Me.lblNumeroImmobili.Size = New System.Drawing.Size(15, 13)
        Me.lblNumeroImmobili.TabIndex = 9
        Me.lblNumeroImmobili.Text = "0"
        'Label37
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(321, 9)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(147, 13)
        Me.Label37.TabIndex = 8
        Me.Label37.Text = "Immobili visualizzati:"
        'btnAggiungiImmobile
        Me.btnAggiungiImmobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAggiungiImmobile.Location = New System.Drawing.Point(764, 389)
        Me.btnAggiungiImmobile.Name = "btnAggiungiImmobile"
        Me.btnAggiungiImmobile.Size = New System.Drawing.Size(117, 26)
        Me.btnAggiungiImmobile.TabIndex = 6
        Me.btnAggiungiImmobile.Text = "Aggiungi"
        Me.btnAggiungiImmobile.UseVisualStyleBackColor = True
        'btnVisualizzaImmobile
        Me.btnVisualizzaImmobile.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnVisualizzaImmobile.Location = New System.Drawing.Point(349, 389)
        Me.btnVisualizzaImmobile.Name = "btnVisualizzaImmobile"
        Me.btnVisualizzaImmobile.Size = New System.Drawing.Size(188, 26)
        Me.btnVisualizzaImmobile.TabIndex = 5
        Me.btnVisualizzaImmobile.Text = "Visualizza"
        Me.btnVisualizzaImmobile.UseVisualStyleBackColor = True
        'grdImmobili
        Me.grdImmobili.AllowUserToAddRows = False
        Me.grdImmobili.AllowUserToDeleteRows = False
        Me.grdImmobili.AllowUserToResizeRows = False
        Me.grdImmobili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdImmobili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdImmobili.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStampa, Me.btnSu, Me.btnGiu})
        Me.grdImmobili.Location = New System.Drawing.Point(6, 25)
        Me.grdImmobili.MultiSelect = False
        Me.grdImmobili.Name = "grdImmobili"
        Me.grdImmobili.RowHeadersVisible = False
        Me.grdImmobili.RowTemplate.Height = 20
        Me.grdImmobili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdImmobili.Size = New System.Drawing.Size(874, 358)
        Me.grdImmobili.TabIndex = 2
        'colStampa
        Me.colStampa.HeaderText = "Includi"
        Me.colStampa.Name = "colStampa"
        Me.colStampa.Width = 50
        'btnSu
        Me.btnSu.HeaderText = "Su"
        Me.btnSu.Name = "btnSu"
        Me.btnSu.Text = "SU"
        Me.btnSu.UseColumnTextForButtonValue = True
        Me.btnSu.Width = 50
        'btnGiu
        Me.btnGiu.HeaderText = "Giu"
        Me.btnGiu.Name = "btnGiu"
        Me.btnGiu.Text = "GIU"
        Me.btnGiu.UseColumnTextForButtonValue = True
        Me.btnGiu.Width = 50
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(75, 14)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "IMMOBILI"
        'cbxVisionata
        Me.cbxVisionata.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cbxVisionata.AutoSize = True
        Me.cbxVisionata.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxVisionata.Location = New System.Drawing.Point(664, 487)
        Me.cbxVisionata.Name = "cbxVisionata"
        Me.cbxVisionata.Size = New System.Drawing.Size(196, 20)
        Me.cbxVisionata.TabIndex = 10
        Me.cbxVisionata.Text = "Convalida Dichiarazione"
        Me.cbxVisionata.UseVisualStyleBackColor = True
        'frmDichiarazioneICI
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 509)
        Me.Controls.Add(Me.tabcEsterno)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.Name = "frmDichiarazioneICI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dichiarazione ICI"
        Me.tabcEsterno.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdIntestatario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.tabcWizard.ResumeLayout(False)
        Me.tabContribuente.ResumeLayout(False)
        Me.tabContribuente.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabContitolare.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdContitolare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabImmobili.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdImmobili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
