<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport30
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSalvaNome = New System.Windows.Forms.Button()
        Me.txtNomeFile = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gpbxParametriVerifica = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPVDataPresaCaricoRuolo = New GALLAREX.cntMaskedDateTimePicker()
        Me.cmbFiltroPosizionePagamenti = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCodiceFiscalePartitaIVA = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTipoCodiceUfficio = New System.Windows.Forms.TextBox()
        Me.txtAnnoNumeroRuolo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDifferenziaImportiEntroSoglia = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNumeroAnniSegnalazioneNonMovimentato = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        Me.pbxStatoElaborazione = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaElaborazione = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnAnnullaElaborazione = New System.Windows.Forms.Button()
        Me.bckElaborazione = New System.ComponentModel.BackgroundWorker()
        Me.txtCodiciEntrata = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.gpbxParametriVerifica.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(659, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "REPORT 30 - VERIFICA STATO DELLA RISCOSSIONE"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "1 - PARAMETRI DI VERIFICA"
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaNome.Location = New System.Drawing.Point(743, 22)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnSalvaNome.TabIndex = 80
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(104, 24)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFile.TabIndex = 70
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 18)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Nome file:"
        '
        'gpbxParametriVerifica
        '
        Me.gpbxParametriVerifica.Controls.Add(Me.txtCodiciEntrata)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label17)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label16)
        Me.gpbxParametriVerifica.Controls.Add(Me.txtPVDataPresaCaricoRuolo)
        Me.gpbxParametriVerifica.Controls.Add(Me.cmbFiltroPosizionePagamenti)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label13)
        Me.gpbxParametriVerifica.Controls.Add(Me.txtCodiceFiscalePartitaIVA)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label12)
        Me.gpbxParametriVerifica.Controls.Add(Me.txtAnnoRiferimento)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label11)
        Me.gpbxParametriVerifica.Controls.Add(Me.txtTipoCodiceUfficio)
        Me.gpbxParametriVerifica.Controls.Add(Me.txtAnnoNumeroRuolo)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label9)
        Me.gpbxParametriVerifica.Controls.Add(Me.txtDifferenziaImportiEntroSoglia)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label4)
        Me.gpbxParametriVerifica.Controls.Add(Me.txtNumeroAnniSegnalazioneNonMovimentato)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label3)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label2)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label10)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label14)
        Me.gpbxParametriVerifica.Controls.Add(Me.Label15)
        Me.gpbxParametriVerifica.Location = New System.Drawing.Point(14, 36)
        Me.gpbxParametriVerifica.Name = "gpbxParametriVerifica"
        Me.gpbxParametriVerifica.Size = New System.Drawing.Size(862, 226)
        Me.gpbxParametriVerifica.TabIndex = 30
        Me.gpbxParametriVerifica.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(445, 123)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(197, 17)
        Me.Label16.TabIndex = 86
        Me.Label16.Text = "Data presa in carico ruolo"
        '
        'txtPVDataPresaCaricoRuolo
        '
        Me.txtPVDataPresaCaricoRuolo.Location = New System.Drawing.Point(443, 138)
        Me.txtPVDataPresaCaricoRuolo.Name = "txtPVDataPresaCaricoRuolo"
        Me.txtPVDataPresaCaricoRuolo.Size = New System.Drawing.Size(119, 28)
        Me.txtPVDataPresaCaricoRuolo.TabIndex = 85
        '
        'cmbFiltroPosizionePagamenti
        '
        Me.cmbFiltroPosizionePagamenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroPosizionePagamenti.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.cmbFiltroPosizionePagamenti.FormattingEnabled = True
        Me.cmbFiltroPosizionePagamenti.Items.AddRange(New Object() {"", "SI", "NO"})
        Me.cmbFiltroPosizionePagamenti.Location = New System.Drawing.Point(590, 39)
        Me.cmbFiltroPosizionePagamenti.Name = "cmbFiltroPosizionePagamenti"
        Me.cmbFiltroPosizionePagamenti.Size = New System.Drawing.Size(190, 26)
        Me.cmbFiltroPosizionePagamenti.TabIndex = 84
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(587, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(193, 18)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "Posizioni con pagamenti"
        '
        'txtCodiceFiscalePartitaIVA
        '
        Me.txtCodiceFiscalePartitaIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodiceFiscalePartitaIVA.Location = New System.Drawing.Point(448, 196)
        Me.txtCodiceFiscalePartitaIVA.MaxLength = 16
        Me.txtCodiceFiscalePartitaIVA.Name = "txtCodiceFiscalePartitaIVA"
        Me.txtCodiceFiscalePartitaIVA.Size = New System.Drawing.Size(224, 24)
        Me.txtCodiceFiscalePartitaIVA.TabIndex = 82
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(445, 175)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(198, 18)
        Me.Label12.TabIndex = 81
        Me.Label12.Text = "Codice fiscale/Partita IVA"
        '
        'txtAnnoRiferimento
        '
        Me.txtAnnoRiferimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnnoRiferimento.Location = New System.Drawing.Point(225, 196)
        Me.txtAnnoRiferimento.MaxLength = 4
        Me.txtAnnoRiferimento.Name = "txtAnnoRiferimento"
        Me.txtAnnoRiferimento.Size = New System.Drawing.Size(106, 24)
        Me.txtAnnoRiferimento.TabIndex = 80
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(222, 175)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(132, 18)
        Me.Label11.TabIndex = 79
        Me.Label11.Text = "Anno riferimento"
        '
        'txtTipoCodiceUfficio
        '
        Me.txtTipoCodiceUfficio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoCodiceUfficio.Location = New System.Drawing.Point(27, 196)
        Me.txtTipoCodiceUfficio.MaxLength = 2
        Me.txtTipoCodiceUfficio.Name = "txtTipoCodiceUfficio"
        Me.txtTipoCodiceUfficio.Size = New System.Drawing.Size(106, 24)
        Me.txtTipoCodiceUfficio.TabIndex = 78
        '
        'txtAnnoNumeroRuolo
        '
        Me.txtAnnoNumeroRuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnnoNumeroRuolo.Location = New System.Drawing.Point(27, 138)
        Me.txtAnnoNumeroRuolo.MaxLength = 100
        Me.txtAnnoNumeroRuolo.Name = "txtAnnoNumeroRuolo"
        Me.txtAnnoNumeroRuolo.Size = New System.Drawing.Size(410, 24)
        Me.txtAnnoNumeroRuolo.TabIndex = 76
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(155, 18)
        Me.Label9.TabIndex = 75
        Me.Label9.Text = "Anno/Numero ruolo"
        '
        'txtDifferenziaImportiEntroSoglia
        '
        Me.txtDifferenziaImportiEntroSoglia.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDifferenziaImportiEntroSoglia.Location = New System.Drawing.Point(27, 89)
        Me.txtDifferenziaImportiEntroSoglia.MaxLength = 7
        Me.txtDifferenziaImportiEntroSoglia.Name = "txtDifferenziaImportiEntroSoglia"
        Me.txtDifferenziaImportiEntroSoglia.Size = New System.Drawing.Size(106, 24)
        Me.txtDifferenziaImportiEntroSoglia.TabIndex = 74
        Me.txtDifferenziaImportiEntroSoglia.Text = "2000"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(290, 18)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "Differenzia importi entro la soglia in €"
        '
        'txtNumeroAnniSegnalazioneNonMovimentato
        '
        Me.txtNumeroAnniSegnalazioneNonMovimentato.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroAnniSegnalazioneNonMovimentato.Location = New System.Drawing.Point(27, 39)
        Me.txtNumeroAnniSegnalazioneNonMovimentato.MaxLength = 2
        Me.txtNumeroAnniSegnalazioneNonMovimentato.Name = "txtNumeroAnniSegnalazioneNonMovimentato"
        Me.txtNumeroAnniSegnalazioneNonMovimentato.Size = New System.Drawing.Size(106, 24)
        Me.txtNumeroAnniSegnalazioneNonMovimentato.TabIndex = 72
        Me.txtNumeroAnniSegnalazioneNonMovimentato.Text = "5"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(482, 18)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "Numero anni segnalazione come non movimentato da Equitalia"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(24, 175)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 18)
        Me.Label10.TabIndex = 77
        Me.Label10.Text = "Tipo/Codice ufficio"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 161)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(418, 13)
        Me.Label14.TabIndex = 87
        Me.Label14.Text = "Es. 2011002850, 2013001452 (In caso di più ruoli, utilizzare la virgola come sepa" & _
            "ratore)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNomeFile)
        Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 265)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(862, 56)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(226, 18)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "2 - DESTINAZIONE OUTPUT"
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.Filter = "File CSV|*.csv"
        Me.dlgSalvaFile.Title = "Selezionare il percorso e dare un nome al file CSV"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblMessaggio)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblPercentuale)
        Me.GroupBox3.Controls.Add(Me.pbxStatoElaborazione)
        Me.GroupBox3.Controls.Add(Me.btnAvviaElaborazione)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.btnAnnullaElaborazione)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 329)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(862, 89)
        Me.GroupBox3.TabIndex = 32
        Me.GroupBox3.TabStop = False
        '
        'lblMessaggio
        '
        Me.lblMessaggio.AutoSize = True
        Me.lblMessaggio.Location = New System.Drawing.Point(96, 45)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(0, 13)
        Me.lblMessaggio.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(211, 18)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "3 - AVVIO ELABORAZIONE"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(801, 43)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(0, 13)
        Me.lblPercentuale.TabIndex = 30
        '
        'pbxStatoElaborazione
        '
        Me.pbxStatoElaborazione.Location = New System.Drawing.Point(12, 60)
        Me.pbxStatoElaborazione.Name = "pbxStatoElaborazione"
        Me.pbxStatoElaborazione.Size = New System.Drawing.Size(839, 23)
        Me.pbxStatoElaborazione.TabIndex = 26
        '
        'btnAvviaElaborazione
        '
        Me.btnAvviaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaElaborazione.Location = New System.Drawing.Point(324, 11)
        Me.btnAvviaElaborazione.Name = "btnAvviaElaborazione"
        Me.btnAvviaElaborazione.Size = New System.Drawing.Size(215, 33)
        Me.btnAvviaElaborazione.TabIndex = 90
        Me.btnAvviaElaborazione.Text = "AVVIA ELABORAZIONE"
        Me.btnAvviaElaborazione.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Avanzamento:"
        '
        'btnAnnullaElaborazione
        '
        Me.btnAnnullaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaElaborazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaElaborazione.Location = New System.Drawing.Point(324, 11)
        Me.btnAnnullaElaborazione.Name = "btnAnnullaElaborazione"
        Me.btnAnnullaElaborazione.Size = New System.Drawing.Size(215, 33)
        Me.btnAnnullaElaborazione.TabIndex = 29
        Me.btnAnnullaElaborazione.Text = "ANNULLA ELABORAZIONE"
        Me.btnAnnullaElaborazione.UseVisualStyleBackColor = True
        Me.btnAnnullaElaborazione.Visible = False
        '
        'bckElaborazione
        '
        '
        'txtCodiciEntrata
        '
        Me.txtCodiciEntrata.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodiciEntrata.Location = New System.Drawing.Point(447, 85)
        Me.txtCodiciEntrata.MaxLength = 100
        Me.txtCodiciEntrata.Name = "txtCodiciEntrata"
        Me.txtCodiciEntrata.Size = New System.Drawing.Size(332, 24)
        Me.txtCodiciEntrata.TabIndex = 89
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(444, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 18)
        Me.Label15.TabIndex = 88
        Me.Label15.Text = "Cod.Entrata"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(444, 108)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(355, 13)
        Me.Label17.TabIndex = 90
        Me.Label17.Text = "Es. 8858,8859  (In caso di più codici, utilizzare la virgola come separatore)"
        '
        'frmEnterpriseReport30
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 424)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gpbxParametriVerifica)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnterpriseReport30"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report 30 - Verifica stato della riscossione"
        Me.gpbxParametriVerifica.ResumeLayout(False)
        Me.gpbxParametriVerifica.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gpbxParametriVerifica As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents btnAnnullaElaborazione As System.Windows.Forms.Button
    Friend WithEvents pbxStatoElaborazione As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaElaborazione As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents bckElaborazione As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents txtNumeroAnniSegnalazioneNonMovimentato As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceFiscalePartitaIVA As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTipoCodiceUfficio As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoNumeroRuolo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDifferenziaImportiEntroSoglia As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroPosizionePagamenti As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPVDataPresaCaricoRuolo As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtCodiciEntrata As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label

End Class
