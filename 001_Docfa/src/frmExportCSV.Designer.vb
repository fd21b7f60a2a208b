<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportCSV
    Inherits DocfaForm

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
        Me.lblNomeFile = New System.Windows.Forms.Label()
        Me.txtNomeFile = New System.Windows.Forms.TextBox()
        Me.btnSalvaNome = New System.Windows.Forms.Button()
        Me.btnEsporta = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'lblNomeFile
        '
        Me.lblNomeFile.AutoSize = True
        Me.lblNomeFile.Location = New System.Drawing.Point(12, 20)
        Me.lblNomeFile.Name = "lblNomeFile"
        Me.lblNomeFile.Text = "File CSV"
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Location = New System.Drawing.Point(80, 17)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(330, 20)
        Me.txtNomeFile.TabIndex = 0
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Location = New System.Drawing.Point(416, 15)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(32, 24)
        Me.btnSalvaNome.TabIndex = 1
        Me.btnSalvaNome.Text = "..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'btnEsporta
        '
        Me.btnEsporta.Location = New System.Drawing.Point(268, 55)
        Me.btnEsporta.Name = "btnEsporta"
        Me.btnEsporta.Size = New System.Drawing.Size(85, 28)
        Me.btnEsporta.TabIndex = 2
        Me.btnEsporta.Text = "ESPORTA"
        Me.btnEsporta.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChiudi.Location = New System.Drawing.Point(363, 55)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(85, 28)
        Me.btnChiudi.TabIndex = 3
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.DefaultExt = "csv"
        Me.dlgSalvaFile.Filter = "File CSV (*.csv)|*.csv"
        '
        'frmExportCSV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnChiudi
        Me.ClientSize = New System.Drawing.Size(464, 98)
        Me.Controls.Add(Me.lblNomeFile)
        Me.Controls.Add(Me.txtNomeFile)
        Me.Controls.Add(Me.btnSalvaNome)
        Me.Controls.Add(Me.btnEsporta)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.docfa
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportCSV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Esporta CSV"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNomeFile As System.Windows.Forms.Label
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents btnEsporta As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
End Class
