<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtente))
        Me.gbxCercaUtenti = New System.Windows.Forms.GroupBox
        Me.btnCerca = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtCercaCognome = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCercaNome = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtCercaCodiceFiscale = New System.Windows.Forms.TextBox
        Me.txtCercaDenominazione = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.dgvAnagrafiche = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDenominazione = New System.Windows.Forms.TextBox
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCognome = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtIndirizzo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.rdbInterno = New System.Windows.Forms.RadioButton
        Me.rdbEsterno = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtUfficioAppartenenza = New System.Windows.Forms.TextBox
        Me.txtPartitaIva = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbProfilo = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtConfermaPassword = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cbxBloccato = New System.Windows.Forms.CheckBox
        Me.cntComune = New GALLAREX.cntComuni()
        Me.cmbSettoreDefault = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cbxPredefinitoAccertamenti = New System.Windows.Forms.CheckBox
        Me.crud = New GALLAREX.CRUDContainer()
        Me.btnAggiorna = New System.Windows.Forms.Button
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
        Me.gbxCercaUtenti.Location = New System.Drawing.Point(5, 3)
        Me.gbxCercaUtenti.Name = "gbxCercaUtenti"
        Me.gbxCercaUtenti.Size = New System.Drawing.Size(715, 264)
        Me.gbxCercaUtenti.TabIndex = 0
        Me.gbxCercaUtenti.TabStop = False
        Me.gbxCercaUtenti.Text = "Cerca Anagrafica"
        '
        'btnCerca
        '
        Me.btnCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Image = CType(resources.GetObject("btnCerca.Image"), System.Drawing.Image)
        Me.btnCerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerca.Location = New System.Drawing.Point(625, 17)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(84, 39)
        Me.btnCerca.TabIndex = 173
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.dgvAnagrafiche.Size = New System.Drawing.Size(703, 178)
        Me.dgvAnagrafiche.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 270)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Denominazione"
        '
        'txtDenominazione
        '
        Me.txtDenominazione.Location = New System.Drawing.Point(24, 282)
        Me.txtDenominazione.MaxLength = 100
        Me.txtDenominazione.Name = "txtDenominazione"
        Me.txtDenominazione.Size = New System.Drawing.Size(207, 20)
        Me.txtDenominazione.TabIndex = 0
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(249, 282)
        Me.txtCodiceFiscale.MaxLength = 16
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(202, 20)
        Me.txtCodiceFiscale.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(246, 270)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "C.Fiscale"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(249, 326)
        Me.txtNome.MaxLength = 50
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(202, 20)
        Me.txtNome.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(246, 313)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Nome"
        '
        'txtCognome
        '
        Me.txtCognome.Location = New System.Drawing.Point(24, 326)
        Me.txtCognome.MaxLength = 50
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(207, 20)
        Me.txtCognome.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 311)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Cognome"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Location = New System.Drawing.Point(460, 326)
        Me.txtIndirizzo.MaxLength = 100
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(207, 20)
        Me.txtIndirizzo.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(457, 313)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Indirizzo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 390)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Posizione Responsabile:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(187, 390)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(208, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Ufficio di appartenenza(vale per il comune)"
        '
        'rdbInterno
        '
        Me.rdbInterno.AutoSize = True
        Me.rdbInterno.Location = New System.Drawing.Point(37, 406)
        Me.rdbInterno.Name = "rdbInterno"
        Me.rdbInterno.Size = New System.Drawing.Size(58, 17)
        Me.rdbInterno.TabIndex = 7
        Me.rdbInterno.TabStop = True
        Me.rdbInterno.Text = "Interno"
        Me.rdbInterno.UseVisualStyleBackColor = True
        '
        'rdbEsterno
        '
        Me.rdbEsterno.AutoSize = True
        Me.rdbEsterno.Location = New System.Drawing.Point(97, 407)
        Me.rdbEsterno.Name = "rdbEsterno"
        Me.rdbEsterno.Size = New System.Drawing.Size(61, 17)
        Me.rdbEsterno.TabIndex = 8
        Me.rdbEsterno.TabStop = True
        Me.rdbEsterno.Text = "Esterno"
        Me.rdbEsterno.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(458, 350)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Comune"
        '
        'txtUfficioAppartenenza
        '
        Me.txtUfficioAppartenenza.Location = New System.Drawing.Point(190, 406)
        Me.txtUfficioAppartenenza.MaxLength = 50
        Me.txtUfficioAppartenenza.Name = "txtUfficioAppartenenza"
        Me.txtUfficioAppartenenza.Size = New System.Drawing.Size(365, 20)
        Me.txtUfficioAppartenenza.TabIndex = 9
        '
        'txtPartitaIva
        '
        Me.txtPartitaIva.Location = New System.Drawing.Point(460, 282)
        Me.txtPartitaIva.MaxLength = 11
        Me.txtPartitaIva.Name = "txtPartitaIva"
        Me.txtPartitaIva.Size = New System.Drawing.Size(207, 20)
        Me.txtPartitaIva.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(457, 270)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "P.Iva"
        '
        'cmbProfilo
        '
        Me.cmbProfilo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfilo.FormattingEnabled = True
        Me.cmbProfilo.Location = New System.Drawing.Point(25, 444)
        Me.cmbProfilo.Name = "cmbProfilo"
        Me.cmbProfilo.Size = New System.Drawing.Size(193, 21)
        Me.cmbProfilo.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 430)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "Ruolo"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(387, 444)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(150, 20)
        Me.txtPassword.TabIndex = 12
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(384, 430)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 13)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "Password"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(227, 445)
        Me.txtUsername.MaxLength = 20
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(147, 20)
        Me.txtUsername.TabIndex = 11
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(224, 430)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 13)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Username"
        '
        'txtConfermaPassword
        '
        Me.txtConfermaPassword.Location = New System.Drawing.Point(546, 444)
        Me.txtConfermaPassword.MaxLength = 20
        Me.txtConfermaPassword.Name = "txtConfermaPassword"
        Me.txtConfermaPassword.Size = New System.Drawing.Size(150, 20)
        Me.txtConfermaPassword.TabIndex = 13
        Me.txtConfermaPassword.UseSystemPasswordChar = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(543, 430)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(101, 13)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Conferma Password"
        '
        'cbxBloccato
        '
        Me.cbxBloccato.AutoSize = True
        Me.cbxBloccato.Location = New System.Drawing.Point(576, 391)
        Me.cbxBloccato.Name = "cbxBloccato"
        Me.cbxBloccato.Size = New System.Drawing.Size(68, 17)
        Me.cbxBloccato.TabIndex = 47
        Me.cbxBloccato.Text = "Bloccato"
        Me.cbxBloccato.UseVisualStyleBackColor = True
        '
        'cntComune
        '
        Me.cntComune.IDComuneSelezionato = Nothing
        Me.cntComune.Location = New System.Drawing.Point(461, 363)
        Me.cntComune.Name = "cntComune"
        Me.cntComune.NomeComuneSelezionato = Nothing
        Me.cntComune.Size = New System.Drawing.Size(260, 24)
        Me.cntComune.TabIndex = 6
        '
        'cmbSettoreDefault
        '
        Me.cmbSettoreDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSettoreDefault.FormattingEnabled = True
        Me.cmbSettoreDefault.Location = New System.Drawing.Point(23, 363)
        Me.cmbSettoreDefault.Name = "cmbSettoreDefault"
        Me.cmbSettoreDefault.Size = New System.Drawing.Size(208, 21)
        Me.cmbSettoreDefault.TabIndex = 48
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 349)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = "Settore default"
        '
        'cbxPredefinitoAccertamenti
        '
        Me.cbxPredefinitoAccertamenti.AutoSize = True
        Me.cbxPredefinitoAccertamenti.Location = New System.Drawing.Point(576, 410)
        Me.cbxPredefinitoAccertamenti.Name = "cbxPredefinitoAccertamenti"
        Me.cbxPredefinitoAccertamenti.Size = New System.Drawing.Size(140, 17)
        Me.cbxPredefinitoAccertamenti.TabIndex = 50
        Me.cbxPredefinitoAccertamenti.Text = "Predefinito accertamenti"
        Me.cbxPredefinitoAccertamenti.UseVisualStyleBackColor = True
        '
        'crud
        '
        Me.crud.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.crud.Location = New System.Drawing.Point(177, 470)
        Me.crud.Name = "crud"
        Me.crud.OldOperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.crud.OperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.crud.Size = New System.Drawing.Size(371, 53)
        Me.crud.TabIndex = 51
        '
        'btnAggiorna
        '
        Me.btnAggiorna.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAggiorna.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAggiorna.Image = My.Resources.ModificaSmall
        Me.btnAggiorna.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAggiorna.Location = New System.Drawing.Point(5, 470)
        Me.btnAggiorna.Name = "btnAggiorna"
        Me.btnAggiorna.Size = New System.Drawing.Size(85, 53)
        Me.btnAggiorna.TabIndex = 52
        Me.btnAggiorna.Text = "AGGIORNA"
        Me.btnAggiorna.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAggiorna.UseVisualStyleBackColor = True
        '
        'frmUtente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 523)
        Me.Controls.Add(Me.btnAggiorna)
        Me.Controls.Add(Me.crud)
        Me.Controls.Add(Me.cbxPredefinitoAccertamenti)
        Me.Controls.Add(Me.cmbSettoreDefault)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cbxBloccato)
        Me.Controls.Add(Me.txtConfermaPassword)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmbProfilo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPartitaIva)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtUfficioAppartenenza)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.rdbEsterno)
        Me.Controls.Add(Me.rdbInterno)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCognome)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCodiceFiscale)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDenominazione)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gbxCercaUtenti)
        Me.Controls.Add(Me.cntComune)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmUtente"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione Utenti"
        Me.gbxCercaUtenti.ResumeLayout(False)
        Me.gbxCercaUtenti.PerformLayout()
        CType(Me.dgvAnagrafiche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxCercaUtenti As System.Windows.Forms.GroupBox
    Friend WithEvents dgvAnagrafiche As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rdbInterno As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEsterno As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCercaCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCercaNome As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCercaCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents txtCercaDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtUfficioAppartenenza As System.Windows.Forms.TextBox
    Friend WithEvents txtPartitaIva As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbProfilo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtConfermaPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cntComune As GALLAREX.cntComuni
    Friend WithEvents cbxBloccato As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSettoreDefault As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbxPredefinitoAccertamenti As System.Windows.Forms.CheckBox
    Friend WithEvents crud As GALLAREX.CRUDContainer
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Public WithEvents btnAggiorna As System.Windows.Forms.Button
End Class
