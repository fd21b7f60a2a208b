<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocfaPlanimetrie
    Inherits GALLAREX.GallarexForm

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNumeroProtocolloDocfa = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdPlanimetrie = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnApriPlanimetria = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPlanimetrie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Protocollo DOCFA riferimento:"
        '
        'lblNumeroProtocolloDocfa
        '
        Me.lblNumeroProtocolloDocfa.AutoSize = True
        Me.lblNumeroProtocolloDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroProtocolloDocfa.ForeColor = System.Drawing.Color.Red
        Me.lblNumeroProtocolloDocfa.Location = New System.Drawing.Point(194, 7)
        Me.lblNumeroProtocolloDocfa.Name = "lblNumeroProtocolloDocfa"
        Me.lblNumeroProtocolloDocfa.Size = New System.Drawing.Size(51, 15)
        Me.lblNumeroProtocolloDocfa.TabIndex = 1
        Me.lblNumeroProtocolloDocfa.Text = "Label2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.grdPlanimetrie)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(533, 231)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'grdPlanimetrie
        '
        Me.grdPlanimetrie.AllowUserToAddRows = False
        Me.grdPlanimetrie.AllowUserToDeleteRows = False
        Me.grdPlanimetrie.AllowUserToResizeRows = False
        Me.grdPlanimetrie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPlanimetrie.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPlanimetrie.ColumnHeadersHeight = 19
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPlanimetrie.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdPlanimetrie.Location = New System.Drawing.Point(6, 17)
        Me.grdPlanimetrie.MultiSelect = False
        Me.grdPlanimetrie.Name = "grdPlanimetrie"
        Me.grdPlanimetrie.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPlanimetrie.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdPlanimetrie.RowHeadersVisible = False
        Me.grdPlanimetrie.RowTemplate.Height = 20
        Me.grdPlanimetrie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPlanimetrie.Size = New System.Drawing.Size(521, 206)
        Me.grdPlanimetrie.TabIndex = 31
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(15, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Elenco planimetrie"
        '
        'btnApriPlanimetria
        '
        Me.btnApriPlanimetria.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnApriPlanimetria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApriPlanimetria.Image = My.Resources.Resources._1269336790_Maps
        Me.btnApriPlanimetria.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnApriPlanimetria.Location = New System.Drawing.Point(197, 259)
        Me.btnApriPlanimetria.Name = "btnApriPlanimetria"
        Me.btnApriPlanimetria.Size = New System.Drawing.Size(161, 26)
        Me.btnApriPlanimetria.TabIndex = 46
        Me.btnApriPlanimetria.Text = "APRI PLANIMETRIA"
        Me.btnApriPlanimetria.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnApriPlanimetria.UseVisualStyleBackColor = True
        '
        'frmDocfaPlanimetrie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 289)
        Me.Controls.Add(Me.btnApriPlanimetria)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblNumeroProtocolloDocfa)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MinimizeBox = False
        Me.Name = "frmDocfaPlanimetrie"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Planimetrie Docfa"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdPlanimetrie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNumeroProtocolloDocfa As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnApriPlanimetria As System.Windows.Forms.Button
    Friend WithEvents grdPlanimetrie As System.Windows.Forms.DataGridView
End Class
