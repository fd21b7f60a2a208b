<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportTracciatoCNC
    Inherits ICIForm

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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        Me.lblStatoExport = New System.Windows.Forms.Label()
        Me.pbxStatoExport = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnAvviaExport = New System.Windows.Forms.Button()
        Me.btnAnnullaExport = New System.Windows.Forms.Button()
        Me.pnlStep1 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNumProtocolloPartenza = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCodiceISTATComune = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtProgressivoInvio = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSiglaProvincia = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNomeComune = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDataInvio = New Global.GALLAREX.cntMaskedDateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEscludiContitolari = New System.Windows.Forms.CheckBox()
        Me.cmbFiltroScartato = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbFiltroTipoDichiarazione = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cmbFiltroConvalida = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbAnnoDichiarazione = New System.Windows.Forms.ComboBox()
        Me.lblAnnoDichiarazione = New System.Windows.Forms.Label()
        Me.chkFiltroSoggettiAttivi = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSalvaNome = New System.Windows.Forms.Button()
        Me.txtNomeFile = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog()
        Me.bckEsportaTracciato = New System.ComponentModel.BackgroundWorker()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.pnlStep1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(81, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(645, 25)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "ESPORTAZIONE DICHIARAZIONI NEL TRACCIATO CNC"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources._1277196699_Defult_Text
        Me.PictureBox1.Location = New System.Drawing.Point(10, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(63, 53)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(665, 574)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 16
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblPercentuale)
        Me.GroupBox3.Controls.Add(Me.lblStatoExport)
        Me.GroupBox3.Controls.Add(Me.pbxStatoExport)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.btnAvviaExport)
        Me.GroupBox3.Controls.Add(Me.btnAnnullaExport)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 439)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(735, 122)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        '
        'lblPercentuale
        '
        Me.lblPercentuale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(693, 103)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(10, 13)
        Me.lblPercentuale.TabIndex = 30
        Me.lblPercentuale.Text = "-"
        '
        'lblStatoExport
        '
        Me.lblStatoExport.AutoSize = True
        Me.lblStatoExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatoExport.Location = New System.Drawing.Point(12, 104)
        Me.lblStatoExport.Name = "lblStatoExport"
        Me.lblStatoExport.Size = New System.Drawing.Size(11, 13)
        Me.lblStatoExport.TabIndex = 28
        Me.lblStatoExport.Text = "-"
        '
        'pbxStatoExport
        '
        Me.pbxStatoExport.Location = New System.Drawing.Point(10, 77)
        Me.pbxStatoExport.Name = "pbxStatoExport"
        Me.pbxStatoExport.Size = New System.Drawing.Size(714, 23)
        Me.pbxStatoExport.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(9, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(193, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "4 - AVVIO ESPORTAZIONE FILE"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Stato avanzamento:"
        '
        'btnAvviaExport
        '
        Me.btnAvviaExport.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaExport.Location = New System.Drawing.Point(260, 17)
        Me.btnAvviaExport.Name = "btnAvviaExport"
        Me.btnAvviaExport.Size = New System.Drawing.Size(215, 50)
        Me.btnAvviaExport.TabIndex = 25
        Me.btnAvviaExport.Text = "AVVIA ESPORTAZIONE"
        Me.btnAvviaExport.UseVisualStyleBackColor = True
        '
        'btnAnnullaExport
        '
        Me.btnAnnullaExport.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaExport.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaExport.Location = New System.Drawing.Point(260, 18)
        Me.btnAnnullaExport.Name = "btnAnnullaExport"
        Me.btnAnnullaExport.Size = New System.Drawing.Size(215, 50)
        Me.btnAnnullaExport.TabIndex = 29
        Me.btnAnnullaExport.Text = "ANNULLA ESPORTAZIONE"
        Me.btnAnnullaExport.UseVisualStyleBackColor = True
        Me.btnAnnullaExport.Visible = False
        '
        'pnlStep1
        '
        Me.pnlStep1.Controls.Add(Me.GroupBox4)
        Me.pnlStep1.Controls.Add(Me.GroupBox1)
        Me.pnlStep1.Controls.Add(Me.GroupBox2)
        Me.pnlStep1.Location = New System.Drawing.Point(9, 56)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(741, 381)
        Me.pnlStep1.TabIndex = 17
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.txtNumProtocolloPartenza)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txtCodiceISTATComune)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtProgressivoInvio)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txtSiglaProvincia)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtNomeComune)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.txtDataInvio)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(735, 164)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(175, 84)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(131, 13)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "N°Protocollo partenza"
        '
        'txtNumProtocolloPartenza
        '
        Me.txtNumProtocolloPartenza.Location = New System.Drawing.Point(178, 99)
        Me.txtNumProtocolloPartenza.MaxLength = 8
        Me.txtNumProtocolloPartenza.Name = "txtNumProtocolloPartenza"
        Me.txtNumProtocolloPartenza.Size = New System.Drawing.Size(100, 20)
        Me.txtNumProtocolloPartenza.TabIndex = 45
        Me.txtNumProtocolloPartenza.Text = "1"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(467, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(138, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "Codice ISTAT comune:"
        '
        'txtCodiceISTATComune
        '
        Me.txtCodiceISTATComune.Location = New System.Drawing.Point(470, 99)
        Me.txtCodiceISTATComune.MaxLength = 6
        Me.txtCodiceISTATComune.Name = "txtCodiceISTATComune"
        Me.txtCodiceISTATComune.Size = New System.Drawing.Size(135, 20)
        Me.txtCodiceISTATComune.TabIndex = 43
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(24, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 13)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Progressivo invio:"
        '
        'txtProgressivoInvio
        '
        Me.txtProgressivoInvio.Location = New System.Drawing.Point(27, 99)
        Me.txtProgressivoInvio.MaxLength = 20
        Me.txtProgressivoInvio.Name = "txtProgressivoInvio"
        Me.txtProgressivoInvio.Size = New System.Drawing.Size(100, 20)
        Me.txtProgressivoInvio.TabIndex = 41
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(467, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Provincia:"
        '
        'txtSiglaProvincia
        '
        Me.txtSiglaProvincia.Location = New System.Drawing.Point(470, 29)
        Me.txtSiglaProvincia.MaxLength = 2
        Me.txtSiglaProvincia.Name = "txtSiglaProvincia"
        Me.txtSiglaProvincia.Size = New System.Drawing.Size(100, 20)
        Me.txtSiglaProvincia.TabIndex = 35
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(175, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Nome comune:"
        '
        'txtNomeComune
        '
        Me.txtNomeComune.Location = New System.Drawing.Point(177, 29)
        Me.txtNomeComune.Name = "txtNomeComune"
        Me.txtNomeComune.Size = New System.Drawing.Size(251, 20)
        Me.txtNomeComune.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(24, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Data invio:"
        '
        'txtDataInvio
        '
        Me.txtDataInvio.Location = New System.Drawing.Point(19, 26)
        Me.txtDataInvio.Name = "txtDataInvio"
        Me.txtDataInvio.ReadOnly = False
        Me.txtDataInvio.Size = New System.Drawing.Size(119, 27)
        Me.txtDataInvio.TabIndex = 25
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label7.Location = New System.Drawing.Point(9, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(208, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "1 - PARAMETRI DI GENERAZIONE"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkEscludiContitolari)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroScartato)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroTipoDichiarazione)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroConvalida)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cmbAnnoDichiarazione)
        Me.GroupBox1.Controls.Add(Me.lblAnnoDichiarazione)
        Me.GroupBox1.Controls.Add(Me.chkFiltroSoggettiAttivi)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 176)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(735, 131)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkEscludiContitolari
        '
        Me.chkEscludiContitolari.AutoSize = True
        Me.chkEscludiContitolari.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEscludiContitolari.Location = New System.Drawing.Point(437, 111)
        Me.chkEscludiContitolari.Name = "chkEscludiContitolari"
        Me.chkEscludiContitolari.Size = New System.Drawing.Size(176, 17)
        Me.chkEscludiContitolari.TabIndex = 54
        Me.chkEscludiContitolari.Text = "Escludi soggetti contitolari"
        Me.chkEscludiContitolari.UseVisualStyleBackColor = True
        '
        'cmbFiltroScartato
        '
        Me.cmbFiltroScartato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroScartato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroScartato.FormattingEnabled = True
        Me.cmbFiltroScartato.Items.AddRange(New Object() {"", "Scartate", "Non scartate"})
        Me.cmbFiltroScartato.Location = New System.Drawing.Point(437, 60)
        Me.cmbFiltroScartato.Name = "cmbFiltroScartato"
        Me.cmbFiltroScartato.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroScartato.TabIndex = 52
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(351, 63)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 13)
        Me.Label40.TabIndex = 53
        Me.Label40.Text = "Stato scarto:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label6.Location = New System.Drawing.Point(63, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "FILTRI AGGIUNTIVI"
        '
        'cmbFiltroTipoDichiarazione
        '
        Me.cmbFiltroTipoDichiarazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroTipoDichiarazione.FormattingEnabled = True
        Me.cmbFiltroTipoDichiarazione.Items.AddRange(New Object() {"", "Originali", "Dich. Utente"})
        Me.cmbFiltroTipoDichiarazione.Location = New System.Drawing.Point(178, 87)
        Me.cmbFiltroTipoDichiarazione.Name = "cmbFiltroTipoDichiarazione"
        Me.cmbFiltroTipoDichiarazione.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroTipoDichiarazione.TabIndex = 32
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label39.Location = New System.Drawing.Point(63, 95)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(115, 13)
        Me.Label39.TabIndex = 33
        Me.Label39.Text = "Tipo dichiarazione:"
        '
        'cmbFiltroConvalida
        '
        Me.cmbFiltroConvalida.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroConvalida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroConvalida.FormattingEnabled = True
        Me.cmbFiltroConvalida.Items.AddRange(New Object() {"", "Convalidati", "Non convalidati"})
        Me.cmbFiltroConvalida.Location = New System.Drawing.Point(178, 60)
        Me.cmbFiltroConvalida.Name = "cmbFiltroConvalida"
        Me.cmbFiltroConvalida.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroConvalida.TabIndex = 30
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label38.Location = New System.Drawing.Point(63, 68)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(100, 13)
        Me.Label38.TabIndex = 31
        Me.Label38.Text = "Stato convalida:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label9.Location = New System.Drawing.Point(9, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(519, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "2 - SELEZIONARE L'ANNO PER CUI ESPORTARE LE DICHIARAZIONI IN FORMATO CSV"
        '
        'cmbAnnoDichiarazione
        '
        Me.cmbAnnoDichiarazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnnoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmbAnnoDichiarazione.FormattingEnabled = True
        Me.cmbAnnoDichiarazione.Location = New System.Drawing.Point(178, 17)
        Me.cmbAnnoDichiarazione.Name = "cmbAnnoDichiarazione"
        Me.cmbAnnoDichiarazione.Size = New System.Drawing.Size(157, 26)
        Me.cmbAnnoDichiarazione.TabIndex = 10
        '
        'lblAnnoDichiarazione
        '
        Me.lblAnnoDichiarazione.AutoSize = True
        Me.lblAnnoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnoDichiarazione.Location = New System.Drawing.Point(24, 20)
        Me.lblAnnoDichiarazione.Name = "lblAnnoDichiarazione"
        Me.lblAnnoDichiarazione.Size = New System.Drawing.Size(156, 18)
        Me.lblAnnoDichiarazione.TabIndex = 11
        Me.lblAnnoDichiarazione.Text = "Anno dichiarazione:"
        '
        'chkFiltroSoggettiAttivi
        '
        Me.chkFiltroSoggettiAttivi.AutoSize = True
        Me.chkFiltroSoggettiAttivi.Checked = True
        Me.chkFiltroSoggettiAttivi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFiltroSoggettiAttivi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkFiltroSoggettiAttivi.Location = New System.Drawing.Point(178, 111)
        Me.chkFiltroSoggettiAttivi.Name = "chkFiltroSoggettiAttivi"
        Me.chkFiltroSoggettiAttivi.Size = New System.Drawing.Size(209, 17)
        Me.chkFiltroSoggettiAttivi.TabIndex = 35
        Me.chkFiltroSoggettiAttivi.Text = "Dichiarazione con soggetti attivi"
        Me.chkFiltroSoggettiAttivi.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
        Me.GroupBox2.Controls.Add(Me.txtNomeFile)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 315)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(735, 57)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaNome.Location = New System.Drawing.Point(632, 22)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(97, 23)
        Me.btnSalvaNome.TabIndex = 26
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Location = New System.Drawing.Point(107, 24)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(525, 20)
        Me.txtNomeFile.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(9, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(435, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "3 - SELEZIONARE IL PERCORSO ED IL NOME CON CUI SALVARE IL FILE"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Nome file:"
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.Filter = "File DAT|*.dat"
        Me.dlgSalvaFile.Title = "Selezionare il percorso e dare un nome al file"
        '
        'bckEsportaTracciato
        '
        '
        'frmExportTracciatoCNC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 611)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.pnlStep1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.MaximizeBox = False
        Me.Name = "frmExportTracciatoCNC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esportazioni dichiarazioni nel Tracciato CNC"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlStep1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents lblStatoExport As System.Windows.Forms.Label
    Friend WithEvents pbxStatoExport As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaExport As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnAnnullaExport As System.Windows.Forms.Button
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroTipoDichiarazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroConvalida As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbAnnoDichiarazione As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnnoDichiarazione As System.Windows.Forms.Label
    Friend WithEvents chkFiltroSoggettiAttivi As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDataInvio As Global.GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNomeComune As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSiglaProvincia As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtProgressivoInvio As System.Windows.Forms.TextBox
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bckEsportaTracciato As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceISTATComune As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroScartato As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNumProtocolloPartenza As System.Windows.Forms.TextBox
    Friend WithEvents chkEscludiContitolari As System.Windows.Forms.CheckBox
End Class
