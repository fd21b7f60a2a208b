<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
    Inherits DocfaForm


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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.lstFileImport = New System.Windows.Forms.ListView()
        Me.NomeFile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Percorso = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatoImport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IDImport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TipoImport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnAggiungiDocfa = New System.Windows.Forms.Button()
        Me.btnRimuovi = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.fdlgDocfa = New System.Windows.Forms.OpenFileDialog()
        Me.bwkImport = New System.ComponentModel.BackgroundWorker()
        Me.btnAggiungiVecchi = New System.Windows.Forms.Button()
        Me.flddlgVecchiePlanimetrie = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnAggiungiFabbricatoMaiDichiarato = New System.Windows.Forms.Button()
        Me.fdlgFMD = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFileImport
        '
        Me.lstFileImport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NomeFile, Me.Percorso, Me.StatoImport, Me.IDImport, Me.TipoImport})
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
        Me.NomeFile.Width = 130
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
        'TipoImport
        '
        Me.TipoImport.Text = "TipoImport"
        '
        'btnAggiungiDocfa
        '
        Me.btnAggiungiDocfa.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAggiungiDocfa.Location = New System.Drawing.Point(421, 294)
        Me.btnAggiungiDocfa.Name = "btnAggiungiDocfa"
        Me.btnAggiungiDocfa.Size = New System.Drawing.Size(181, 27)
        Me.btnAggiungiDocfa.TabIndex = 1
        Me.btnAggiungiDocfa.Text = "AGGIUNGI DOCFA"
        Me.btnAggiungiDocfa.UseVisualStyleBackColor = True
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.btnAvviaImport)
        Me.GroupBox1.Location = New System.Drawing.Point(285, 330)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 96)
        Me.GroupBox1.TabIndex = 4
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
        Me.btnChiudi.Location = New System.Drawing.Point(729, 403)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 2
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'fdlgDocfa
        '
        Me.fdlgDocfa.Filter = "File Docfa|*.zip"
        Me.fdlgDocfa.Multiselect = True
        '
        'bwkImport
        '
        '
        'btnAggiungiVecchi
        '
        Me.btnAggiungiVecchi.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAggiungiVecchi.Location = New System.Drawing.Point(7, 387)
        Me.btnAggiungiVecchi.Name = "btnAggiungiVecchi"
        Me.btnAggiungiVecchi.Size = New System.Drawing.Size(227, 39)
        Me.btnAggiungiVecchi.TabIndex = 5
        Me.btnAggiungiVecchi.Text = "AGGIUNGI CARTELLA VECCHIO TRACCIATO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(NON MOSTRARE ALL'UTENTE)"
        Me.btnAggiungiVecchi.UseVisualStyleBackColor = True
        Me.btnAggiungiVecchi.Visible = False
        '
        'btnAggiungiFabbricatoMaiDichiarato
        '
        Me.btnAggiungiFabbricatoMaiDichiarato.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAggiungiFabbricatoMaiDichiarato.Location = New System.Drawing.Point(233, 294)
        Me.btnAggiungiFabbricatoMaiDichiarato.Name = "btnAggiungiFabbricatoMaiDichiarato"
        Me.btnAggiungiFabbricatoMaiDichiarato.Size = New System.Drawing.Size(181, 27)
        Me.btnAggiungiFabbricatoMaiDichiarato.TabIndex = 6
        Me.btnAggiungiFabbricatoMaiDichiarato.Text = "AGGIUNGI FMD"
        Me.btnAggiungiFabbricatoMaiDichiarato.UseVisualStyleBackColor = True
        '
        'fdlgFMD
        '
        Me.fdlgFMD.Filter = "File Fabbricato Mai Dichiarato|*.csv"
        Me.fdlgFMD.Multiselect = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 438)
        Me.Controls.Add(Me.btnAggiungiFabbricatoMaiDichiarato)
        Me.Controls.Add(Me.btnAggiungiVecchi)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRimuovi)
        Me.Controls.Add(Me.btnAggiungiDocfa)
        Me.Controls.Add(Me.lstFileImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import dei dati"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstFileImport As System.Windows.Forms.ListView
    Friend WithEvents btnAggiungiDocfa As System.Windows.Forms.Button
    Friend WithEvents btnRimuovi As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents NomeFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents Percorso As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatoImport As System.Windows.Forms.ColumnHeader
    Friend WithEvents fdlgDocfa As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bwkImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents IDImport As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAggiungiVecchi As System.Windows.Forms.Button
    Friend WithEvents flddlgVecchiePlanimetrie As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnAggiungiFabbricatoMaiDichiarato As System.Windows.Forms.Button
    Friend WithEvents fdlgFMD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TipoImport As System.Windows.Forms.ColumnHeader

End Class
