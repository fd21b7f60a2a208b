<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseStradarioCatastoMappaCon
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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdCatastoStradario = New System.Windows.Forms.DataGridView()
        Me.IncludiStrada = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSpecifica = New System.Windows.Forms.Label()
        Me.lblDenominazione = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.txtCatastoFiltroSpecifica = New System.Windows.Forms.TextBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.btnSuggerimenti = New System.Windows.Forms.Button()
        Me.lblCatastoNumeroElementi = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnMappa = New System.Windows.Forms.Button()
        Me.btnStradaPredefinita = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCatastoFiltroCodStradaEnte = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCodStrada = New System.Windows.Forms.Label()
        CType(Me.grdCatastoStradario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdCatastoStradario
        '
        Me.grdCatastoStradario.AllowUserToAddRows = False
        Me.grdCatastoStradario.AllowUserToDeleteRows = False
        Me.grdCatastoStradario.AllowUserToResizeRows = False
        Me.grdCatastoStradario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCatastoStradario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCatastoStradario.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IncludiStrada})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCatastoStradario.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdCatastoStradario.Location = New System.Drawing.Point(12, 104)
        Me.grdCatastoStradario.MultiSelect = False
        Me.grdCatastoStradario.Name = "grdCatastoStradario"
        Me.grdCatastoStradario.RowHeadersVisible = False
        Me.grdCatastoStradario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCatastoStradario.Size = New System.Drawing.Size(780, 320)
        Me.grdCatastoStradario.TabIndex = 9
        '
        'IncludiStrada
        '
        Me.IncludiStrada.FalseValue = "0"
        Me.IncludiStrada.HeaderText = "IncludiAnche"
        Me.IncludiStrada.IndeterminateValue = "0"
        Me.IncludiStrada.Name = "IncludiStrada"
        Me.IncludiStrada.TrueValue = "1"
        Me.IncludiStrada.Width = 75
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 18)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Specifica:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(9, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Denominazione:"
        '
        'lblSpecifica
        '
        Me.lblSpecifica.AutoSize = True
        Me.lblSpecifica.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecifica.ForeColor = System.Drawing.Color.Red
        Me.lblSpecifica.Location = New System.Drawing.Point(135, 4)
        Me.lblSpecifica.Name = "lblSpecifica"
        Me.lblSpecifica.Size = New System.Drawing.Size(14, 18)
        Me.lblSpecifica.TabIndex = 12
        Me.lblSpecifica.Text = "-"
        '
        'lblDenominazione
        '
        Me.lblDenominazione.AutoSize = True
        Me.lblDenominazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenominazione.ForeColor = System.Drawing.Color.Red
        Me.lblDenominazione.Location = New System.Drawing.Point(135, 31)
        Me.lblDenominazione.Name = "lblDenominazione"
        Me.lblDenominazione.Size = New System.Drawing.Size(14, 18)
        Me.lblDenominazione.TabIndex = 13
        Me.lblDenominazione.Text = "-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(117, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Denominazione"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Specifica"
        '
        'txtCatastoFiltroDenominazione
        '
        Me.txtCatastoFiltroDenominazione.Location = New System.Drawing.Point(120, 67)
        Me.txtCatastoFiltroDenominazione.Name = "txtCatastoFiltroDenominazione"
        Me.txtCatastoFiltroDenominazione.Size = New System.Drawing.Size(247, 20)
        Me.txtCatastoFiltroDenominazione.TabIndex = 16
        '
        'txtCatastoFiltroSpecifica
        '
        Me.txtCatastoFiltroSpecifica.Location = New System.Drawing.Point(12, 67)
        Me.txtCatastoFiltroSpecifica.Name = "txtCatastoFiltroSpecifica"
        Me.txtCatastoFiltroSpecifica.Size = New System.Drawing.Size(100, 20)
        Me.txtCatastoFiltroSpecifica.TabIndex = 15
        '
        'btnRicerca
        '
        Me.btnRicerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRicerca.Location = New System.Drawing.Point(691, 59)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(101, 28)
        Me.btnRicerca.TabIndex = 14
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        '
        'btnSuggerimenti
        '
        Me.btnSuggerimenti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuggerimenti.Location = New System.Drawing.Point(691, 25)
        Me.btnSuggerimenti.Name = "btnSuggerimenti"
        Me.btnSuggerimenti.Size = New System.Drawing.Size(101, 28)
        Me.btnSuggerimenti.TabIndex = 19
        Me.btnSuggerimenti.Text = "SUGGERIMENTI"
        Me.btnSuggerimenti.UseVisualStyleBackColor = True
        '
        'lblCatastoNumeroElementi
        '
        Me.lblCatastoNumeroElementi.AutoSize = True
        Me.lblCatastoNumeroElementi.Location = New System.Drawing.Point(136, 89)
        Me.lblCatastoNumeroElementi.Name = "lblCatastoNumeroElementi"
        Me.lblCatastoNumeroElementi.Size = New System.Drawing.Size(13, 13)
        Me.lblCatastoNumeroElementi.TabIndex = 21
        Me.lblCatastoNumeroElementi.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Num.Elementi visualizzati:"
        '
        'btnMappa
        '
        Me.btnMappa.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMappa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMappa.Location = New System.Drawing.Point(335, 427)
        Me.btnMappa.Name = "btnMappa"
        Me.btnMappa.Size = New System.Drawing.Size(135, 28)
        Me.btnMappa.TabIndex = 22
        Me.btnMappa.Text = "MAPPA"
        Me.btnMappa.UseVisualStyleBackColor = True
        '
        'btnStradaPredefinita
        '
        Me.btnStradaPredefinita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStradaPredefinita.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStradaPredefinita.Location = New System.Drawing.Point(638, 427)
        Me.btnStradaPredefinita.Name = "btnStradaPredefinita"
        Me.btnStradaPredefinita.Size = New System.Drawing.Size(154, 28)
        Me.btnStradaPredefinita.TabIndex = 23
        Me.btnStradaPredefinita.Text = "CAMBIA PREDEFINITA"
        Me.btnStradaPredefinita.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(517, 53)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 13)
        Me.Label25.TabIndex = 29
        Me.Label25.Text = "Numero"
        '
        'txtCatastoFiltroNumero
        '
        Me.txtCatastoFiltroNumero.Location = New System.Drawing.Point(520, 67)
        Me.txtCatastoFiltroNumero.Name = "txtCatastoFiltroNumero"
        Me.txtCatastoFiltroNumero.Size = New System.Drawing.Size(62, 20)
        Me.txtCatastoFiltroNumero.TabIndex = 28
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(447, 53)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Foglio"
        '
        'txtCatastoFiltroFoglio
        '
        Me.txtCatastoFiltroFoglio.Location = New System.Drawing.Point(450, 67)
        Me.txtCatastoFiltroFoglio.Name = "txtCatastoFiltroFoglio"
        Me.txtCatastoFiltroFoglio.Size = New System.Drawing.Size(62, 20)
        Me.txtCatastoFiltroFoglio.TabIndex = 26
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(376, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Sezione"
        '
        'txtCatastoFiltroSezione
        '
        Me.txtCatastoFiltroSezione.Location = New System.Drawing.Point(379, 67)
        Me.txtCatastoFiltroSezione.Name = "txtCatastoFiltroSezione"
        Me.txtCatastoFiltroSezione.Size = New System.Drawing.Size(62, 20)
        Me.txtCatastoFiltroSezione.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(606, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Cod.StradaEnte"
        '
        'txtCatastoFiltroCodStradaEnte
        '
        Me.txtCatastoFiltroCodStradaEnte.Location = New System.Drawing.Point(609, 67)
        Me.txtCatastoFiltroCodStradaEnte.Name = "txtCatastoFiltroCodStradaEnte"
        Me.txtCatastoFiltroCodStradaEnte.Size = New System.Drawing.Size(76, 20)
        Me.txtCatastoFiltroCodStradaEnte.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(560, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 18)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Cod.Strada:"
        '
        'lblCodStrada
        '
        Me.lblCodStrada.AutoSize = True
        Me.lblCodStrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodStrada.ForeColor = System.Drawing.Color.Red
        Me.lblCodStrada.Location = New System.Drawing.Point(560, 31)
        Me.lblCodStrada.Name = "lblCodStrada"
        Me.lblCodStrada.Size = New System.Drawing.Size(14, 18)
        Me.lblCodStrada.TabIndex = 33
        Me.lblCodStrada.Text = "-"
        '
        'frmEnterpriseStradarioCatastoMappaCon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 458)
        Me.Controls.Add(Me.lblCodStrada)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCatastoFiltroCodStradaEnte)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtCatastoFiltroNumero)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txtCatastoFiltroFoglio)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtCatastoFiltroSezione)
        Me.Controls.Add(Me.btnStradaPredefinita)
        Me.Controls.Add(Me.btnMappa)
        Me.Controls.Add(Me.lblCatastoNumeroElementi)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnSuggerimenti)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCatastoFiltroDenominazione)
        Me.Controls.Add(Me.txtCatastoFiltroSpecifica)
        Me.Controls.Add(Me.btnRicerca)
        Me.Controls.Add(Me.lblDenominazione)
        Me.Controls.Add(Me.lblSpecifica)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdCatastoStradario)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseStradarioCatastoMappaCon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mappa con"
        CType(Me.grdCatastoStradario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdCatastoStradario As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblSpecifica As Label
    Friend WithEvents lblDenominazione As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtCatastoFiltroDenominazione As TextBox
    Friend WithEvents txtCatastoFiltroSpecifica As TextBox
    Friend WithEvents btnRicerca As Button
    Friend WithEvents btnSuggerimenti As Button
    Friend WithEvents lblCatastoNumeroElementi As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents btnMappa As Button
    Friend WithEvents btnStradaPredefinita As Button
    Friend WithEvents IncludiStrada As DataGridViewCheckBoxColumn
    Friend WithEvents Label25 As Label
    Friend WithEvents txtCatastoFiltroNumero As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txtCatastoFiltroFoglio As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtCatastoFiltroSezione As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtCatastoFiltroCodStradaEnte As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lblCodStrada As Label
End Class
