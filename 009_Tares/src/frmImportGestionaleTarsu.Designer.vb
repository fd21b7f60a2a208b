<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmImportGestionaleTarsu
    Inherits TaresForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.bckImport = New System.ComponentModel.BackgroundWorker()
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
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
        Me.prgImport = New System.Windows.Forms.ProgressBar()
        Me.btnAvvia = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDenunce
        '
        Me.lblDenunce.Location = New System.Drawing.Point(20, 24)
        Me.lblDenunce.Name = "lblDenunce"
        Me.lblDenunce.AutoSize = True
        Me.lblDenunce.TabIndex = 0
        Me.lblDenunce.Text = "File denunce"
        '
        'txtDenunce
        '
        Me.txtDenunce.Location = New System.Drawing.Point(130, 20)
        Me.txtDenunce.Name = "txtDenunce"
        Me.txtDenunce.Size = New System.Drawing.Size(360, 20)
        Me.txtDenunce.TabIndex = 1
        '
        'btnSfogliaDenunce
        '
        Me.btnSfogliaDenunce.Location = New System.Drawing.Point(500, 18)
        Me.btnSfogliaDenunce.Name = "btnSfogliaDenunce"
        Me.btnSfogliaDenunce.Size = New System.Drawing.Size(80, 24)
        Me.btnSfogliaDenunce.TabIndex = 2
        Me.btnSfogliaDenunce.Text = "Sfoglia..."
        '
        'lblOggetti
        '
        Me.lblOggetti.Location = New System.Drawing.Point(20, 59)
        Me.lblOggetti.Name = "lblOggetti"
        Me.lblOggetti.AutoSize = True
        Me.lblOggetti.TabIndex = 3
        Me.lblOggetti.Text = "File oggetti"
        '
        'txtOggetti
        '
        Me.txtOggetti.Location = New System.Drawing.Point(130, 55)
        Me.txtOggetti.Name = "txtOggetti"
        Me.txtOggetti.Size = New System.Drawing.Size(360, 20)
        Me.txtOggetti.TabIndex = 4
        '
        'btnSfogliaOggetti
        '
        Me.btnSfogliaOggetti.Location = New System.Drawing.Point(500, 53)
        Me.btnSfogliaOggetti.Name = "btnSfogliaOggetti"
        Me.btnSfogliaOggetti.Size = New System.Drawing.Size(80, 24)
        Me.btnSfogliaOggetti.TabIndex = 5
        Me.btnSfogliaOggetti.Text = "Sfoglia..."
        '
        'lblContribuenti
        '
        Me.lblContribuenti.Location = New System.Drawing.Point(20, 94)
        Me.lblContribuenti.Name = "lblContribuenti"
        Me.lblContribuenti.AutoSize = True
        Me.lblContribuenti.TabIndex = 6
        Me.lblContribuenti.Text = "File contribuenti"
        '
        'txtContribuenti
        '
        Me.txtContribuenti.Location = New System.Drawing.Point(130, 90)
        Me.txtContribuenti.Name = "txtContribuenti"
        Me.txtContribuenti.Size = New System.Drawing.Size(360, 20)
        Me.txtContribuenti.TabIndex = 7
        '
        'btnSfogliaContribuenti
        '
        Me.btnSfogliaContribuenti.Location = New System.Drawing.Point(500, 88)
        Me.btnSfogliaContribuenti.Name = "btnSfogliaContribuenti"
        Me.btnSfogliaContribuenti.Size = New System.Drawing.Size(80, 24)
        Me.btnSfogliaContribuenti.TabIndex = 8
        Me.btnSfogliaContribuenti.Text = "Sfoglia..."
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Location = New System.Drawing.Point(20, 130)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(560, 40)
        Me.lblMessaggio.TabIndex = 9
        Me.lblMessaggio.Text = ""
        '
        'prgImport
        '
        Me.prgImport.Location = New System.Drawing.Point(20, 175)
        Me.prgImport.Name = "prgImport"
        Me.prgImport.Size = New System.Drawing.Size(560, 20)
        Me.prgImport.TabIndex = 10
        '
        'btnAvvia
        '
        Me.btnAvvia.Location = New System.Drawing.Point(310, 210)
        Me.btnAvvia.Name = "btnAvvia"
        Me.btnAvvia.Size = New System.Drawing.Size(130, 30)
        Me.btnAvvia.TabIndex = 11
        Me.btnAvvia.Text = "AVVIA IMPORT"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Location = New System.Drawing.Point(450, 210)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(130, 30)
        Me.btnAnnulla.TabIndex = 12
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.Enabled = False
        '
        'frmImportGestionaleTarsu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 255)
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
        Me.Controls.Add(Me.prgImport)
        Me.Controls.Add(Me.btnAvvia)
        Me.Controls.Add(Me.btnAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportGestionaleTarsu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import flussi gestionale TARSU (3 file testo)"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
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
    Friend WithEvents prgImport As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvvia As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
