Namespace UIElement.Forms
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class frmImport
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()>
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
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.lstFileImport = New System.Windows.Forms.ListView()
            Me.colFile = New System.Windows.Forms.ColumnHeader()
            Me.colStato = New System.Windows.Forms.ColumnHeader()
            Me.btnAggiungi = New System.Windows.Forms.Button()
            Me.btnRimuovi = New System.Windows.Forms.Button()
            Me.gbpParametriImportazione = New System.Windows.Forms.GroupBox()
            Me.lblMessaggio = New System.Windows.Forms.Label()
            Me.pbImport = New System.Windows.Forms.ProgressBar()
            Me.btnImporta = New System.Windows.Forms.Button()
            Me.btnAnnulla = New System.Windows.Forms.Button()
            Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
            Me.GroupBox1.SuspendLayout()
            Me.SuspendLayout()
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.lstFileImport)
            Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
            Me.GroupBox1.Name = "GroupBox1"
            Me.GroupBox1.Size = New System.Drawing.Size(814, 246)
            Me.GroupBox1.TabIndex = 0
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = "File da importare"
            '
            'lstFileImport
            '
            Me.lstFileImport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFile, Me.colStato})
            Me.lstFileImport.FullRowSelect = True
            Me.lstFileImport.HideSelection = False
            Me.lstFileImport.Location = New System.Drawing.Point(4, 15)
            Me.lstFileImport.Name = "lstFileImport"
            Me.lstFileImport.Size = New System.Drawing.Size(806, 227)
            Me.lstFileImport.TabIndex = 0
            Me.lstFileImport.UseCompatibleStateImageBehavior = False
            Me.lstFileImport.View = System.Windows.Forms.View.Details
            '
            'colFile
            '
            Me.colFile.Text = "File"
            Me.colFile.Width = 480
            '
            'colStato
            '
            Me.colStato.Text = "Stato"
            Me.colStato.Width = 300
            '
            'btnAggiungi
            '
            Me.btnAggiungi.Location = New System.Drawing.Point(422, 254)
            Me.btnAggiungi.Name = "btnAggiungi"
            Me.btnAggiungi.Size = New System.Drawing.Size(180, 27)
            Me.btnAggiungi.TabIndex = 1
            Me.btnAggiungi.Text = "Aggiungi file..."
            Me.btnAggiungi.UseVisualStyleBackColor = True
            '
            'btnRimuovi
            '
            Me.btnRimuovi.Location = New System.Drawing.Point(633, 254)
            Me.btnRimuovi.Name = "btnRimuovi"
            Me.btnRimuovi.Size = New System.Drawing.Size(180, 27)
            Me.btnRimuovi.TabIndex = 2
            Me.btnRimuovi.Text = "Rimuovi file"
            Me.btnRimuovi.UseVisualStyleBackColor = True
            '
            'gbpParametriImportazione
            '
            Me.gbpParametriImportazione.Location = New System.Drawing.Point(8, 254)
            Me.gbpParametriImportazione.Name = "gbpParametriImportazione"
            Me.gbpParametriImportazione.Size = New System.Drawing.Size(272, 176)
            Me.gbpParametriImportazione.TabIndex = 3
            Me.gbpParametriImportazione.TabStop = False
            Me.gbpParametriImportazione.Text = "Parametri importazione"
            Me.gbpParametriImportazione.Visible = False
            '
            'lblMessaggio
            '
            Me.lblMessaggio.Location = New System.Drawing.Point(290, 300)
            Me.lblMessaggio.Name = "lblMessaggio"
            Me.lblMessaggio.Size = New System.Drawing.Size(523, 54)
            Me.lblMessaggio.TabIndex = 4
            '
            'pbImport
            '
            Me.pbImport.Location = New System.Drawing.Point(290, 360)
            Me.pbImport.Name = "pbImport"
            Me.pbImport.Size = New System.Drawing.Size(523, 23)
            Me.pbImport.TabIndex = 5
            '
            'btnImporta
            '
            Me.btnImporta.Location = New System.Drawing.Point(633, 400)
            Me.btnImporta.Name = "btnImporta"
            Me.btnImporta.Size = New System.Drawing.Size(180, 30)
            Me.btnImporta.TabIndex = 6
            Me.btnImporta.Text = "Importa"
            Me.btnImporta.UseVisualStyleBackColor = True
            '
            'btnAnnulla
            '
            Me.btnAnnulla.Enabled = False
            Me.btnAnnulla.Location = New System.Drawing.Point(422, 400)
            Me.btnAnnulla.Name = "btnAnnulla"
            Me.btnAnnulla.Size = New System.Drawing.Size(180, 30)
            Me.btnAnnulla.TabIndex = 7
            Me.btnAnnulla.Text = "Annulla importazione"
            Me.btnAnnulla.UseVisualStyleBackColor = True
            '
            'OpenFileDialog1
            '
            Me.OpenFileDialog1.Multiselect = True
            Me.OpenFileDialog1.Title = "Selezionare i file da importare"
            '
            'frmImport
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(821, 438)
            Me.Controls.Add(Me.GroupBox1)
            Me.Controls.Add(Me.btnAggiungi)
            Me.Controls.Add(Me.btnRimuovi)
            Me.Controls.Add(Me.gbpParametriImportazione)
            Me.Controls.Add(Me.lblMessaggio)
            Me.Controls.Add(Me.pbImport)
            Me.Controls.Add(Me.btnImporta)
            Me.Controls.Add(Me.btnAnnulla)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.Name = "frmImport"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Importazione dati"
            Me.GroupBox1.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

        Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
        Protected Friend WithEvents lstFileImport As System.Windows.Forms.ListView
        Protected Friend WithEvents colFile As System.Windows.Forms.ColumnHeader
        Protected Friend WithEvents colStato As System.Windows.Forms.ColumnHeader
        Protected Friend WithEvents btnAggiungi As System.Windows.Forms.Button
        Protected Friend WithEvents btnRimuovi As System.Windows.Forms.Button
        Protected Friend WithEvents gbpParametriImportazione As System.Windows.Forms.GroupBox
        Protected Friend WithEvents lblMessaggio As System.Windows.Forms.Label
        Protected Friend WithEvents pbImport As System.Windows.Forms.ProgressBar
        Protected Friend WithEvents btnImporta As System.Windows.Forms.Button
        Protected Friend WithEvents btnAnnulla As System.Windows.Forms.Button
        Protected Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    End Class
End Namespace
