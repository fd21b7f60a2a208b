<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgresso
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDescrizioneOperazione = New System.Windows.Forms.Label()
        Me.pbProgresso = New System.Windows.Forms.ProgressBar()
        Me.lblProgresso = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDescrizioneOperazione
        '
        Me.lblDescrizioneOperazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDescrizioneOperazione.Location = New System.Drawing.Point(12, 12)
        Me.lblDescrizioneOperazione.Name = "lblDescrizioneOperazione"
        Me.lblDescrizioneOperazione.Size = New System.Drawing.Size(400, 20)
        '
        'pbProgresso
        '
        Me.pbProgresso.Location = New System.Drawing.Point(12, 40)
        Me.pbProgresso.Name = "pbProgresso"
        Me.pbProgresso.Size = New System.Drawing.Size(400, 23)
        '
        'lblProgresso
        '
        Me.lblProgresso.Location = New System.Drawing.Point(12, 72)
        Me.lblProgresso.Name = "lblProgresso"
        Me.lblProgresso.Size = New System.Drawing.Size(280, 20)
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Location = New System.Drawing.Point(312, 70)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(100, 28)
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'frmProgresso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 110)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDescrizioneOperazione)
        Me.Controls.Add(Me.pbProgresso)
        Me.Controls.Add(Me.lblProgresso)
        Me.Controls.Add(Me.btnAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmProgresso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Avanzamento"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDescrizioneOperazione As System.Windows.Forms.Label
    Friend WithEvents pbProgresso As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgresso As System.Windows.Forms.Label
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
