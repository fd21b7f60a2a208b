<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport19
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
  Friend WithEvents Label1 As System.Windows.Forms.Label

  'Richiesto da Progettazione Windows Form
  Private components As System.ComponentModel.IContainer

  'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
  'Può essere modificata in Progettazione Windows Form.  
  'Non modificarla nell'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnSalvaNome = New System.Windows.Forms.Button()
    Me.txtNomeFile = New System.Windows.Forms.TextBox()
    Me.Label5 = New System.Windows.Forms.Label()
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
    Me.GroupBox4 = New System.Windows.Forms.GroupBox()
    Me.grdFiltroFlussoTerreni = New System.Windows.Forms.DataGridView()
    Me.Sel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label48 = New System.Windows.Forms.Label()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.dlgApriFile = New System.Windows.Forms.OpenFileDialog()
    Me.txtAnnoVerifica = New System.Windows.Forms.TextBox()
    Me.GroupBox2.SuspendLayout()
    Me.GroupBox3.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    CType(Me.grdFiltroFlussoTerreni, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Verdana", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
    Me.Label1.Location = New System.Drawing.Point(-2, 7)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(894, 28)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Report 19 - Incrocia Catasto/Gestionale ICI-Terreni:Dovuto-Versato"
    '
    'btnSalvaNome
    '
    Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSalvaNome.Location = New System.Drawing.Point(743, 57)
    Me.btnSalvaNome.Name = "btnSalvaNome"
    Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
    Me.btnSalvaNome.TabIndex = 4
    Me.btnSalvaNome.Text = "Salva come..."
    Me.btnSalvaNome.UseVisualStyleBackColor = True
    '
    'txtNomeFile
    '
    Me.txtNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtNomeFile.Location = New System.Drawing.Point(104, 58)
    Me.txtNomeFile.Name = "txtNomeFile"
    Me.txtNomeFile.ReadOnly = True
    Me.txtNomeFile.Size = New System.Drawing.Size(638, 24)
    Me.txtNomeFile.TabIndex = 28
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.Location = New System.Drawing.Point(24, 64)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(85, 18)
    Me.Label5.TabIndex = 27
    Me.Label5.Text = "Nome file:"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.Label8)
    Me.GroupBox2.Controls.Add(Me.txtNomeFile)
    Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
    Me.GroupBox2.Controls.Add(Me.Label5)
    Me.GroupBox2.Location = New System.Drawing.Point(14, 204)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(862, 141)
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
    Me.Label6.Text = "3 - AVVIO ELABORAZIONE"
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
    Me.GroupBox4.Controls.Add(Me.txtAnnoVerifica)
    Me.GroupBox4.Controls.Add(Me.grdFiltroFlussoTerreni)
    Me.GroupBox4.Controls.Add(Me.Label2)
    Me.GroupBox4.Controls.Add(Me.Label48)
    Me.GroupBox4.Controls.Add(Me.Label15)
    Me.GroupBox4.Location = New System.Drawing.Point(14, 40)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(862, 158)
    Me.GroupBox4.TabIndex = 34
    Me.GroupBox4.TabStop = False
    '
    'grdFiltroFlussoTerreni
    '
    Me.grdFiltroFlussoTerreni.AllowUserToAddRows = False
    Me.grdFiltroFlussoTerreni.AllowUserToDeleteRows = False
    Me.grdFiltroFlussoTerreni.AllowUserToResizeRows = False
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
    Me.grdFiltroFlussoTerreni.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.grdFiltroFlussoTerreni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdFiltroFlussoTerreni.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    Me.grdFiltroFlussoTerreni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.grdFiltroFlussoTerreni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sel})
    Me.grdFiltroFlussoTerreni.Location = New System.Drawing.Point(397, 22)
    Me.grdFiltroFlussoTerreni.MultiSelect = False
    Me.grdFiltroFlussoTerreni.Name = "grdFiltroFlussoTerreni"
    Me.grdFiltroFlussoTerreni.RowHeadersVisible = False
    Me.grdFiltroFlussoTerreni.RowTemplate.Height = 18
    Me.grdFiltroFlussoTerreni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.grdFiltroFlussoTerreni.Size = New System.Drawing.Size(345, 130)
    Me.grdFiltroFlussoTerreni.TabIndex = 81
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
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(394, 7)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(226, 17)
    Me.Label2.TabIndex = 82
    Me.Label2.Text = "Flusso terreni catasto SISTER"
    '
    'Label48
    '
    Me.Label48.AutoSize = True
    Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
    Me.Label48.Location = New System.Drawing.Point(24, 22)
    Me.Label48.Name = "Label48"
    Me.Label48.Size = New System.Drawing.Size(45, 17)
    Me.Label48.TabIndex = 73
    Me.Label48.Text = "Anno"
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
    Me.Label15.Text = "1 - PARAMETRI DI VERIFICA"
    '
    'dlgApriFile
    '
    Me.dlgApriFile.Filter = "Microsoft Excel 2003|*.xls"
    Me.dlgApriFile.Title = "Selezionare il file da analizzare"
    '
    'txtAnnoVerifica
    '
    Me.txtAnnoVerifica.Location = New System.Drawing.Point(27, 42)
    Me.txtAnnoVerifica.MaxLength = 4
    Me.txtAnnoVerifica.Name = "txtAnnoVerifica"
    Me.txtAnnoVerifica.Size = New System.Drawing.Size(100, 20)
    Me.txtAnnoVerifica.TabIndex = 83
    '
    'frmEnterpriseReport19
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(891, 482)
    Me.Controls.Add(Me.GroupBox4)
    Me.Controls.Add(Me.GroupBox3)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.Label1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmEnterpriseReport19"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Report 19 - Incrocia Catasto/Gestionale ICI - Terreni: Dovuto - Versato"
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox3.PerformLayout()
    Me.GroupBox4.ResumeLayout(False)
    Me.GroupBox4.PerformLayout()
    CType(Me.grdFiltroFlussoTerreni, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
  Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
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
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents dlgApriFile As System.Windows.Forms.OpenFileDialog
  Friend WithEvents Label48 As System.Windows.Forms.Label
  Friend WithEvents grdFiltroFlussoTerreni As System.Windows.Forms.DataGridView
  Friend WithEvents Sel As System.Windows.Forms.DataGridViewCheckBoxColumn
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtAnnoVerifica As System.Windows.Forms.TextBox
End Class
