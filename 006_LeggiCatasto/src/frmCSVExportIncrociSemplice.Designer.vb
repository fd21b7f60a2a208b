<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCSVExportIncrociSemplice
    Inherits LeggiCatastoForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.rdbFileSingolo = New System.Windows.Forms.RadioButton()
        Me.rdbFileMultiplo = New System.Windows.Forms.RadioButton()
        Me.btnEsporta = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.lblProgresso = New System.Windows.Forms.Label()
        Me.bckExport = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        Me.txtFile.Location = New System.Drawing.Point(12, 15)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(440, 20)
        Me.btnSfoglia.Location = New System.Drawing.Point(460, 11)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(90, 27)
        Me.btnSfoglia.Text = "Salva in..."
        Me.rdbFileSingolo.AutoSize = True
        Me.rdbFileSingolo.Checked = True
        Me.rdbFileSingolo.Location = New System.Drawing.Point(12, 45)
        Me.rdbFileSingolo.Name = "rdbFileSingolo"
        Me.rdbFileSingolo.Text = "Un unico file"
        Me.rdbFileMultiplo.AutoSize = True
        Me.rdbFileMultiplo.Location = New System.Drawing.Point(12, 66)
        Me.rdbFileMultiplo.Name = "rdbFileMultiplo"
        Me.rdbFileMultiplo.Text = "Un file per esito dell'incrocio"
        Me.btnEsporta.Location = New System.Drawing.Point(420, 95)
        Me.btnEsporta.Name = "btnEsporta"
        Me.btnEsporta.Size = New System.Drawing.Size(130, 30)
        Me.btnEsporta.Text = "ESPORTA"
        Me.btnAnnulla.Location = New System.Drawing.Point(420, 95)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(130, 30)
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.Visible = False
        Me.lblProgresso.Location = New System.Drawing.Point(12, 135)
        Me.lblProgresso.Name = "lblProgresso"
        Me.lblProgresso.Size = New System.Drawing.Size(540, 20)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 165)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnSfoglia)
        Me.Controls.Add(Me.rdbFileSingolo)
        Me.Controls.Add(Me.rdbFileMultiplo)
        Me.Controls.Add(Me.btnEsporta)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.lblProgresso)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MaximizeBox = False
        Me.Name = "frmCSVExportIncrociSemplice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Esportazione CSV incroci - Semplice"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents rdbFileSingolo As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFileMultiplo As System.Windows.Forms.RadioButton
    Friend WithEvents btnEsporta As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents lblProgresso As System.Windows.Forms.Label
    Friend WithEvents bckExport As System.ComponentModel.BackgroundWorker
End Class
