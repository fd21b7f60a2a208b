<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport16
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSalvaNome = New System.Windows.Forms.Button
        Me.txtNomeFile = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtNomeFileInput = New System.Windows.Forms.TextBox
        Me.btnSfogliaElencoAziendeEscludere = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbFiltroFlussoPIVA = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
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
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.dlgApriFile = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(738, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "REPORT 16 - Incrocia avvisi con codice stradario TARSU"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(266, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "1 - SCELTA FILE DA ELABORARE"
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaNome.Location = New System.Drawing.Point(743, 40)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnSalvaNome.TabIndex = 4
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
        Me.Label5.Location = New System.Drawing.Point(24, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 18)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Nome file:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtNomeFileInput)
        Me.GroupBox1.Controls.Add(Me.btnSfogliaElencoAziendeEscludere)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 114)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(845, 15)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Consente di selezionare un file di testo dove su ogni riga è presente il Cod.Fisc" & _
            "ale/P.IVA di aziende da escludere dall'elaborazione"
        '
        'txtNomeFileInput
        '
        Me.txtNomeFileInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFileInput.Location = New System.Drawing.Point(98, 68)
        Me.txtNomeFileInput.Name = "txtNomeFileInput"
        Me.txtNomeFileInput.ReadOnly = True
        Me.txtNomeFileInput.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFileInput.TabIndex = 28
        '
        'btnSfogliaElencoAziendeEscludere
        '
        Me.btnSfogliaElencoAziendeEscludere.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaElencoAziendeEscludere.Location = New System.Drawing.Point(737, 67)
        Me.btnSfogliaElencoAziendeEscludere.Name = "btnSfogliaElencoAziendeEscludere"
        Me.btnSfogliaElencoAziendeEscludere.Size = New System.Drawing.Size(108, 26)
        Me.btnSfogliaElencoAziendeEscludere.TabIndex = 29
        Me.btnSfogliaElencoAziendeEscludere.Text = "Sfoglia..."
        Me.btnSfogliaElencoAziendeEscludere.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(18, 71)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(85, 18)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "Nome file:"
        '
        'cmbFiltroFlussoPIVA
        '
        Me.cmbFiltroFlussoPIVA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFlussoPIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroFlussoPIVA.FormattingEnabled = True
        Me.cmbFiltroFlussoPIVA.Location = New System.Drawing.Point(27, 48)
        Me.cmbFiltroFlussoPIVA.Name = "cmbFiltroFlussoPIVA"
        Me.cmbFiltroFlussoPIVA.Size = New System.Drawing.Size(785, 28)
        Me.cmbFiltroFlussoPIVA.TabIndex = 18
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(24, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(377, 17)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Segnala se incrocia Partite IVA presenti nel flusso:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNomeFile)
        Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 273)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(862, 78)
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
        Me.Label8.Text = "3 - DESTINAZIONE OUTPUT"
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
        Me.GroupBox3.Location = New System.Drawing.Point(14, 354)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(862, 122)
        Me.GroupBox3.TabIndex = 32
        Me.GroupBox3.TabStop = False
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Location = New System.Drawing.Point(14, 97)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(837, 21)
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
        Me.Label6.Text = "4 - AVVIO ELABORAZIONE"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(812, 57)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(0, 13)
        Me.lblPercentuale.TabIndex = 30
        '
        'pbxStatoElaborazione
        '
        Me.pbxStatoElaborazione.Location = New System.Drawing.Point(12, 72)
        Me.pbxStatoElaborazione.Name = "pbxStatoElaborazione"
        Me.pbxStatoElaborazione.Size = New System.Drawing.Size(839, 23)
        Me.pbxStatoElaborazione.TabIndex = 26
        '
        'btnAvviaElaborazione
        '
        Me.btnAvviaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaElaborazione.Location = New System.Drawing.Point(324, 22)
        Me.btnAvviaElaborazione.Name = "btnAvviaElaborazione"
        Me.btnAvviaElaborazione.Size = New System.Drawing.Size(215, 36)
        Me.btnAvviaElaborazione.TabIndex = 5
        Me.btnAvviaElaborazione.Text = "AVVIA ELABORAZIONE"
        Me.btnAvviaElaborazione.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Avanzamento:"
        '
        'btnAnnullaElaborazione
        '
        Me.btnAnnullaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaElaborazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaElaborazione.Location = New System.Drawing.Point(323, 22)
        Me.btnAnnullaElaborazione.Name = "btnAnnullaElaborazione"
        Me.btnAnnullaElaborazione.Size = New System.Drawing.Size(215, 36)
        Me.btnAnnullaElaborazione.TabIndex = 29
        Me.btnAnnullaElaborazione.Text = "ANNULLA ELABORAZIONE"
        Me.btnAnnullaElaborazione.UseVisualStyleBackColor = True
        Me.btnAnnullaElaborazione.Visible = False
        '
        'bckElaborazione
        '
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.cmbFiltroFlussoPIVA)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 160)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(862, 110)
        Me.GroupBox4.TabIndex = 34
        Me.GroupBox4.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(226, 18)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "2 - PARAMETRI DI VERIFICA"
        '
        'dlgApriFile
        '
        Me.dlgApriFile.Filter = "Microsoft Excel 2003|*.xls"
        Me.dlgApriFile.Title = "Selezionare il file da analizzare"
        '
        'frmEnterpriseReport16
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 482)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnterpriseReport16"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report 16 - Incrocia avvisi TARSU stradario"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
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
    Friend WithEvents cmbFiltroFlussoPIVA As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFileInput As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaElencoAziendeEscludere As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dlgApriFile As System.Windows.Forms.OpenFileDialog
End Class
