<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseTarsuImporta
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
        Me.lblDenunce = New System.Windows.Forms.Label()
        Me.txtDenunce = New System.Windows.Forms.TextBox()
        Me.btnSfogliaDenunce = New System.Windows.Forms.Button()
        Me.lblOggetti = New System.Windows.Forms.Label()
        Me.txtOggetti = New System.Windows.Forms.TextBox()
        Me.btnSfogliaOggetti = New System.Windows.Forms.Button()
        Me.lblContribuenti = New System.Windows.Forms.Label()
        Me.txtContribuenti = New System.Windows.Forms.TextBox()
        Me.btnSfogliaContribuenti = New System.Windows.Forms.Button()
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
        'lblDenunce
        '
        Me.lblDenunce.AutoSize = True
        Me.lblDenunce.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenunce.Location = New System.Drawing.Point(7, 10)
        Me.lblDenunce.Name = "lblDenunce"
        Me.lblDenunce.TabIndex = 0
        Me.lblDenunce.Text = "File denunce"
        '
        'txtDenunce
        '
        Me.txtDenunce.Location = New System.Drawing.Point(7, 28)
        Me.txtDenunce.Name = "txtDenunce"
        Me.txtDenunce.ReadOnly = True
        Me.txtDenunce.Size = New System.Drawing.Size(560, 20)
        Me.txtDenunce.TabIndex = 1
        '
        'btnSfogliaDenunce
        '
        Me.btnSfogliaDenunce.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaDenunce.Location = New System.Drawing.Point(573, 26)
        Me.btnSfogliaDenunce.Name = "btnSfogliaDenunce"
        Me.btnSfogliaDenunce.Size = New System.Drawing.Size(40, 24)
        Me.btnSfogliaDenunce.TabIndex = 2
        Me.btnSfogliaDenunce.Text = "..."
        Me.btnSfogliaDenunce.UseVisualStyleBackColor = True
        '
        'lblOggetti
        '
        Me.lblOggetti.AutoSize = True
        Me.lblOggetti.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOggetti.Location = New System.Drawing.Point(7, 60)
        Me.lblOggetti.Name = "lblOggetti"
        Me.lblOggetti.TabIndex = 3
        Me.lblOggetti.Text = "File oggetti"
        '
        'txtOggetti
        '
        Me.txtOggetti.Location = New System.Drawing.Point(7, 78)
        Me.txtOggetti.Name = "txtOggetti"
        Me.txtOggetti.ReadOnly = True
        Me.txtOggetti.Size = New System.Drawing.Size(560, 20)
        Me.txtOggetti.TabIndex = 4
        '
        'btnSfogliaOggetti
        '
        Me.btnSfogliaOggetti.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaOggetti.Location = New System.Drawing.Point(573, 76)
        Me.btnSfogliaOggetti.Name = "btnSfogliaOggetti"
        Me.btnSfogliaOggetti.Size = New System.Drawing.Size(40, 24)
        Me.btnSfogliaOggetti.TabIndex = 5
        Me.btnSfogliaOggetti.Text = "..."
        Me.btnSfogliaOggetti.UseVisualStyleBackColor = True
        '
        'lblContribuenti
        '
        Me.lblContribuenti.AutoSize = True
        Me.lblContribuenti.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContribuenti.Location = New System.Drawing.Point(7, 110)
        Me.lblContribuenti.Name = "lblContribuenti"
        Me.lblContribuenti.TabIndex = 6
        Me.lblContribuenti.Text = "File contribuenti"
        '
        'txtContribuenti
        '
        Me.txtContribuenti.Location = New System.Drawing.Point(7, 128)
        Me.txtContribuenti.Name = "txtContribuenti"
        Me.txtContribuenti.ReadOnly = True
        Me.txtContribuenti.Size = New System.Drawing.Size(560, 20)
        Me.txtContribuenti.TabIndex = 7
        '
        'btnSfogliaContribuenti
        '
        Me.btnSfogliaContribuenti.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaContribuenti.Location = New System.Drawing.Point(573, 126)
        Me.btnSfogliaContribuenti.Name = "btnSfogliaContribuenti"
        Me.btnSfogliaContribuenti.Size = New System.Drawing.Size(40, 24)
        Me.btnSfogliaContribuenti.TabIndex = 8
        Me.btnSfogliaContribuenti.Text = "..."
        Me.btnSfogliaContribuenti.UseVisualStyleBackColor = True
        '
        'lblMessaggio
        '
        Me.lblMessaggio.AutoSize = True
        Me.lblMessaggio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessaggio.Location = New System.Drawing.Point(7, 165)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.TabIndex = 9
        Me.lblMessaggio.Text = " "
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 185)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(611, 23)
        Me.ProgressBar1.TabIndex = 10
        '
        'lblErrori
        '
        Me.lblErrori.AutoSize = True
        Me.lblErrori.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrori.Location = New System.Drawing.Point(7, 212)
        Me.lblErrori.Name = "lblErrori"
        Me.lblErrori.TabIndex = 11
        Me.lblErrori.Text = "Errori: 0"
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(117, 235)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(195, 40)
        Me.btnAvviaImport.TabIndex = 12
        Me.btnAvviaImport.Text = "AVVIA IMPORT"
        Me.btnAvviaImport.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.Red
        Me.btnAnnulla.Location = New System.Drawing.Point(317, 235)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(195, 40)
        Me.btnAnnulla.TabIndex = 13
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        Me.btnAnnulla.Enabled = False
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(534, 285)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 14
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'ofdFile
        '
        Me.ofdFile.Filter = "File di testo (*.txt;*.csv)|*.txt;*.csv|Tutti i file (*.*)|*.*"
        '
        'frmEnterpriseTarsuImporta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 322)
        Me.Controls.Add(Me.lblDenunce)
        Me.Controls.Add(Me.txtDenunce)
        Me.Controls.Add(Me.btnSfogliaDenunce)
        Me.Controls.Add(Me.lblOggetti)
        Me.Controls.Add(Me.txtOggetti)
        Me.Controls.Add(Me.btnSfogliaOggetti)
        Me.Controls.Add(Me.lblContribuenti)
        Me.Controls.Add(Me.txtContribuenti)
        Me.Controls.Add(Me.btnSfogliaContribuenti)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblErrori)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseTarsuImporta"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa dati gestionale TARSU - più tipologie"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDenunce As System.Windows.Forms.Label
    Friend WithEvents txtDenunce As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaDenunce As System.Windows.Forms.Button
    Friend WithEvents lblOggetti As System.Windows.Forms.Label
    Friend WithEvents txtOggetti As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaOggetti As System.Windows.Forms.Button
    Friend WithEvents lblContribuenti As System.Windows.Forms.Label
    Friend WithEvents txtContribuenti As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaContribuenti As System.Windows.Forms.Button
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents lblErrori As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents ofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bwkImport As System.ComponentModel.BackgroundWorker
End Class
