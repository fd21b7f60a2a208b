<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPlanimetrieImport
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
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.lblStato = New System.Windows.Forms.Label()
        Me.bckImport = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(12, 15)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Text = "File indice planimetrie (testo separato da |)"
        Me.txtFile.Location = New System.Drawing.Point(12, 35)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(440, 20)
        Me.btnSfoglia.Location = New System.Drawing.Point(460, 31)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(90, 27)
        Me.btnSfoglia.Text = "Sfoglia..."
        Me.btnAvviaImport.Location = New System.Drawing.Point(420, 70)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(130, 30)
        Me.btnAvviaImport.Text = "AVVIA IMPORT"
        Me.lblStato.Location = New System.Drawing.Point(12, 110)
        Me.lblStato.Name = "lblStato"
        Me.lblStato.Size = New System.Drawing.Size(540, 20)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 140)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnSfoglia)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.lblStato)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MaximizeBox = False
        Me.Name = "frmPlanimetrieImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import planimetrie immobili"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents lblStato As System.Windows.Forms.Label
    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
End Class
