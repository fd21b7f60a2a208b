<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cntUtente
    Inherits System.Windows.Forms.UserControl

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
        Me.btnSfogliaResponsabileProcedimento = New System.Windows.Forms.Button
        Me.txtDescrizioneUtente = New System.Windows.Forms.TextBox
        Me.btnCancella = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnSfogliaResponsabileProcedimento
        '
        Me.btnSfogliaResponsabileProcedimento.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSfogliaResponsabileProcedimento.Location = New System.Drawing.Point(280, 3)
        Me.btnSfogliaResponsabileProcedimento.Name = "btnSfogliaResponsabileProcedimento"
        Me.btnSfogliaResponsabileProcedimento.Size = New System.Drawing.Size(100, 23)
        Me.btnSfogliaResponsabileProcedimento.TabIndex = 57
        Me.btnSfogliaResponsabileProcedimento.Text = "Seleziona ResponsabileProcedimento..."
        Me.btnSfogliaResponsabileProcedimento.UseVisualStyleBackColor = True
        '
        'txtDescrizioneUtente
        '
        Me.txtDescrizioneUtente.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrizioneUtente.Location = New System.Drawing.Point(5, 4)
        Me.txtDescrizioneUtente.Name = "txtDescrizioneUtente"
        Me.txtDescrizioneUtente.ReadOnly = True
        Me.txtDescrizioneUtente.Size = New System.Drawing.Size(275, 20)
        Me.txtDescrizioneUtente.TabIndex = 56
        '
        'btnCancella
        '
        Me.btnCancella.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancella.Location = New System.Drawing.Point(379, 3)
        Me.btnCancella.Name = "btnCancella"
        Me.btnCancella.Size = New System.Drawing.Size(26, 23)
        Me.btnCancella.TabIndex = 58
        Me.btnCancella.Text = "C"
        Me.btnCancella.UseVisualStyleBackColor = True
        '
        'cntUtente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCancella)
        Me.Controls.Add(Me.btnSfogliaResponsabileProcedimento)
        Me.Controls.Add(Me.txtDescrizioneUtente)
        Me.Name = "cntUtente"
        Me.Size = New System.Drawing.Size(404, 28)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSfogliaResponsabileProcedimento As System.Windows.Forms.Button
    Friend WithEvents txtDescrizioneUtente As System.Windows.Forms.TextBox
    Friend WithEvents btnCancella As System.Windows.Forms.Button

End Class
