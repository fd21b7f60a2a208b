<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductUpdater
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProductTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAvviaAggiornamento As System.Windows.Forms.Button
    Friend WithEvents txtPercorso As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblPathSuggestion As System.Windows.Forms.Label

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblProductTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAvviaAggiornamento = New System.Windows.Forms.Button()
        Me.txtPercorso = New System.Windows.Forms.TextBox()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPathSuggestion = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = Global.ProductUpdater.My.Resources.Resources.anutelmain
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(602, 107)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblProductTitle
        '
        Me.lblProductTitle.AutoSize = True
        Me.lblProductTitle.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblProductTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblProductTitle.Location = New System.Drawing.Point(78, 89)
        Me.lblProductTitle.Name = "lblProductTitle"
        Me.lblProductTitle.Size = New System.Drawing.Size(0, 18)
        Me.lblProductTitle.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(23, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "-Selezionare il percorso di installazione software"
        '
        'btnAvviaAggiornamento
        '
        Me.btnAvviaAggiornamento.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaAggiornamento.Location = New System.Drawing.Point(192, 274)
        Me.btnAvviaAggiornamento.Name = "btnAvviaAggiornamento"
        Me.btnAvviaAggiornamento.Size = New System.Drawing.Size(219, 34)
        Me.btnAvviaAggiornamento.TabIndex = 5
        Me.btnAvviaAggiornamento.Text = "AVVIA AGGIORNAMENTO"
        Me.btnAvviaAggiornamento.UseVisualStyleBackColor = True
        '
        'txtPercorso
        '
        Me.txtPercorso.Location = New System.Drawing.Point(19, 203)
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.ReadOnly = True
        Me.txtPercorso.Size = New System.Drawing.Size(502, 20)
        Me.txtPercorso.TabIndex = 6
        '
        'btnSfoglia
        '
        Me.btnSfoglia.Location = New System.Drawing.Point(527, 201)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(56, 23)
        Me.btnSfoglia.TabIndex = 7
        Me.btnSfoglia.Text = "Sfoglia..."
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Percorso installazione software:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(12, 329)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(590, 31)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "N.B: Assicurarsi prima di procedere con l'operazione di aggiornamento di aver chi" & _
    "uso ogni finestra del programma e di averlo chiuso."
        '
        'lblPathSuggestion
        '
        Me.lblPathSuggestion.AutoSize = True
        Me.lblPathSuggestion.Location = New System.Drawing.Point(19, 226)
        Me.lblPathSuggestion.Name = "lblPathSuggestion"
        Me.lblPathSuggestion.Size = New System.Drawing.Size(176, 13)
        Me.lblPathSuggestion.TabIndex = 10
        Me.lblPathSuggestion.Text = "(Es. C:\Programmi (x86)\Misanor\xxx)"
        '
        'frmProductUpdater
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(602, 358)
        Me.Controls.Add(Me.lblPathSuggestion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPercorso)
        Me.Controls.Add(Me.btnSfoglia)
        Me.Controls.Add(Me.btnAvviaAggiornamento)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblProductTitle)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmProductUpdater"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aggiornamento XXX"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
