<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGestionaleICIImportaDovutoVersato
    Inherits LeggiCatasto.LeggiCatastoForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSfogliaICIDovuto = New System.Windows.Forms.Button()
        Me.txtPathICIDovuto = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSfogliaICIVersamenti = New System.Windows.Forms.Button()
        Me.txtPathICIVersamenti = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblMessaggioImport = New System.Windows.Forms.Label()
        Me.pbarImport = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.btnAnnullaImport = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnSalvaIn = New System.Windows.Forms.Button()
        Me.txtFileLog = New System.Windows.Forms.TextBox()
        Me.txtSeparatoreCampi = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkDovutoEliminaDati = New System.Windows.Forms.CheckBox()
        Me.chkVersatoEliminaDati = New System.Windows.Forms.CheckBox()
        Me.bckImport = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label3.Location = New System.Drawing.Point(11, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 14)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "TABELLA DOVUTO"
        '
        'btnSfogliaICIDovuto
        '
        Me.btnSfogliaICIDovuto.Location = New System.Drawing.Point(723, 79)
        Me.btnSfogliaICIDovuto.Name = "btnSfogliaICIDovuto"
        Me.btnSfogliaICIDovuto.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaICIDovuto.TabIndex = 21
        Me.btnSfogliaICIDovuto.Text = "Sfoglia..."
        Me.btnSfogliaICIDovuto.UseVisualStyleBackColor = True
        '
        'txtPathICIDovuto
        '
        Me.txtPathICIDovuto.Location = New System.Drawing.Point(14, 82)
        Me.txtPathICIDovuto.Name = "txtPathICIDovuto"
        Me.txtPathICIDovuto.ReadOnly = True
        Me.txtPathICIDovuto.Size = New System.Drawing.Size(703, 20)
        Me.txtPathICIDovuto.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(11, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 14)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "TABELLA VERSAMENTI"
        '
        'btnSfogliaICIVersamenti
        '
        Me.btnSfogliaICIVersamenti.Location = New System.Drawing.Point(723, 142)
        Me.btnSfogliaICIVersamenti.Name = "btnSfogliaICIVersamenti"
        Me.btnSfogliaICIVersamenti.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaICIVersamenti.TabIndex = 24
        Me.btnSfogliaICIVersamenti.Text = "Sfoglia..."
        Me.btnSfogliaICIVersamenti.UseVisualStyleBackColor = True
        '
        'txtPathICIVersamenti
        '
        Me.txtPathICIVersamenti.Location = New System.Drawing.Point(14, 145)
        Me.txtPathICIVersamenti.Name = "txtPathICIVersamenti"
        Me.txtPathICIVersamenti.ReadOnly = True
        Me.txtPathICIVersamenti.Size = New System.Drawing.Size(703, 20)
        Me.txtPathICIVersamenti.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(447, 29)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "IMPORTA DATI GESTIONALE ICI"
        '
        'lblMessaggioImport
        '
        Me.lblMessaggioImport.AutoSize = True
        Me.lblMessaggioImport.Location = New System.Drawing.Point(14, 259)
        Me.lblMessaggioImport.Name = "lblMessaggioImport"
        Me.lblMessaggioImport.Size = New System.Drawing.Size(38, 13)
        Me.lblMessaggioImport.TabIndex = 116
        Me.lblMessaggioImport.Text = "Pronto"
        '
        'pbarImport
        '
        Me.pbarImport.Location = New System.Drawing.Point(17, 275)
        Me.pbarImport.Name = "pbarImport"
        Me.pbarImport.Size = New System.Drawing.Size(784, 23)
        Me.pbarImport.TabIndex = 115
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvviaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(256, 214)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAvviaImport.TabIndex = 114
        Me.btnAvviaImport.Text = "AVVIA IMPORTAZIONE"
        Me.btnAvviaImport.UseVisualStyleBackColor = True
        '
        'btnAnnullaImport
        '
        Me.btnAnnullaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnullaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaImport.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaImport.Location = New System.Drawing.Point(256, 214)
        Me.btnAnnullaImport.Name = "btnAnnullaImport"
        Me.btnAnnullaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAnnullaImport.TabIndex = 117
        Me.btnAnnullaImport.Text = "ANNULLA IMPORTAZIONE"
        Me.btnAnnullaImport.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(14, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 14)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "FILE LOG ERRORI"
        '
        'btnSalvaIn
        '
        Me.btnSalvaIn.Location = New System.Drawing.Point(723, 186)
        Me.btnSalvaIn.Name = "btnSalvaIn"
        Me.btnSalvaIn.Size = New System.Drawing.Size(75, 23)
        Me.btnSalvaIn.TabIndex = 122
        Me.btnSalvaIn.Text = "Salva in..."
        Me.btnSalvaIn.UseVisualStyleBackColor = True
        '
        'txtFileLog
        '
        Me.txtFileLog.Location = New System.Drawing.Point(17, 188)
        Me.txtFileLog.Name = "txtFileLog"
        Me.txtFileLog.ReadOnly = True
        Me.txtFileLog.Size = New System.Drawing.Size(703, 20)
        Me.txtFileLog.TabIndex = 121
        '
        'txtSeparatoreCampi
        '
        Me.txtSeparatoreCampi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeparatoreCampi.Location = New System.Drawing.Point(15, 225)
        Me.txtSeparatoreCampi.Name = "txtSeparatoreCampi"
        Me.txtSeparatoreCampi.Size = New System.Drawing.Size(65, 29)
        Me.txtSeparatoreCampi.TabIndex = 124
        Me.txtSeparatoreCampi.Text = ";"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(14, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 14)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "SEPARATORE CAMPI"
        '
        'chkDovutoEliminaDati
        '
        Me.chkDovutoEliminaDati.AutoSize = True
        Me.chkDovutoEliminaDati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDovutoEliminaDati.Location = New System.Drawing.Point(174, 65)
        Me.chkDovutoEliminaDati.Name = "chkDovutoEliminaDati"
        Me.chkDovutoEliminaDati.Size = New System.Drawing.Size(178, 17)
        Me.chkDovutoEliminaDati.TabIndex = 126
        Me.chkDovutoEliminaDati.Text = "ELIMINA DATI ESISTENTI"
        Me.chkDovutoEliminaDati.UseVisualStyleBackColor = True
        '
        'chkVersatoEliminaDati
        '
        Me.chkVersatoEliminaDati.AutoSize = True
        Me.chkVersatoEliminaDati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVersatoEliminaDati.Location = New System.Drawing.Point(174, 128)
        Me.chkVersatoEliminaDati.Name = "chkVersatoEliminaDati"
        Me.chkVersatoEliminaDati.Size = New System.Drawing.Size(178, 17)
        Me.chkVersatoEliminaDati.TabIndex = 127
        Me.chkVersatoEliminaDati.Text = "ELIMINA DATI ESISTENTI"
        Me.chkVersatoEliminaDati.UseVisualStyleBackColor = True
        '
        'frmGestionaleICIImportaDovutoVersato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 308)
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
        Me.Controls.Add(Me.btnSfogliaICIVersamenti)
        Me.Controls.Add(Me.txtPathICIVersamenti)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnSfogliaICIDovuto)
        Me.Controls.Add(Me.txtPathICIDovuto)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.btnAnnullaImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MaximizeBox = False
        Me.Name = "frmGestionaleICIImportaDovutoVersato"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa dati gestionale ICI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaICIDovuto As System.Windows.Forms.Button
    Friend WithEvents txtPathICIDovuto As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaICIVersamenti As System.Windows.Forms.Button
    Friend WithEvents txtPathICIVersamenti As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMessaggioImport As System.Windows.Forms.Label
    Friend WithEvents pbarImport As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaImport As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaIn As System.Windows.Forms.Button
    Friend WithEvents txtFileLog As System.Windows.Forms.TextBox
    Friend WithEvents txtSeparatoreCampi As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkDovutoEliminaDati As System.Windows.Forms.CheckBox
    Friend WithEvents chkVersatoEliminaDati As System.Windows.Forms.CheckBox
    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
End Class
