<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnagrafeResidentiAttualeGeneraStorico
    Inherits GallarexForm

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnnoGenerazione = New System.Windows.Forms.TextBox()
        Me.btnAvviaGenerazione = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.bckSync = New System.ComponentModel.BackgroundWorker()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(468, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Inserire l'anno per cui si vuole generare la storicità dell'anagrafe residenti a p" & _
    "artire da quella attuale"
        '
        'txtAnnoGenerazione
        '
        Me.txtAnnoGenerazione.Location = New System.Drawing.Point(15, 93)
        Me.txtAnnoGenerazione.MaxLength = 4
        Me.txtAnnoGenerazione.Name = "txtAnnoGenerazione"
        Me.txtAnnoGenerazione.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoGenerazione.TabIndex = 1
        '
        'btnAvviaGenerazione
        '
        Me.btnAvviaGenerazione.Location = New System.Drawing.Point(165, 165)
        Me.btnAvviaGenerazione.Name = "btnAvviaGenerazione"
        Me.btnAvviaGenerazione.Size = New System.Drawing.Size(180, 37)
        Me.btnAvviaGenerazione.TabIndex = 2
        Me.btnAvviaGenerazione.Text = "AVVIA GENERAZIONE"
        Me.btnAvviaGenerazione.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 236)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(486, 23)
        Me.ProgressBar1.TabIndex = 3
        '
        'bckSync
        '
        '
        'btnCancel
        '
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(165, 165)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(180, 37)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "ANNULLA"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(12, 220)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(0, 13)
        Me.lblProgress.TabIndex = 5
        '
        'frmAnagrafeResidentiAttualeGeneraStorico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 271)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txtAnnoGenerazione)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAvviaGenerazione)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnagrafeResidentiAttualeGeneraStorico"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Genera storico"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoGenerazione As System.Windows.Forms.TextBox
    Friend WithEvents btnAvviaGenerazione As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents bckSync As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblProgress As System.Windows.Forms.Label
End Class
