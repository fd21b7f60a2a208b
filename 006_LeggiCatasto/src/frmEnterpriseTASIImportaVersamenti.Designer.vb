<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseTASIImportaVersamenti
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
        Me.chkVersatoEliminaDati = New System.Windows.Forms.CheckBox()
        Me.chkDovutoEliminaDati = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSeparatoreCampi = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnSalvaIn = New System.Windows.Forms.Button()
        Me.txtFileLog = New System.Windows.Forms.TextBox()
        Me.lblMessaggioImport = New System.Windows.Forms.Label()
        Me.pbarImport = New System.Windows.Forms.ProgressBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSfogliaTASIVersamenti = New System.Windows.Forms.Button()
        Me.txtPathTASIVersamenti = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSfogliaTASIDovuto = New System.Windows.Forms.Button()
        Me.txtPathTASIDovuto = New System.Windows.Forms.TextBox()
        Me.btnAnnullaImport = New System.Windows.Forms.Button()
        Me.bckImport = New System.ComponentModel.BackgroundWorker()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkVersatoEliminaDati
        '
        Me.chkVersatoEliminaDati.AutoSize = True
        Me.chkVersatoEliminaDati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVersatoEliminaDati.Location = New System.Drawing.Point(174, 128)
        Me.chkVersatoEliminaDati.Name = "chkVersatoEliminaDati"
        Me.chkVersatoEliminaDati.Size = New System.Drawing.Size(178, 17)
        Me.chkVersatoEliminaDati.TabIndex = 145
        Me.chkVersatoEliminaDati.Text = "ELIMINA DATI ESISTENTI"
        Me.chkVersatoEliminaDati.UseVisualStyleBackColor = True
        '
        'chkDovutoEliminaDati
        '
        Me.chkDovutoEliminaDati.AutoSize = True
        Me.chkDovutoEliminaDati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDovutoEliminaDati.Location = New System.Drawing.Point(174, 65)
        Me.chkDovutoEliminaDati.Name = "chkDovutoEliminaDati"
        Me.chkDovutoEliminaDati.Size = New System.Drawing.Size(178, 17)
        Me.chkDovutoEliminaDati.TabIndex = 144
        Me.chkDovutoEliminaDati.Text = "ELIMINA DATI ESISTENTI"
        Me.chkDovutoEliminaDati.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(11, 242)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 14)
        Me.Label2.TabIndex = 143
        Me.Label2.Text = "SEPARATORE CAMPI"
        '
        'txtSeparatoreCampi
        '
        Me.txtSeparatoreCampi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeparatoreCampi.Location = New System.Drawing.Point(12, 259)
        Me.txtSeparatoreCampi.Name = "txtSeparatoreCampi"
        Me.txtSeparatoreCampi.Size = New System.Drawing.Size(65, 29)
        Me.txtSeparatoreCampi.TabIndex = 142
        Me.txtSeparatoreCampi.Text = ";"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(11, 189)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 14)
        Me.Label6.TabIndex = 141
        Me.Label6.Text = "FILE LOG ERRORI"
        '
        'btnSalvaIn
        '
        Me.btnSalvaIn.Location = New System.Drawing.Point(723, 203)
        Me.btnSalvaIn.Name = "btnSalvaIn"
        Me.btnSalvaIn.Size = New System.Drawing.Size(75, 23)
        Me.btnSalvaIn.TabIndex = 140
        Me.btnSalvaIn.Text = "Salva in..."
        Me.btnSalvaIn.UseVisualStyleBackColor = True
        '
        'txtFileLog
        '
        Me.txtFileLog.Location = New System.Drawing.Point(14, 205)
        Me.txtFileLog.Name = "txtFileLog"
        Me.txtFileLog.ReadOnly = True
        Me.txtFileLog.Size = New System.Drawing.Size(703, 20)
        Me.txtFileLog.TabIndex = 139
        '
        'lblMessaggioImport
        '
        Me.lblMessaggioImport.AutoSize = True
        Me.lblMessaggioImport.Location = New System.Drawing.Point(11, 293)
        Me.lblMessaggioImport.Name = "lblMessaggioImport"
        Me.lblMessaggioImport.Size = New System.Drawing.Size(38, 13)
        Me.lblMessaggioImport.TabIndex = 137
        Me.lblMessaggioImport.Text = "Pronto"
        '
        'pbarImport
        '
        Me.pbarImport.Location = New System.Drawing.Point(14, 309)
        Me.pbarImport.Name = "pbarImport"
        Me.pbarImport.Size = New System.Drawing.Size(784, 23)
        Me.pbarImport.TabIndex = 136
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(469, 29)
        Me.Label5.TabIndex = 134
        Me.Label5.Text = "IMPORTA DATI GESTIONALE TASI"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(11, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 14)
        Me.Label1.TabIndex = 133
        Me.Label1.Text = "TABELLA VERSAMENTI"
        '
        'btnSfogliaTASIVersamenti
        '
        Me.btnSfogliaTASIVersamenti.Location = New System.Drawing.Point(723, 142)
        Me.btnSfogliaTASIVersamenti.Name = "btnSfogliaTASIVersamenti"
        Me.btnSfogliaTASIVersamenti.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaTASIVersamenti.TabIndex = 132
        Me.btnSfogliaTASIVersamenti.Text = "Sfoglia..."
        Me.btnSfogliaTASIVersamenti.UseVisualStyleBackColor = True
        '
        'txtPathTASIVersamenti
        '
        Me.txtPathTASIVersamenti.Location = New System.Drawing.Point(14, 145)
        Me.txtPathTASIVersamenti.Name = "txtPathTASIVersamenti"
        Me.txtPathTASIVersamenti.ReadOnly = True
        Me.txtPathTASIVersamenti.Size = New System.Drawing.Size(703, 20)
        Me.txtPathTASIVersamenti.TabIndex = 131
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label3.Location = New System.Drawing.Point(11, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 14)
        Me.Label3.TabIndex = 130
        Me.Label3.Text = "TABELLA DOVUTO"
        '
        'btnSfogliaTASIDovuto
        '
        Me.btnSfogliaTASIDovuto.Location = New System.Drawing.Point(723, 79)
        Me.btnSfogliaTASIDovuto.Name = "btnSfogliaTASIDovuto"
        Me.btnSfogliaTASIDovuto.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaTASIDovuto.TabIndex = 129
        Me.btnSfogliaTASIDovuto.Text = "Sfoglia..."
        Me.btnSfogliaTASIDovuto.UseVisualStyleBackColor = True
        '
        'txtPathTASIDovuto
        '
        Me.txtPathTASIDovuto.Location = New System.Drawing.Point(14, 82)
        Me.txtPathTASIDovuto.Name = "txtPathTASIDovuto"
        Me.txtPathTASIDovuto.ReadOnly = True
        Me.txtPathTASIDovuto.Size = New System.Drawing.Size(703, 20)
        Me.txtPathTASIDovuto.TabIndex = 128
        '
        'btnAnnullaImport
        '
        Me.btnAnnullaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnullaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaImport.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaImport.Location = New System.Drawing.Point(253, 231)
        Me.btnAnnullaImport.Name = "btnAnnullaImport"
        Me.btnAnnullaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAnnullaImport.TabIndex = 138
        Me.btnAnnullaImport.Text = "ANNULLA IMPORTAZIONE"
        Me.btnAnnullaImport.UseVisualStyleBackColor = True
        '
        'bckImport
        '
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvviaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(253, 231)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAvviaImport.TabIndex = 135
        Me.btnAvviaImport.Text = "AVVIA IMPORTAZIONE"
        Me.btnAvviaImport.UseVisualStyleBackColor = True
        '
        'frmEnterpriseTASIImportaVersamenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 355)
        Me.Controls.Add(Me.chkVersatoEliminaDati)
        Me.Controls.Add(Me.chkDovutoEliminaDati)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSeparatoreCampi)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnSalvaIn)
        Me.Controls.Add(Me.txtFileLog)
        Me.Controls.Add(Me.lblMessaggioImport)
        Me.Controls.Add(Me.pbarImport)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSfogliaTASIVersamenti)
        Me.Controls.Add(Me.txtPathTASIVersamenti)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnSfogliaTASIDovuto)
        Me.Controls.Add(Me.txtPathTASIDovuto)
        Me.Controls.Add(Me.btnAnnullaImport)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Name = "frmEnterpriseTASIImportaVersamenti"
        Me.Text = "Importa versamenti TASI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkVersatoEliminaDati As System.Windows.Forms.CheckBox
    Friend WithEvents chkDovutoEliminaDati As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSeparatoreCampi As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaIn As System.Windows.Forms.Button
    Friend WithEvents txtFileLog As System.Windows.Forms.TextBox
    Friend WithEvents lblMessaggioImport As System.Windows.Forms.Label
    Friend WithEvents pbarImport As System.Windows.Forms.ProgressBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaTASIVersamenti As System.Windows.Forms.Button
    Friend WithEvents txtPathTASIVersamenti As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaTASIDovuto As System.Windows.Forms.Button
    Friend WithEvents txtPathTASIDovuto As System.Windows.Forms.TextBox
    Friend WithEvents btnAnnullaImport As System.Windows.Forms.Button
    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
End Class
