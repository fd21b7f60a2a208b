<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportConfronto
    Inherits LeggiRuolo.LeggiRuoloForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportConfronto))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtFiltroCategoriaDatiMetriciTARSU = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbFiltroRuolo = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbFiltroDati = New System.Windows.Forms.ComboBox
        Me.lblAnnoDichiarazione = New System.Windows.Forms.Label
        Me.dlgSalvaFileCSV = New System.Windows.Forms.SaveFileDialog
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.bckPreparaReport = New System.ComponentModel.BackgroundWorker
        Me.pnlStep1 = New System.Windows.Forms.Panel
        Me.dlgSalvaFilePDF = New System.Windows.Forms.SaveFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnAnnullaExport = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnFileCSV = New System.Windows.Forms.Button
        Me.pbxStatoExport = New System.Windows.Forms.ProgressBar
        Me.lblStatoExport = New System.Windows.Forms.Label
        Me.lblPercentuale = New System.Windows.Forms.Label
        Me.btnFilePDF = New System.Windows.Forms.Button
        Me.pnlPercorsoFileCsv = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSalvaNomeCSV = New System.Windows.Forms.Button
        Me.txtNomeFileCSV = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlPercorsoFilePDF = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnSalvaNomePDF = New System.Windows.Forms.Button
        Me.txtNomeFilePDF = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.pbxCSV = New System.Windows.Forms.PictureBox
        Me.pbxPDF = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.pnlStep1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPercorsoFileCsv.SuspendLayout()
        Me.pnlPercorsoFilePDF.SuspendLayout()
        CType(Me.pbxCSV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPDF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtFiltroCategoriaDatiMetriciTARSU)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroRuolo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroDati)
        Me.GroupBox1.Controls.Add(Me.lblAnnoDichiarazione)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(676, 131)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtFiltroCategoriaDatiMetriciTARSU
        '
        Me.txtFiltroCategoriaDatiMetriciTARSU.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroCategoriaDatiMetriciTARSU.Location = New System.Drawing.Point(149, 94)
        Me.txtFiltroCategoriaDatiMetriciTARSU.MaxLength = 3
        Me.txtFiltroCategoriaDatiMetriciTARSU.Name = "txtFiltroCategoriaDatiMetriciTARSU"
        Me.txtFiltroCategoriaDatiMetriciTARSU.Size = New System.Drawing.Size(55, 24)
        Me.txtFiltroCategoriaDatiMetriciTARSU.TabIndex = 71
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 18)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Cat.D.M.TARSU:"
        '
        'cmbFiltroRuolo
        '
        Me.cmbFiltroRuolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroRuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.cmbFiltroRuolo.FormattingEnabled = True
        Me.cmbFiltroRuolo.Items.AddRange(New Object() {"", "Tutto", "Esistenti solo su Leggi Ruolo", "Esistenti solo su Leggi Tarsu"})
        Me.cmbFiltroRuolo.Location = New System.Drawing.Point(149, 23)
        Me.cmbFiltroRuolo.Name = "cmbFiltroRuolo"
        Me.cmbFiltroRuolo.Size = New System.Drawing.Size(519, 20)
        Me.cmbFiltroRuolo.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 18)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Filtro ruolo:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label9.Location = New System.Drawing.Point(9, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(481, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "1 - SELEZIONARE LE OPZIONI CON CUI PREPARARE I REPORT DI CONFRONTO"
        '
        'cmbFiltroDati
        '
        Me.cmbFiltroDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.cmbFiltroDati.FormattingEnabled = True
        Me.cmbFiltroDati.Items.AddRange(New Object() {"", "Tutti i dati di Leggi Ruolo", "Esistenti solo su Leggi Ruolo", "Esistenti solo su Leggi Tarsu", "Esistenti su Leggi Ruolo e Leggi Tarsu"})
        Me.cmbFiltroDati.Location = New System.Drawing.Point(149, 60)
        Me.cmbFiltroDati.Name = "cmbFiltroDati"
        Me.cmbFiltroDati.Size = New System.Drawing.Size(519, 21)
        Me.cmbFiltroDati.TabIndex = 10
        '
        'lblAnnoDichiarazione
        '
        Me.lblAnnoDichiarazione.AutoSize = True
        Me.lblAnnoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnoDichiarazione.Location = New System.Drawing.Point(8, 63)
        Me.lblAnnoDichiarazione.Name = "lblAnnoDichiarazione"
        Me.lblAnnoDichiarazione.Size = New System.Drawing.Size(143, 18)
        Me.lblAnnoDichiarazione.TabIndex = 11
        Me.lblAnnoDichiarazione.Text = "Dati da esportare:"
        '
        'dlgSalvaFileCSV
        '
        Me.dlgSalvaFileCSV.Filter = "File CSV|*.csv"
        Me.dlgSalvaFileCSV.Title = "Selezionare il percorso e dare un nome al file CSV"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(78, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(296, 25)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "REPORT DI CONFRONTO"
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(605, 420)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 13
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'bckPreparaReport
        '
        '
        'pnlStep1
        '
        Me.pnlStep1.Controls.Add(Me.GroupBox1)
        Me.pnlStep1.Location = New System.Drawing.Point(10, 60)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(682, 139)
        Me.pnlStep1.TabIndex = 14
        '
        'dlgSalvaFilePDF
        '
        Me.dlgSalvaFilePDF.Filter = "File PDF|*.pdf"
        Me.dlgSalvaFilePDF.Title = "Selezionare il percorso e dare un nome al file CSV"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(63, 53)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'btnAnnullaExport
        '
        Me.btnAnnullaExport.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaExport.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaExport.Location = New System.Drawing.Point(194, 31)
        Me.btnAnnullaExport.Name = "btnAnnullaExport"
        Me.btnAnnullaExport.Size = New System.Drawing.Size(289, 50)
        Me.btnAnnullaExport.TabIndex = 29
        Me.btnAnnullaExport.Text = "ANNULLA"
        Me.btnAnnullaExport.UseVisualStyleBackColor = True
        Me.btnAnnullaExport.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Stato avanzamento:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(9, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "2 - AVVIO PRODUZIONE REPORT"
        '
        'btnFileCSV
        '
        Me.btnFileCSV.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFileCSV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFileCSV.Location = New System.Drawing.Point(84, 31)
        Me.btnFileCSV.Name = "btnFileCSV"
        Me.btnFileCSV.Size = New System.Drawing.Size(234, 50)
        Me.btnFileCSV.TabIndex = 25
        Me.btnFileCSV.Text = "FILE CSV"
        Me.btnFileCSV.UseVisualStyleBackColor = True
        '
        'pbxStatoExport
        '
        Me.pbxStatoExport.Location = New System.Drawing.Point(9, 159)
        Me.pbxStatoExport.Name = "pbxStatoExport"
        Me.pbxStatoExport.Size = New System.Drawing.Size(658, 23)
        Me.pbxStatoExport.TabIndex = 26
        '
        'lblStatoExport
        '
        Me.lblStatoExport.AutoSize = True
        Me.lblStatoExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatoExport.Location = New System.Drawing.Point(12, 186)
        Me.lblStatoExport.Name = "lblStatoExport"
        Me.lblStatoExport.Size = New System.Drawing.Size(11, 13)
        Me.lblStatoExport.TabIndex = 28
        Me.lblStatoExport.Text = "-"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.Location = New System.Drawing.Point(577, 144)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(90, 13)
        Me.lblPercentuale.TabIndex = 30
        Me.lblPercentuale.Text = "-"
        Me.lblPercentuale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFilePDF
        '
        Me.btnFilePDF.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilePDF.Location = New System.Drawing.Point(408, 32)
        Me.btnFilePDF.Name = "btnFilePDF"
        Me.btnFilePDF.Size = New System.Drawing.Size(234, 50)
        Me.btnFilePDF.TabIndex = 31
        Me.btnFilePDF.Text = "FILE PDF"
        Me.btnFilePDF.UseVisualStyleBackColor = True
        '
        'pnlPercorsoFileCsv
        '
        Me.pnlPercorsoFileCsv.Controls.Add(Me.Label1)
        Me.pnlPercorsoFileCsv.Controls.Add(Me.btnSalvaNomeCSV)
        Me.pnlPercorsoFileCsv.Controls.Add(Me.txtNomeFileCSV)
        Me.pnlPercorsoFileCsv.Controls.Add(Me.Label2)
        Me.pnlPercorsoFileCsv.Location = New System.Drawing.Point(29, 81)
        Me.pnlPercorsoFileCsv.Name = "pnlPercorsoFileCsv"
        Me.pnlPercorsoFileCsv.Size = New System.Drawing.Size(301, 63)
        Me.pnlPercorsoFileCsv.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(1, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 24
        '
        'btnSalvaNomeCSV
        '
        Me.btnSalvaNomeCSV.Location = New System.Drawing.Point(209, 22)
        Me.btnSalvaNomeCSV.Name = "btnSalvaNomeCSV"
        Me.btnSalvaNomeCSV.Size = New System.Drawing.Size(80, 23)
        Me.btnSalvaNomeCSV.TabIndex = 26
        Me.btnSalvaNomeCSV.Text = "Salva come..."
        Me.btnSalvaNomeCSV.UseVisualStyleBackColor = True
        '
        'txtNomeFileCSV
        '
        Me.txtNomeFileCSV.Location = New System.Drawing.Point(6, 24)
        Me.txtNomeFileCSV.Name = "txtNomeFileCSV"
        Me.txtNomeFileCSV.ReadOnly = True
        Me.txtNomeFileCSV.Size = New System.Drawing.Size(207, 20)
        Me.txtNomeFileCSV.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(199, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Percorso salvataggio file CSV:"
        '
        'pnlPercorsoFilePDF
        '
        Me.pnlPercorsoFilePDF.Controls.Add(Me.Label7)
        Me.pnlPercorsoFilePDF.Controls.Add(Me.btnSalvaNomePDF)
        Me.pnlPercorsoFilePDF.Controls.Add(Me.txtNomeFilePDF)
        Me.pnlPercorsoFilePDF.Controls.Add(Me.Label8)
        Me.pnlPercorsoFilePDF.Location = New System.Drawing.Point(353, 84)
        Me.pnlPercorsoFilePDF.Name = "pnlPercorsoFilePDF"
        Me.pnlPercorsoFilePDF.Size = New System.Drawing.Size(301, 63)
        Me.pnlPercorsoFilePDF.TabIndex = 33
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label7.Location = New System.Drawing.Point(1, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 24
        '
        'btnSalvaNomePDF
        '
        Me.btnSalvaNomePDF.Location = New System.Drawing.Point(209, 22)
        Me.btnSalvaNomePDF.Name = "btnSalvaNomePDF"
        Me.btnSalvaNomePDF.Size = New System.Drawing.Size(80, 23)
        Me.btnSalvaNomePDF.TabIndex = 26
        Me.btnSalvaNomePDF.Text = "Salva come..."
        Me.btnSalvaNomePDF.UseVisualStyleBackColor = True
        '
        'txtNomeFilePDF
        '
        Me.txtNomeFilePDF.Location = New System.Drawing.Point(6, 24)
        Me.txtNomeFilePDF.Name = "txtNomeFilePDF"
        Me.txtNomeFilePDF.ReadOnly = True
        Me.txtNomeFilePDF.Size = New System.Drawing.Size(207, 20)
        Me.txtNomeFilePDF.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(2, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(200, 15)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Percorso salvataggio file PDF:"
        '
        'pbxCSV
        '
        Me.pbxCSV.Image = My.Resources.Resources.csv
        Me.pbxCSV.Location = New System.Drawing.Point(26, 31)
        Me.pbxCSV.Name = "pbxCSV"
        Me.pbxCSV.Size = New System.Drawing.Size(56, 50)
        Me.pbxCSV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxCSV.TabIndex = 34
        Me.pbxCSV.TabStop = False
        '
        'pbxPDF
        '
        Me.pbxPDF.Image = My.Resources.Resources.pdf
        Me.pbxPDF.Location = New System.Drawing.Point(353, 34)
        Me.pbxPDF.Name = "pbxPDF"
        Me.pbxPDF.Size = New System.Drawing.Size(56, 50)
        Me.pbxPDF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxPDF.TabIndex = 35
        Me.pbxPDF.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbxPDF)
        Me.GroupBox3.Controls.Add(Me.pbxCSV)
        Me.GroupBox3.Controls.Add(Me.pnlPercorsoFilePDF)
        Me.GroupBox3.Controls.Add(Me.pnlPercorsoFileCsv)
        Me.GroupBox3.Controls.Add(Me.btnFilePDF)
        Me.GroupBox3.Controls.Add(Me.lblPercentuale)
        Me.GroupBox3.Controls.Add(Me.lblStatoExport)
        Me.GroupBox3.Controls.Add(Me.pbxStatoExport)
        Me.GroupBox3.Controls.Add(Me.btnFileCSV)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.btnAnnullaExport)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 205)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(676, 209)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(201, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "Es.A02"
        '
        'frmReportConfronto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 452)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.pnlStep1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportConfronto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preparazione report"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlStep1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPercorsoFileCsv.ResumeLayout(False)
        Me.pnlPercorsoFileCsv.PerformLayout()
        Me.pnlPercorsoFilePDF.ResumeLayout(False)
        Me.pnlPercorsoFilePDF.PerformLayout()
        CType(Me.pbxCSV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPDF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFiltroDati As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnnoDichiarazione As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dlgSalvaFileCSV As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents bckPreparaReport As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents cmbFiltroRuolo As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dlgSalvaFilePDF As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnAnnullaExport As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnFileCSV As System.Windows.Forms.Button
    Friend WithEvents pbxStatoExport As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatoExport As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents btnFilePDF As System.Windows.Forms.Button
    Friend WithEvents pnlPercorsoFileCsv As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaNomeCSV As System.Windows.Forms.Button
    Friend WithEvents txtNomeFileCSV As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlPercorsoFilePDF As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaNomePDF As System.Windows.Forms.Button
    Friend WithEvents txtNomeFilePDF As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pbxCSV As System.Windows.Forms.PictureBox
    Friend WithEvents pbxPDF As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCategoriaDatiMetriciTARSU As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
