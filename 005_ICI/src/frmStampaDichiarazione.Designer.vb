<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStampaDichiarazione
    Inherits ICI.ICIForm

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
        Me.rptvwContitolari = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.rptvwImmobili = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnModelloImmobili = New System.Windows.Forms.Button()
        Me.btnModelloContitolari = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbTipoCopia = New System.Windows.Forms.ComboBox()
        Me.btnEsportaPdf = New System.Windows.Forms.Button()
        Me.cmbNomeStampante = New System.Windows.Forms.ComboBox()
        Me.btnStampa = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dlgCartelle = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'rptvwContitolari
        '
        Me.rptvwContitolari.ActiveViewIndex = -1
        Me.rptvwContitolari.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptvwContitolari.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rptvwContitolari.Location = New System.Drawing.Point(-1, 34)
        Me.rptvwContitolari.Name = "rptvwContitolari"
        Me.rptvwContitolari.SelectionFormula = ""
        Me.rptvwContitolari.Size = New System.Drawing.Size(988, 455)
        Me.rptvwContitolari.TabIndex = 0
        Me.rptvwContitolari.ViewTimeSelectionFormula = ""
        '
        'rptvwImmobili
        '
        Me.rptvwImmobili.ActiveViewIndex = -1
        Me.rptvwImmobili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptvwImmobili.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rptvwImmobili.Location = New System.Drawing.Point(-1, 32)
        Me.rptvwImmobili.Name = "rptvwImmobili"
        Me.rptvwImmobili.SelectionFormula = ""
        Me.rptvwImmobili.Size = New System.Drawing.Size(988, 457)
        Me.rptvwImmobili.TabIndex = 1
        Me.rptvwImmobili.ViewTimeSelectionFormula = ""
        Me.rptvwImmobili.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnModelloImmobili)
        Me.Panel1.Controls.Add(Me.btnModelloContitolari)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(982, 38)
        Me.Panel1.TabIndex = 2
        '
        'btnModelloImmobili
        '
        Me.btnModelloImmobili.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnModelloImmobili.BackColor = System.Drawing.Color.LightGray
        Me.btnModelloImmobili.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModelloImmobili.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModelloImmobili.Location = New System.Drawing.Point(492, 0)
        Me.btnModelloImmobili.Name = "btnModelloImmobili"
        Me.btnModelloImmobili.Size = New System.Drawing.Size(490, 35)
        Me.btnModelloImmobili.TabIndex = 1
        Me.btnModelloImmobili.Text = "MODELLO IMMOBILI"
        Me.btnModelloImmobili.UseVisualStyleBackColor = False
        '
        'btnModelloContitolari
        '
        Me.btnModelloContitolari.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnModelloContitolari.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModelloContitolari.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModelloContitolari.ForeColor = System.Drawing.Color.White
        Me.btnModelloContitolari.Location = New System.Drawing.Point(0, 0)
        Me.btnModelloContitolari.Name = "btnModelloContitolari"
        Me.btnModelloContitolari.Size = New System.Drawing.Size(490, 35)
        Me.btnModelloContitolari.TabIndex = 0
        Me.btnModelloContitolari.Text = "MODELLO CONTITOLARI"
        Me.btnModelloContitolari.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbTipoCopia)
        Me.Panel2.Controls.Add(Me.btnEsportaPdf)
        Me.Panel2.Controls.Add(Me.cmbNomeStampante)
        Me.Panel2.Controls.Add(Me.btnStampa)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 487)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(982, 38)
        Me.Panel2.TabIndex = 3
        '
        'cmbTipoCopia
        '
        Me.cmbTipoCopia.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmbTipoCopia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCopia.FormattingEnabled = True
        Me.cmbTipoCopia.Items.AddRange(New Object() {"TUTTE", "ORIGINALE PER IL COMUNE", "COPIA PER L'ELABORAZIONE MECCANOGRAFICA", "COPIA PER IL CONTRIBUENTE"})
        Me.cmbTipoCopia.Location = New System.Drawing.Point(98, 12)
        Me.cmbTipoCopia.Name = "cmbTipoCopia"
        Me.cmbTipoCopia.Size = New System.Drawing.Size(299, 21)
        Me.cmbTipoCopia.TabIndex = 4
        '
        'btnEsportaPdf
        '
        Me.btnEsportaPdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEsportaPdf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaPdf.Location = New System.Drawing.Point(865, 10)
        Me.btnEsportaPdf.Name = "btnEsportaPdf"
        Me.btnEsportaPdf.Size = New System.Drawing.Size(103, 23)
        Me.btnEsportaPdf.TabIndex = 3
        Me.btnEsportaPdf.Text = "ESPORTA PDF"
        Me.btnEsportaPdf.UseVisualStyleBackColor = True
        '
        'cmbNomeStampante
        '
        Me.cmbNomeStampante.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmbNomeStampante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNomeStampante.FormattingEnabled = True
        Me.cmbNomeStampante.Location = New System.Drawing.Point(485, 11)
        Me.cmbNomeStampante.Name = "cmbNomeStampante"
        Me.cmbNomeStampante.Size = New System.Drawing.Size(223, 21)
        Me.cmbNomeStampante.TabIndex = 1
        '
        'btnStampa
        '
        Me.btnStampa.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnStampa.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStampa.Location = New System.Drawing.Point(708, 10)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Size = New System.Drawing.Size(144, 23)
        Me.btnStampa.TabIndex = 0
        Me.btnStampa.Text = "STAMPA"
        Me.btnStampa.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(404, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Stampante:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 14)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Copie:"
        '
        'frmStampaDichiarazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 525)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.rptvwContitolari)
        Me.Controls.Add(Me.rptvwImmobili)
        Me.Name = "frmStampaDichiarazione"
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stampa Dichiarazione"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rptvwContitolari As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents rptvwImmobili As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnModelloImmobili As System.Windows.Forms.Button
    Friend WithEvents btnModelloContitolari As System.Windows.Forms.Button
    Friend WithEvents btnStampa As System.Windows.Forms.Button
    Friend WithEvents cmbNomeStampante As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEsportaPdf As System.Windows.Forms.Button
    Friend WithEvents dlgCartelle As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoCopia As System.Windows.Forms.ComboBox
End Class
