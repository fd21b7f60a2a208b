<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtenteSeleziona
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
    'Può essere modificata nella finestra di progettazione.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtenteSeleziona))
        Me.gbxCercaUtenti = New System.Windows.Forms.GroupBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCercaCognome = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCercaNome = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCercaCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.txtCercaDenominazione = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dgvAnagrafiche = New System.Windows.Forms.DataGridView()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.btnSeleziona = New System.Windows.Forms.Button()
        Me.gbxCercaUtenti.SuspendLayout()
        CType(Me.dgvAnagrafiche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxCercaUtenti
        '
        Me.gbxCercaUtenti.Controls.Add(Me.btnCerca)
        Me.gbxCercaUtenti.Controls.Add(Me.Label15)
        Me.gbxCercaUtenti.Controls.Add(Me.txtCercaCognome)
        Me.gbxCercaUtenti.Controls.Add(Me.Label12)
        Me.gbxCercaUtenti.Controls.Add(Me.txtCercaNome)
        Me.gbxCercaUtenti.Controls.Add(Me.Label13)
        Me.gbxCercaUtenti.Controls.Add(Me.txtCercaCodiceFiscale)
        Me.gbxCercaUtenti.Controls.Add(Me.txtCercaDenominazione)
        Me.gbxCercaUtenti.Controls.Add(Me.Label14)
        Me.gbxCercaUtenti.Controls.Add(Me.dgvAnagrafiche)
        Me.gbxCercaUtenti.Location = New System.Drawing.Point(4, 5)
        Me.gbxCercaUtenti.Name = "gbxCercaUtenti"
        Me.gbxCercaUtenti.Size = New System.Drawing.Size(715, 330)
        Me.gbxCercaUtenti.TabIndex = 1
        Me.gbxCercaUtenti.TabStop = False
        Me.gbxCercaUtenti.Text = "Cerca Anagrafica"
        '
        'btnCerca
        '
        Me.btnCerca.Location = New System.Drawing.Point(594, 19)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(96, 42)
        Me.btnCerca.TabIndex = 31
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(306, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 13)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "C.Fiscale"
        '
        'txtCercaCognome
        '
        Me.txtCercaCognome.Location = New System.Drawing.Point(102, 49)
        Me.txtCercaCognome.MaxLength = 50
        Me.txtCercaCognome.Name = "txtCercaCognome"
        Me.txtCercaCognome.Size = New System.Drawing.Size(191, 20)
        Me.txtCercaCognome.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(26, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Cognome"
        '
        'txtCercaNome
        '
        Me.txtCercaNome.Location = New System.Drawing.Point(360, 49)
        Me.txtCercaNome.MaxLength = 50
        Me.txtCercaNome.Name = "txtCercaNome"
        Me.txtCercaNome.Size = New System.Drawing.Size(171, 20)
        Me.txtCercaNome.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(307, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Nome"
        '
        'txtCercaCodiceFiscale
        '
        Me.txtCercaCodiceFiscale.Location = New System.Drawing.Point(360, 17)
        Me.txtCercaCodiceFiscale.MaxLength = 16
        Me.txtCercaCodiceFiscale.Name = "txtCercaCodiceFiscale"
        Me.txtCercaCodiceFiscale.Size = New System.Drawing.Size(171, 20)
        Me.txtCercaCodiceFiscale.TabIndex = 11
        '
        'txtCercaDenominazione
        '
        Me.txtCercaDenominazione.Location = New System.Drawing.Point(102, 17)
        Me.txtCercaDenominazione.MaxLength = 100
        Me.txtCercaDenominazione.Name = "txtCercaDenominazione"
        Me.txtCercaDenominazione.Size = New System.Drawing.Size(191, 20)
        Me.txtCercaDenominazione.TabIndex = 10
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Denominazione"
        '
        'dgvAnagrafiche
        '
        Me.dgvAnagrafiche.AllowUserToAddRows = False
        Me.dgvAnagrafiche.AllowUserToDeleteRows = False
        Me.dgvAnagrafiche.AllowUserToResizeRows = False
        Me.dgvAnagrafiche.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnagrafiche.Location = New System.Drawing.Point(6, 80)
        Me.dgvAnagrafiche.MultiSelect = False
        Me.dgvAnagrafiche.Name = "dgvAnagrafiche"
        Me.dgvAnagrafiche.ReadOnly = True
        Me.dgvAnagrafiche.RowHeadersVisible = False
        Me.dgvAnagrafiche.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAnagrafiche.Size = New System.Drawing.Size(703, 241)
        Me.dgvAnagrafiche.TabIndex = 0
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(639, 343)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 33
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'btnSeleziona
        '
        Me.btnSeleziona.Location = New System.Drawing.Point(311, 344)
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Size = New System.Drawing.Size(100, 28)
        Me.btnSeleziona.TabIndex = 32
        Me.btnSeleziona.Text = "SELEZIONA"
        Me.btnSeleziona.UseVisualStyleBackColor = True
        '
        'frmUtenteSeleziona
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 383)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.btnSeleziona)
        Me.Controls.Add(Me.gbxCercaUtenti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmUtenteSeleziona"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleziona utente"
        Me.gbxCercaUtenti.ResumeLayout(False)
        Me.gbxCercaUtenti.PerformLayout()
        CType(Me.dgvAnagrafiche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxCercaUtenti As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCercaCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCercaNome As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCercaCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents txtCercaDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dgvAnagrafiche As System.Windows.Forms.DataGridView
    Friend WithEvents btnSeleziona As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
End Class
