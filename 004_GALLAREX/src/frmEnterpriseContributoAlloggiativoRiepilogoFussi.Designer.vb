<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseContributoAlloggiativoRiepilogoFussi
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblNumeroFlussiImportati = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnEliminaFlusso = New System.Windows.Forms.Button
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.grdRiepilogoFlussi = New System.Windows.Forms.DataGridView
        CType(Me.grdRiepilogoFlussi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNumeroFlussiImportati
        '
        Me.lblNumeroFlussiImportati.AutoSize = True
        Me.lblNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFlussiImportati.Location = New System.Drawing.Point(768, 422)
        Me.lblNumeroFlussiImportati.Name = "lblNumeroFlussiImportati"
        Me.lblNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblNumeroFlussiImportati.TabIndex = 10
        Me.lblNumeroFlussiImportati.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(603, 421)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Numero flussi importati:"
        '
        'btnEliminaFlusso
        '
        Me.btnEliminaFlusso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnEliminaFlusso.Location = New System.Drawing.Point(314, 418)
        Me.btnEliminaFlusso.Name = "btnEliminaFlusso"
        Me.btnEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnEliminaFlusso.TabIndex = 8
        Me.btnEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnEliminaFlusso.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(778, 445)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 7
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'grdRiepilogoFlussi
        '
        Me.grdRiepilogoFlussi.AllowUserToAddRows = False
        Me.grdRiepilogoFlussi.AllowUserToDeleteRows = False
        Me.grdRiepilogoFlussi.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRiepilogoFlussi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRiepilogoFlussi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoFlussi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRiepilogoFlussi.Location = New System.Drawing.Point(7, 7)
        Me.grdRiepilogoFlussi.MultiSelect = False
        Me.grdRiepilogoFlussi.Name = "grdRiepilogoFlussi"
        Me.grdRiepilogoFlussi.ReadOnly = True
        Me.grdRiepilogoFlussi.RowHeadersVisible = False
        Me.grdRiepilogoFlussi.RowTemplate.Height = 20
        Me.grdRiepilogoFlussi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoFlussi.Size = New System.Drawing.Size(855, 411)
        Me.grdRiepilogoFlussi.TabIndex = 6
        '
        'frmPartiteIVARiepilogoFlussi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(869, 482)
        Me.Controls.Add(Me.lblNumeroFlussiImportati)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnEliminaFlusso)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.grdRiepilogoFlussi)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPartiteIVARiepilogoFlussi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo flussi contributo alloggiativo"
        CType(Me.grdRiepilogoFlussi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNumeroFlussiImportati As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents grdRiepilogoFlussi As System.Windows.Forms.DataGridView
End Class
