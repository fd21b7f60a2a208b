<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttivitaTipi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAttivitaTipi))
        Me.gbxCercaAttivita = New System.Windows.Forms.GroupBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.txtCercaDescrizione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdAttivitaTipi = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtOreDefault = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbSettore = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMnemonico = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnModifica = New System.Windows.Forms.Button()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.gbxCercaAttivita.SuspendLayout()
        CType(Me.grdAttivitaTipi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxCercaAttivita
        '
        Me.gbxCercaAttivita.Controls.Add(Me.btnCerca)
        Me.gbxCercaAttivita.Controls.Add(Me.txtCercaDescrizione)
        Me.gbxCercaAttivita.Controls.Add(Me.Label1)
        Me.gbxCercaAttivita.Controls.Add(Me.grdAttivitaTipi)
        Me.gbxCercaAttivita.Location = New System.Drawing.Point(12, 2)
        Me.gbxCercaAttivita.Name = "gbxCercaAttivita"
        Me.gbxCercaAttivita.Size = New System.Drawing.Size(686, 348)
        Me.gbxCercaAttivita.TabIndex = 0
        Me.gbxCercaAttivita.TabStop = False
        Me.gbxCercaAttivita.Text = "Elenco tipologia ttività"
        '
        'btnCerca
        '
        Me.btnCerca.Location = New System.Drawing.Point(602, 23)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(75, 23)
        Me.btnCerca.TabIndex = 3
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'txtCercaDescrizione
        '
        Me.txtCercaDescrizione.Location = New System.Drawing.Point(84, 25)
        Me.txtCercaDescrizione.MaxLength = 50
        Me.txtCercaDescrizione.Name = "txtCercaDescrizione"
        Me.txtCercaDescrizione.Size = New System.Drawing.Size(508, 20)
        Me.txtCercaDescrizione.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Descrizione"
        '
        'grdAttivitaTipi
        '
        Me.grdAttivitaTipi.AllowUserToAddRows = False
        Me.grdAttivitaTipi.AllowUserToDeleteRows = False
        Me.grdAttivitaTipi.AllowUserToResizeRows = False
        Me.grdAttivitaTipi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAttivitaTipi.Location = New System.Drawing.Point(10, 55)
        Me.grdAttivitaTipi.MultiSelect = False
        Me.grdAttivitaTipi.Name = "grdAttivitaTipi"
        Me.grdAttivitaTipi.ReadOnly = True
        Me.grdAttivitaTipi.RowHeadersVisible = False
        Me.grdAttivitaTipi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAttivitaTipi.Size = New System.Drawing.Size(667, 285)
        Me.grdAttivitaTipi.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtOreDefault)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cmbSettore)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtMnemonico)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtDescrizione)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 356)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(689, 65)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dati"
        '
        'txtOreDefault
        '
        Me.txtOreDefault.Enabled = False
        Me.txtOreDefault.Location = New System.Drawing.Point(407, 32)
        Me.txtOreDefault.MaxLength = 4
        Me.txtOreDefault.Name = "txtOreDefault"
        Me.txtOreDefault.Size = New System.Drawing.Size(56, 20)
        Me.txtOreDefault.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(404, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Ore default"
        '
        'cmbSettore
        '
        Me.cmbSettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSettore.FormattingEnabled = True
        Me.cmbSettore.Location = New System.Drawing.Point(475, 32)
        Me.cmbSettore.Name = "cmbSettore"
        Me.cmbSettore.Size = New System.Drawing.Size(199, 21)
        Me.cmbSettore.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(472, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Settore"
        '
        'txtMnemonico
        '
        Me.txtMnemonico.Enabled = False
        Me.txtMnemonico.Location = New System.Drawing.Point(13, 32)
        Me.txtMnemonico.MaxLength = 11
        Me.txtMnemonico.Name = "txtMnemonico"
        Me.txtMnemonico.Size = New System.Drawing.Size(85, 20)
        Me.txtMnemonico.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Mnemonico"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Enabled = False
        Me.txtDescrizione.Location = New System.Drawing.Point(107, 32)
        Me.txtDescrizione.MaxLength = 50
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(288, 20)
        Me.txtDescrizione.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(104, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Descrizione"
        '
        'btnElimina
        '
        Me.btnElimina.Location = New System.Drawing.Point(486, 430)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(75, 38)
        Me.btnElimina.TabIndex = 43
        Me.btnElimina.Text = "ELIMINA"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Enabled = False
        Me.btnAnnulla.Location = New System.Drawing.Point(402, 430)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnulla.TabIndex = 42
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.Enabled = False
        Me.btnSalva.Location = New System.Drawing.Point(318, 430)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(75, 38)
        Me.btnSalva.TabIndex = 5
        Me.btnSalva.Text = "SALVA"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnModifica
        '
        Me.btnModifica.Location = New System.Drawing.Point(234, 430)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(75, 38)
        Me.btnModifica.TabIndex = 40
        Me.btnModifica.Text = "MODIFICA"
        Me.btnModifica.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Location = New System.Drawing.Point(150, 430)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovo.TabIndex = 39
        Me.btnNuovo.Text = "NUOVO"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(625, 437)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 38
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'frmAttivitaTipi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(710, 480)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.btnModifica)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbxCercaAttivita)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmAttivitaTipi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tipologie di attività"
        Me.gbxCercaAttivita.ResumeLayout(False)
        Me.gbxCercaAttivita.PerformLayout()
        CType(Me.grdAttivitaTipi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxCercaAttivita As System.Windows.Forms.GroupBox
    Friend WithEvents grdAttivitaTipi As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents txtCercaDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btnModifica As System.Windows.Forms.Button
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMnemonico As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSettore As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOreDefault As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
