<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmModificaPassword
    Inherits TaresForm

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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblPasswordAttuale = New System.Windows.Forms.Label()
        Me.txtPasswordAttuale = New System.Windows.Forms.TextBox()
        Me.lblNuovaPassword = New System.Windows.Forms.Label()
        Me.txtNuovaPassword = New System.Windows.Forms.TextBox()
        Me.lblConfermaPassword = New System.Windows.Forms.Label()
        Me.txtConfermaPassword = New System.Windows.Forms.TextBox()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblPasswordAttuale.AutoSize = True
        Me.lblPasswordAttuale.Location = New System.Drawing.Point(20, 24)
        Me.lblPasswordAttuale.Name = "lblPasswordAttuale"
        Me.lblPasswordAttuale.Text = "Password attuale"
        Me.txtPasswordAttuale.Location = New System.Drawing.Point(150, 21)
        Me.txtPasswordAttuale.Name = "txtPasswordAttuale"
        Me.txtPasswordAttuale.Size = New System.Drawing.Size(160, 20)
        Me.txtPasswordAttuale.TabIndex = 0
        Me.txtPasswordAttuale.UseSystemPasswordChar = True
        Me.lblNuovaPassword.AutoSize = True
        Me.lblNuovaPassword.Location = New System.Drawing.Point(20, 58)
        Me.lblNuovaPassword.Name = "lblNuovaPassword"
        Me.lblNuovaPassword.Text = "Nuova password"
        Me.txtNuovaPassword.Location = New System.Drawing.Point(150, 55)
        Me.txtNuovaPassword.Name = "txtNuovaPassword"
        Me.txtNuovaPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtNuovaPassword.TabIndex = 1
        Me.txtNuovaPassword.UseSystemPasswordChar = True
        Me.lblConfermaPassword.AutoSize = True
        Me.lblConfermaPassword.Location = New System.Drawing.Point(20, 92)
        Me.lblConfermaPassword.Name = "lblConfermaPassword"
        Me.lblConfermaPassword.Text = "Conferma password"
        Me.txtConfermaPassword.Location = New System.Drawing.Point(150, 89)
        Me.txtConfermaPassword.Name = "txtConfermaPassword"
        Me.txtConfermaPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtConfermaPassword.TabIndex = 2
        Me.txtConfermaPassword.UseSystemPasswordChar = True
        Me.btnConferma.Location = New System.Drawing.Point(130, 128)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(85, 28)
        Me.btnConferma.TabIndex = 3
        Me.btnConferma.Text = "CONFERMA"
        Me.btnAnnulla.Location = New System.Drawing.Point(225, 128)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(85, 28)
        Me.btnAnnulla.TabIndex = 4
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AcceptButton = Me.btnConferma
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnulla
        Me.ClientSize = New System.Drawing.Size(334, 172)
        Me.Controls.Add(Me.lblPasswordAttuale)
        Me.Controls.Add(Me.txtPasswordAttuale)
        Me.Controls.Add(Me.lblNuovaPassword)
        Me.Controls.Add(Me.txtNuovaPassword)
        Me.Controls.Add(Me.lblConfermaPassword)
        Me.Controls.Add(Me.txtConfermaPassword)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.btnAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModificaPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cambio Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblPasswordAttuale As System.Windows.Forms.Label
    Friend WithEvents txtPasswordAttuale As System.Windows.Forms.TextBox
    Friend WithEvents lblNuovaPassword As System.Windows.Forms.Label
    Friend WithEvents txtNuovaPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblConfermaPassword As System.Windows.Forms.Label
    Friend WithEvents txtConfermaPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnConferma As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
