<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettori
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettori))
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnModifica = New System.Windows.Forms.Button()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.gbxCercaSettori = New System.Windows.Forms.GroupBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.txtCercaDescrizione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdSettori = New System.Windows.Forms.DataGridView()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtMnemonico = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbxCercaSettori.SuspendLayout()
        CType(Me.grdSettori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnElimina
        '
        Me.btnElimina.Location = New System.Drawing.Point(422, 371)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(75, 38)
        Me.btnElimina.TabIndex = 51
        Me.btnElimina.Text = "ELIMINA"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Enabled = False
        Me.btnAnnulla.Location = New System.Drawing.Point(338, 371)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnulla.TabIndex = 50
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.Enabled = False
        Me.btnSalva.Location = New System.Drawing.Point(254, 371)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(75, 38)
        Me.btnSalva.TabIndex = 49
        Me.btnSalva.Text = "SALVA"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnModifica
        '
        Me.btnModifica.Location = New System.Drawing.Point(170, 371)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(75, 38)
        Me.btnModifica.TabIndex = 48
        Me.btnModifica.Text = "MODIFICA"
        Me.btnModifica.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Location = New System.Drawing.Point(86, 371)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovo.TabIndex = 47
        Me.btnNuovo.Text = "NUOVO"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'gbxCercaSettori
        '
        Me.gbxCercaSettori.Controls.Add(Me.btnCerca)
        Me.gbxCercaSettori.Controls.Add(Me.txtCercaDescrizione)
        Me.gbxCercaSettori.Controls.Add(Me.Label1)
        Me.gbxCercaSettori.Controls.Add(Me.grdSettori)
        Me.gbxCercaSettori.Location = New System.Drawing.Point(7, 2)
        Me.gbxCercaSettori.Name = "gbxCercaSettori"
        Me.gbxCercaSettori.Size = New System.Drawing.Size(569, 289)
        Me.gbxCercaSettori.TabIndex = 44
        Me.gbxCercaSettori.TabStop = False
        Me.gbxCercaSettori.Text = "Elenco settori"
        '
        'btnCerca
        '
        Me.btnCerca.Location = New System.Drawing.Point(481, 23)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(75, 23)
        Me.btnCerca.TabIndex = 3
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'txtCercaDescrizione
        '
        Me.txtCercaDescrizione.Location = New System.Drawing.Point(88, 25)
        Me.txtCercaDescrizione.MaxLength = 50
        Me.txtCercaDescrizione.Name = "txtCercaDescrizione"
        Me.txtCercaDescrizione.Size = New System.Drawing.Size(381, 20)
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
        'grdSettori
        '
        Me.grdSettori.AllowUserToAddRows = False
        Me.grdSettori.AllowUserToDeleteRows = False
        Me.grdSettori.AllowUserToResizeRows = False
        Me.grdSettori.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSettori.Location = New System.Drawing.Point(13, 57)
        Me.grdSettori.MultiSelect = False
        Me.grdSettori.Name = "grdSettori"
        Me.grdSettori.ReadOnly = True
        Me.grdSettori.RowHeadersVisible = False
        Me.grdSettori.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSettori.Size = New System.Drawing.Size(543, 218)
        Me.grdSettori.TabIndex = 0
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Enabled = False
        Me.txtDescrizione.Location = New System.Drawing.Point(120, 32)
        Me.txtDescrizione.MaxLength = 50
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(436, 20)
        Me.txtDescrizione.TabIndex = 4
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(510, 401)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 46
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(117, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Descrizione"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtMnemonico)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtDescrizione)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 297)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(569, 65)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dati"
        '
        'txtMnemonico
        '
        Me.txtMnemonico.Enabled = False
        Me.txtMnemonico.Location = New System.Drawing.Point(13, 32)
        Me.txtMnemonico.MaxLength = 11
        Me.txtMnemonico.Name = "txtMnemonico"
        Me.txtMnemonico.Size = New System.Drawing.Size(85, 20)
        Me.txtMnemonico.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Mnemonico"
        '
        'frmSettori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(593, 434)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.btnModifica)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.gbxCercaSettori)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmSettori"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settori"
        Me.gbxCercaSettori.ResumeLayout(False)
        Me.gbxCercaSettori.PerformLayout()
        CType(Me.grdSettori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btnModifica As System.Windows.Forms.Button
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents gbxCercaSettori As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents txtCercaDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdSettori As System.Windows.Forms.DataGridView
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMnemonico As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
