<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseAgevolazioniEsiti
    Inherits GALLAREX.GallarexForm

    'Form esegue la funzione Dispose per pulire l'elenco dei componenti.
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
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.txtCercaDescrizione = New System.Windows.Forms.TextBox()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnModifica = New System.Windows.Forms.Button()
        Me.grdEsiti = New System.Windows.Forms.DataGridView()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.gbxCercaSettori = New System.Windows.Forms.GroupBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdEsiti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCercaSettori.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnElimina
        '
        Me.btnElimina.Location = New System.Drawing.Point(427, 382)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(75, 38)
        Me.btnElimina.TabIndex = 59
        Me.btnElimina.Text = "ELIMINA"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(515, 412)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 54
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Enabled = False
        Me.txtDescrizione.Location = New System.Drawing.Point(13, 33)
        Me.txtDescrizione.MaxLength = 50
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(543, 20)
        Me.txtDescrizione.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Descrizione"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDescrizione)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 308)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(569, 65)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dati"
        '
        'btnCerca
        '
        Me.btnCerca.Location = New System.Drawing.Point(481, 24)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(75, 23)
        Me.btnCerca.TabIndex = 3
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'txtCercaDescrizione
        '
        Me.txtCercaDescrizione.Location = New System.Drawing.Point(88, 26)
        Me.txtCercaDescrizione.MaxLength = 50
        Me.txtCercaDescrizione.Name = "txtCercaDescrizione"
        Me.txtCercaDescrizione.Size = New System.Drawing.Size(381, 20)
        Me.txtCercaDescrizione.TabIndex = 2
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Enabled = False
        Me.btnAnnulla.Location = New System.Drawing.Point(343, 382)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnulla.TabIndex = 58
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Descrizione"
        '
        'btnSalva
        '
        Me.btnSalva.Enabled = False
        Me.btnSalva.Location = New System.Drawing.Point(259, 382)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(75, 38)
        Me.btnSalva.TabIndex = 57
        Me.btnSalva.Text = "SALVA"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnModifica
        '
        Me.btnModifica.Location = New System.Drawing.Point(175, 382)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(75, 38)
        Me.btnModifica.TabIndex = 56
        Me.btnModifica.Text = "MODIFICA"
        Me.btnModifica.UseVisualStyleBackColor = True
        '
        'grdEsiti
        '
        Me.grdEsiti.AllowUserToAddRows = False
        Me.grdEsiti.AllowUserToDeleteRows = False
        Me.grdEsiti.AllowUserToResizeRows = False
        Me.grdEsiti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEsiti.Location = New System.Drawing.Point(13, 58)
        Me.grdEsiti.MultiSelect = False
        Me.grdEsiti.Name = "grdEsiti"
        Me.grdEsiti.ReadOnly = True
        Me.grdEsiti.RowHeadersVisible = False
        Me.grdEsiti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEsiti.Size = New System.Drawing.Size(543, 218)
        Me.grdEsiti.TabIndex = 0
        '
        'btnNuovo
        '
        Me.btnNuovo.Location = New System.Drawing.Point(91, 382)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovo.TabIndex = 55
        Me.btnNuovo.Text = "NUOVO"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'gbxCercaSettori
        '
        Me.gbxCercaSettori.Controls.Add(Me.btnCerca)
        Me.gbxCercaSettori.Controls.Add(Me.txtCercaDescrizione)
        Me.gbxCercaSettori.Controls.Add(Me.Label1)
        Me.gbxCercaSettori.Controls.Add(Me.grdEsiti)
        Me.gbxCercaSettori.Location = New System.Drawing.Point(12, 13)
        Me.gbxCercaSettori.Name = "gbxCercaSettori"
        Me.gbxCercaSettori.Size = New System.Drawing.Size(569, 289)
        Me.gbxCercaSettori.TabIndex = 52
        Me.gbxCercaSettori.TabStop = False
        Me.gbxCercaSettori.Text = "Elenco settori"
        '
        'frmEnterpriseAgevolazioniEsiti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(601, 457)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.btnModifica)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.gbxCercaSettori)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseAgevolazioniEsiti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esiti"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdEsiti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCercaSettori.ResumeLayout(False)
        Me.gbxCercaSettori.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents txtCercaDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btnModifica As System.Windows.Forms.Button
    Friend WithEvents grdEsiti As System.Windows.Forms.DataGridView
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents gbxCercaSettori As System.Windows.Forms.GroupBox

End Class
