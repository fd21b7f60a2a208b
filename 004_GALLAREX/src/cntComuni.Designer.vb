<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cntComuni
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.txtNomeComune = New System.Windows.Forms.TextBox
        Me.btnSfoglia = New System.Windows.Forms.Button
        Me.btnCanc = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtNomeComune
        '
        Me.txtNomeComune.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomeComune.Location = New System.Drawing.Point(1, 2)
        Me.txtNomeComune.Name = "txtNomeComune"
        Me.txtNomeComune.ReadOnly = True
        Me.txtNomeComune.Size = New System.Drawing.Size(138, 20)
        Me.txtNomeComune.TabIndex = 0
        '
        'btnSfoglia
        '
        Me.btnSfoglia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSfoglia.Location = New System.Drawing.Point(139, 1)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(46, 23)
        Me.btnSfoglia.TabIndex = 1
        Me.btnSfoglia.Text = ">>>"
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'btnCanc
        '
        Me.btnCanc.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCanc.Location = New System.Drawing.Point(184, 1)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.Size = New System.Drawing.Size(33, 23)
        Me.btnCanc.TabIndex = 2
        Me.btnCanc.Text = "C"
        Me.btnCanc.UseVisualStyleBackColor = True
        '
        'cntComuni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCanc)
        Me.Controls.Add(Me.btnSfoglia)
        Me.Controls.Add(Me.txtNomeComune)
        Me.Name = "cntComuni"
        Me.Size = New System.Drawing.Size(224, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNomeComune As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents btnCanc As System.Windows.Forms.Button

End Class
