<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiepilogoFlussi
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRiepilogoFlussi))
        Me.grdRiepilogoFlussiRuolo = New System.Windows.Forms.DataGridView()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.btnEliminaFlussoRuolo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNumeroFlussiImportatiRuolo = New System.Windows.Forms.Label()
        Me.lblNumeroFlussiImportatiTarsu = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnEliminaFlussoTarsu = New System.Windows.Forms.Button()
        Me.grdRiepilogoFlussoTarsu = New System.Windows.Forms.DataGridView()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.grdRiepilogoFlussiRuolo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRiepilogoFlussoTarsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdRiepilogoFlussiRuolo
        '
        Me.grdRiepilogoFlussiRuolo.AllowUserToAddRows = False
        Me.grdRiepilogoFlussiRuolo.AllowUserToDeleteRows = False
        Me.grdRiepilogoFlussiRuolo.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRiepilogoFlussiRuolo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRiepilogoFlussiRuolo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoFlussiRuolo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRiepilogoFlussiRuolo.Location = New System.Drawing.Point(12, 39)
        Me.grdRiepilogoFlussiRuolo.MultiSelect = False
        Me.grdRiepilogoFlussiRuolo.Name = "grdRiepilogoFlussiRuolo"
        Me.grdRiepilogoFlussiRuolo.ReadOnly = True
        Me.grdRiepilogoFlussiRuolo.RowHeadersVisible = False
        Me.grdRiepilogoFlussiRuolo.RowTemplate.Height = 20
        Me.grdRiepilogoFlussiRuolo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoFlussiRuolo.Size = New System.Drawing.Size(855, 163)
        Me.grdRiepilogoFlussiRuolo.TabIndex = 0
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(783, 461)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 2
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'btnEliminaFlussoRuolo
        '
        Me.btnEliminaFlussoRuolo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaFlussoRuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminaFlussoRuolo.ForeColor = System.Drawing.Color.Red
        Me.btnEliminaFlussoRuolo.Location = New System.Drawing.Point(319, 205)
        Me.btnEliminaFlussoRuolo.Name = "btnEliminaFlussoRuolo"
        Me.btnEliminaFlussoRuolo.Size = New System.Drawing.Size(240, 28)
        Me.btnEliminaFlussoRuolo.TabIndex = 3
        Me.btnEliminaFlussoRuolo.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnEliminaFlussoRuolo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(626, 211)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Numero flussi importati:"
        '
        'lblNumeroFlussiImportatiRuolo
        '
        Me.lblNumeroFlussiImportatiRuolo.AutoSize = True
        Me.lblNumeroFlussiImportatiRuolo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFlussiImportatiRuolo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFlussiImportatiRuolo.Location = New System.Drawing.Point(791, 212)
        Me.lblNumeroFlussiImportatiRuolo.Name = "lblNumeroFlussiImportatiRuolo"
        Me.lblNumeroFlussiImportatiRuolo.Size = New System.Drawing.Size(16, 14)
        Me.lblNumeroFlussiImportatiRuolo.TabIndex = 5
        Me.lblNumeroFlussiImportatiRuolo.Text = "0"
        '
        'lblNumeroFlussiImportatiTarsu
        '
        Me.lblNumeroFlussiImportatiTarsu.AutoSize = True
        Me.lblNumeroFlussiImportatiTarsu.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFlussiImportatiTarsu.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFlussiImportatiTarsu.Location = New System.Drawing.Point(791, 444)
        Me.lblNumeroFlussiImportatiTarsu.Name = "lblNumeroFlussiImportatiTarsu"
        Me.lblNumeroFlussiImportatiTarsu.Size = New System.Drawing.Size(16, 14)
        Me.lblNumeroFlussiImportatiTarsu.TabIndex = 9
        Me.lblNumeroFlussiImportatiTarsu.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(626, 443)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(167, 14)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Numero flussi importati:"
        '
        'btnEliminaFlussoTarsu
        '
        Me.btnEliminaFlussoTarsu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaFlussoTarsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminaFlussoTarsu.ForeColor = System.Drawing.Color.Red
        Me.btnEliminaFlussoTarsu.Location = New System.Drawing.Point(319, 437)
        Me.btnEliminaFlussoTarsu.Name = "btnEliminaFlussoTarsu"
        Me.btnEliminaFlussoTarsu.Size = New System.Drawing.Size(240, 28)
        Me.btnEliminaFlussoTarsu.TabIndex = 7
        Me.btnEliminaFlussoTarsu.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnEliminaFlussoTarsu.UseVisualStyleBackColor = True
        '
        'grdRiepilogoFlussoTarsu
        '
        Me.grdRiepilogoFlussoTarsu.AllowUserToAddRows = False
        Me.grdRiepilogoFlussoTarsu.AllowUserToDeleteRows = False
        Me.grdRiepilogoFlussoTarsu.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRiepilogoFlussoTarsu.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdRiepilogoFlussoTarsu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoFlussoTarsu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRiepilogoFlussoTarsu.Location = New System.Drawing.Point(12, 271)
        Me.grdRiepilogoFlussoTarsu.MultiSelect = False
        Me.grdRiepilogoFlussoTarsu.Name = "grdRiepilogoFlussoTarsu"
        Me.grdRiepilogoFlussoTarsu.ReadOnly = True
        Me.grdRiepilogoFlussoTarsu.RowHeadersVisible = False
        Me.grdRiepilogoFlussoTarsu.RowTemplate.Height = 20
        Me.grdRiepilogoFlussoTarsu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoFlussoTarsu.Size = New System.Drawing.Size(855, 163)
        Me.grdRiepilogoFlussoTarsu.TabIndex = 6
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Tarsu
        Me.PictureBox2.Location = New System.Drawing.Point(12, 239)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(34, 31)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 11
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.leggiRuolo
        Me.PictureBox1.Location = New System.Drawing.Point(12, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(34, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(52, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 17)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "ELENCO FLUSSI LEGGI RUOLO"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(52, 246)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(237, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "ELENCO FLUSSI LEGGI TARSU"
        '
        'frmRiepilogoFlussi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(879, 492)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblNumeroFlussiImportatiTarsu)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnEliminaFlussoTarsu)
        Me.Controls.Add(Me.grdRiepilogoFlussoTarsu)
        Me.Controls.Add(Me.lblNumeroFlussiImportatiRuolo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnEliminaFlussoRuolo)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.grdRiepilogoFlussiRuolo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRiepilogoFlussi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo Flussi"
        CType(Me.grdRiepilogoFlussiRuolo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRiepilogoFlussoTarsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdRiepilogoFlussiRuolo As System.Windows.Forms.DataGridView
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnEliminaFlussoRuolo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNumeroFlussiImportatiRuolo As System.Windows.Forms.Label
    Friend WithEvents lblNumeroFlussiImportatiTarsu As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnEliminaFlussoTarsu As System.Windows.Forms.Button
    Friend WithEvents grdRiepilogoFlussoTarsu As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
