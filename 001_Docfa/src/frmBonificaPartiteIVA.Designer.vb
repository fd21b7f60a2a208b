<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBonificaPartiteIVA
    Inherits DocfaForm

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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbarAvanzamento = New System.Windows.Forms.ProgressBar
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.lblStatoAvanzamento = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(282, 241)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Attendere prego..."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 154)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 50)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Applicazione aggiornamenti in corso, si prega di non chiudere il programma durant" & _
            "e il processo, la maschera si chiuderà automaticamente..."
        '
        'pbarAvanzamento
        '
        Me.pbarAvanzamento.Location = New System.Drawing.Point(21, 217)
        Me.pbarAvanzamento.Name = "pbarAvanzamento"
        Me.pbarAvanzamento.Size = New System.Drawing.Size(386, 23)
        Me.pbarAvanzamento.TabIndex = 4
        '
        'BackgroundWorker1
        '
        '
        'lblStatoAvanzamento
        '
        Me.lblStatoAvanzamento.AutoSize = True
        Me.lblStatoAvanzamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatoAvanzamento.Location = New System.Drawing.Point(19, 241)
        Me.lblStatoAvanzamento.Name = "lblStatoAvanzamento"
        Me.lblStatoAvanzamento.Size = New System.Drawing.Size(11, 13)
        Me.lblStatoAvanzamento.TabIndex = 8
        Me.lblStatoAvanzamento.Text = "-"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.update
        Me.PictureBox1.Location = New System.Drawing.Point(143, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(143, 132)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'frmBonificaPartiteIVA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 257)
        Me.Controls.Add(Me.lblStatoAvanzamento)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pbarAvanzamento)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.docfa
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBonificaPartiteIVA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Applicazione aggiornamenti"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbarAvanzamento As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblStatoAvanzamento As System.Windows.Forms.Label

End Class
