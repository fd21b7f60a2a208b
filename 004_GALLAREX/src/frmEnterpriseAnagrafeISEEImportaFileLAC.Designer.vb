<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseAnagrafeISEEImportaFileLAC
    Inherits GALLAREX.GallarexForm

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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSfogliaAnagrafeISEE = New System.Windows.Forms.Button()
        Me.txtPathAnagrafeISEE = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bckImport = New System.ComponentModel.BackgroundWorker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnSalvaIn = New System.Windows.Forms.Button()
        Me.txtFileLog = New System.Windows.Forms.TextBox()
        Me.lblMessaggioImport = New System.Windows.Forms.Label()
        Me.pbarImport = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.btnAnnullaImport = New System.Windows.Forms.Button()
        Me.chkSvuotaDatiEsistenti = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnnoImportazione = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label3.Location = New System.Drawing.Point(9, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 14)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "TABELLA ANAGRAFE ISEE"
        '
        'btnSfogliaAnagrafeISEE
        '
        Me.btnSfogliaAnagrafeISEE.Location = New System.Drawing.Point(724, 66)
        Me.btnSfogliaAnagrafeISEE.Name = "btnSfogliaAnagrafeISEE"
        Me.btnSfogliaAnagrafeISEE.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaAnagrafeISEE.TabIndex = 21
        Me.btnSfogliaAnagrafeISEE.Text = "Sfoglia..."
        Me.btnSfogliaAnagrafeISEE.UseVisualStyleBackColor = True
        '
        'txtPathAnagrafeISEE
        '
        Me.txtPathAnagrafeISEE.Location = New System.Drawing.Point(12, 68)
        Me.txtPathAnagrafeISEE.Name = "txtPathAnagrafeISEE"
        Me.txtPathAnagrafeISEE.ReadOnly = True
        Me.txtPathAnagrafeISEE.Size = New System.Drawing.Size(703, 20)
        Me.txtPathAnagrafeISEE.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(442, 29)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "IMPORTA DATI ANAGRAFE ISEE"
        '
        'bckImport
        '
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(10, 159)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 14)
        Me.Label6.TabIndex = 127
        Me.Label6.Text = "FILE LOG ERRORI"
        '
        'btnSalvaIn
        '
        Me.btnSalvaIn.Location = New System.Drawing.Point(724, 173)
        Me.btnSalvaIn.Name = "btnSalvaIn"
        Me.btnSalvaIn.Size = New System.Drawing.Size(75, 23)
        Me.btnSalvaIn.TabIndex = 126
        Me.btnSalvaIn.Text = "Salva in..."
        Me.btnSalvaIn.UseVisualStyleBackColor = True
        '
        'txtFileLog
        '
        Me.txtFileLog.Location = New System.Drawing.Point(13, 175)
        Me.txtFileLog.Name = "txtFileLog"
        Me.txtFileLog.ReadOnly = True
        Me.txtFileLog.Size = New System.Drawing.Size(703, 20)
        Me.txtFileLog.TabIndex = 125
        '
        'lblMessaggioImport
        '
        Me.lblMessaggioImport.AutoSize = True
        Me.lblMessaggioImport.Location = New System.Drawing.Point(12, 301)
        Me.lblMessaggioImport.Name = "lblMessaggioImport"
        Me.lblMessaggioImport.Size = New System.Drawing.Size(38, 13)
        Me.lblMessaggioImport.TabIndex = 123
        Me.lblMessaggioImport.Text = "Pronto"
        '
        'pbarImport
        '
        Me.pbarImport.Location = New System.Drawing.Point(12, 317)
        Me.pbarImport.Name = "pbarImport"
        Me.pbarImport.Size = New System.Drawing.Size(784, 23)
        Me.pbarImport.TabIndex = 122
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvviaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(253, 244)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAvviaImport.TabIndex = 121
        Me.btnAvviaImport.Text = "AVVIA IMPORT"
        Me.btnAvviaImport.UseVisualStyleBackColor = True
        '
        'btnAnnullaImport
        '
        Me.btnAnnullaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnullaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaImport.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaImport.Location = New System.Drawing.Point(253, 244)
        Me.btnAnnullaImport.Name = "btnAnnullaImport"
        Me.btnAnnullaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAnnullaImport.TabIndex = 124
        Me.btnAnnullaImport.Text = "ANNULLA IMPORT"
        Me.btnAnnullaImport.UseVisualStyleBackColor = True
        '
        'chkSvuotaDatiEsistenti
        '
        Me.chkSvuotaDatiEsistenti.AutoSize = True
        Me.chkSvuotaDatiEsistenti.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSvuotaDatiEsistenti.Location = New System.Drawing.Point(127, 123)
        Me.chkSvuotaDatiEsistenti.Name = "chkSvuotaDatiEsistenti"
        Me.chkSvuotaDatiEsistenti.Size = New System.Drawing.Size(255, 21)
        Me.chkSvuotaDatiEsistenti.TabIndex = 128
        Me.chkSvuotaDatiEsistenti.Text = "Elimina dati esistenti per l'anno"
        Me.chkSvuotaDatiEsistenti.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(9, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 14)
        Me.Label1.TabIndex = 130
        Me.Label1.Text = "ANNO"
        '
        'txtAnnoImportazione
        '
        Me.txtAnnoImportazione.Location = New System.Drawing.Point(12, 123)
        Me.txtAnnoImportazione.MaxLength = 4
        Me.txtAnnoImportazione.Name = "txtAnnoImportazione"
        Me.txtAnnoImportazione.Size = New System.Drawing.Size(109, 20)
        Me.txtAnnoImportazione.TabIndex = 129
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(468, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(334, 14)
        Me.Label2.TabIndex = 131
        Me.Label2.Text = "N.B.: SALVARE IL FILE IN FORMATO EXCEL (.xls)"
        '
        'frmEnterpriseAnagrafeISEEImportaFileLAC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 352)
        Me.Controls.Add(Me.btnSfogliaAnagrafeISEE)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAnnoImportazione)
        Me.Controls.Add(Me.chkSvuotaDatiEsistenti)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnSalvaIn)
        Me.Controls.Add(Me.txtFileLog)
        Me.Controls.Add(Me.lblMessaggioImport)
        Me.Controls.Add(Me.pbarImport)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPathAnagrafeISEE)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.btnAnnullaImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseAnagrafeISEEImportaFileLAC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa dati anagrafe ISEE - Tracciato LAC"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaAnagrafeISEE As System.Windows.Forms.Button
    Friend WithEvents txtPathAnagrafeISEE As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaIn As System.Windows.Forms.Button
    Friend WithEvents txtFileLog As System.Windows.Forms.TextBox
    Friend WithEvents lblMessaggioImport As System.Windows.Forms.Label
    Friend WithEvents pbarImport As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaImport As System.Windows.Forms.Button
    Friend WithEvents chkSvuotaDatiEsistenti As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoImportazione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
