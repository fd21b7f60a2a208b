<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseStradarioDatiMetriciVisualizzaMappature
    Inherits TaresForm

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
        Me.grdDatiMetriciStradario = New System.Windows.Forms.DataGridView
        Me.lblDenominazione = New System.Windows.Forms.Label
        Me.lblSpecifica = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnEliminaMappatura = New System.Windows.Forms.Button
        Me.lblDatiMetriciNumeroElementi = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        CType(Me.grdDatiMetriciStradario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDatiMetriciStradario
        '
        Me.grdDatiMetriciStradario.AllowUserToAddRows = False
        Me.grdDatiMetriciStradario.AllowUserToDeleteRows = False
        Me.grdDatiMetriciStradario.AllowUserToResizeRows = False
        Me.grdDatiMetriciStradario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDatiMetriciStradario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDatiMetriciStradario.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdDatiMetriciStradario.Location = New System.Drawing.Point(12, 68)
        Me.grdDatiMetriciStradario.MultiSelect = False
        Me.grdDatiMetriciStradario.Name = "grdDatiMetriciStradario"
        Me.grdDatiMetriciStradario.ReadOnly = True
        Me.grdDatiMetriciStradario.RowHeadersVisible = False
        Me.grdDatiMetriciStradario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDatiMetriciStradario.Size = New System.Drawing.Size(780, 352)
        Me.grdDatiMetriciStradario.TabIndex = 10
        '
        'lblDenominazione
        '
        Me.lblDenominazione.AutoSize = True
        Me.lblDenominazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenominazione.ForeColor = System.Drawing.Color.Red
        Me.lblDenominazione.Location = New System.Drawing.Point(138, 32)
        Me.lblDenominazione.Name = "lblDenominazione"
        Me.lblDenominazione.Size = New System.Drawing.Size(14, 18)
        Me.lblDenominazione.TabIndex = 17
        Me.lblDenominazione.Text = "-"
        '
        'lblSpecifica
        '
        Me.lblSpecifica.AutoSize = True
        Me.lblSpecifica.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecifica.ForeColor = System.Drawing.Color.Red
        Me.lblSpecifica.Location = New System.Drawing.Point(138, 5)
        Me.lblSpecifica.Name = "lblSpecifica"
        Me.lblSpecifica.Size = New System.Drawing.Size(14, 18)
        Me.lblSpecifica.TabIndex = 16
        Me.lblSpecifica.Text = "-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(12, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 18)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Denominazione:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 18)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Specifica:"
        '
        'btnEliminaMappatura
        '
        Me.btnEliminaMappatura.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEliminaMappatura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEliminaMappatura.Location = New System.Drawing.Point(309, 426)
        Me.btnEliminaMappatura.Name = "btnEliminaMappatura"
        Me.btnEliminaMappatura.Size = New System.Drawing.Size(186, 28)
        Me.btnEliminaMappatura.TabIndex = 23
        Me.btnEliminaMappatura.Text = "ELIMINA MAPPATURA"
        Me.btnEliminaMappatura.UseVisualStyleBackColor = True
        '
        'lblDatiMetriciNumeroElementi
        '
        Me.lblDatiMetriciNumeroElementi.AutoSize = True
        Me.lblDatiMetriciNumeroElementi.Location = New System.Drawing.Point(136, 53)
        Me.lblDatiMetriciNumeroElementi.Name = "lblDatiMetriciNumeroElementi"
        Me.lblDatiMetriciNumeroElementi.Size = New System.Drawing.Size(13, 13)
        Me.lblDatiMetriciNumeroElementi.TabIndex = 25
        Me.lblDatiMetriciNumeroElementi.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Num.Elementi visualizzati:"
        '
        'frmEnterpriseStradarioDatiMetriciVisualizzaMappature
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 458)
        Me.Controls.Add(Me.lblDatiMetriciNumeroElementi)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnEliminaMappatura)
        Me.Controls.Add(Me.lblDenominazione)
        Me.Controls.Add(Me.lblSpecifica)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdDatiMetriciStradario)
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.Name = "frmEnterpriseStradarioDatiMetriciVisualizzaMappature"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizza mappature"
        CType(Me.grdDatiMetriciStradario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdDatiMetriciStradario As System.Windows.Forms.DataGridView
    Friend WithEvents lblDenominazione As System.Windows.Forms.Label
    Friend WithEvents lblSpecifica As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEliminaMappatura As System.Windows.Forms.Button
    Friend WithEvents lblDatiMetriciNumeroElementi As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
