<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSincronizza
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSincronizza))
        Me.bckSincronizza = New System.ComponentModel.BackgroundWorker
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbarStatoIncroci = New System.Windows.Forms.ProgressBar
        Me.btnAnnullaOperazione = New System.Windows.Forms.Button
        Me.lblDescrizione = New System.Windows.Forms.Label
        Me.lblPercentuale = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bckSincronizza
        '
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(505, 28)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Sincronizzazione e creazione indici sui dati esistenti"
        '
        'pbarStatoIncroci
        '
        Me.pbarStatoIncroci.Location = New System.Drawing.Point(12, 140)
        Me.pbarStatoIncroci.Name = "pbarStatoIncroci"
        Me.pbarStatoIncroci.Size = New System.Drawing.Size(481, 23)
        Me.pbarStatoIncroci.TabIndex = 7
        '
        'btnAnnullaOperazione
        '
        Me.btnAnnullaOperazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaOperazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaOperazione.Location = New System.Drawing.Point(163, 180)
        Me.btnAnnullaOperazione.Name = "btnAnnullaOperazione"
        Me.btnAnnullaOperazione.Size = New System.Drawing.Size(179, 30)
        Me.btnAnnullaOperazione.TabIndex = 8
        Me.btnAnnullaOperazione.Text = "ANNULLA"
        Me.btnAnnullaOperazione.UseVisualStyleBackColor = True
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        Me.lblDescrizione.Location = New System.Drawing.Point(12, 166)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(10, 13)
        Me.lblDescrizione.TabIndex = 10
        Me.lblDescrizione.Text = "-"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(12, 124)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(10, 13)
        Me.lblPercentuale.TabIndex = 11
        Me.lblPercentuale.Text = "-"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.Docfa.My.Resources.Resources.loading1
        Me.PictureBox3.Location = New System.Drawing.Point(210, 40)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(86, 76)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'frmSincronizza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(505, 222)
        Me.Controls.Add(Me.lblPercentuale)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.pbarStatoIncroci)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAnnullaOperazione)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSincronizza"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizzazione e creazione indici"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bckSincronizza As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbarStatoIncroci As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaOperazione As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
End Class
