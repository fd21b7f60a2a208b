<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport10
    Inherits GALLAREX.GallarexForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPVAnno = New System.Windows.Forms.TextBox
        Me.txtPVRedditoDa = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSalvaNome = New System.Windows.Forms.Button
        Me.txtNomeFile = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSelezionaDeseleziona = New System.Windows.Forms.Button
        Me.chkFiltraCategorie = New System.Windows.Forms.CheckBox
        Me.grdFiltroCategorie = New System.Windows.Forms.DataGridView
        Me.Sel = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.chkPVSoloRedditiProprietario = New System.Windows.Forms.CheckBox
        Me.chkPVAlmenoAbitazionePrincipale = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbPVTipoPersona = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPVImmobiliA = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPVImmobiliDA = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPVRedditoA = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblMessaggio = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblPercentuale = New System.Windows.Forms.Label
        Me.pbxStatoElaborazione = New System.Windows.Forms.ProgressBar
        Me.btnAvviaElaborazione = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnAnnullaElaborazione = New System.Windows.Forms.Button
        Me.bckElaborazione = New System.ComponentModel.BackgroundWorker
        Me.chkPVConagevolazione = New System.Windows.Forms.CheckBox
        Me.chkPVConMinoriAnni = New System.Windows.Forms.CheckBox
        Me.txtPVMinoriAnni = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdFiltroCategorie, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Label1.Size = New System.Drawing.Size(645, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "REPORT 10 - ESTRAZIONE FABBRICATI PER IMU"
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
        Me.Label3.Location = New System.Drawing.Point(3, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Anno"
        '
        'txtPVAnno
        '
        Me.txtPVAnno.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVAnno.Location = New System.Drawing.Point(6, 35)
        Me.txtPVAnno.MaxLength = 4
        Me.txtPVAnno.Name = "txtPVAnno"
        Me.txtPVAnno.Size = New System.Drawing.Size(100, 24)
        Me.txtPVAnno.TabIndex = 3
        Me.txtPVAnno.Text = "2009"
        '
        'txtPVRedditoDa
        '
        Me.txtPVRedditoDa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVRedditoDa.Location = New System.Drawing.Point(6, 84)
        Me.txtPVRedditoDa.MaxLength = 7
        Me.txtPVRedditoDa.Name = "txtPVRedditoDa"
        Me.txtPVRedditoDa.Size = New System.Drawing.Size(85, 24)
        Me.txtPVRedditoDa.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 17)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Reddito Da"
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaNome.Location = New System.Drawing.Point(743, 39)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnSalvaNome.TabIndex = 29
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(104, 41)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFile.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 18)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Nome file:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPVMinoriAnni)
        Me.GroupBox1.Controls.Add(Me.chkPVConMinoriAnni)
        Me.GroupBox1.Controls.Add(Me.chkPVConagevolazione)
        Me.GroupBox1.Controls.Add(Me.btnSelezionaDeseleziona)
        Me.GroupBox1.Controls.Add(Me.chkFiltraCategorie)
        Me.GroupBox1.Controls.Add(Me.grdFiltroCategorie)
        Me.GroupBox1.Controls.Add(Me.chkPVSoloRedditiProprietario)
        Me.GroupBox1.Controls.Add(Me.chkPVAlmenoAbitazionePrincipale)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.cmbPVTipoPersona)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtPVImmobiliA)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtPVImmobiliDA)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtPVRedditoA)
        Me.GroupBox1.Controls.Add(Me.txtPVAnno)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtPVRedditoDa)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 151)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'btnSelezionaDeseleziona
        '
        Me.btnSelezionaDeseleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelezionaDeseleziona.Location = New System.Drawing.Point(605, 9)
        Me.btnSelezionaDeseleziona.Name = "btnSelezionaDeseleziona"
        Me.btnSelezionaDeseleziona.Size = New System.Drawing.Size(75, 19)
        Me.btnSelezionaDeseleziona.TabIndex = 49
        Me.btnSelezionaDeseleziona.Text = "SEL/DESEL TUTTE"
        Me.btnSelezionaDeseleziona.UseVisualStyleBackColor = True
        '
        'chkFiltraCategorie
        '
        Me.chkFiltraCategorie.AutoSize = True
        Me.chkFiltraCategorie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFiltraCategorie.Location = New System.Drawing.Point(492, 11)
        Me.chkFiltraCategorie.Name = "chkFiltraCategorie"
        Me.chkFiltraCategorie.Size = New System.Drawing.Size(111, 17)
        Me.chkFiltraCategorie.TabIndex = 50
        Me.chkFiltraCategorie.Text = "Filtra categorie"
        Me.chkFiltraCategorie.UseVisualStyleBackColor = True
        '
        'grdFiltroCategorie
        '
        Me.grdFiltroCategorie.AllowUserToAddRows = False
        Me.grdFiltroCategorie.AllowUserToDeleteRows = False
        Me.grdFiltroCategorie.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.grdFiltroCategorie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFiltroCategorie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFiltroCategorie.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdFiltroCategorie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFiltroCategorie.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sel})
        Me.grdFiltroCategorie.Location = New System.Drawing.Point(492, 28)
        Me.grdFiltroCategorie.MultiSelect = False
        Me.grdFiltroCategorie.Name = "grdFiltroCategorie"
        Me.grdFiltroCategorie.RowHeadersVisible = False
        Me.grdFiltroCategorie.RowTemplate.Height = 18
        Me.grdFiltroCategorie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFiltroCategorie.Size = New System.Drawing.Size(281, 117)
        Me.grdFiltroCategorie.TabIndex = 47
        '
        'Sel
        '
        Me.Sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Sel.FalseValue = "False"
        Me.Sel.HeaderText = "Sel"
        Me.Sel.Name = "Sel"
        Me.Sel.TrueValue = "True"
        Me.Sel.Width = 28
        '
        'chkPVSoloRedditiProprietario
        '
        Me.chkPVSoloRedditiProprietario.AutoSize = True
        Me.chkPVSoloRedditiProprietario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPVSoloRedditiProprietario.Location = New System.Drawing.Point(4, 131)
        Me.chkPVSoloRedditiProprietario.Name = "chkPVSoloRedditiProprietario"
        Me.chkPVSoloRedditiProprietario.Size = New System.Drawing.Size(221, 17)
        Me.chkPVSoloRedditiProprietario.TabIndex = 22
        Me.chkPVSoloRedditiProprietario.Text = "Somma solo redditi del proprietario"
        Me.chkPVSoloRedditiProprietario.UseVisualStyleBackColor = True
        '
        'chkPVAlmenoAbitazionePrincipale
        '
        Me.chkPVAlmenoAbitazionePrincipale.AutoSize = True
        Me.chkPVAlmenoAbitazionePrincipale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPVAlmenoAbitazionePrincipale.Location = New System.Drawing.Point(242, 114)
        Me.chkPVAlmenoAbitazionePrincipale.Name = "chkPVAlmenoAbitazionePrincipale"
        Me.chkPVAlmenoAbitazionePrincipale.Size = New System.Drawing.Size(205, 17)
        Me.chkPVAlmenoAbitazionePrincipale.TabIndex = 21
        Me.chkPVAlmenoAbitazionePrincipale.Text = "Almeno un'abitazione principale"
        Me.chkPVAlmenoAbitazionePrincipale.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(239, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 17)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Tipo persona"
        '
        'cmbPVTipoPersona
        '
        Me.cmbPVTipoPersona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPVTipoPersona.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPVTipoPersona.FormattingEnabled = True
        Me.cmbPVTipoPersona.Items.AddRange(New Object() {"", "Persone fisiche", "Persone giuridiche"})
        Me.cmbPVTipoPersona.Location = New System.Drawing.Point(242, 35)
        Me.cmbPVTipoPersona.Name = "cmbPVTipoPersona"
        Me.cmbPVTipoPersona.Size = New System.Drawing.Size(198, 24)
        Me.cmbPVTipoPersona.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(335, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 17)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "N.Immob.A"
        '
        'txtPVImmobiliA
        '
        Me.txtPVImmobiliA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVImmobiliA.Location = New System.Drawing.Point(338, 84)
        Me.txtPVImmobiliA.MaxLength = 9
        Me.txtPVImmobiliA.Name = "txtPVImmobiliA"
        Me.txtPVImmobiliA.Size = New System.Drawing.Size(85, 24)
        Me.txtPVImmobiliA.TabIndex = 18
        Me.txtPVImmobiliA.Text = "3"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(239, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 17)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "N.Immob.Da"
        '
        'txtPVImmobiliDA
        '
        Me.txtPVImmobiliDA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVImmobiliDA.Location = New System.Drawing.Point(242, 84)
        Me.txtPVImmobiliDA.MaxLength = 9
        Me.txtPVImmobiliDA.Name = "txtPVImmobiliDA"
        Me.txtPVImmobiliDA.Size = New System.Drawing.Size(85, 24)
        Me.txtPVImmobiliDA.TabIndex = 16
        Me.txtPVImmobiliDA.Text = "2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(99, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 17)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Reddito A"
        '
        'txtPVRedditoA
        '
        Me.txtPVRedditoA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVRedditoA.Location = New System.Drawing.Point(102, 84)
        Me.txtPVRedditoA.MaxLength = 7
        Me.txtPVRedditoA.Name = "txtPVRedditoA"
        Me.txtPVRedditoA.Size = New System.Drawing.Size(85, 24)
        Me.txtPVRedditoA.TabIndex = 14
        '
        'GroupBox2
        '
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
        Me.lblMessaggio.Location = New System.Drawing.Point(96, 71)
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
        Me.lblPercentuale.Location = New System.Drawing.Point(815, 69)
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
        'chkPVConagevolazione
        '
        Me.chkPVConagevolazione.AutoSize = True
        Me.chkPVConagevolazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPVConagevolazione.Location = New System.Drawing.Point(4, 114)
        Me.chkPVConagevolazione.Name = "chkPVConagevolazione"
        Me.chkPVConagevolazione.Size = New System.Drawing.Size(127, 17)
        Me.chkPVConagevolazione.TabIndex = 51
        Me.chkPVConagevolazione.Text = "Con agevolazione"
        Me.chkPVConagevolazione.UseVisualStyleBackColor = True
        '
        'chkPVConMinoriAnni
        '
        Me.chkPVConMinoriAnni.AutoSize = True
        Me.chkPVConMinoriAnni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPVConMinoriAnni.Location = New System.Drawing.Point(242, 131)
        Me.chkPVConMinoriAnni.Name = "chkPVConMinoriAnni"
        Me.chkPVConMinoriAnni.Size = New System.Drawing.Size(127, 17)
        Me.chkPVConMinoriAnni.TabIndex = 52
        Me.chkPVConMinoriAnni.Text = "Con minori di anni"
        Me.chkPVConMinoriAnni.UseVisualStyleBackColor = True
        '
        'txtPVMinoriAnni
        '
        Me.txtPVMinoriAnni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVMinoriAnni.Location = New System.Drawing.Point(367, 129)
        Me.txtPVMinoriAnni.Name = "txtPVMinoriAnni"
        Me.txtPVMinoriAnni.Size = New System.Drawing.Size(26, 20)
        Me.txtPVMinoriAnni.TabIndex = 53
        Me.txtPVMinoriAnni.Text = "26"
        '
        'frmEnterpriseReport10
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
        Me.Name = "frmEnterpriseReport10"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report 10 - Estrazione fabbricati per IMU"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdFiltroCategorie, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents txtPVAnno As System.Windows.Forms.TextBox
    Friend WithEvents txtPVRedditoDa As System.Windows.Forms.TextBox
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
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPVRedditoA As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPVImmobiliA As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPVImmobiliDA As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbPVTipoPersona As System.Windows.Forms.ComboBox
    Friend WithEvents chkPVSoloRedditiProprietario As System.Windows.Forms.CheckBox
    Friend WithEvents chkPVAlmenoAbitazionePrincipale As System.Windows.Forms.CheckBox
    Friend WithEvents btnSelezionaDeseleziona As System.Windows.Forms.Button
    Friend WithEvents grdFiltroCategorie As System.Windows.Forms.DataGridView
    Friend WithEvents Sel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents chkFiltraCategorie As System.Windows.Forms.CheckBox
    Friend WithEvents chkPVConagevolazione As System.Windows.Forms.CheckBox
    Friend WithEvents txtPVMinoriAnni As System.Windows.Forms.TextBox
    Friend WithEvents chkPVConMinoriAnni As System.Windows.Forms.CheckBox
End Class
