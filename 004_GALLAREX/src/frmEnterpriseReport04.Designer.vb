<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport04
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtVerificaResidenzaAnno = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkConcatenaCivico = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbFiltroAgevolazioni = New System.Windows.Forms.ComboBox()
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbFiltroAbitazionePrincipale = New System.Windows.Forms.ComboBox()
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
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDividiOgni = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(869, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "REPORT 4 -VERIFICA PROPRIETARIO DELL'IMMOBILE. Abit.princ."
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
        Me.btnSalvaNome.Location = New System.Drawing.Point(743, 19)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnSalvaNome.TabIndex = 29
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(104, 21)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFile.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 18)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Nome file:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtVerificaResidenzaAnno)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chkConcatenaCivico)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroAgevolazioni)
        Me.GroupBox1.Controls.Add(Me.txtFiltroIndirizzo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSubalterno)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNumero)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtFiltroFoglio)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSezione)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroAbitazionePrincipale)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 151)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'txtVerificaResidenzaAnno
        '
        Me.txtVerificaResidenzaAnno.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerificaResidenzaAnno.Location = New System.Drawing.Point(561, 103)
        Me.txtVerificaResidenzaAnno.MaxLength = 4
        Me.txtVerificaResidenzaAnno.Name = "txtVerificaResidenzaAnno"
        Me.txtVerificaResidenzaAnno.Size = New System.Drawing.Size(79, 24)
        Me.txtVerificaResidenzaAnno.TabIndex = 31
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(558, 83)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(198, 17)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Verifica residenza in anno"
        '
        'chkConcatenaCivico
        '
        Me.chkConcatenaCivico.AutoSize = True
        Me.chkConcatenaCivico.Location = New System.Drawing.Point(181, 112)
        Me.chkConcatenaCivico.Name = "chkConcatenaCivico"
        Me.chkConcatenaCivico.Size = New System.Drawing.Size(329, 17)
        Me.chkConcatenaCivico.TabIndex = 29
        Me.chkConcatenaCivico.Text = "Anagrafe residenti concatena Civico/Barra/Scala/Piano/Interno"
        Me.chkConcatenaCivico.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 17)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Agevolazioni"
        '
        'cmbFiltroAgevolazioni
        '
        Me.cmbFiltroAgevolazioni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroAgevolazioni.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroAgevolazioni.FormattingEnabled = True
        Me.cmbFiltroAgevolazioni.Items.AddRange(New Object() {"", "SI", "NO"})
        Me.cmbFiltroAgevolazioni.Location = New System.Drawing.Point(18, 103)
        Me.cmbFiltroAgevolazioni.Name = "cmbFiltroAgevolazioni"
        Me.cmbFiltroAgevolazioni.Size = New System.Drawing.Size(147, 26)
        Me.cmbFiltroAgevolazioni.TabIndex = 27
        '
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(561, 43)
        Me.txtFiltroIndirizzo.MaxLength = 250
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(286, 24)
        Me.txtFiltroIndirizzo.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(558, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 17)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Indirizzo"
        '
        'txtFiltroSubalterno
        '
        Me.txtFiltroSubalterno.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroSubalterno.Location = New System.Drawing.Point(465, 43)
        Me.txtFiltroSubalterno.MaxLength = 5
        Me.txtFiltroSubalterno.Name = "txtFiltroSubalterno"
        Me.txtFiltroSubalterno.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroSubalterno.TabIndex = 24
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(462, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 17)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "Subalterno"
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroNumero.Location = New System.Drawing.Point(369, 43)
        Me.txtFiltroNumero.MaxLength = 5
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroNumero.TabIndex = 22
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(366, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 17)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Numero"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(275, 43)
        Me.txtFiltroFoglio.MaxLength = 5
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroFoglio.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(272, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 17)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Foglio"
        '
        'txtFiltroSezione
        '
        Me.txtFiltroSezione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroSezione.Location = New System.Drawing.Point(181, 43)
        Me.txtFiltroSezione.MaxLength = 5
        Me.txtFiltroSezione.Name = "txtFiltroSezione"
        Me.txtFiltroSezione.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroSezione.TabIndex = 18
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(178, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 17)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Sezione"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 17)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Abitazione principale"
        '
        'cmbFiltroAbitazionePrincipale
        '
        Me.cmbFiltroAbitazionePrincipale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroAbitazionePrincipale.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroAbitazionePrincipale.FormattingEnabled = True
        Me.cmbFiltroAbitazionePrincipale.Items.AddRange(New Object() {"", "SI", "NO"})
        Me.cmbFiltroAbitazionePrincipale.Location = New System.Drawing.Point(18, 41)
        Me.cmbFiltroAbitazionePrincipale.Name = "cmbFiltroAbitazionePrincipale"
        Me.cmbFiltroAbitazionePrincipale.Size = New System.Drawing.Size(147, 26)
        Me.cmbFiltroAbitazionePrincipale.TabIndex = 15
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtDividiOgni)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNomeFile)
        Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 193)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(862, 93)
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
        Me.GroupBox3.Location = New System.Drawing.Point(14, 292)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(862, 122)
        Me.GroupBox3.TabIndex = 32
        Me.GroupBox3.TabStop = False
        '
        'lblMessaggio
        '
        Me.lblMessaggio.AutoSize = True
        Me.lblMessaggio.Location = New System.Drawing.Point(97, 71)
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
        Me.lblPercentuale.Location = New System.Drawing.Point(812, 69)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(0, 13)
        Me.lblPercentuale.TabIndex = 30
        '
        'pbxStatoElaborazione
        '
        Me.pbxStatoElaborazione.Location = New System.Drawing.Point(12, 85)
        Me.pbxStatoElaborazione.Name = "pbxStatoElaborazione"
        Me.pbxStatoElaborazione.Size = New System.Drawing.Size(839, 23)
        Me.pbxStatoElaborazione.TabIndex = 26
        '
        'btnAvviaElaborazione
        '
        Me.btnAvviaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaElaborazione.Location = New System.Drawing.Point(324, 21)
        Me.btnAvviaElaborazione.Name = "btnAvviaElaborazione"
        Me.btnAvviaElaborazione.Size = New System.Drawing.Size(215, 50)
        Me.btnAvviaElaborazione.TabIndex = 25
        Me.btnAvviaElaborazione.Text = "AVVIA ELABORAZIONE"
        Me.btnAvviaElaborazione.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Avanzamento:"
        '
        'btnAnnullaElaborazione
        '
        Me.btnAnnullaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaElaborazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaElaborazione.Location = New System.Drawing.Point(324, 21)
        Me.btnAnnullaElaborazione.Name = "btnAnnullaElaborazione"
        Me.btnAnnullaElaborazione.Size = New System.Drawing.Size(215, 50)
        Me.btnAnnullaElaborazione.TabIndex = 29
        Me.btnAnnullaElaborazione.Text = "ANNULLA ELABORAZIONE"
        Me.btnAnnullaElaborazione.UseVisualStyleBackColor = True
        Me.btnAnnullaElaborazione.Visible = False
        '
        'bckElaborazione
        '
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(24, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(167, 18)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "Dividi in più files ogni"
        '
        'txtDividiOgni
        '
        Me.txtDividiOgni.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDividiOgni.Location = New System.Drawing.Point(197, 55)
        Me.txtDividiOgni.MaxLength = 5
        Me.txtDividiOgni.Name = "txtDividiOgni"
        Me.txtDividiOgni.Size = New System.Drawing.Size(79, 24)
        Me.txtDividiOgni.TabIndex = 32
        Me.txtDividiOgni.Text = "65000"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(281, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 18)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "righe"
        '
        'frmEnterpriseReport04
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 424)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnterpriseReport04"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report 4 - Verifica proprietario dell'immobile. Abitazione principale"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroAbitazionePrincipale As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroAgevolazioni As System.Windows.Forms.ComboBox
    Friend WithEvents chkConcatenaCivico As System.Windows.Forms.CheckBox
    Friend WithEvents txtVerificaResidenzaAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDividiOgni As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
