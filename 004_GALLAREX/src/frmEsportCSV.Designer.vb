<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsportCSV
    Inherits GALLAREX.GallarexForm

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
        Me.lblNomeFile = New System.Windows.Forms.Label
        Me.txtNomeFile = New System.Windows.Forms.TextBox
        Me.btnSfoglia = New System.Windows.Forms.Button
        Me.btnEsporta = New System.Windows.Forms.Button
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        Me.lblNomeFile.AutoSize = True
        Me.lblNomeFile.Location = New System.Drawing.Point(12, 15)
        Me.lblNomeFile.Text = "File CSV"
        Me.txtNomeFile.Location = New System.Drawing.Point(70, 12)
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(330, 20)
        Me.btnSfoglia.Location = New System.Drawing.Point(406, 10)
        Me.btnSfoglia.Size = New System.Drawing.Size(30, 23)
        Me.btnSfoglia.Text = "..."
        Me.btnEsporta.Location = New System.Drawing.Point(280, 45)
        Me.btnEsporta.Size = New System.Drawing.Size(75, 25)
        Me.btnEsporta.Text = "Esporta"
        Me.btnChiudi.Location = New System.Drawing.Point(361, 45)
        Me.btnChiudi.Size = New System.Drawing.Size(75, 25)
        Me.btnChiudi.Text = "Chiudi"
        Me.dlgSalvaFile.Filter = "File CSV|*.csv"
        Me.ClientSize = New System.Drawing.Size(448, 82)
        Me.Controls.Add(Me.lblNomeFile)
        Me.Controls.Add(Me.txtNomeFile)
        Me.Controls.Add(Me.btnSfoglia)
        Me.Controls.Add(Me.btnEsporta)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Esportazione CSV"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblNomeFile As System.Windows.Forms.Label
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents btnEsporta As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
End Class
