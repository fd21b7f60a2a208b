<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStampaGriglia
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
        Me.webBrowser = New System.Windows.Forms.WebBrowser()
        Me.btnStampa = New System.Windows.Forms.Button()
        Me.lblDimensioneFont = New System.Windows.Forms.Label()
        Me.cmbDimensioneFont = New System.Windows.Forms.ComboBox()
        Me.btnAggiornaFont = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.webBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.webBrowser.Location = New System.Drawing.Point(0, 45)
        Me.webBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBrowser.Name = "webBrowser"
        Me.webBrowser.Size = New System.Drawing.Size(800, 500)
        Me.btnStampa.Image = My.Resources.Resources.Print_32
        Me.btnStampa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStampa.Location = New System.Drawing.Point(12, 5)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Size = New System.Drawing.Size(110, 36)
        Me.btnStampa.Text = "STAMPA"
        Me.lblDimensioneFont.AutoSize = True
        Me.lblDimensioneFont.Location = New System.Drawing.Point(140, 16)
        Me.lblDimensioneFont.Name = "lblDimensioneFont"
        Me.lblDimensioneFont.Text = "Dimensione carattere"
        Me.cmbDimensioneFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDimensioneFont.Location = New System.Drawing.Point(260, 12)
        Me.cmbDimensioneFont.Name = "cmbDimensioneFont"
        Me.cmbDimensioneFont.Size = New System.Drawing.Size(60, 21)
        Me.btnAggiornaFont.Location = New System.Drawing.Point(330, 10)
        Me.btnAggiornaFont.Name = "btnAggiornaFont"
        Me.btnAggiornaFont.Size = New System.Drawing.Size(90, 25)
        Me.btnAggiornaFont.Text = "AGGIORNA"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 545)
        Me.Controls.Add(Me.webBrowser)
        Me.Controls.Add(Me.btnStampa)
        Me.Controls.Add(Me.lblDimensioneFont)
        Me.Controls.Add(Me.cmbDimensioneFont)
        Me.Controls.Add(Me.btnAggiornaFont)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.Name = "frmStampaGriglia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stampa griglia"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents webBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents btnStampa As System.Windows.Forms.Button
    Friend WithEvents lblDimensioneFont As System.Windows.Forms.Label
    Friend WithEvents cmbDimensioneFont As System.Windows.Forms.ComboBox
    Friend WithEvents btnAggiornaFont As System.Windows.Forms.Button
End Class
