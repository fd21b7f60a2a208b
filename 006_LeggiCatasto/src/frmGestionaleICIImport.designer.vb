<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGestionaleICIImport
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSfogliaICIDichiarazioni = New System.Windows.Forms.Button
        Me.txtPathICIDichiarazioni = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSfogliaICIOggetti = New System.Windows.Forms.Button
        Me.txtPathICIOggetti = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSfogliaICIAgevolazioni = New System.Windows.Forms.Button
        Me.txtPathICIAgevolazioni = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSfogliaICIContribuenti = New System.Windows.Forms.Button
        Me.txtPathICIContribuenti = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblMessaggioImport = New System.Windows.Forms.Label
        Me.pbarImport = New System.Windows.Forms.ProgressBar
        Me.btnAvviaImport = New System.Windows.Forms.Button
        Me.btnAnnullaImport = New System.Windows.Forms.Button
        Me.bckImport = New System.ComponentModel.BackgroundWorker
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnSalvaIn = New System.Windows.Forms.Button
        Me.txtFileLog = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label3.Location = New System.Drawing.Point(11, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 14)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "TABELLA DICHIARAZIONI"
        '
        'btnSfogliaICIDichiarazioni
        '
        Me.btnSfogliaICIDichiarazioni.Location = New System.Drawing.Point(723, 55)
        Me.btnSfogliaICIDichiarazioni.Name = "btnSfogliaICIDichiarazioni"
        Me.btnSfogliaICIDichiarazioni.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaICIDichiarazioni.TabIndex = 21
        Me.btnSfogliaICIDichiarazioni.Text = "Sfoglia..."
        Me.btnSfogliaICIDichiarazioni.UseVisualStyleBackColor = True
        '
        'txtPathICIDichiarazioni
        '
        Me.txtPathICIDichiarazioni.Location = New System.Drawing.Point(14, 58)
        Me.txtPathICIDichiarazioni.Name = "txtPathICIDichiarazioni"
        Me.txtPathICIDichiarazioni.ReadOnly = True
        Me.txtPathICIDichiarazioni.Size = New System.Drawing.Size(703, 20)
        Me.txtPathICIDichiarazioni.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(11, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 14)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "TABELLA OGGETTI"
        '
        'btnSfogliaICIOggetti
        '
        Me.btnSfogliaICIOggetti.Location = New System.Drawing.Point(723, 118)
        Me.btnSfogliaICIOggetti.Name = "btnSfogliaICIOggetti"
        Me.btnSfogliaICIOggetti.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaICIOggetti.TabIndex = 24
        Me.btnSfogliaICIOggetti.Text = "Sfoglia..."
        Me.btnSfogliaICIOggetti.UseVisualStyleBackColor = True
        '
        'txtPathICIOggetti
        '
        Me.txtPathICIOggetti.Location = New System.Drawing.Point(14, 121)
        Me.txtPathICIOggetti.Name = "txtPathICIOggetti"
        Me.txtPathICIOggetti.ReadOnly = True
        Me.txtPathICIOggetti.Size = New System.Drawing.Size(703, 20)
        Me.txtPathICIOggetti.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(11, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 14)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "TABELLA AGEVOLAZIONI"
        '
        'btnSfogliaICIAgevolazioni
        '
        Me.btnSfogliaICIAgevolazioni.Location = New System.Drawing.Point(723, 181)
        Me.btnSfogliaICIAgevolazioni.Name = "btnSfogliaICIAgevolazioni"
        Me.btnSfogliaICIAgevolazioni.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaICIAgevolazioni.TabIndex = 27
        Me.btnSfogliaICIAgevolazioni.Text = "Sfoglia..."
        Me.btnSfogliaICIAgevolazioni.UseVisualStyleBackColor = True
        '
        'txtPathICIAgevolazioni
        '
        Me.txtPathICIAgevolazioni.Location = New System.Drawing.Point(14, 184)
        Me.txtPathICIAgevolazioni.Name = "txtPathICIAgevolazioni"
        Me.txtPathICIAgevolazioni.ReadOnly = True
        Me.txtPathICIAgevolazioni.Size = New System.Drawing.Size(703, 20)
        Me.txtPathICIAgevolazioni.TabIndex = 26
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(11, 231)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 14)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "TABELLA CONTRIBUENTI"
        '
        'btnSfogliaICIContribuenti
        '
        Me.btnSfogliaICIContribuenti.Location = New System.Drawing.Point(723, 244)
        Me.btnSfogliaICIContribuenti.Name = "btnSfogliaICIContribuenti"
        Me.btnSfogliaICIContribuenti.Size = New System.Drawing.Size(75, 23)
        Me.btnSfogliaICIContribuenti.TabIndex = 30
        Me.btnSfogliaICIContribuenti.Text = "Sfoglia..."
        Me.btnSfogliaICIContribuenti.UseVisualStyleBackColor = True
        '
        'txtPathICIContribuenti
        '
        Me.txtPathICIContribuenti.Location = New System.Drawing.Point(14, 247)
        Me.txtPathICIContribuenti.Name = "txtPathICIContribuenti"
        Me.txtPathICIContribuenti.ReadOnly = True
        Me.txtPathICIContribuenti.Size = New System.Drawing.Size(703, 20)
        Me.txtPathICIContribuenti.TabIndex = 29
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
        Me.lblMessaggioImport.Location = New System.Drawing.Point(11, 357)
        Me.lblMessaggioImport.Name = "lblMessaggioImport"
        Me.lblMessaggioImport.Size = New System.Drawing.Size(38, 13)
        Me.lblMessaggioImport.TabIndex = 116
        Me.lblMessaggioImport.Text = "Pronto"
        '
        'pbarImport
        '
        Me.pbarImport.Location = New System.Drawing.Point(14, 373)
        Me.pbarImport.Name = "pbarImport"
        Me.pbarImport.Size = New System.Drawing.Size(784, 23)
        Me.pbarImport.TabIndex = 115
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvviaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(253, 312)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAvviaImport.TabIndex = 114
        Me.btnAvviaImport.Text = "AVVIA IMPORT"
        Me.btnAvviaImport.UseVisualStyleBackColor = True
        '
        'btnAnnullaImport
        '
        Me.btnAnnullaImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnullaImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaImport.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaImport.Location = New System.Drawing.Point(253, 312)
        Me.btnAnnullaImport.Name = "btnAnnullaImport"
        Me.btnAnnullaImport.Size = New System.Drawing.Size(302, 55)
        Me.btnAnnullaImport.TabIndex = 117
        Me.btnAnnullaImport.Text = "ANNULLA SINCRONIZZAZIONE"
        Me.btnAnnullaImport.UseVisualStyleBackColor = True
        '
        'bckImport
        '
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(9, 274)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 14)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "FILE LOG ERRORI"
        '
        'btnSalvaIn
        '
        Me.btnSalvaIn.Location = New System.Drawing.Point(723, 288)
        Me.btnSalvaIn.Name = "btnSalvaIn"
        Me.btnSalvaIn.Size = New System.Drawing.Size(75, 23)
        Me.btnSalvaIn.TabIndex = 119
        Me.btnSalvaIn.Text = "Salva in..."
        Me.btnSalvaIn.UseVisualStyleBackColor = True
        '
        'txtFileLog
        '
        Me.txtFileLog.Location = New System.Drawing.Point(12, 290)
        Me.txtFileLog.Name = "txtFileLog"
        Me.txtFileLog.ReadOnly = True
        Me.txtFileLog.Size = New System.Drawing.Size(703, 20)
        Me.txtFileLog.TabIndex = 118
        '
        'frmEnterpriseICIImporta
        '
        Me.Icon = My.Resources.Resources.legCatasto
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 408)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnSalvaIn)
        Me.Controls.Add(Me.txtFileLog)
        Me.Controls.Add(Me.lblMessaggioImport)
        Me.Controls.Add(Me.pbarImport)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnSfogliaICIContribuenti)
        Me.Controls.Add(Me.txtPathICIContribuenti)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSfogliaICIAgevolazioni)
        Me.Controls.Add(Me.txtPathICIAgevolazioni)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSfogliaICIOggetti)
        Me.Controls.Add(Me.txtPathICIOggetti)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnSfogliaICIDichiarazioni)
        Me.Controls.Add(Me.txtPathICIDichiarazioni)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.btnAnnullaImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseICIImporta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa dati gestionale ICI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaICIDichiarazioni As System.Windows.Forms.Button
    Friend WithEvents txtPathICIDichiarazioni As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaICIOggetti As System.Windows.Forms.Button
    Friend WithEvents txtPathICIOggetti As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaICIAgevolazioni As System.Windows.Forms.Button
    Friend WithEvents txtPathICIAgevolazioni As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSfogliaICIContribuenti As System.Windows.Forms.Button
    Friend WithEvents txtPathICIContribuenti As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMessaggioImport As System.Windows.Forms.Label
    Friend WithEvents pbarImport As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaImport As System.Windows.Forms.Button
    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaIn As System.Windows.Forms.Button
    Friend WithEvents txtFileLog As System.Windows.Forms.TextBox
End Class
