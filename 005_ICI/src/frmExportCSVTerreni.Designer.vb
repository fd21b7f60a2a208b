<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportCSVTerreni
    Inherits ICIForm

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
        Me.btnAvviaExport = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'lblNomeFile
        '
        Me.lblNomeFile.AutoSize = True
        Me.lblNomeFile.Location = New System.Drawing.Point(12, 18)
        Me.lblNomeFile.Name = "lblNomeFile"
        Me.lblNomeFile.Text = "File CSV"
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Location = New System.Drawing.Point(80, 15)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.Size = New System.Drawing.Size(300, 20)
        Me.txtNomeFile.TabIndex = 0
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Location = New System.Drawing.Point(386, 12)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(100, 25)
        Me.btnSalvaNome.TabIndex = 1
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'btnAvviaExport
        '
        Me.btnAvviaExport.Location = New System.Drawing.Point(226, 55)
        Me.btnAvviaExport.Name = "btnAvviaExport"
        Me.btnAvviaExport.Size = New System.Drawing.Size(150, 30)
        Me.btnAvviaExport.TabIndex = 2
        Me.btnAvviaExport.Text = "AVVIA ESPORTAZIONE"
        Me.btnAvviaExport.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Location = New System.Drawing.Point(386, 55)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(100, 30)
        Me.btnChiudi.TabIndex = 3
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.DefaultExt = "csv"
        Me.dlgSalvaFile.Filter = "File CSV (*.csv)|*.csv"
        '
        'frmExportCSVTerreni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 100)
        Me.Controls.Add(Me.lblNomeFile)
        Me.Controls.Add(Me.txtNomeFile)
        Me.Controls.Add(Me.btnSalvaNome)
        Me.Controls.Add(Me.btnAvviaExport)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmExportCSVTerreni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Esporta terreni in CSV"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNomeFile As System.Windows.Forms.Label
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents btnAvviaExport As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
End Class
