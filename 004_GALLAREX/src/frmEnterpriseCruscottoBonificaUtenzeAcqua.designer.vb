<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseCruscottoBonificaUtenzeAcqua
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterpriseCruscottoBonificaUtenzeAcqua))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCFErratiAvviaAnalisi = New System.Windows.Forms.Button()
        Me.btnCFAnaAvviaAnalisi = New System.Windows.Forms.Button()
        Me.bckCFErratiAnalisi = New System.ComponentModel.BackgroundWorker()
        Me.bckCFAnaAnalisi = New System.ComponentModel.BackgroundWorker()
        Me.lblMessaggioImport = New System.Windows.Forms.Label()
        Me.pbarImport = New System.Windows.Forms.ProgressBar()
        Me.btnAnnullaAnalisi = New System.Windows.Forms.Button()
        Me.panTasti = New System.Windows.Forms.Panel()
        Me.btnBonificaCodFiscDaAna = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panTasti.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Analisi codici fiscali errati"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(343, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Analisi codici fiscali non presenti in Anagrafe"
        '
        'btnCFErratiAvviaAnalisi
        '
        Me.btnCFErratiAvviaAnalisi.Location = New System.Drawing.Point(10, 24)
        Me.btnCFErratiAvviaAnalisi.Name = "btnCFErratiAvviaAnalisi"
        Me.btnCFErratiAvviaAnalisi.Size = New System.Drawing.Size(114, 34)
        Me.btnCFErratiAvviaAnalisi.TabIndex = 2
        Me.btnCFErratiAvviaAnalisi.Text = "Avvia Analisi"
        Me.btnCFErratiAvviaAnalisi.UseVisualStyleBackColor = True
        '
        'btnCFAnaAvviaAnalisi
        '
        Me.btnCFAnaAvviaAnalisi.Location = New System.Drawing.Point(10, 91)
        Me.btnCFAnaAvviaAnalisi.Name = "btnCFAnaAvviaAnalisi"
        Me.btnCFAnaAvviaAnalisi.Size = New System.Drawing.Size(114, 34)
        Me.btnCFAnaAvviaAnalisi.TabIndex = 4
        Me.btnCFAnaAvviaAnalisi.Text = "Avvia Analisi"
        Me.btnCFAnaAvviaAnalisi.UseVisualStyleBackColor = True
        '
        'bckCFErratiAnalisi
        '
        '
        'bckCFAnaAnalisi
        '
        '
        'lblMessaggioImport
        '
        Me.lblMessaggioImport.AutoSize = True
        Me.lblMessaggioImport.Location = New System.Drawing.Point(9, 548)
        Me.lblMessaggioImport.Name = "lblMessaggioImport"
        Me.lblMessaggioImport.Size = New System.Drawing.Size(38, 13)
        Me.lblMessaggioImport.TabIndex = 125
        Me.lblMessaggioImport.Text = "Pronto"
        '
        'pbarImport
        '
        Me.pbarImport.Location = New System.Drawing.Point(12, 564)
        Me.pbarImport.Name = "pbarImport"
        Me.pbarImport.Size = New System.Drawing.Size(1001, 23)
        Me.pbarImport.TabIndex = 124
        '
        'btnAnnullaAnalisi
        '
        Me.btnAnnullaAnalisi.Enabled = False
        Me.btnAnnullaAnalisi.Location = New System.Drawing.Point(1019, 564)
        Me.btnAnnullaAnalisi.Name = "btnAnnullaAnalisi"
        Me.btnAnnullaAnalisi.Size = New System.Drawing.Size(106, 23)
        Me.btnAnnullaAnalisi.TabIndex = 126
        Me.btnAnnullaAnalisi.Text = "Annulla analisi"
        Me.btnAnnullaAnalisi.UseVisualStyleBackColor = True
        '
        'panTasti
        '
        Me.panTasti.Controls.Add(Me.btnBonificaCodFiscDaAna)
        Me.panTasti.Controls.Add(Me.Label3)
        Me.panTasti.Controls.Add(Me.btnCFAnaAvviaAnalisi)
        Me.panTasti.Controls.Add(Me.btnCFErratiAvviaAnalisi)
        Me.panTasti.Controls.Add(Me.Label2)
        Me.panTasti.Controls.Add(Me.Label1)
        Me.panTasti.Location = New System.Drawing.Point(5, 6)
        Me.panTasti.Name = "panTasti"
        Me.panTasti.Size = New System.Drawing.Size(1119, 542)
        Me.panTasti.TabIndex = 127
        '
        'btnBonificaCodFiscDaAna
        '
        Me.btnBonificaCodFiscDaAna.Location = New System.Drawing.Point(10, 159)
        Me.btnBonificaCodFiscDaAna.Name = "btnBonificaCodFiscDaAna"
        Me.btnBonificaCodFiscDaAna.Size = New System.Drawing.Size(114, 34)
        Me.btnBonificaCodFiscDaAna.TabIndex = 6
        Me.btnBonificaCodFiscDaAna.Text = "Bonifica"
        Me.btnBonificaCodFiscDaAna.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(262, 18)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Bonifica codici fiscali da Anagrafe"
        '
        'frmEnterpriseCruscottoBonificaUtenzeAcqua
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1137, 599)
        Me.Controls.Add(Me.panTasti)
        Me.Controls.Add(Me.btnAnnullaAnalisi)
        Me.Controls.Add(Me.lblMessaggioImport)
        Me.Controls.Add(Me.pbarImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEnterpriseCruscottoBonificaUtenzeAcqua"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cruscotto di bonifica utenze idriche"
        Me.panTasti.ResumeLayout(False)
        Me.panTasti.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCFErratiAvviaAnalisi As System.Windows.Forms.Button
    Friend WithEvents btnCFAnaAvviaAnalisi As System.Windows.Forms.Button
    Friend WithEvents bckCFErratiAnalisi As System.ComponentModel.BackgroundWorker
    Friend WithEvents bckCFAnaAnalisi As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblMessaggioImport As System.Windows.Forms.Label
    Friend WithEvents pbarImport As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaAnalisi As System.Windows.Forms.Button
    Friend WithEvents panTasti As System.Windows.Forms.Panel
    Friend WithEvents btnBonificaCodFiscDaAna As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
