<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportCSVDichiarazioni
    Inherits ICI.ICIForm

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
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbFiltroScartato = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbFiltroTipoDichiarazione = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbFiltroConvalida = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbAnnoDichiarazione = New System.Windows.Forms.ComboBox
        Me.lblAnnoDichiarazione = New System.Windows.Forms.Label
        Me.chkFiltroSoggettiAttivi = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSalvaNome = New System.Windows.Forms.Button
        Me.txtNomeFile = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblPercentuale = New System.Windows.Forms.Label
        Me.lblStatoExport = New System.Windows.Forms.Label
        Me.pbxStatoExport = New System.Windows.Forms.ProgressBar
        Me.btnAvviaExport = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnAnnullaExport = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.bckExport = New System.ComponentModel.BackgroundWorker
        Me.pnlStep1 = New System.Windows.Forms.Panel
        Me.cmbFiltroReport31Casistica = New System.Windows.Forms.ComboBox()
        Me.lblFiltroReport31 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStep1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbFiltroReport31Casistica)
        Me.GroupBox1.Controls.Add(Me.lblFiltroReport31)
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
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(610, 172)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmbFiltroScartato
        '
        Me.cmbFiltroScartato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroScartato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroScartato.FormattingEnabled = True
        Me.cmbFiltroScartato.Items.AddRange(New Object() {"", "Scartate", "Non scartate"})
        Me.cmbFiltroScartato.Location = New System.Drawing.Point(443, 67)
        Me.cmbFiltroScartato.Name = "cmbFiltroScartato"
        Me.cmbFiltroScartato.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroScartato.TabIndex = 50
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(357, 70)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 13)
        Me.Label40.TabIndex = 51
        Me.Label40.Text = "Stato scarto:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label6.Location = New System.Drawing.Point(63, 46)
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
        Me.cmbFiltroTipoDichiarazione.Location = New System.Drawing.Point(178, 89)
        Me.cmbFiltroTipoDichiarazione.Name = "cmbFiltroTipoDichiarazione"
        Me.cmbFiltroTipoDichiarazione.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroTipoDichiarazione.TabIndex = 32
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label39.Location = New System.Drawing.Point(63, 97)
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
        Me.cmbFiltroConvalida.Location = New System.Drawing.Point(178, 62)
        Me.cmbFiltroConvalida.Name = "cmbFiltroConvalida"
        Me.cmbFiltroConvalida.Size = New System.Drawing.Size(133, 21)
        Me.cmbFiltroConvalida.TabIndex = 30
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label38.Location = New System.Drawing.Point(63, 70)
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
        Me.Label9.Text = "1 - SELEZIONARE L'ANNO PER CUI ESPORTARE LE DICHIARAZIONI IN FORMATO CSV"
        '
        'cmbAnnoDichiarazione
        '
        Me.cmbAnnoDichiarazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnnoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmbAnnoDichiarazione.FormattingEnabled = True
        Me.cmbAnnoDichiarazione.Location = New System.Drawing.Point(178, 19)
        Me.cmbAnnoDichiarazione.Name = "cmbAnnoDichiarazione"
        Me.cmbAnnoDichiarazione.Size = New System.Drawing.Size(157, 26)
        Me.cmbAnnoDichiarazione.TabIndex = 10
        '
        'lblAnnoDichiarazione
        '
        Me.lblAnnoDichiarazione.AutoSize = True
        Me.lblAnnoDichiarazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnoDichiarazione.Location = New System.Drawing.Point(24, 22)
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
        Me.chkFiltroSoggettiAttivi.Location = New System.Drawing.Point(178, 113)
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
        Me.GroupBox2.Location = New System.Drawing.Point(3, 177)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(610, 57)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Location = New System.Drawing.Point(494, 23)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(82, 23)
        Me.btnSalvaNome.TabIndex = 26
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Location = New System.Drawing.Point(178, 25)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(316, 20)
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
        Me.Label1.Size = New System.Drawing.Size(463, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "2 - SELEZIONARE IL PERCORSO ED IL NOME CON CUI SALVARE IL FILE CSV"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(95, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Nome file:"
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.Filter = "File CSV|*.csv"
        Me.dlgSalvaFile.Title = "Selezionare il percorso e dare un nome al file CSV"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblPercentuale)
        Me.GroupBox3.Controls.Add(Me.lblStatoExport)
        Me.GroupBox3.Controls.Add(Me.pbxStatoExport)
        Me.GroupBox3.Controls.Add(Me.btnAvviaExport)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.btnAnnullaExport)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 297)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(610, 122)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(565, 61)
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
        Me.pbxStatoExport.Location = New System.Drawing.Point(12, 77)
        Me.pbxStatoExport.Name = "pbxStatoExport"
        Me.pbxStatoExport.Size = New System.Drawing.Size(592, 23)
        Me.pbxStatoExport.TabIndex = 26
        '
        'btnAvviaExport
        '
        Me.btnAvviaExport.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaExport.Location = New System.Drawing.Point(198, 17)
        Me.btnAvviaExport.Name = "btnAvviaExport"
        Me.btnAvviaExport.Size = New System.Drawing.Size(215, 50)
        Me.btnAvviaExport.TabIndex = 25
        Me.btnAvviaExport.Text = "AVVIA ESPORTAZIONE"
        Me.btnAvviaExport.UseVisualStyleBackColor = True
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
        Me.Label3.Text = "3 - AVVIO ESPORTAZIONE FILE"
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
        'btnAnnullaExport
        '
        Me.btnAnnullaExport.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaExport.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaExport.Location = New System.Drawing.Point(198, 18)
        Me.btnAnnullaExport.Name = "btnAnnullaExport"
        Me.btnAnnullaExport.Size = New System.Drawing.Size(215, 50)
        Me.btnAnnullaExport.TabIndex = 29
        Me.btnAnnullaExport.Text = "ANNULLA ESPORTAZIONE"
        Me.btnAnnullaExport.UseVisualStyleBackColor = True
        Me.btnAnnullaExport.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.file_export_128x128
        Me.PictureBox1.Location = New System.Drawing.Point(9, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(63, 53)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(78, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(485, 25)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "ESPORTAZIONE DICHIARAZIONI IN CSV"
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(538, 423)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 13
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'pnlStep1
        '
        Me.pnlStep1.Controls.Add(Me.GroupBox1)
        Me.pnlStep1.Controls.Add(Me.GroupBox2)
        Me.pnlStep1.Location = New System.Drawing.Point(9, 60)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(616, 237)
        Me.pnlStep1.TabIndex = 14
        '
        'cmbFiltroReport31Casistica
        '
        Me.cmbFiltroReport31Casistica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroReport31Casistica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbFiltroReport31Casistica.FormattingEnabled = True
        Me.cmbFiltroReport31Casistica.Items.AddRange(New Object() {"", "Originali", "Dich. Utente"})
        Me.cmbFiltroReport31Casistica.Location = New System.Drawing.Point(66, 145)
        Me.cmbFiltroReport31Casistica.Name = "cmbFiltroReport31Casistica"
        Me.cmbFiltroReport31Casistica.Size = New System.Drawing.Size(510, 21)
        Me.cmbFiltroReport31Casistica.TabIndex = 52
        '
        'lblFiltroReport31
        '
        Me.lblFiltroReport31.AutoSize = True
        Me.lblFiltroReport31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFiltroReport31.Location = New System.Drawing.Point(62, 131)
        Me.lblFiltroReport31.Name = "lblFiltroReport31"
        Me.lblFiltroReport31.Size = New System.Drawing.Size(126, 13)
        Me.lblFiltroReport31.TabIndex = 53
        Me.lblFiltroReport31.Text = "Report 31 - Casistica"
        '
        'frmExportCSVDichiarazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 457)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.pnlStep1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportCSVDichiarazioni"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esport dichiarazioni in CSV"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStep1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbAnnoDichiarazione As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnnoDichiarazione As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAvviaExport As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbxStatoExport As System.Windows.Forms.ProgressBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaExport As System.Windows.Forms.Button
    Friend WithEvents lblStatoExport As System.Windows.Forms.Label
    Friend WithEvents bckExport As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents cmbFiltroTipoDichiarazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroConvalida As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkFiltroSoggettiAttivi As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFiltroScartato As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroReport31Casistica As ComboBox
    Friend WithEvents lblFiltroReport31 As Label
End Class
