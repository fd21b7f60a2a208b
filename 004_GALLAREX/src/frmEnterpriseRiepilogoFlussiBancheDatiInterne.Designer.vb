<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseRiepilogoFlussiBancheDatiInterne
    Inherits GALLAREX.GallarexForm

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
    'Può essere modificata solo utilizzando Progettazione Windows Form.  
    'Non utilizzare l’editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdRiepilogoAnagrafeISEE = New System.Windows.Forms.DataGridView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnEliminaDatiGestionaleTarsu = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.grdRiepilogoGestionaleTarsuAnno = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.grdRiepilogoGestionaleTarsu = New System.Windows.Forms.DataGridView
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnEliminaDatiGestionaleICI = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.grdRiepilogoGestionaleICIAnno = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdRiepilogoGestionaleICI = New System.Windows.Forms.DataGridView
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRiepilogoAnagrafeISEE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdRiepilogoGestionaleTarsuAnno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRiepilogoGestionaleTarsu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdRiepilogoGestionaleICIAnno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRiepilogoGestionaleICI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdRiepilogoAnagrafeISEE)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 412)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(807, 159)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ANAGRAFE ISEE"
        '
        'grdRiepilogoAnagrafeISEE
        '
        Me.grdRiepilogoAnagrafeISEE.AllowUserToAddRows = False
        Me.grdRiepilogoAnagrafeISEE.AllowUserToDeleteRows = False
        Me.grdRiepilogoAnagrafeISEE.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRiepilogoAnagrafeISEE.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.grdRiepilogoAnagrafeISEE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoAnagrafeISEE.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRiepilogoAnagrafeISEE.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdRiepilogoAnagrafeISEE.Location = New System.Drawing.Point(6, 15)
        Me.grdRiepilogoAnagrafeISEE.MultiSelect = False
        Me.grdRiepilogoAnagrafeISEE.Name = "grdRiepilogoAnagrafeISEE"
        Me.grdRiepilogoAnagrafeISEE.ReadOnly = True
        Me.grdRiepilogoAnagrafeISEE.RowHeadersVisible = False
        Me.grdRiepilogoAnagrafeISEE.RowTemplate.Height = 19
        Me.grdRiepilogoAnagrafeISEE.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoAnagrafeISEE.Size = New System.Drawing.Size(795, 138)
        Me.grdRiepilogoAnagrafeISEE.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnEliminaDatiGestionaleTarsu)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.grdRiepilogoGestionaleTarsuAnno)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.grdRiepilogoGestionaleTarsu)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(809, 185)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GESTIONALE TARSU"
        '
        'btnEliminaDatiGestionaleTarsu
        '
        Me.btnEliminaDatiGestionaleTarsu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaDatiGestionaleTarsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminaDatiGestionaleTarsu.ForeColor = System.Drawing.Color.Red
        Me.btnEliminaDatiGestionaleTarsu.Location = New System.Drawing.Point(5, 160)
        Me.btnEliminaDatiGestionaleTarsu.Name = "btnEliminaDatiGestionaleTarsu"
        Me.btnEliminaDatiGestionaleTarsu.Size = New System.Drawing.Size(186, 23)
        Me.btnEliminaDatiGestionaleTarsu.TabIndex = 10
        Me.btnEliminaDatiGestionaleTarsu.Text = "ELIMINA TUTTI I DATI"
        Me.btnEliminaDatiGestionaleTarsu.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(375, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Riepilogo denunce annue"
        '
        'grdRiepilogoGestionaleTarsuAnno
        '
        Me.grdRiepilogoGestionaleTarsuAnno.AllowUserToAddRows = False
        Me.grdRiepilogoGestionaleTarsuAnno.AllowUserToDeleteRows = False
        Me.grdRiepilogoGestionaleTarsuAnno.AllowUserToResizeRows = False
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRiepilogoGestionaleTarsuAnno.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdRiepilogoGestionaleTarsuAnno.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoGestionaleTarsuAnno.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRiepilogoGestionaleTarsuAnno.DefaultCellStyle = DataGridViewCellStyle16
        Me.grdRiepilogoGestionaleTarsuAnno.Location = New System.Drawing.Point(378, 32)
        Me.grdRiepilogoGestionaleTarsuAnno.MultiSelect = False
        Me.grdRiepilogoGestionaleTarsuAnno.Name = "grdRiepilogoGestionaleTarsuAnno"
        Me.grdRiepilogoGestionaleTarsuAnno.ReadOnly = True
        Me.grdRiepilogoGestionaleTarsuAnno.RowHeadersVisible = False
        Me.grdRiepilogoGestionaleTarsuAnno.RowTemplate.Height = 19
        Me.grdRiepilogoGestionaleTarsuAnno.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoGestionaleTarsuAnno.Size = New System.Drawing.Size(425, 147)
        Me.grdRiepilogoGestionaleTarsuAnno.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Riepilogo totale"
        '
        'grdRiepilogoGestionaleTarsu
        '
        Me.grdRiepilogoGestionaleTarsu.AllowUserToAddRows = False
        Me.grdRiepilogoGestionaleTarsu.AllowUserToDeleteRows = False
        Me.grdRiepilogoGestionaleTarsu.AllowUserToResizeRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRiepilogoGestionaleTarsu.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.grdRiepilogoGestionaleTarsu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoGestionaleTarsu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRiepilogoGestionaleTarsu.DefaultCellStyle = DataGridViewCellStyle18
        Me.grdRiepilogoGestionaleTarsu.Location = New System.Drawing.Point(6, 32)
        Me.grdRiepilogoGestionaleTarsu.MultiSelect = False
        Me.grdRiepilogoGestionaleTarsu.Name = "grdRiepilogoGestionaleTarsu"
        Me.grdRiepilogoGestionaleTarsu.ReadOnly = True
        Me.grdRiepilogoGestionaleTarsu.RowHeadersVisible = False
        Me.grdRiepilogoGestionaleTarsu.RowTemplate.Height = 19
        Me.grdRiepilogoGestionaleTarsu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoGestionaleTarsu.Size = New System.Drawing.Size(366, 128)
        Me.grdRiepilogoGestionaleTarsu.TabIndex = 5
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnEliminaDatiGestionaleICI)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.grdRiepilogoGestionaleICIAnno)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.grdRiepilogoGestionaleICI)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(814, 197)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GESTIONALE ICI"
        '
        'btnEliminaDatiGestionaleICI
        '
        Me.btnEliminaDatiGestionaleICI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaDatiGestionaleICI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminaDatiGestionaleICI.ForeColor = System.Drawing.Color.Red
        Me.btnEliminaDatiGestionaleICI.Location = New System.Drawing.Point(5, 174)
        Me.btnEliminaDatiGestionaleICI.Name = "btnEliminaDatiGestionaleICI"
        Me.btnEliminaDatiGestionaleICI.Size = New System.Drawing.Size(186, 23)
        Me.btnEliminaDatiGestionaleICI.TabIndex = 8
        Me.btnEliminaDatiGestionaleICI.Text = "ELIMINA TUTTI I DATI"
        Me.btnEliminaDatiGestionaleICI.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(375, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Riepilogo dichiarazioni annue"
        '
        'grdRiepilogoGestionaleICIAnno
        '
        Me.grdRiepilogoGestionaleICIAnno.AllowUserToAddRows = False
        Me.grdRiepilogoGestionaleICIAnno.AllowUserToDeleteRows = False
        Me.grdRiepilogoGestionaleICIAnno.AllowUserToResizeRows = False
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRiepilogoGestionaleICIAnno.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.grdRiepilogoGestionaleICIAnno.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoGestionaleICIAnno.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRiepilogoGestionaleICIAnno.DefaultCellStyle = DataGridViewCellStyle20
        Me.grdRiepilogoGestionaleICIAnno.Location = New System.Drawing.Point(378, 32)
        Me.grdRiepilogoGestionaleICIAnno.MultiSelect = False
        Me.grdRiepilogoGestionaleICIAnno.Name = "grdRiepilogoGestionaleICIAnno"
        Me.grdRiepilogoGestionaleICIAnno.ReadOnly = True
        Me.grdRiepilogoGestionaleICIAnno.RowHeadersVisible = False
        Me.grdRiepilogoGestionaleICIAnno.RowTemplate.Height = 19
        Me.grdRiepilogoGestionaleICIAnno.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoGestionaleICIAnno.Size = New System.Drawing.Size(430, 159)
        Me.grdRiepilogoGestionaleICIAnno.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Riepilogo totale"
        '
        'grdRiepilogoGestionaleICI
        '
        Me.grdRiepilogoGestionaleICI.AllowUserToAddRows = False
        Me.grdRiepilogoGestionaleICI.AllowUserToDeleteRows = False
        Me.grdRiepilogoGestionaleICI.AllowUserToResizeRows = False
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRiepilogoGestionaleICI.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.grdRiepilogoGestionaleICI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoGestionaleICI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRiepilogoGestionaleICI.DefaultCellStyle = DataGridViewCellStyle22
        Me.grdRiepilogoGestionaleICI.Location = New System.Drawing.Point(6, 32)
        Me.grdRiepilogoGestionaleICI.MultiSelect = False
        Me.grdRiepilogoGestionaleICI.Name = "grdRiepilogoGestionaleICI"
        Me.grdRiepilogoGestionaleICI.ReadOnly = True
        Me.grdRiepilogoGestionaleICI.RowHeadersVisible = False
        Me.grdRiepilogoGestionaleICI.RowTemplate.Height = 19
        Me.grdRiepilogoGestionaleICI.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoGestionaleICI.Size = New System.Drawing.Size(366, 142)
        Me.grdRiepilogoGestionaleICI.TabIndex = 4
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox3)
        Me.SplitContainer1.Size = New System.Drawing.Size(817, 406)
        Me.SplitContainer1.SplitterDistance = 203
        Me.SplitContainer1.TabIndex = 4
        '
        'frmEnterpriseRiepilogoFlussiBancheDatiInterne
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 576)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseRiepilogoFlussiBancheDatiInterne"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo flussi banche dati interne"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRiepilogoAnagrafeISEE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdRiepilogoGestionaleTarsuAnno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRiepilogoGestionaleTarsu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdRiepilogoGestionaleICIAnno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRiepilogoGestionaleICI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRiepilogoAnagrafeISEE As System.Windows.Forms.DataGridView
    Friend WithEvents grdRiepilogoGestionaleTarsu As System.Windows.Forms.DataGridView
    Friend WithEvents grdRiepilogoGestionaleICI As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdRiepilogoGestionaleICIAnno As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grdRiepilogoGestionaleTarsuAnno As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnEliminaDatiGestionaleTarsu As System.Windows.Forms.Button
    Friend WithEvents btnEliminaDatiGestionaleICI As System.Windows.Forms.Button
End Class
