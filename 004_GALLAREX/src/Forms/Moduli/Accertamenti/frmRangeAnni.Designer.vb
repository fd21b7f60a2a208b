Namespace Forms.Moduli.Accertamenti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRangeAnni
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnnoDA = New System.Windows.Forms.TextBox()
        Me.txtAnnoA = New System.Windows.Forms.TextBox()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(321, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Inserire l'intervallo di anni per cui moltiplicare il modello"
        '
        'txtAnnoDA
        '
        Me.txtAnnoDA.Location = New System.Drawing.Point(99, 74)
        Me.txtAnnoDA.MaxLength = 4
        Me.txtAnnoDA.Name = "txtAnnoDA"
        Me.txtAnnoDA.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoDA.TabIndex = 1
        '
        'txtAnnoA
        '
        Me.txtAnnoA.Location = New System.Drawing.Point(229, 74)
        Me.txtAnnoA.MaxLength = 4
        Me.txtAnnoA.Name = "txtAnnoA"
        Me.txtAnnoA.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoA.TabIndex = 2
        '
        'btnConferma
        '
        Me.btnConferma.Location = New System.Drawing.Point(227, 117)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(131, 34)
        Me.btnConferma.TabIndex = 3
        Me.btnConferma.Text = "CONFERMA"
        Me.btnConferma.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(96, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Anno DA:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(226, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Anno A:"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.ForeColor = System.Drawing.Color.Red
        Me.btnAnnulla.Location = New System.Drawing.Point(66, 117)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(131, 34)
        Me.btnAnnulla.TabIndex = 6
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'frmRangeAnni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 163)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.txtAnnoA)
        Me.Controls.Add(Me.txtAnnoDA)
        Me.Controls.Add(Me.Label1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmRangeAnni"
        Me.Text = "Inserire il range di anni"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtAnnoDA As System.Windows.Forms.TextBox
    Public WithEvents txtAnnoA As System.Windows.Forms.TextBox
    Friend WithEvents btnConferma As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
End Namespace
