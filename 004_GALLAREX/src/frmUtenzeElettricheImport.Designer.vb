<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtenzeElettricheImport
    Inherits GallarexForm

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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRimuovi = New System.Windows.Forms.Button()
        Me.btnAggiungi = New System.Windows.Forms.Button()
        Me.bwkImport = New System.ComponentModel.BackgroundWorker()
        Me.NomeFile = New System.Windows.Forms.ColumnHeader()
        Me.Percorso = New System.Windows.Forms.ColumnHeader()
        Me.StatoImport = New System.Windows.Forms.ColumnHeader()
        Me.IDImport = New System.Windows.Forms.ColumnHeader()
        Me.lstFileImport = New System.Windows.Forms.ListView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCfDaEscludere = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAnnullaOperazione = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "File utenze elettriche|*.run|Tutti i file(*.*)|*.*"
        Me.OpenFileDialog1.Multiselect = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAnnullaOperazione)
        Me.GroupBox1.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.btnAvviaImport)
        Me.GroupBox1.Location = New System.Drawing.Point(286, 390)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 96)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(28, 59)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(195, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(28, 19)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(195, 40)
        Me.btnAvviaImport.TabIndex = 0
        Me.btnAvviaImport.Text = "AVVIA IMPORT"
        Me.btnAvviaImport.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(725, 456)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 8
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(408, 15)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Lista dei file da importare, fare click su AGGIUNGI per accodare altri file"
        '
        'btnRimuovi
        '
        Me.btnRimuovi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRimuovi.ForeColor = System.Drawing.Color.Red
        Me.btnRimuovi.Location = New System.Drawing.Point(633, 295)
        Me.btnRimuovi.Name = "btnRimuovi"
        Me.btnRimuovi.Size = New System.Drawing.Size(181, 27)
        Me.btnRimuovi.TabIndex = 7
        Me.btnRimuovi.Text = "RIMUOVI SELEZIONATI"
        Me.btnRimuovi.UseVisualStyleBackColor = True
        '
        'btnAggiungi
        '
        Me.btnAggiungi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAggiungi.Location = New System.Drawing.Point(422, 295)
        Me.btnAggiungi.Name = "btnAggiungi"
        Me.btnAggiungi.Size = New System.Drawing.Size(181, 27)
        Me.btnAggiungi.TabIndex = 6
        Me.btnAggiungi.Text = "AGGIUNGI"
        Me.btnAggiungi.UseVisualStyleBackColor = True
        '
        'bwkImport
        '
        '
        'NomeFile
        '
        Me.NomeFile.Text = "Nome File"
        Me.NomeFile.Width = 190
        '
        'Percorso
        '
        Me.Percorso.Text = "Percorso"
        Me.Percorso.Width = 350
        '
        'StatoImport
        '
        Me.StatoImport.Text = "Stato Import"
        Me.StatoImport.Width = 240
        '
        'IDImport
        '
        Me.IDImport.Width = 0
        '
        'lstFileImport
        '
        Me.lstFileImport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NomeFile, Me.Percorso, Me.StatoImport, Me.IDImport})
        Me.lstFileImport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFileImport.FullRowSelect = True
        Me.lstFileImport.GridLines = True
        Me.lstFileImport.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstFileImport.HideSelection = False
        Me.lstFileImport.Location = New System.Drawing.Point(8, 21)
        Me.lstFileImport.Name = "lstFileImport"
        Me.lstFileImport.Size = New System.Drawing.Size(806, 271)
        Me.lstFileImport.TabIndex = 5
        Me.lstFileImport.UseCompatibleStateImageBehavior = False
        Me.lstFileImport.View = System.Windows.Forms.View.Details
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 347)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Codici fiscali da escludere"
        '
        'txtCfDaEscludere
        '
        Me.txtCfDaEscludere.Location = New System.Drawing.Point(139, 344)
        Me.txtCfDaEscludere.Name = "txtCfDaEscludere"
        Me.txtCfDaEscludere.Size = New System.Drawing.Size(670, 20)
        Me.txtCfDaEscludere.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(136, 367)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(579, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "E' possibile indicare più codici fiscali separandoli con un punto e virgola. Ad e" & _
    "s. 7409230498;98349823492;82398799898"
        '
        'btnAnnullaOperazione
        '
        Me.btnAnnullaOperazione.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaOperazione.Location = New System.Drawing.Point(28, 19)
        Me.btnAnnullaOperazione.Name = "btnAnnullaOperazione"
        Me.btnAnnullaOperazione.Size = New System.Drawing.Size(195, 40)
        Me.btnAnnullaOperazione.TabIndex = 2
        Me.btnAnnullaOperazione.Text = "ANNULLA"
        Me.btnAnnullaOperazione.UseVisualStyleBackColor = True
        Me.btnAnnullaOperazione.Visible = False
        '
        'frmUtenzeElettricheImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 498)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCfDaEscludere)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRimuovi)
        Me.Controls.Add(Me.btnAggiungi)
        Me.Controls.Add(Me.lstFileImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmUtenzeElettricheImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import utenze elettriche"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRimuovi As System.Windows.Forms.Button
    Friend WithEvents btnAggiungi As System.Windows.Forms.Button
    Friend WithEvents bwkImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents NomeFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents Percorso As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatoImport As System.Windows.Forms.ColumnHeader
    Friend WithEvents IDImport As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstFileImport As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCfDaEscludere As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAnnullaOperazione As System.Windows.Forms.Button
End Class
