Namespace UIElement.Forms
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class frmImportResume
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
            Me.grdImport = New System.Windows.Forms.DataGridView()
            Me.btnElimina = New System.Windows.Forms.Button()
            Me.btnChiudi = New System.Windows.Forms.Button()
            CType(Me.grdImport, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'grdImport
            '
            Me.grdImport.AllowUserToAddRows = False
            Me.grdImport.AllowUserToDeleteRows = False
            Me.grdImport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.grdImport.AutoGenerateColumns = False
            Me.grdImport.Location = New System.Drawing.Point(8, 8)
            Me.grdImport.MultiSelect = False
            Me.grdImport.Name = "grdImport"
            Me.grdImport.ReadOnly = True
            Me.grdImport.RowHeadersVisible = False
            Me.grdImport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.grdImport.Size = New System.Drawing.Size(806, 380)
            Me.grdImport.TabIndex = 0
            '
            'btnElimina
            '
            Me.btnElimina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnElimina.Location = New System.Drawing.Point(508, 398)
            Me.btnElimina.Name = "btnElimina"
            Me.btnElimina.Size = New System.Drawing.Size(150, 30)
            Me.btnElimina.TabIndex = 1
            Me.btnElimina.Text = "Elimina fornitura"
            Me.btnElimina.UseVisualStyleBackColor = True
            '
            'btnChiudi
            '
            Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnChiudi.Location = New System.Drawing.Point(664, 398)
            Me.btnChiudi.Name = "btnChiudi"
            Me.btnChiudi.Size = New System.Drawing.Size(150, 30)
            Me.btnChiudi.TabIndex = 2
            Me.btnChiudi.Text = "Chiudi"
            Me.btnChiudi.UseVisualStyleBackColor = True
            '
            'frmImportResume
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnChiudi
            Me.ClientSize = New System.Drawing.Size(821, 438)
            Me.Controls.Add(Me.grdImport)
            Me.Controls.Add(Me.btnElimina)
            Me.Controls.Add(Me.btnChiudi)
            Me.Name = "frmImportResume"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Riepilogo forniture importate"
            CType(Me.grdImport, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents grdImport As System.Windows.Forms.DataGridView
        Friend WithEvents btnElimina As System.Windows.Forms.Button
        Friend WithEvents btnChiudi As System.Windows.Forms.Button
    End Class
End Namespace
