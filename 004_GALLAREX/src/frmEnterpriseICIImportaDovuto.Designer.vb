<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseICIImportaDovuto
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
        Me.lblDovuto = New System.Windows.Forms.Label()
        Me.txtDovuto = New System.Windows.Forms.TextBox()
        Me.btnSfogliaDovuto = New System.Windows.Forms.Button()
        Me.lblVersato = New System.Windows.Forms.Label()
        Me.txtVersato = New System.Windows.Forms.TextBox()
        Me.btnSfogliaVersato = New System.Windows.Forms.Button()
        Me.chkEliminaDovuto = New System.Windows.Forms.CheckBox()
        Me.chkEliminaVersato = New System.Windows.Forms.CheckBox()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.lblErrori = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.ofdFile = New System.Windows.Forms.OpenFileDialog()
        Me.bwkImport = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'lblDovuto
        '
        Me.lblDovuto.AutoSize = True
        Me.lblDovuto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDovuto.Location = New System.Drawing.Point(7, 10)
        Me.lblDovuto.Name = "lblDovuto"
        Me.lblDovuto.TabIndex = 0
        Me.lblDovuto.Text = "File dovuto"
        '
        'txtDovuto
        '
        Me.txtDovuto.Location = New System.Drawing.Point(7, 28)
        Me.txtDovuto.Name = "txtDovuto"
        Me.txtDovuto.ReadOnly = True
        Me.txtDovuto.Size = New System.Drawing.Size(560, 20)
        Me.txtDovuto.TabIndex = 1
        '
        'btnSfogliaDovuto
        '
        Me.btnSfogliaDovuto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaDovuto.Location = New System.Drawing.Point(573, 26)
        Me.btnSfogliaDovuto.Name = "btnSfogliaDovuto"
        Me.btnSfogliaDovuto.Size = New System.Drawing.Size(40, 24)
        Me.btnSfogliaDovuto.TabIndex = 2
        Me.btnSfogliaDovuto.Text = "..."
        Me.btnSfogliaDovuto.UseVisualStyleBackColor = True
        '
        'chkEliminaDovuto
        '
        Me.chkEliminaDovuto.AutoSize = True
        Me.chkEliminaDovuto.Location = New System.Drawing.Point(620, 29)
        Me.chkEliminaDovuto.Name = "chkEliminaDovuto"
        Me.chkEliminaDovuto.TabIndex = 3
        Me.chkEliminaDovuto.Text = "Elimina dati esistenti"
        Me.chkEliminaDovuto.UseVisualStyleBackColor = True
        '
        'lblVersato
        '
        Me.lblVersato.AutoSize = True
        Me.lblVersato.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersato.Location = New System.Drawing.Point(7, 60)
        Me.lblVersato.Name = "lblVersato"
        Me.lblVersato.TabIndex = 4
        Me.lblVersato.Text = "File versato"
        '
        'txtVersato
        '
        Me.txtVersato.Location = New System.Drawing.Point(7, 78)
        Me.txtVersato.Name = "txtVersato"
        Me.txtVersato.ReadOnly = True
        Me.txtVersato.Size = New System.Drawing.Size(560, 20)
        Me.txtVersato.TabIndex = 5
        '
        'btnSfogliaVersato
        '
        Me.btnSfogliaVersato.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaVersato.Location = New System.Drawing.Point(573, 76)
        Me.btnSfogliaVersato.Name = "btnSfogliaVersato"
        Me.btnSfogliaVersato.Size = New System.Drawing.Size(40, 24)
        Me.btnSfogliaVersato.TabIndex = 6
        Me.btnSfogliaVersato.Text = "..."
        Me.btnSfogliaVersato.UseVisualStyleBackColor = True
        '
        'chkEliminaVersato
        '
        Me.chkEliminaVersato.AutoSize = True
        Me.chkEliminaVersato.Location = New System.Drawing.Point(620, 79)
        Me.chkEliminaVersato.Name = "chkEliminaVersato"
        Me.chkEliminaVersato.TabIndex = 7
        Me.chkEliminaVersato.Text = "Elimina dati esistenti"
        Me.chkEliminaVersato.UseVisualStyleBackColor = True
        '
        'lblMessaggio
        '
        Me.lblMessaggio.AutoSize = True
        Me.lblMessaggio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessaggio.Location = New System.Drawing.Point(7, 115)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.TabIndex = 8
        Me.lblMessaggio.Text = " "
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 135)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(766, 23)
        Me.ProgressBar1.TabIndex = 9
        '
        'lblErrori
        '
        Me.lblErrori.AutoSize = True
        Me.lblErrori.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrori.Location = New System.Drawing.Point(7, 162)
        Me.lblErrori.Name = "lblErrori"
        Me.lblErrori.TabIndex = 10
        Me.lblErrori.Text = "Errori: 0"
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(195, 185)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(195, 40)
        Me.btnAvviaImport.TabIndex = 11
        Me.btnAvviaImport.Text = "AVVIA IMPORT"
        Me.btnAvviaImport.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.Red
        Me.btnAnnulla.Location = New System.Drawing.Point(395, 185)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(195, 40)
        Me.btnAnnulla.TabIndex = 12
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        Me.btnAnnulla.Enabled = False
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(689, 235)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 13
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'ofdFile
        '
        Me.ofdFile.Filter = "File di testo (*.txt;*.csv)|*.txt;*.csv|Tutti i file (*.*)|*.*"
        '
        'frmEnterpriseICIImportaDovuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 272)
        Me.Controls.Add(Me.lblDovuto)
        Me.Controls.Add(Me.txtDovuto)
        Me.Controls.Add(Me.btnSfogliaDovuto)
        Me.Controls.Add(Me.chkEliminaDovuto)
        Me.Controls.Add(Me.lblVersato)
        Me.Controls.Add(Me.txtVersato)
        Me.Controls.Add(Me.btnSfogliaVersato)
        Me.Controls.Add(Me.chkEliminaVersato)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblErrori)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseICIImportaDovuto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa dati gestionale ICI - dovuto/versato"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDovuto As System.Windows.Forms.Label
    Friend WithEvents txtDovuto As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaDovuto As System.Windows.Forms.Button
    Friend WithEvents lblVersato As System.Windows.Forms.Label
    Friend WithEvents txtVersato As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaVersato As System.Windows.Forms.Button
    Friend WithEvents chkEliminaDovuto As System.Windows.Forms.CheckBox
    Friend WithEvents chkEliminaVersato As System.Windows.Forms.CheckBox
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents lblErrori As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents ofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bwkImport As System.ComponentModel.BackgroundWorker
End Class
