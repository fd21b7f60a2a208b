<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmImport
    Inherits LeggiRuoloForm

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
        Me.components = New System.ComponentModel.Container()
        Me.pnlParametri = New System.Windows.Forms.Panel()
        Me.grpTipo = New System.Windows.Forms.GroupBox()
        Me.rdoL290 = New System.Windows.Forms.RadioButton()
        Me.rdoPostel = New System.Windows.Forms.RadioButton()
        Me.rdoGestionale = New System.Windows.Forms.RadioButton()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.grpPostel = New System.Windows.Forms.GroupBox()
        Me.lblPrefisso = New System.Windows.Forms.Label()
        Me.txtPrefisso = New System.Windows.Forms.TextBox()
        Me.lblSuffisso = New System.Windows.Forms.Label()
        Me.txtSuffisso = New System.Windows.Forms.TextBox()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.btnImporta = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
        Me.bckImport = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'pnlParametri
        '
        Me.pnlParametri.Location = New System.Drawing.Point(0, 0)
        Me.pnlParametri.Size = New System.Drawing.Size(520, 250)
        Me.pnlParametri.Name = "pnlParametri"
        '
        'grpTipo
        '
        Me.grpTipo.Location = New System.Drawing.Point(12, 10)
        Me.grpTipo.Size = New System.Drawing.Size(496, 100)
        Me.grpTipo.Text = "Tipo di flusso"
        Me.grpTipo.Name = "grpTipo"
        '
        'rdoL290
        '
        Me.rdoL290.AutoSize = True
        Me.rdoL290.Checked = True
        Me.rdoL290.Location = New System.Drawing.Point(15, 22)
        Me.rdoL290.Text = "Flusso ruolo L290 (tracciato a 290 caratteri)"
        Me.rdoL290.Name = "rdoL290"
        '
        'rdoPostel
        '
        Me.rdoPostel.AutoSize = True
        Me.rdoPostel.Location = New System.Drawing.Point(15, 46)
        Me.rdoPostel.Text = "Flusso POSTEL (foglio Excel)"
        Me.rdoPostel.Name = "rdoPostel"
        '
        'rdoGestionale
        '
        Me.rdoGestionale.AutoSize = True
        Me.rdoGestionale.Location = New System.Drawing.Point(15, 70)
        Me.rdoGestionale.Text = "File unico Excel del gestionale TARSU"
        Me.rdoGestionale.Name = "rdoGestionale"
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(12, 123)
        Me.lblFile.Text = "File"
        Me.lblFile.Name = "lblFile"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(50, 120)
        Me.txtFile.Size = New System.Drawing.Size(368, 20)
        Me.txtFile.Name = "txtFile"
        '
        'btnSfoglia
        '
        Me.btnSfoglia.Location = New System.Drawing.Point(424, 118)
        Me.btnSfoglia.Size = New System.Drawing.Size(84, 24)
        Me.btnSfoglia.Text = "Sfoglia..."
        Me.btnSfoglia.Name = "btnSfoglia"
        '
        'grpPostel
        '
        Me.grpPostel.Enabled = False
        Me.grpPostel.Location = New System.Drawing.Point(12, 152)
        Me.grpPostel.Size = New System.Drawing.Size(496, 88)
        Me.grpPostel.Text = "Codice fiscale nei flussi POSTEL"
        Me.grpPostel.Name = "grpPostel"
        '
        'lblPrefisso
        '
        Me.lblPrefisso.AutoSize = True
        Me.lblPrefisso.Location = New System.Drawing.Point(15, 26)
        Me.lblPrefisso.Text = "Caratteri da togliere prima del codice"
        Me.lblPrefisso.Name = "lblPrefisso"
        '
        'txtPrefisso
        '
        Me.txtPrefisso.Location = New System.Drawing.Point(260, 23)
        Me.txtPrefisso.Size = New System.Drawing.Size(80, 20)
        Me.txtPrefisso.Name = "txtPrefisso"
        '
        'lblSuffisso
        '
        Me.lblSuffisso.AutoSize = True
        Me.lblSuffisso.Location = New System.Drawing.Point(15, 56)
        Me.lblSuffisso.Text = "Caratteri da togliere dopo il codice"
        Me.lblSuffisso.Name = "lblSuffisso"
        '
        'txtSuffisso
        '
        Me.txtSuffisso.Location = New System.Drawing.Point(260, 53)
        Me.txtSuffisso.Size = New System.Drawing.Size(80, 20)
        Me.txtSuffisso.Name = "txtSuffisso"
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Location = New System.Drawing.Point(12, 258)
        Me.lblMessaggio.Size = New System.Drawing.Size(496, 34)
        Me.lblMessaggio.Text = ""
        Me.lblMessaggio.Name = "lblMessaggio"
        '
        'btnImporta
        '
        Me.btnImporta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnImporta.Location = New System.Drawing.Point(292, 300)
        Me.btnImporta.Size = New System.Drawing.Size(105, 30)
        Me.btnImporta.Text = "IMPORTA"
        Me.btnImporta.Name = "btnImporta"
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnChiudi.Location = New System.Drawing.Point(403, 300)
        Me.btnChiudi.Size = New System.Drawing.Size(105, 30)
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.Name = "btnChiudi"
        '
        'dlgFile
        '
        '
        'bckImport
        '
        Me.Controls.Add(Me.pnlParametri)
        Me.pnlParametri.Controls.Add(Me.grpTipo)
        Me.grpTipo.Controls.Add(Me.rdoL290)
        Me.grpTipo.Controls.Add(Me.rdoPostel)
        Me.grpTipo.Controls.Add(Me.rdoGestionale)
        Me.pnlParametri.Controls.Add(Me.lblFile)
        Me.pnlParametri.Controls.Add(Me.txtFile)
        Me.pnlParametri.Controls.Add(Me.btnSfoglia)
        Me.pnlParametri.Controls.Add(Me.grpPostel)
        Me.grpPostel.Controls.Add(Me.lblPrefisso)
        Me.grpPostel.Controls.Add(Me.txtPrefisso)
        Me.grpPostel.Controls.Add(Me.lblSuffisso)
        Me.grpPostel.Controls.Add(Me.txtSuffisso)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.btnImporta)
        Me.Controls.Add(Me.btnChiudi)
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 342)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.leggiRuoloIcona
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import flussi"
        Me.Name = "frmImport"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents pnlParametri As System.Windows.Forms.Panel
    Friend WithEvents grpTipo As System.Windows.Forms.GroupBox
    Friend WithEvents rdoL290 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPostel As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGestionale As System.Windows.Forms.RadioButton
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents grpPostel As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrefisso As System.Windows.Forms.Label
    Friend WithEvents txtPrefisso As System.Windows.Forms.TextBox
    Friend WithEvents lblSuffisso As System.Windows.Forms.Label
    Friend WithEvents txtSuffisso As System.Windows.Forms.TextBox
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents btnImporta As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
End Class
