<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseAgevolazioniCalcolaEsiti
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bckCalcolaEsitiAutomatici = New System.ComponentModel.BackgroundWorker()
        Me.pbarProgresso = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblProgressoCorrente = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMotivazione = New System.Windows.Forms.Label()
        Me.lblAnno = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bckCalcolaEsitiAutomatici
        '
        Me.bckCalcolaEsitiAutomatici.WorkerSupportsCancellation = True
        '
        'pbarProgresso
        '
        Me.pbarProgresso.Location = New System.Drawing.Point(12, 122)
        Me.pbarProgresso.Name = "pbarProgresso"
        Me.pbarProgresso.Size = New System.Drawing.Size(488, 23)
        Me.pbarProgresso.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(100, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(393, 43)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "E' in corso il calcolo automatico dei dati e degli esiti delle domande."
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = Global.GALLAREX.My.Resources.Resources.ajax_loader_blue_64
        Me.PictureBox1.Location = New System.Drawing.Point(12, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'lblProgressoCorrente
        '
        Me.lblProgressoCorrente.AutoSize = True
        Me.lblProgressoCorrente.Location = New System.Drawing.Point(9, 148)
        Me.lblProgressoCorrente.Name = "lblProgressoCorrente"
        Me.lblProgressoCorrente.Size = New System.Drawing.Size(10, 13)
        Me.lblProgressoCorrente.TabIndex = 3
        Me.lblProgressoCorrente.Text = "-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(101, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Anno:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(101, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Motivazione:"
        '
        'lblMotivazione
        '
        Me.lblMotivazione.AutoSize = True
        Me.lblMotivazione.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivazione.ForeColor = System.Drawing.Color.Red
        Me.lblMotivazione.Location = New System.Drawing.Point(210, 95)
        Me.lblMotivazione.Name = "lblMotivazione"
        Me.lblMotivazione.Size = New System.Drawing.Size(16, 18)
        Me.lblMotivazione.TabIndex = 7
        Me.lblMotivazione.Text = "-"
        '
        'lblAnno
        '
        Me.lblAnno.AutoSize = True
        Me.lblAnno.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnno.ForeColor = System.Drawing.Color.Red
        Me.lblAnno.Location = New System.Drawing.Point(210, 72)
        Me.lblAnno.Name = "lblAnno"
        Me.lblAnno.Size = New System.Drawing.Size(16, 18)
        Me.lblAnno.TabIndex = 6
        Me.lblAnno.Text = "-"
        '
        'frmEnterpriseAgevolazioniCalcolaEsiti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 173)
        Me.Controls.Add(Me.lblMotivazione)
        Me.Controls.Add(Me.lblAnno)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblProgressoCorrente)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbarProgresso)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseAgevolazioniCalcolaEsiti"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calcolo automatico esiti"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bckCalcolaEsitiAutomatici As System.ComponentModel.BackgroundWorker
    Friend WithEvents pbarProgresso As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProgressoCorrente As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMotivazione As System.Windows.Forms.Label
    Friend WithEvents lblAnno As System.Windows.Forms.Label
End Class
