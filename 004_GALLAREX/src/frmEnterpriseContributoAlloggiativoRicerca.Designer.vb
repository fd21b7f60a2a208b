<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseContributoAlloggiativoRicerca
    Inherits GALLAREX.GallarexForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpFiltri = New System.Windows.Forms.GroupBox()
        Me.txtFiltroCognomeNome = New System.Windows.Forms.TextBox()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.cmbFiltroFlusso = New System.Windows.Forms.ComboBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grdDomande = New System.Windows.Forms.DataGridView()
        Me.grdLiquidazioni = New System.Windows.Forms.DataGridView()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.grpFiltri.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        CType(Me.grdDomande, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLiquidazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpFiltri
        '
        Me.grpFiltri.Location = New System.Drawing.Point(8, 6)
        Me.grpFiltri.Name = "grpFiltri"
        Me.grpFiltri.Size = New System.Drawing.Size(964, 55)
        Me.grpFiltri.TabStop = False
        Me.grpFiltri.Text = "Filtri di ricerca"
        Me.grpFiltri.Controls.Add(New System.Windows.Forms.Label With {.AutoSize = True, .Text = "Cognome e nome", .Location = New System.Drawing.Point(10, 23)})
        Me.txtFiltroCognomeNome.Location = New System.Drawing.Point(110, 20)
        Me.txtFiltroCognomeNome.Name = "txtFiltroCognomeNome"
        Me.txtFiltroCognomeNome.Size = New System.Drawing.Size(180, 20)
        Me.grpFiltri.Controls.Add(New System.Windows.Forms.Label With {.AutoSize = True, .Text = "Cod.Fisc. (liquidazioni)", .Location = New System.Drawing.Point(305, 23)})
        Me.txtFiltroCodiceFiscale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(440, 20)
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(140, 20)
        Me.grpFiltri.Controls.Add(New System.Windows.Forms.Label With {.AutoSize = True, .Text = "Flusso", .Location = New System.Drawing.Point(595, 23)})
        Me.cmbFiltroFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFlusso.Location = New System.Drawing.Point(640, 20)
        Me.cmbFiltroFlusso.Name = "cmbFiltroFlusso"
        Me.cmbFiltroFlusso.Size = New System.Drawing.Size(180, 21)
        Me.btnRicerca.Location = New System.Drawing.Point(830, 14)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(60, 30)
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(894, 14)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(62, 30)
        Me.btnSvuotaFiltri.Text = "Svuota"
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        Me.grpFiltri.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtFiltroCognomeNome, Me.txtFiltroCodiceFiscale, Me.cmbFiltroFlusso, Me.btnRicerca, Me.btnSvuotaFiltri})
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 67)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(964, 470)
        Me.TabPage1.Controls.Add(Me.grdDomande)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Domande"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage2.Controls.Add(Me.grdLiquidazioni)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Liquidazioni"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.ImpostaGriglia(Me.grdDomande)
        Me.grdDomande.Name = "grdDomande"
        Me.ImpostaGriglia(Me.grdLiquidazioni)
        Me.grdLiquidazioni.Name = "grdLiquidazioni"
        '
        'btnChiudi
        '
        Me.btnChiudi.Location = New System.Drawing.Point(878, 543)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(94, 30)
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'frmEnterpriseContributoAlloggiativoRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 580)
        Me.Controls.Add(Me.grpFiltri)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseContributoAlloggiativoRicerca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contributo alloggiativo - domande e liquidazioni"
        Me.grpFiltri.ResumeLayout(False)
        Me.grpFiltri.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.grdDomande, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLiquidazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>Read-only grid filling its tab.</summary>
    Private Sub ImpostaGriglia(griglia As System.Windows.Forms.DataGridView)
        griglia.AllowUserToAddRows = False
        griglia.AllowUserToDeleteRows = False
        griglia.AllowUserToResizeRows = False
        griglia.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        griglia.Dock = System.Windows.Forms.DockStyle.Fill
        griglia.ReadOnly = True
        griglia.RowHeadersVisible = False
        griglia.RowTemplate.Height = 20
        griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    End Sub

    Friend WithEvents grpFiltri As System.Windows.Forms.GroupBox
    Friend WithEvents txtFiltroCognomeNome As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grdDomande As System.Windows.Forms.DataGridView
    Friend WithEvents grdLiquidazioni As System.Windows.Forms.DataGridView
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
End Class
