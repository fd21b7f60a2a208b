<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfili
    Inherits GallarexForm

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
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnModifica = New System.Windows.Forms.Button()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.gbxDettaglioProfilo = New System.Windows.Forms.GroupBox()
        Me.btnDisabilita = New System.Windows.Forms.Button()
        Me.btnAbilita = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstFunzioniAbilitate = New System.Windows.Forms.ListBox()
        Me.lstFunzioniDisabilitate = New System.Windows.Forms.ListBox()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbxCercaAttivita = New System.Windows.Forms.GroupBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.txtCercaDescrizione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvElencoProfili = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbMascheraAvvio = New System.Windows.Forms.ComboBox()
        Me.gbxDettaglioProfilo.SuspendLayout()
        Me.gbxCercaAttivita.SuspendLayout()
        CType(Me.dgvElencoProfili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnElimina
        '
        Me.btnElimina.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnElimina.Location = New System.Drawing.Point(433, 444)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(75, 38)
        Me.btnElimina.TabIndex = 51
        Me.btnElimina.Text = "ELIMINA"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAnnulla.Enabled = False
        Me.btnAnnulla.Location = New System.Drawing.Point(349, 444)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnulla.TabIndex = 50
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSalva.Enabled = False
        Me.btnSalva.Location = New System.Drawing.Point(265, 444)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(75, 38)
        Me.btnSalva.TabIndex = 49
        Me.btnSalva.Text = "SALVA"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnModifica
        '
        Me.btnModifica.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnModifica.Location = New System.Drawing.Point(181, 444)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(75, 38)
        Me.btnModifica.TabIndex = 48
        Me.btnModifica.Text = "MODIFICA"
        Me.btnModifica.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNuovo.Location = New System.Drawing.Point(97, 444)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovo.TabIndex = 47
        Me.btnNuovo.Text = "NUOVO"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(532, 468)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 46
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'gbxDettaglioProfilo
        '
        Me.gbxDettaglioProfilo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDettaglioProfilo.Controls.Add(Me.cmbMascheraAvvio)
        Me.gbxDettaglioProfilo.Controls.Add(Me.Label5)
        Me.gbxDettaglioProfilo.Controls.Add(Me.btnDisabilita)
        Me.gbxDettaglioProfilo.Controls.Add(Me.btnAbilita)
        Me.gbxDettaglioProfilo.Controls.Add(Me.Label4)
        Me.gbxDettaglioProfilo.Controls.Add(Me.Label3)
        Me.gbxDettaglioProfilo.Controls.Add(Me.lstFunzioniAbilitate)
        Me.gbxDettaglioProfilo.Controls.Add(Me.lstFunzioniDisabilitate)
        Me.gbxDettaglioProfilo.Controls.Add(Me.txtDescrizione)
        Me.gbxDettaglioProfilo.Controls.Add(Me.Label2)
        Me.gbxDettaglioProfilo.Location = New System.Drawing.Point(7, 252)
        Me.gbxDettaglioProfilo.Name = "gbxDettaglioProfilo"
        Me.gbxDettaglioProfilo.Size = New System.Drawing.Size(605, 186)
        Me.gbxDettaglioProfilo.TabIndex = 45
        Me.gbxDettaglioProfilo.TabStop = False
        Me.gbxDettaglioProfilo.Text = "Dettaglio"
        '
        'btnDisabilita
        '
        Me.btnDisabilita.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisabilita.Location = New System.Drawing.Point(266, 122)
        Me.btnDisabilita.Name = "btnDisabilita"
        Me.btnDisabilita.Size = New System.Drawing.Size(75, 27)
        Me.btnDisabilita.TabIndex = 10
        Me.btnDisabilita.Text = "<<"
        Me.btnDisabilita.UseVisualStyleBackColor = True
        '
        'btnAbilita
        '
        Me.btnAbilita.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbilita.Location = New System.Drawing.Point(266, 92)
        Me.btnAbilita.Name = "btnAbilita"
        Me.btnAbilita.Size = New System.Drawing.Size(75, 27)
        Me.btnAbilita.TabIndex = 9
        Me.btnAbilita.Text = ">>"
        Me.btnAbilita.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(357, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Funzioni abilitate"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Funzioni disabilitate"
        '
        'lstFunzioniAbilitate
        '
        Me.lstFunzioniAbilitate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFunzioniAbilitate.FormattingEnabled = True
        Me.lstFunzioniAbilitate.Location = New System.Drawing.Point(360, 74)
        Me.lstFunzioniAbilitate.Name = "lstFunzioniAbilitate"
        Me.lstFunzioniAbilitate.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFunzioniAbilitate.Size = New System.Drawing.Size(230, 95)
        Me.lstFunzioniAbilitate.TabIndex = 6
        '
        'lstFunzioniDisabilitate
        '
        Me.lstFunzioniDisabilitate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstFunzioniDisabilitate.FormattingEnabled = True
        Me.lstFunzioniDisabilitate.Location = New System.Drawing.Point(14, 74)
        Me.lstFunzioniDisabilitate.Name = "lstFunzioniDisabilitate"
        Me.lstFunzioniDisabilitate.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFunzioniDisabilitate.Size = New System.Drawing.Size(233, 95)
        Me.lstFunzioniDisabilitate.TabIndex = 5
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.Enabled = False
        Me.txtDescrizione.Location = New System.Drawing.Point(83, 19)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(278, 20)
        Me.txtDescrizione.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Descrizione"
        '
        'gbxCercaAttivita
        '
        Me.gbxCercaAttivita.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCercaAttivita.Controls.Add(Me.btnCerca)
        Me.gbxCercaAttivita.Controls.Add(Me.txtCercaDescrizione)
        Me.gbxCercaAttivita.Controls.Add(Me.Label1)
        Me.gbxCercaAttivita.Controls.Add(Me.dgvElencoProfili)
        Me.gbxCercaAttivita.Location = New System.Drawing.Point(7, 2)
        Me.gbxCercaAttivita.Name = "gbxCercaAttivita"
        Me.gbxCercaAttivita.Size = New System.Drawing.Size(605, 244)
        Me.gbxCercaAttivita.TabIndex = 44
        Me.gbxCercaAttivita.TabStop = False
        Me.gbxCercaAttivita.Text = "Elenco profili"
        '
        'btnCerca
        '
        Me.btnCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerca.Location = New System.Drawing.Point(481, 20)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(75, 23)
        Me.btnCerca.TabIndex = 3
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'txtCercaDescrizione
        '
        Me.txtCercaDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCercaDescrizione.Location = New System.Drawing.Point(88, 22)
        Me.txtCercaDescrizione.Name = "txtCercaDescrizione"
        Me.txtCercaDescrizione.Size = New System.Drawing.Size(381, 20)
        Me.txtCercaDescrizione.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Descrizione"
        '
        'dgvElencoProfili
        '
        Me.dgvElencoProfili.AllowUserToAddRows = False
        Me.dgvElencoProfili.AllowUserToDeleteRows = False
        Me.dgvElencoProfili.AllowUserToResizeRows = False
        Me.dgvElencoProfili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvElencoProfili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvElencoProfili.Location = New System.Drawing.Point(14, 52)
        Me.dgvElencoProfili.MultiSelect = False
        Me.dgvElencoProfili.Name = "dgvElencoProfili"
        Me.dgvElencoProfili.ReadOnly = True
        Me.dgvElencoProfili.RowHeadersVisible = False
        Me.dgvElencoProfili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvElencoProfili.Size = New System.Drawing.Size(576, 174)
        Me.dgvElencoProfili.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(370, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Machera avvio"
        '
        'cmbMascheraAvvio
        '
        Me.cmbMascheraAvvio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMascheraAvvio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMascheraAvvio.FormattingEnabled = True
        Me.cmbMascheraAvvio.Location = New System.Drawing.Point(447, 19)
        Me.cmbMascheraAvvio.Name = "cmbMascheraAvvio"
        Me.cmbMascheraAvvio.Size = New System.Drawing.Size(143, 21)
        Me.cmbMascheraAvvio.TabIndex = 12
        '
        'frmProfili
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 508)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.btnModifica)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.gbxDettaglioProfilo)
        Me.Controls.Add(Me.gbxCercaAttivita)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmProfili"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione Profilazione"
        Me.gbxDettaglioProfilo.ResumeLayout(False)
        Me.gbxDettaglioProfilo.PerformLayout()
        Me.gbxCercaAttivita.ResumeLayout(False)
        Me.gbxCercaAttivita.PerformLayout()
        CType(Me.dgvElencoProfili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btnModifica As System.Windows.Forms.Button
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents gbxDettaglioProfilo As System.Windows.Forms.GroupBox
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbxCercaAttivita As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents txtCercaDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvElencoProfili As System.Windows.Forms.DataGridView
    Friend WithEvents lstFunzioniAbilitate As System.Windows.Forms.ListBox
    Friend WithEvents lstFunzioniDisabilitate As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDisabilita As System.Windows.Forms.Button
    Friend WithEvents btnAbilita As System.Windows.Forms.Button
    Friend WithEvents cmbMascheraAvvio As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
