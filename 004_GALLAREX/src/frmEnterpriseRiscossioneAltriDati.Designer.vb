<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseRiscossioneAltriDati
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabFR5 = New System.Windows.Forms.TabPage()
        Me.grdFR5 = New System.Windows.Forms.DataGridView()
        Me.tabFR7 = New System.Windows.Forms.TabPage()
        Me.grdFR7 = New System.Windows.Forms.DataGridView()
        Me.tabFR8 = New System.Windows.Forms.TabPage()
        Me.grdFR8 = New System.Windows.Forms.DataGridView()
        Me.TabControl1.SuspendLayout()
        Me.tabFR5.SuspendLayout()
        CType(Me.grdFR5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFR7.SuspendLayout()
        CType(Me.grdFR7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFR8.SuspendLayout()
        CType(Me.grdFR8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabFR5)
        Me.TabControl1.Controls.Add(Me.tabFR7)
        Me.TabControl1.Controls.Add(Me.tabFR8)
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(942, 522)
        Me.TabControl1.TabIndex = 32
        '
        'tabFR5
        '
        Me.tabFR5.Controls.Add(Me.grdFR5)
        Me.tabFR5.Location = New System.Drawing.Point(4, 22)
        Me.tabFR5.Name = "tabFR5"
        Me.tabFR5.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFR5.Size = New System.Drawing.Size(934, 496)
        Me.tabFR5.TabIndex = 0
        Me.tabFR5.Text = "FR5 - Quietanze"
        Me.tabFR5.UseVisualStyleBackColor = True
        '
        'grdFR5
        '
        Me.grdFR5.AllowUserToAddRows = False
        Me.grdFR5.AllowUserToDeleteRows = False
        Me.grdFR5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdFR5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFR5.Location = New System.Drawing.Point(5, 6)
        Me.grdFR5.Name = "grdFR5"
        Me.grdFR5.ReadOnly = True
        Me.grdFR5.RowHeadersVisible = False
        Me.grdFR5.Size = New System.Drawing.Size(924, 484)
        Me.grdFR5.TabIndex = 0
        '
        'tabFR7
        '
        Me.tabFR7.Controls.Add(Me.grdFR7)
        Me.tabFR7.Location = New System.Drawing.Point(4, 22)
        Me.tabFR7.Name = "tabFR7"
        Me.tabFR7.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFR7.Size = New System.Drawing.Size(775, 453)
        Me.tabFR7.TabIndex = 1
        Me.tabFR7.Text = "FR7 - Richieste annullamento"
        Me.tabFR7.UseVisualStyleBackColor = True
        '
        'grdFR7
        '
        Me.grdFR7.AllowUserToAddRows = False
        Me.grdFR7.AllowUserToDeleteRows = False
        Me.grdFR7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdFR7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFR7.Location = New System.Drawing.Point(5, 6)
        Me.grdFR7.Name = "grdFR7"
        Me.grdFR7.ReadOnly = True
        Me.grdFR7.RowHeadersVisible = False
        Me.grdFR7.Size = New System.Drawing.Size(765, 441)
        Me.grdFR7.TabIndex = 1
        '
        'tabFR8
        '
        Me.tabFR8.Controls.Add(Me.grdFR8)
        Me.tabFR8.Location = New System.Drawing.Point(4, 22)
        Me.tabFR8.Name = "tabFR8"
        Me.tabFR8.Size = New System.Drawing.Size(775, 453)
        Me.tabFR8.TabIndex = 2
        Me.tabFR8.Text = "FR8 - Movimentazione partite"
        Me.tabFR8.UseVisualStyleBackColor = True
        '
        'grdFR8
        '
        Me.grdFR8.AllowUserToAddRows = False
        Me.grdFR8.AllowUserToDeleteRows = False
        Me.grdFR8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdFR8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFR8.Location = New System.Drawing.Point(5, 6)
        Me.grdFR8.Name = "grdFR8"
        Me.grdFR8.ReadOnly = True
        Me.grdFR8.RowHeadersVisible = False
        Me.grdFR8.Size = New System.Drawing.Size(765, 441)
        Me.grdFR8.TabIndex = 1
        '
        'frmEnterpriseRiscossioneAltriDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 525)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseRiscossioneAltriDati"
        Me.Text = "Riscossione - Altri Dati"
        Me.TabControl1.ResumeLayout(False)
        Me.tabFR5.ResumeLayout(False)
        CType(Me.grdFR5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFR7.ResumeLayout(False)
        CType(Me.grdFR7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFR8.ResumeLayout(False)
        CType(Me.grdFR8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabFR5 As System.Windows.Forms.TabPage
    Friend WithEvents grdFR5 As System.Windows.Forms.DataGridView
    Friend WithEvents tabFR7 As System.Windows.Forms.TabPage
    Friend WithEvents grdFR7 As System.Windows.Forms.DataGridView
    Friend WithEvents tabFR8 As System.Windows.Forms.TabPage
    Friend WithEvents grdFR8 As System.Windows.Forms.DataGridView
End Class
