<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmImportGestionaleTarsu3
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
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnSfogliaFile = New System.Windows.Forms.Button()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.btnAvvia = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFile
        '
        Me.lblFile.Location = New System.Drawing.Point(20, 24)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.AutoSize = True
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "File da importare"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(130, 20)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(360, 20)
        Me.txtFile.TabIndex = 1
        '
        'btnSfogliaFile
        '
        Me.btnSfogliaFile.Location = New System.Drawing.Point(500, 18)
        Me.btnSfogliaFile.Name = "btnSfogliaFile"
        Me.btnSfogliaFile.Size = New System.Drawing.Size(80, 24)
        Me.btnSfogliaFile.TabIndex = 2
        Me.btnSfogliaFile.Text = "Sfoglia..."
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Location = New System.Drawing.Point(20, 60)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(560, 40)
        Me.lblMessaggio.TabIndex = 3
        Me.lblMessaggio.Text = ""
        '
        'btnAvvia
        '
        Me.btnAvvia.Location = New System.Drawing.Point(450, 110)
        Me.btnAvvia.Name = "btnAvvia"
        Me.btnAvvia.Size = New System.Drawing.Size(130, 30)
        Me.btnAvvia.TabIndex = 4
        Me.btnAvvia.Text = "AVVIA IMPORT"
        '
        'frmImportGestionaleTarsu3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 155)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnSfogliaFile)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.btnAvvia)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportGestionaleTarsu3"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import flussi gestionale TARSU (tracciato L290 modificato)"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaFile As System.Windows.Forms.Button
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents btnAvvia As System.Windows.Forms.Button
End Class
