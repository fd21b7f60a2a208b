<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseICIImportCNC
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstFileImport = New System.Windows.Forms.ListView()
        Me.NomeFile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Percorso = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatoImport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IDImport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnAggiungi = New System.Windows.Forms.Button()
        Me.btnRimuovi = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.bwkImport = New System.ComponentModel.BackgroundWorker()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.chkSvuotaDati = New System.Windows.Forms.CheckBox()
        Me.chkUtilizzaValoreImmobileComeRendita = New System.Windows.Forms.CheckBox()
        Me.chkMoltiplicaPercentualePossessoPer100 = New System.Windows.Forms.CheckBox()
        Me.chkConsideraPrimoImmobileRecord4 = New System.Windows.Forms.CheckBox()
        Me.chkCalcolaRenditaValoreImmobile = New System.Windows.Forms.CheckBox()
        Me.txtAnnoCalcoloRendita = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lstFileImport
        '
        Me.lstFileImport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NomeFile, Me.Percorso, Me.StatoImport, Me.IDImport})
        Me.lstFileImport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFileImport.FullRowSelect = True
        Me.lstFileImport.GridLines = True
        Me.lstFileImport.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstFileImport.HideSelection = False
        Me.lstFileImport.Location = New System.Drawing.Point(7, 20)
        Me.lstFileImport.Name = "lstFileImport"
        Me.lstFileImport.Size = New System.Drawing.Size(806, 271)
        Me.lstFileImport.TabIndex = 0
        Me.lstFileImport.UseCompatibleStateImageBehavior = False
        Me.lstFileImport.View = System.Windows.Forms.View.Details
        '
        'NomeFile
        '
        Me.NomeFile.Text = "Nome File"
        Me.NomeFile.Width = 140
        '
        'Percorso
        '
        Me.Percorso.Text = "Percorso"
        Me.Percorso.Width = 300
        '
        'StatoImport
        '
        Me.StatoImport.Text = "Stato Import"
        Me.StatoImport.Width = 700
        '
        'IDImport
        '
        Me.IDImport.Width = 0
        '
        'btnAggiungi
        '
        Me.btnAggiungi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAggiungi.Location = New System.Drawing.Point(421, 294)
        Me.btnAggiungi.Name = "btnAggiungi"
        Me.btnAggiungi.Size = New System.Drawing.Size(181, 27)
        Me.btnAggiungi.TabIndex = 1
        Me.btnAggiungi.Text = "AGGIUNGI FILES"
        Me.btnAggiungi.UseVisualStyleBackColor = True
        '
        'btnRimuovi
        '
        Me.btnRimuovi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRimuovi.ForeColor = System.Drawing.Color.Red
        Me.btnRimuovi.Location = New System.Drawing.Point(632, 294)
        Me.btnRimuovi.Name = "btnRimuovi"
        Me.btnRimuovi.Size = New System.Drawing.Size(181, 27)
        Me.btnRimuovi.TabIndex = 2
        Me.btnRimuovi.Text = "RIMUOVI SELEZIONATI"
        Me.btnRimuovi.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(408, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Lista dei file da importare, fare click su AGGIUNGI per accodare altri file"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(313, 382)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(195, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'btnAvviaImport
        '
        Me.btnAvviaImport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaImport.Location = New System.Drawing.Point(313, 342)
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
        Me.btnChiudi.Location = New System.Drawing.Point(729, 403)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 2
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "File Catasto|*.*"
        Me.OpenFileDialog1.Multiselect = True
        '
        'bwkImport
        '
        '
        'chkSvuotaDati
        '
        Me.chkSvuotaDati.AutoSize = True
        Me.chkSvuotaDati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSvuotaDati.Location = New System.Drawing.Point(7, 303)
        Me.chkSvuotaDati.Name = "chkSvuotaDati"
        Me.chkSvuotaDati.Size = New System.Drawing.Size(149, 17)
        Me.chkSvuotaDati.TabIndex = 5
        Me.chkSvuotaDati.Text = "Elimina i dati esistenti"
        Me.chkSvuotaDati.UseVisualStyleBackColor = True
        '
        'chkUtilizzaValoreImmobileComeRendita
        '
        Me.chkUtilizzaValoreImmobileComeRendita.AutoSize = True
        Me.chkUtilizzaValoreImmobileComeRendita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUtilizzaValoreImmobileComeRendita.Location = New System.Drawing.Point(7, 330)
        Me.chkUtilizzaValoreImmobileComeRendita.Name = "chkUtilizzaValoreImmobileComeRendita"
        Me.chkUtilizzaValoreImmobileComeRendita.Size = New System.Drawing.Size(242, 17)
        Me.chkUtilizzaValoreImmobileComeRendita.TabIndex = 6
        Me.chkUtilizzaValoreImmobileComeRendita.Text = "Utilizza Valore Immobile come Rendita"
        Me.chkUtilizzaValoreImmobileComeRendita.UseVisualStyleBackColor = True
        '
        'chkMoltiplicaPercentualePossessoPer100
        '
        Me.chkMoltiplicaPercentualePossessoPer100.AutoSize = True
        Me.chkMoltiplicaPercentualePossessoPer100.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMoltiplicaPercentualePossessoPer100.Location = New System.Drawing.Point(7, 359)
        Me.chkMoltiplicaPercentualePossessoPer100.Name = "chkMoltiplicaPercentualePossessoPer100"
        Me.chkMoltiplicaPercentualePossessoPer100.Size = New System.Drawing.Size(268, 17)
        Me.chkMoltiplicaPercentualePossessoPer100.TabIndex = 7
        Me.chkMoltiplicaPercentualePossessoPer100.Text = "Moltiplica percentuale di possesso per 100"
        Me.chkMoltiplicaPercentualePossessoPer100.UseVisualStyleBackColor = True
        '
        'chkConsideraPrimoImmobileRecord4
        '
        Me.chkConsideraPrimoImmobileRecord4.AutoSize = True
        Me.chkConsideraPrimoImmobileRecord4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConsideraPrimoImmobileRecord4.Location = New System.Drawing.Point(7, 386)
        Me.chkConsideraPrimoImmobileRecord4.Name = "chkConsideraPrimoImmobileRecord4"
        Me.chkConsideraPrimoImmobileRecord4.Size = New System.Drawing.Size(267, 17)
        Me.chkConsideraPrimoImmobileRecord4.TabIndex = 8
        Me.chkConsideraPrimoImmobileRecord4.Text = "Considera solo primo immobile del record 4"
        Me.chkConsideraPrimoImmobileRecord4.UseVisualStyleBackColor = True
        '
        'chkCalcolaRenditaValoreImmobile
        '
        Me.chkCalcolaRenditaValoreImmobile.AutoSize = True
        Me.chkCalcolaRenditaValoreImmobile.Checked = True
        Me.chkCalcolaRenditaValoreImmobile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCalcolaRenditaValoreImmobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCalcolaRenditaValoreImmobile.Location = New System.Drawing.Point(7, 414)
        Me.chkCalcolaRenditaValoreImmobile.Name = "chkCalcolaRenditaValoreImmobile"
        Me.chkCalcolaRenditaValoreImmobile.Size = New System.Drawing.Size(268, 17)
        Me.chkCalcolaRenditaValoreImmobile.TabIndex = 13
        Me.chkCalcolaRenditaValoreImmobile.Text = "Calcola rendita da valore immobile all'anno"
        Me.chkCalcolaRenditaValoreImmobile.UseVisualStyleBackColor = True
        '
        'txtAnnoCalcoloRendita
        '
        Me.txtAnnoCalcoloRendita.Location = New System.Drawing.Point(270, 409)
        Me.txtAnnoCalcoloRendita.MaxLength = 4
        Me.txtAnnoCalcoloRendita.Name = "txtAnnoCalcoloRendita"
        Me.txtAnnoCalcoloRendita.Size = New System.Drawing.Size(31, 20)
        Me.txtAnnoCalcoloRendita.TabIndex = 14
        '
        'frmEnterpriseICIImportCNC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 438)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txtAnnoCalcoloRendita)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.chkCalcolaRenditaValoreImmobile)
        Me.Controls.Add(Me.chkConsideraPrimoImmobileRecord4)
        Me.Controls.Add(Me.chkMoltiplicaPercentualePossessoPer100)
        Me.Controls.Add(Me.chkUtilizzaValoreImmobileComeRendita)
        Me.Controls.Add(Me.chkSvuotaDati)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRimuovi)
        Me.Controls.Add(Me.btnAggiungi)
        Me.Controls.Add(Me.lstFileImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseICIImportCNC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import dei dati gestionale ICI in Tracciato ANCI/CNC"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstFileImport As System.Windows.Forms.ListView
    Friend WithEvents btnAggiungi As System.Windows.Forms.Button
    Friend WithEvents btnRimuovi As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents NomeFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents Percorso As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatoImport As System.Windows.Forms.ColumnHeader
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bwkImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents IDImport As System.Windows.Forms.ColumnHeader
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkSvuotaDati As System.Windows.Forms.CheckBox
    Friend WithEvents chkUtilizzaValoreImmobileComeRendita As System.Windows.Forms.CheckBox
    Friend WithEvents chkMoltiplicaPercentualePossessoPer100 As System.Windows.Forms.CheckBox
    Friend WithEvents chkConsideraPrimoImmobileRecord4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalcolaRenditaValoreImmobile As System.Windows.Forms.CheckBox
    Friend WithEvents txtAnnoCalcoloRendita As System.Windows.Forms.TextBox
End Class
