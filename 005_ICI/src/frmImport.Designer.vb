<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.btnImporta = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.dlgApriFile = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'lblNomeFile
        '
        Me.lblNomeFile.AutoSize = True
        Me.lblNomeFile.Location = New System.Drawing.Point(12, 18)
        Me.lblNomeFile.Name = "lblNomeFile"
        Me.lblNomeFile.Text = "Flusso XML"
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Location = New System.Drawing.Point(80, 15)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.Size = New System.Drawing.Size(300, 20)
        Me.txtNomeFile.TabIndex = 0
        '
        'btnSfoglia
        '
        Me.btnSfoglia.Location = New System.Drawing.Point(386, 12)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(100, 25)
        Me.btnSfoglia.TabIndex = 1
        Me.btnSfoglia.Text = "Sfoglia..."
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'btnImporta
        '
        Me.btnImporta.Location = New System.Drawing.Point(226, 55)
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Size = New System.Drawing.Size(150, 30)
        Me.btnImporta.TabIndex = 2
        Me.btnImporta.Text = "IMPORTA"
        Me.btnImporta.UseVisualStyleBackColor = True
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
        'dlgApriFile
        '
        Me.dlgApriFile.DefaultExt = "xml"
        Me.dlgApriFile.Filter = "Flussi ICI (*.xml)|*.xml"
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 100)
        Me.Controls.Add(Me.lblNomeFile)
        Me.Controls.Add(Me.txtNomeFile)
        Me.Controls.Add(Me.btnSfoglia)
        Me.Controls.Add(Me.btnImporta)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import flussi ICI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNomeFile As System.Windows.Forms.Label
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents btnImporta As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents dlgApriFile As System.Windows.Forms.OpenFileDialog
End Class
