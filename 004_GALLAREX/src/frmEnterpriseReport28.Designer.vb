<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport28
    Inherits GALLAREX.GallarexForm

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
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtPVAnnoDenuncia = New System.Windows.Forms.TextBox()
		Me.txtPVMaxImportoRedditoEsenzione = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.btnSalvaNome = New System.Windows.Forms.Button()
		Me.txtNomeFile = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.txtPVNumeroCompA = New System.Windows.Forms.TextBox()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.txtPVNumeroCompDa = New System.Windows.Forms.TextBox()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.txtPVAnnoRedditi = New System.Windows.Forms.TextBox()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.txtPVAnnoAnagrafe = New System.Windows.Forms.TextBox()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.txtPVCodiceFiscale = New System.Windows.Forms.TextBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.txtPVLetteraA = New System.Windows.Forms.TextBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.txtPVLetteraDa = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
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
		Me.txtPVFiltroCodiceTributo = New System.Windows.Forms.TextBox()
		Me.Label15 = New System.Windows.Forms.Label()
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
		Me.Label1.Size = New System.Drawing.Size(684, 28)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "REPORT 28 - VERIFICA REDDITI POSIZIONI TARSU"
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
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(18, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(116, 17)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "Anno denuncia"
		'
		'txtPVAnnoDenuncia
		'
		Me.txtPVAnnoDenuncia.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVAnnoDenuncia.Location = New System.Drawing.Point(21, 32)
		Me.txtPVAnnoDenuncia.MaxLength = 4
		Me.txtPVAnnoDenuncia.Name = "txtPVAnnoDenuncia"
		Me.txtPVAnnoDenuncia.Size = New System.Drawing.Size(100, 24)
		Me.txtPVAnnoDenuncia.TabIndex = 0
		'
		'txtPVMaxImportoRedditoEsenzione
		'
		Me.txtPVMaxImportoRedditoEsenzione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVMaxImportoRedditoEsenzione.Location = New System.Drawing.Point(573, 32)
		Me.txtPVMaxImportoRedditoEsenzione.MaxLength = 7
		Me.txtPVMaxImportoRedditoEsenzione.Name = "txtPVMaxImportoRedditoEsenzione"
		Me.txtPVMaxImportoRedditoEsenzione.Size = New System.Drawing.Size(227, 24)
		Me.txtPVMaxImportoRedditoEsenzione.TabIndex = 30
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(570, 15)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(230, 17)
		Me.Label4.TabIndex = 4
		Me.Label4.Text = "Max importo reddito esenzione"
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
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.txtPVFiltroCodiceTributo)
		Me.GroupBox1.Controls.Add(Me.Label15)
		Me.GroupBox1.Controls.Add(Me.txtPVNumeroCompA)
		Me.GroupBox1.Controls.Add(Me.Label16)
		Me.GroupBox1.Controls.Add(Me.txtPVNumeroCompDa)
		Me.GroupBox1.Controls.Add(Me.Label17)
		Me.GroupBox1.Controls.Add(Me.txtPVAnnoRedditi)
		Me.GroupBox1.Controls.Add(Me.Label14)
		Me.GroupBox1.Controls.Add(Me.txtPVAnnoAnagrafe)
		Me.GroupBox1.Controls.Add(Me.Label9)
		Me.GroupBox1.Controls.Add(Me.txtPVAnnoDenuncia)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtPVMaxImportoRedditoEsenzione)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtPVCodiceFiscale)
		Me.GroupBox1.Controls.Add(Me.Label12)
		Me.GroupBox1.Controls.Add(Me.txtPVLetteraA)
		Me.GroupBox1.Controls.Add(Me.Label11)
		Me.GroupBox1.Controls.Add(Me.txtPVLetteraDa)
		Me.GroupBox1.Controls.Add(Me.Label10)
		Me.GroupBox1.Controls.Add(Me.Label13)
		Me.GroupBox1.Location = New System.Drawing.Point(14, 36)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(862, 226)
		Me.GroupBox1.TabIndex = 30
		Me.GroupBox1.TabStop = False
		'
		'txtPVNumeroCompA
		'
		Me.txtPVNumeroCompA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVNumeroCompA.Location = New System.Drawing.Point(500, 108)
		Me.txtPVNumeroCompA.MaxLength = 2
		Me.txtPVNumeroCompA.Name = "txtPVNumeroCompA"
		Me.txtPVNumeroCompA.Size = New System.Drawing.Size(79, 24)
		Me.txtPVNumeroCompA.TabIndex = 55
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.Location = New System.Drawing.Point(497, 92)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(76, 17)
		Me.Label16.TabIndex = 62
		Me.Label16.Text = "N°CompA"
		'
		'txtPVNumeroCompDa
		'
		Me.txtPVNumeroCompDa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVNumeroCompDa.Location = New System.Drawing.Point(392, 108)
		Me.txtPVNumeroCompDa.MaxLength = 2
		Me.txtPVNumeroCompDa.Name = "txtPVNumeroCompDa"
		Me.txtPVNumeroCompDa.Size = New System.Drawing.Size(79, 24)
		Me.txtPVNumeroCompDa.TabIndex = 50
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.Location = New System.Drawing.Point(389, 92)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(86, 17)
		Me.Label17.TabIndex = 61
		Me.Label17.Text = "N°CompDa"
		'
		'txtPVAnnoRedditi
		'
		Me.txtPVAnnoRedditi.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVAnnoRedditi.Location = New System.Drawing.Point(392, 32)
		Me.txtPVAnnoRedditi.MaxLength = 4
		Me.txtPVAnnoRedditi.Name = "txtPVAnnoRedditi"
		Me.txtPVAnnoRedditi.Size = New System.Drawing.Size(100, 24)
		Me.txtPVAnnoRedditi.TabIndex = 20
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.Location = New System.Drawing.Point(389, 16)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(96, 17)
		Me.Label14.TabIndex = 17
		Me.Label14.Text = "Anno redditi"
		'
		'txtPVAnnoAnagrafe
		'
		Me.txtPVAnnoAnagrafe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVAnnoAnagrafe.Location = New System.Drawing.Point(207, 32)
		Me.txtPVAnnoAnagrafe.MaxLength = 4
		Me.txtPVAnnoAnagrafe.Name = "txtPVAnnoAnagrafe"
		Me.txtPVAnnoAnagrafe.Size = New System.Drawing.Size(100, 24)
		Me.txtPVAnnoAnagrafe.TabIndex = 10
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(204, 16)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(115, 17)
		Me.Label9.TabIndex = 15
		Me.Label9.Text = "Anno anagrafe"
		'
		'txtPVCodiceFiscale
		'
		Me.txtPVCodiceFiscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVCodiceFiscale.Location = New System.Drawing.Point(21, 108)
		Me.txtPVCodiceFiscale.MaxLength = 16
		Me.txtPVCodiceFiscale.Name = "txtPVCodiceFiscale"
		Me.txtPVCodiceFiscale.Size = New System.Drawing.Size(308, 24)
		Me.txtPVCodiceFiscale.TabIndex = 40
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(214, 193)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(59, 13)
		Me.Label12.TabIndex = 12
		Me.Label12.Text = "(max 2 car)"
		'
		'txtPVLetteraA
		'
		Me.txtPVLetteraA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVLetteraA.Location = New System.Drawing.Point(129, 182)
		Me.txtPVLetteraA.MaxLength = 2
		Me.txtPVLetteraA.Name = "txtPVLetteraA"
		Me.txtPVLetteraA.Size = New System.Drawing.Size(79, 24)
		Me.txtPVLetteraA.TabIndex = 65
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.Location = New System.Drawing.Point(126, 166)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(75, 17)
		Me.Label11.TabIndex = 10
		Me.Label11.Text = "Lettera A"
		'
		'txtPVLetteraDa
		'
		Me.txtPVLetteraDa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVLetteraDa.Location = New System.Drawing.Point(21, 182)
		Me.txtPVLetteraDa.MaxLength = 2
		Me.txtPVLetteraDa.Name = "txtPVLetteraDa"
		Me.txtPVLetteraDa.Size = New System.Drawing.Size(79, 24)
		Me.txtPVLetteraDa.TabIndex = 60
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.Location = New System.Drawing.Point(18, 166)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(85, 17)
		Me.Label10.TabIndex = 8
		Me.Label10.Text = "Lettera Da"
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.Location = New System.Drawing.Point(18, 92)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(92, 17)
		Me.Label13.TabIndex = 13
		Me.Label13.Text = "Cod.Fiscale"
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
		Me.lblPercentuale.Location = New System.Drawing.Point(815, 43)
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
		'txtPVFiltroCodiceTributo
		'
		Me.txtPVFiltroCodiceTributo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPVFiltroCodiceTributo.Location = New System.Drawing.Point(392, 182)
		Me.txtPVFiltroCodiceTributo.MaxLength = 4
		Me.txtPVFiltroCodiceTributo.Name = "txtPVFiltroCodiceTributo"
		Me.txtPVFiltroCodiceTributo.Size = New System.Drawing.Size(79, 24)
		Me.txtPVFiltroCodiceTributo.TabIndex = 67
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.Location = New System.Drawing.Point(389, 166)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(156, 17)
		Me.Label15.TabIndex = 66
		Me.Label15.Text = "Filtro Codice Tributo"
		'
		'frmEnterpriseReport28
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
		Me.Name = "frmEnterpriseReport28"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Report 28 - Verifica redditi posizioni TARSU"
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPVAnnoDenuncia As System.Windows.Forms.TextBox
    Friend WithEvents txtPVMaxImportoRedditoEsenzione As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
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
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPVLetteraA As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPVLetteraDa As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPVCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPVAnnoRedditi As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPVAnnoAnagrafe As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPVNumeroCompA As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPVNumeroCompDa As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPVFiltroCodiceTributo As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
