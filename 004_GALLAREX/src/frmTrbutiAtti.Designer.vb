<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrbutiAtti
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
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrbutiAtti))
        Me.tabTributiAtti = New System.Windows.Forms.TabControl
        Me.tabpTributi = New System.Windows.Forms.TabPage
        Me.btnEliminaTributo = New System.Windows.Forms.Button
        Me.btnAnnullaTributo = New System.Windows.Forms.Button
        Me.btnSalvaTributo = New System.Windows.Forms.Button
        Me.btnModificaTributo = New System.Windows.Forms.Button
        Me.btnNuovoTributo = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtNomeTributo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.gbxCercaTributo = New System.Windows.Forms.GroupBox
        Me.btnCercaTributo = New System.Windows.Forms.Button
        Me.txtCercaNomeTributo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvTributi = New System.Windows.Forms.DataGridView
        Me.tabpAtti = New System.Windows.Forms.TabPage
        Me.lblNomeTributo = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnEliminaAtto = New System.Windows.Forms.Button
        Me.btnAnnullaAtto = New System.Windows.Forms.Button
        Me.btnSalvaAtto = New System.Windows.Forms.Button
        Me.btnModificaAtto = New System.Windows.Forms.Button
        Me.btnNuovoAtto = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtNomeAtto = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.gbxCercaAtto = New System.Windows.Forms.GroupBox
        Me.btnCercaAtto = New System.Windows.Forms.Button
        Me.txtCercaNomeAtto = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dgvAtti = New System.Windows.Forms.DataGridView
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.tabTributiAtti.SuspendLayout()
        Me.tabpTributi.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbxCercaTributo.SuspendLayout()
        CType(Me.dgvTributi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpAtti.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbxCercaAtto.SuspendLayout()
        CType(Me.dgvAtti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabTributiAtti
        '
        Me.tabTributiAtti.Controls.Add(Me.tabpTributi)
        Me.tabTributiAtti.Controls.Add(Me.tabpAtti)
        Me.tabTributiAtti.Location = New System.Drawing.Point(4, 2)
        Me.tabTributiAtti.Name = "tabTributiAtti"
        Me.tabTributiAtti.SelectedIndex = 0
        Me.tabTributiAtti.Size = New System.Drawing.Size(563, 421)
        Me.tabTributiAtti.TabIndex = 0
        '
        'tabpTributi
        '
        Me.tabpTributi.Controls.Add(Me.btnEliminaTributo)
        Me.tabpTributi.Controls.Add(Me.btnAnnullaTributo)
        Me.tabpTributi.Controls.Add(Me.btnSalvaTributo)
        Me.tabpTributi.Controls.Add(Me.btnModificaTributo)
        Me.tabpTributi.Controls.Add(Me.btnNuovoTributo)
        Me.tabpTributi.Controls.Add(Me.GroupBox2)
        Me.tabpTributi.Controls.Add(Me.gbxCercaTributo)
        Me.tabpTributi.Location = New System.Drawing.Point(4, 22)
        Me.tabpTributi.Name = "tabpTributi"
        Me.tabpTributi.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpTributi.Size = New System.Drawing.Size(555, 395)
        Me.tabpTributi.TabIndex = 0
        Me.tabpTributi.Text = "Tributi                   "
        Me.tabpTributi.UseVisualStyleBackColor = True
        '
        'btnEliminaTributo
        '
        Me.btnEliminaTributo.Location = New System.Drawing.Point(408, 347)
        Me.btnEliminaTributo.Name = "btnEliminaTributo"
        Me.btnEliminaTributo.Size = New System.Drawing.Size(75, 38)
        Me.btnEliminaTributo.TabIndex = 48
        Me.btnEliminaTributo.Text = "ELIMINA"
        Me.btnEliminaTributo.UseVisualStyleBackColor = True
        '
        'btnAnnullaTributo
        '
        Me.btnAnnullaTributo.Enabled = False
        Me.btnAnnullaTributo.Location = New System.Drawing.Point(324, 347)
        Me.btnAnnullaTributo.Name = "btnAnnullaTributo"
        Me.btnAnnullaTributo.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnullaTributo.TabIndex = 47
        Me.btnAnnullaTributo.Text = "ANNULLA"
        Me.btnAnnullaTributo.UseVisualStyleBackColor = True
        '
        'btnSalvaTributo
        '
        Me.btnSalvaTributo.Enabled = False
        Me.btnSalvaTributo.Location = New System.Drawing.Point(240, 347)
        Me.btnSalvaTributo.Name = "btnSalvaTributo"
        Me.btnSalvaTributo.Size = New System.Drawing.Size(75, 38)
        Me.btnSalvaTributo.TabIndex = 46
        Me.btnSalvaTributo.Text = "SALVA"
        Me.btnSalvaTributo.UseVisualStyleBackColor = True
        '
        'btnModificaTributo
        '
        Me.btnModificaTributo.Location = New System.Drawing.Point(156, 347)
        Me.btnModificaTributo.Name = "btnModificaTributo"
        Me.btnModificaTributo.Size = New System.Drawing.Size(75, 38)
        Me.btnModificaTributo.TabIndex = 45
        Me.btnModificaTributo.Text = "MODIFICA"
        Me.btnModificaTributo.UseVisualStyleBackColor = True
        '
        'btnNuovoTributo
        '
        Me.btnNuovoTributo.Location = New System.Drawing.Point(72, 347)
        Me.btnNuovoTributo.Name = "btnNuovoTributo"
        Me.btnNuovoTributo.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovoTributo.TabIndex = 44
        Me.btnNuovoTributo.Text = "NUOVO"
        Me.btnNuovoTributo.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtNomeTributo)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 275)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(552, 63)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dati"
        '
        'txtNomeTributo
        '
        Me.txtNomeTributo.Enabled = False
        Me.txtNomeTributo.Location = New System.Drawing.Point(122, 21)
        Me.txtNomeTributo.MaxLength = 100
        Me.txtNomeTributo.Name = "txtNomeTributo"
        Me.txtNomeTributo.Size = New System.Drawing.Size(381, 20)
        Me.txtNomeTributo.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nome tributo"
        '
        'gbxCercaTributo
        '
        Me.gbxCercaTributo.Controls.Add(Me.btnCercaTributo)
        Me.gbxCercaTributo.Controls.Add(Me.txtCercaNomeTributo)
        Me.gbxCercaTributo.Controls.Add(Me.Label1)
        Me.gbxCercaTributo.Controls.Add(Me.dgvTributi)
        Me.gbxCercaTributo.Location = New System.Drawing.Point(3, 11)
        Me.gbxCercaTributo.Name = "gbxCercaTributo"
        Me.gbxCercaTributo.Size = New System.Drawing.Size(549, 258)
        Me.gbxCercaTributo.TabIndex = 0
        Me.gbxCercaTributo.TabStop = False
        Me.gbxCercaTributo.Text = "Elenco tributi"
        '
        'btnCercaTributo
        '
        Me.btnCercaTributo.Location = New System.Drawing.Point(469, 17)
        Me.btnCercaTributo.Name = "btnCercaTributo"
        Me.btnCercaTributo.Size = New System.Drawing.Size(75, 23)
        Me.btnCercaTributo.TabIndex = 6
        Me.btnCercaTributo.Text = "Cerca"
        Me.btnCercaTributo.UseVisualStyleBackColor = True
        '
        'txtCercaNomeTributo
        '
        Me.txtCercaNomeTributo.Location = New System.Drawing.Point(76, 19)
        Me.txtCercaNomeTributo.MaxLength = 100
        Me.txtCercaNomeTributo.Name = "txtCercaNomeTributo"
        Me.txtCercaNomeTributo.Size = New System.Drawing.Size(381, 20)
        Me.txtCercaNomeTributo.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Nome tributo"
        '
        'dgvTributi
        '
        Me.dgvTributi.AllowUserToAddRows = False
        Me.dgvTributi.AllowUserToDeleteRows = False
        Me.dgvTributi.AllowUserToResizeRows = False
        Me.dgvTributi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTributi.Location = New System.Drawing.Point(6, 50)
        Me.dgvTributi.MultiSelect = False
        Me.dgvTributi.Name = "dgvTributi"
        Me.dgvTributi.ReadOnly = True
        Me.dgvTributi.RowHeadersVisible = False
        Me.dgvTributi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTributi.Size = New System.Drawing.Size(538, 197)
        Me.dgvTributi.TabIndex = 0
        '
        'tabpAtti
        '
        Me.tabpAtti.Controls.Add(Me.lblNomeTributo)
        Me.tabpAtti.Controls.Add(Me.Label5)
        Me.tabpAtti.Controls.Add(Me.btnEliminaAtto)
        Me.tabpAtti.Controls.Add(Me.btnAnnullaAtto)
        Me.tabpAtti.Controls.Add(Me.btnSalvaAtto)
        Me.tabpAtti.Controls.Add(Me.btnModificaAtto)
        Me.tabpAtti.Controls.Add(Me.btnNuovoAtto)
        Me.tabpAtti.Controls.Add(Me.GroupBox3)
        Me.tabpAtti.Controls.Add(Me.gbxCercaAtto)
        Me.tabpAtti.Location = New System.Drawing.Point(4, 22)
        Me.tabpAtti.Name = "tabpAtti"
        Me.tabpAtti.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpAtti.Size = New System.Drawing.Size(555, 395)
        Me.tabpAtti.TabIndex = 1
        Me.tabpAtti.Text = "Atti                          "
        Me.tabpAtti.UseVisualStyleBackColor = True
        '
        'lblNomeTributo
        '
        Me.lblNomeTributo.AutoSize = True
        Me.lblNomeTributo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeTributo.ForeColor = System.Drawing.Color.Red
        Me.lblNomeTributo.Location = New System.Drawing.Point(165, 9)
        Me.lblNomeTributo.Name = "lblNomeTributo"
        Me.lblNomeTributo.Size = New System.Drawing.Size(43, 16)
        Me.lblNomeTributo.TabIndex = 57
        Me.lblNomeTributo.Text = "INPS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(161, 15)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "ELENCO ATTI TRIBUTO:"
        '
        'btnEliminaAtto
        '
        Me.btnEliminaAtto.Location = New System.Drawing.Point(408, 347)
        Me.btnEliminaAtto.Name = "btnEliminaAtto"
        Me.btnEliminaAtto.Size = New System.Drawing.Size(75, 38)
        Me.btnEliminaAtto.TabIndex = 55
        Me.btnEliminaAtto.Text = "ELIMINA"
        Me.btnEliminaAtto.UseVisualStyleBackColor = True
        '
        'btnAnnullaAtto
        '
        Me.btnAnnullaAtto.Enabled = False
        Me.btnAnnullaAtto.Location = New System.Drawing.Point(324, 347)
        Me.btnAnnullaAtto.Name = "btnAnnullaAtto"
        Me.btnAnnullaAtto.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnullaAtto.TabIndex = 54
        Me.btnAnnullaAtto.Text = "ANNULLA"
        Me.btnAnnullaAtto.UseVisualStyleBackColor = True
        '
        'btnSalvaAtto
        '
        Me.btnSalvaAtto.Enabled = False
        Me.btnSalvaAtto.Location = New System.Drawing.Point(240, 347)
        Me.btnSalvaAtto.Name = "btnSalvaAtto"
        Me.btnSalvaAtto.Size = New System.Drawing.Size(75, 38)
        Me.btnSalvaAtto.TabIndex = 53
        Me.btnSalvaAtto.Text = "SALVA"
        Me.btnSalvaAtto.UseVisualStyleBackColor = True
        '
        'btnModificaAtto
        '
        Me.btnModificaAtto.Location = New System.Drawing.Point(156, 347)
        Me.btnModificaAtto.Name = "btnModificaAtto"
        Me.btnModificaAtto.Size = New System.Drawing.Size(75, 38)
        Me.btnModificaAtto.TabIndex = 52
        Me.btnModificaAtto.Text = "MODIFICA"
        Me.btnModificaAtto.UseVisualStyleBackColor = True
        '
        'btnNuovoAtto
        '
        Me.btnNuovoAtto.Location = New System.Drawing.Point(72, 347)
        Me.btnNuovoAtto.Name = "btnNuovoAtto"
        Me.btnNuovoAtto.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovoAtto.TabIndex = 51
        Me.btnNuovoAtto.Text = "NUOVO"
        Me.btnNuovoAtto.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtNomeAtto)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 276)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(549, 63)
        Me.GroupBox3.TabIndex = 50
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dati"
        '
        'txtNomeAtto
        '
        Me.txtNomeAtto.Enabled = False
        Me.txtNomeAtto.Location = New System.Drawing.Point(122, 21)
        Me.txtNomeAtto.MaxLength = 100
        Me.txtNomeAtto.Name = "txtNomeAtto"
        Me.txtNomeAtto.Size = New System.Drawing.Size(381, 20)
        Me.txtNomeAtto.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nome atto"
        '
        'gbxCercaAtto
        '
        Me.gbxCercaAtto.Controls.Add(Me.btnCercaAtto)
        Me.gbxCercaAtto.Controls.Add(Me.txtCercaNomeAtto)
        Me.gbxCercaAtto.Controls.Add(Me.Label4)
        Me.gbxCercaAtto.Controls.Add(Me.dgvAtti)
        Me.gbxCercaAtto.Location = New System.Drawing.Point(3, 33)
        Me.gbxCercaAtto.Name = "gbxCercaAtto"
        Me.gbxCercaAtto.Size = New System.Drawing.Size(549, 237)
        Me.gbxCercaAtto.TabIndex = 49
        Me.gbxCercaAtto.TabStop = False
        Me.gbxCercaAtto.Text = "Elenco atti"
        '
        'btnCercaAtto
        '
        Me.btnCercaAtto.Location = New System.Drawing.Point(469, 14)
        Me.btnCercaAtto.Name = "btnCercaAtto"
        Me.btnCercaAtto.Size = New System.Drawing.Size(75, 23)
        Me.btnCercaAtto.TabIndex = 6
        Me.btnCercaAtto.Text = "Cerca"
        Me.btnCercaAtto.UseVisualStyleBackColor = True
        '
        'txtCercaNomeAtto
        '
        Me.txtCercaNomeAtto.Location = New System.Drawing.Point(76, 16)
        Me.txtCercaNomeAtto.MaxLength = 100
        Me.txtCercaNomeAtto.Name = "txtCercaNomeAtto"
        Me.txtCercaNomeAtto.Size = New System.Drawing.Size(381, 20)
        Me.txtCercaNomeAtto.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Nome atto"
        '
        'dgvAtti
        '
        Me.dgvAtti.AllowUserToAddRows = False
        Me.dgvAtti.AllowUserToDeleteRows = False
        Me.dgvAtti.AllowUserToResizeRows = False
        Me.dgvAtti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAtti.Location = New System.Drawing.Point(6, 52)
        Me.dgvAtti.MultiSelect = False
        Me.dgvAtti.Name = "dgvAtti"
        Me.dgvAtti.ReadOnly = True
        Me.dgvAtti.RowHeadersVisible = False
        Me.dgvAtti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAtti.Size = New System.Drawing.Size(538, 176)
        Me.dgvAtti.TabIndex = 0
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(480, 426)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 39
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'frmTrbutiAtti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 460)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.tabTributiAtti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmTrbutiAtti"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tributi e Atti"
        Me.tabTributiAtti.ResumeLayout(False)
        Me.tabpTributi.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbxCercaTributo.ResumeLayout(False)
        Me.gbxCercaTributo.PerformLayout()
        CType(Me.dgvTributi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpAtti.ResumeLayout(False)
        Me.tabpAtti.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbxCercaAtto.ResumeLayout(False)
        Me.gbxCercaAtto.PerformLayout()
        CType(Me.dgvAtti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabTributiAtti As System.Windows.Forms.TabControl
    Friend WithEvents tabpTributi As System.Windows.Forms.TabPage
    Friend WithEvents tabpAtti As System.Windows.Forms.TabPage
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents gbxCercaTributo As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNomeTributo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvTributi As System.Windows.Forms.DataGridView
    Friend WithEvents btnCercaTributo As System.Windows.Forms.Button
    Friend WithEvents txtCercaNomeTributo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEliminaTributo As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaTributo As System.Windows.Forms.Button
    Friend WithEvents btnSalvaTributo As System.Windows.Forms.Button
    Friend WithEvents btnModificaTributo As System.Windows.Forms.Button
    Friend WithEvents btnNuovoTributo As System.Windows.Forms.Button
    Friend WithEvents btnEliminaAtto As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaAtto As System.Windows.Forms.Button
    Friend WithEvents btnSalvaAtto As System.Windows.Forms.Button
    Friend WithEvents btnModificaAtto As System.Windows.Forms.Button
    Friend WithEvents btnNuovoAtto As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNomeAtto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbxCercaAtto As System.Windows.Forms.GroupBox
    Friend WithEvents btnCercaAtto As System.Windows.Forms.Button
    Friend WithEvents txtCercaNomeAtto As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvAtti As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNomeTributo As System.Windows.Forms.Label
End Class
