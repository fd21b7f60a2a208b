<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseAgevolazioniParametriControlloRequisiti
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtAnnoAnagrafeResidentiConfront = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtMaggiorazione1GenFigliMinore18 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMaggiorazioneEntrambiGenitoriLavor = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbTipoRedditiUtilizzare = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDetrazPatrImmobil = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDetrazPatrMob = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRendPatrMobPerc = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDetrMaxLocaz = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkIncrociaFabbricatiAnnoCatasto = New System.Windows.Forms.CheckBox()
        Me.chkIncrociaRedditiAnnoIsee = New System.Windows.Forms.CheckBox()
        Me.cmbTipoAnafrageUtilizzare = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grdFiltroFlussoFabbricati = New System.Windows.Forms.DataGridView()
        Me.Sel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtAnniVerificaMorosita = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAnnoVerificaDichiarazioniRedditi = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAnnoVerificaNucleoFamiliare = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkIncrociaNucleoDataISEE = New System.Windows.Forms.CheckBox()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnModifica = New System.Windows.Forms.Button()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.gbxCercaSettori = New System.Windows.Forms.GroupBox()
        Me.cmbFiltroMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.txtCercaDescrizione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdParametriControllo = New System.Windows.Forms.DataGridView()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdFiltroFlussoFabbricati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCercaSettori.SuspendLayout()
        CType(Me.grdParametriControllo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnElimina
        '
        Me.btnElimina.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnElimina.Location = New System.Drawing.Point(635, 547)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(75, 38)
        Me.btnElimina.TabIndex = 230
        Me.btnElimina.Text = "ELIMINA"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(923, 554)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 240
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtAnnoAnagrafeResidentiConfront)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.cmbMotivazione)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtMaggiorazione1GenFigliMinore18)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtMaggiorazioneEntrambiGenitoriLavor)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cmbTipoRedditiUtilizzare)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtDetrazPatrImmobil)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtDetrazPatrMob)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtRendPatrMobPerc)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtDetrMaxLocaz)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.chkIncrociaFabbricatiAnnoCatasto)
        Me.GroupBox2.Controls.Add(Me.chkIncrociaRedditiAnnoIsee)
        Me.GroupBox2.Controls.Add(Me.cmbTipoAnafrageUtilizzare)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.grdFiltroFlussoFabbricati)
        Me.GroupBox2.Controls.Add(Me.txtAnniVerificaMorosita)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtAnnoVerificaDichiarazioniRedditi)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtAnnoVerificaNucleoFamiliare)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtAnnoRiferimento)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.chkIncrociaNucleoDataISEE)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 209)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(988, 332)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dati"
        '
        'txtAnnoAnagrafeResidentiConfront
        '
        Me.txtAnnoAnagrafeResidentiConfront.Enabled = False
        Me.txtAnnoAnagrafeResidentiConfront.Location = New System.Drawing.Point(119, 80)
        Me.txtAnnoAnagrafeResidentiConfront.MaxLength = 4
        Me.txtAnnoAnagrafeResidentiConfront.Name = "txtAnnoAnagrafeResidentiConfront"
        Me.txtAnnoAnagrafeResidentiConfront.Size = New System.Drawing.Size(87, 20)
        Me.txtAnnoAnagrafeResidentiConfront.TabIndex = 50
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(116, 66)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(97, 13)
        Me.Label21.TabIndex = 310
        Me.Label21.Text = "Anno Anagr. Confr."
        '
        'cmbMotivazione
        '
        Me.cmbMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivazione.FormattingEnabled = True
        Me.cmbMotivazione.Items.AddRange(New Object() {"Anagrafe Residenti", "Anagrafe ISEE"})
        Me.cmbMotivazione.Location = New System.Drawing.Point(119, 37)
        Me.cmbMotivazione.Name = "cmbMotivazione"
        Me.cmbMotivazione.Size = New System.Drawing.Size(423, 21)
        Me.cmbMotivazione.TabIndex = 20
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(116, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 13)
        Me.Label19.TabIndex = 309
        Me.Label19.Text = "Motivazione"
        '
        'txtMaggiorazione1GenFigliMinore18
        '
        Me.txtMaggiorazione1GenFigliMinore18.Enabled = False
        Me.txtMaggiorazione1GenFigliMinore18.Location = New System.Drawing.Point(785, 305)
        Me.txtMaggiorazione1GenFigliMinore18.MaxLength = 11
        Me.txtMaggiorazione1GenFigliMinore18.Name = "txtMaggiorazione1GenFigliMinore18"
        Me.txtMaggiorazione1GenFigliMinore18.Size = New System.Drawing.Size(114, 20)
        Me.txtMaggiorazione1GenFigliMinore18.TabIndex = 190
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(782, 291)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 13)
        Me.Label18.TabIndex = 307
        Me.Label18.Text = "Magg.1 genitore figli<18"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(10, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(145, 13)
        Me.Label17.TabIndex = 306
        Me.Label17.Text = "PARAMETRI GENERALI"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 280)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(150, 13)
        Me.Label16.TabIndex = 305
        Me.Label16.Text = "PARAMETRI MASSIMALI"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(530, 279)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(212, 13)
        Me.Label14.TabIndex = 304
        Me.Label14.Text = "PARAMETRI SCALA EQUIVALENZA"
        '
        'txtMaggiorazioneEntrambiGenitoriLavor
        '
        Me.txtMaggiorazioneEntrambiGenitoriLavor.Enabled = False
        Me.txtMaggiorazioneEntrambiGenitoriLavor.Location = New System.Drawing.Point(659, 305)
        Me.txtMaggiorazioneEntrambiGenitoriLavor.MaxLength = 11
        Me.txtMaggiorazioneEntrambiGenitoriLavor.Name = "txtMaggiorazioneEntrambiGenitoriLavor"
        Me.txtMaggiorazioneEntrambiGenitoriLavor.Size = New System.Drawing.Size(114, 20)
        Me.txtMaggiorazioneEntrambiGenitoriLavor.TabIndex = 180
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(656, 291)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(116, 13)
        Me.Label13.TabIndex = 302
        Me.Label13.Text = "Magg.entramb.gen.lav."
        '
        'txtDetrazioneScalaEquivalenzaDiversamenteAbili
        '
        Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili.Enabled = False
        Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili.Location = New System.Drawing.Point(533, 305)
        Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili.MaxLength = 11
        Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili.Name = "txtDetrazioneScalaEquivalenzaDiversamenteAbili"
        Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili.Size = New System.Drawing.Size(104, 20)
        Me.txtDetrazioneScalaEquivalenzaDiversamenteAbili.TabIndex = 170
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(530, 291)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 13)
        Me.Label12.TabIndex = 301
        Me.Label12.Text = "Bonus scal.eq.div.abili"
        '
        'cmbTipoRedditiUtilizzare
        '
        Me.cmbTipoRedditiUtilizzare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoRedditiUtilizzare.FormattingEnabled = True
        Me.cmbTipoRedditiUtilizzare.Items.AddRange(New Object() {"Sintetiche", "Analitiche"})
        Me.cmbTipoRedditiUtilizzare.Location = New System.Drawing.Point(119, 115)
        Me.cmbTipoRedditiUtilizzare.Name = "cmbTipoRedditiUtilizzare"
        Me.cmbTipoRedditiUtilizzare.Size = New System.Drawing.Size(423, 21)
        Me.cmbTipoRedditiUtilizzare.TabIndex = 80
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(116, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 13)
        Me.Label11.TabIndex = 65
        Me.Label11.Text = "Tipo flusso dichiarazioni"
        '
        'txtDetrazPatrImmobil
        '
        Me.txtDetrazPatrImmobil.Enabled = False
        Me.txtDetrazPatrImmobil.Location = New System.Drawing.Point(113, 305)
        Me.txtDetrazPatrImmobil.MaxLength = 11
        Me.txtDetrazPatrImmobil.Name = "txtDetrazPatrImmobil"
        Me.txtDetrazPatrImmobil.Size = New System.Drawing.Size(108, 20)
        Me.txtDetrazPatrImmobil.TabIndex = 140
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(110, 291)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 13)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = "Detraz.patr.immob"
        '
        'txtDetrazPatrMob
        '
        Me.txtDetrazPatrMob.Enabled = False
        Me.txtDetrazPatrMob.Location = New System.Drawing.Point(362, 305)
        Me.txtDetrazPatrMob.MaxLength = 11
        Me.txtDetrazPatrMob.Name = "txtDetrazPatrMob"
        Me.txtDetrazPatrMob.Size = New System.Drawing.Size(76, 20)
        Me.txtDetrazPatrMob.TabIndex = 160
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(359, 291)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Detraz.patr.mob"
        '
        'txtRendPatrMobPerc
        '
        Me.txtRendPatrMobPerc.Enabled = False
        Me.txtRendPatrMobPerc.Location = New System.Drawing.Point(232, 305)
        Me.txtRendPatrMobPerc.MaxLength = 11
        Me.txtRendPatrMobPerc.Name = "txtRendPatrMobPerc"
        Me.txtRendPatrMobPerc.Size = New System.Drawing.Size(120, 20)
        Me.txtRendPatrMobPerc.TabIndex = 150
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(229, 291)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 13)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Rend.patr.mob %"
        '
        'txtDetrMaxLocaz
        '
        Me.txtDetrMaxLocaz.Enabled = False
        Me.txtDetrMaxLocaz.Location = New System.Drawing.Point(15, 305)
        Me.txtDetrMaxLocaz.MaxLength = 11
        Me.txtDetrMaxLocaz.Name = "txtDetrMaxLocaz"
        Me.txtDetrMaxLocaz.Size = New System.Drawing.Size(88, 20)
        Me.txtDetrMaxLocaz.TabIndex = 130
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 291)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Detraz.max.locaz."
        '
        'chkIncrociaFabbricatiAnnoCatasto
        '
        Me.chkIncrociaFabbricatiAnnoCatasto.AutoSize = True
        Me.chkIncrociaFabbricatiAnnoCatasto.Location = New System.Drawing.Point(554, 112)
        Me.chkIncrociaFabbricatiAnnoCatasto.Name = "chkIncrociaFabbricatiAnnoCatasto"
        Me.chkIncrociaFabbricatiAnnoCatasto.Size = New System.Drawing.Size(348, 17)
        Me.chkIncrociaFabbricatiAnnoCatasto.TabIndex = 110
        Me.chkIncrociaFabbricatiAnnoCatasto.Text = "Incrocia fabbricati per anno Catasto dom invece per flussi selezionati"
        Me.chkIncrociaFabbricatiAnnoCatasto.UseVisualStyleBackColor = True
        '
        'chkIncrociaRedditiAnnoIsee
        '
        Me.chkIncrociaRedditiAnnoIsee.AutoSize = True
        Me.chkIncrociaRedditiAnnoIsee.Location = New System.Drawing.Point(554, 96)
        Me.chkIncrociaRedditiAnnoIsee.Name = "chkIncrociaRedditiAnnoIsee"
        Me.chkIncrociaRedditiAnnoIsee.Size = New System.Drawing.Size(328, 17)
        Me.chkIncrociaRedditiAnnoIsee.TabIndex = 100
        Me.chkIncrociaRedditiAnnoIsee.Text = "Incrocia redditi per anno ISEE domanda invece che anno redditi"
        Me.chkIncrociaRedditiAnnoIsee.UseVisualStyleBackColor = True
        '
        'cmbTipoAnafrageUtilizzare
        '
        Me.cmbTipoAnafrageUtilizzare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAnafrageUtilizzare.FormattingEnabled = True
        Me.cmbTipoAnafrageUtilizzare.Items.AddRange(New Object() {"Anagrafe Residenti", "Anagrafe ISEE"})
        Me.cmbTipoAnafrageUtilizzare.Location = New System.Drawing.Point(219, 78)
        Me.cmbTipoAnafrageUtilizzare.Name = "cmbTipoAnafrageUtilizzare"
        Me.cmbTipoAnafrageUtilizzare.Size = New System.Drawing.Size(323, 21)
        Me.cmbTipoAnafrageUtilizzare.TabIndex = 60
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(216, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Tipo anagrafe residenti"
        '
        'grdFiltroFlussoFabbricati
        '
        Me.grdFiltroFlussoFabbricati.AllowUserToAddRows = False
        Me.grdFiltroFlussoFabbricati.AllowUserToDeleteRows = False
        Me.grdFiltroFlussoFabbricati.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.grdFiltroFlussoFabbricati.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFiltroFlussoFabbricati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFiltroFlussoFabbricati.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdFiltroFlussoFabbricati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFiltroFlussoFabbricati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sel})
        Me.grdFiltroFlussoFabbricati.Location = New System.Drawing.Point(15, 161)
        Me.grdFiltroFlussoFabbricati.MultiSelect = False
        Me.grdFiltroFlussoFabbricati.Name = "grdFiltroFlussoFabbricati"
        Me.grdFiltroFlussoFabbricati.RowHeadersVisible = False
        Me.grdFiltroFlussoFabbricati.RowTemplate.Height = 18
        Me.grdFiltroFlussoFabbricati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFiltroFlussoFabbricati.Size = New System.Drawing.Size(962, 111)
        Me.grdFiltroFlussoFabbricati.TabIndex = 120
        '
        'Sel
        '
        Me.Sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Sel.FalseValue = "False"
        Me.Sel.HeaderText = "Sel"
        Me.Sel.Name = "Sel"
        Me.Sel.TrueValue = "True"
        Me.Sel.Width = 28
        '
        'txtAnniVerificaMorosita
        '
        Me.txtAnniVerificaMorosita.Enabled = False
        Me.txtAnniVerificaMorosita.Location = New System.Drawing.Point(554, 38)
        Me.txtAnniVerificaMorosita.MaxLength = 100
        Me.txtAnniVerificaMorosita.Name = "txtAnniVerificaMorosita"
        Me.txtAnniVerificaMorosita.Size = New System.Drawing.Size(345, 20)
        Me.txtAnniVerificaMorosita.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(551, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(218, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Anni verifica morosità (più anni separati da ',')"
        '
        'txtAnnoVerificaDichiarazioniRedditi
        '
        Me.txtAnnoVerificaDichiarazioniRedditi.Enabled = False
        Me.txtAnnoVerificaDichiarazioniRedditi.Location = New System.Drawing.Point(13, 116)
        Me.txtAnnoVerificaDichiarazioniRedditi.MaxLength = 4
        Me.txtAnnoVerificaDichiarazioniRedditi.Name = "txtAnnoVerificaDichiarazioniRedditi"
        Me.txtAnnoVerificaDichiarazioniRedditi.Size = New System.Drawing.Size(87, 20)
        Me.txtAnnoVerificaDichiarazioniRedditi.TabIndex = 70
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Anno dichiarazioni"
        '
        'txtAnnoVerificaNucleoFamiliare
        '
        Me.txtAnnoVerificaNucleoFamiliare.Enabled = False
        Me.txtAnnoVerificaNucleoFamiliare.Location = New System.Drawing.Point(13, 80)
        Me.txtAnnoVerificaNucleoFamiliare.MaxLength = 4
        Me.txtAnnoVerificaNucleoFamiliare.Name = "txtAnnoVerificaNucleoFamiliare"
        Me.txtAnnoVerificaNucleoFamiliare.Size = New System.Drawing.Size(87, 20)
        Me.txtAnnoVerificaNucleoFamiliare.TabIndex = 40
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Anno Anagr. Controll."
        '
        'txtAnnoRiferimento
        '
        Me.txtAnnoRiferimento.Enabled = False
        Me.txtAnnoRiferimento.Location = New System.Drawing.Point(13, 38)
        Me.txtAnnoRiferimento.MaxLength = 4
        Me.txtAnnoRiferimento.Name = "txtAnnoRiferimento"
        Me.txtAnnoRiferimento.Size = New System.Drawing.Size(80, 20)
        Me.txtAnnoRiferimento.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Anno riferimento"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(12, 147)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(163, 13)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "Flusso fabbricati catasto SISTER"
        '
        'chkIncrociaNucleoDataISEE
        '
        Me.chkIncrociaNucleoDataISEE.AutoSize = True
        Me.chkIncrociaNucleoDataISEE.Location = New System.Drawing.Point(554, 80)
        Me.chkIncrociaNucleoDataISEE.Name = "chkIncrociaNucleoDataISEE"
        Me.chkIncrociaNucleoDataISEE.Size = New System.Drawing.Size(296, 17)
        Me.chkIncrociaNucleoDataISEE.TabIndex = 90
        Me.chkIncrociaNucleoDataISEE.Text = "Incrocia nucleo per data ISEE invece che anno anagrafe"
        Me.chkIncrociaNucleoDataISEE.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAnnulla.Enabled = False
        Me.btnAnnulla.Location = New System.Drawing.Point(551, 547)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnulla.TabIndex = 200
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSalva.Enabled = False
        Me.btnSalva.Location = New System.Drawing.Point(467, 547)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(75, 38)
        Me.btnSalva.TabIndex = 190
        Me.btnSalva.Text = "SALVA"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnModifica
        '
        Me.btnModifica.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnModifica.Location = New System.Drawing.Point(383, 547)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(75, 38)
        Me.btnModifica.TabIndex = 220
        Me.btnModifica.Text = "MODIFICA"
        Me.btnModifica.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNuovo.Location = New System.Drawing.Point(299, 547)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovo.TabIndex = 210
        Me.btnNuovo.Text = "NUOVO"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'gbxCercaSettori
        '
        Me.gbxCercaSettori.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCercaSettori.Controls.Add(Me.cmbFiltroMotivazione)
        Me.gbxCercaSettori.Controls.Add(Me.Label20)
        Me.gbxCercaSettori.Controls.Add(Me.btnCerca)
        Me.gbxCercaSettori.Controls.Add(Me.txtCercaDescrizione)
        Me.gbxCercaSettori.Controls.Add(Me.Label1)
        Me.gbxCercaSettori.Controls.Add(Me.grdParametriControllo)
        Me.gbxCercaSettori.Location = New System.Drawing.Point(10, 6)
        Me.gbxCercaSettori.Name = "gbxCercaSettori"
        Me.gbxCercaSettori.Size = New System.Drawing.Size(988, 202)
        Me.gbxCercaSettori.TabIndex = 52
        Me.gbxCercaSettori.TabStop = False
        Me.gbxCercaSettori.Text = "Elenco settori"
        '
        'cmbFiltroMotivazione
        '
        Me.cmbFiltroMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroMotivazione.FormattingEnabled = True
        Me.cmbFiltroMotivazione.Items.AddRange(New Object() {"Anagrafe Residenti", "Anagrafe ISEE"})
        Me.cmbFiltroMotivazione.Location = New System.Drawing.Point(270, 26)
        Me.cmbFiltroMotivazione.Name = "cmbFiltroMotivazione"
        Me.cmbFiltroMotivazione.Size = New System.Drawing.Size(423, 21)
        Me.cmbFiltroMotivazione.TabIndex = 309
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(200, 33)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Motivazione"
        '
        'btnCerca
        '
        Me.btnCerca.Location = New System.Drawing.Point(902, 23)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(75, 23)
        Me.btnCerca.TabIndex = 2
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'txtCercaDescrizione
        '
        Me.txtCercaDescrizione.Location = New System.Drawing.Point(102, 26)
        Me.txtCercaDescrizione.MaxLength = 4
        Me.txtCercaDescrizione.Name = "txtCercaDescrizione"
        Me.txtCercaDescrizione.Size = New System.Drawing.Size(76, 20)
        Me.txtCercaDescrizione.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Anno riferimento"
        '
        'grdParametriControllo
        '
        Me.grdParametriControllo.AllowUserToAddRows = False
        Me.grdParametriControllo.AllowUserToDeleteRows = False
        Me.grdParametriControllo.AllowUserToResizeRows = False
        Me.grdParametriControllo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdParametriControllo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdParametriControllo.Location = New System.Drawing.Point(8, 58)
        Me.grdParametriControllo.MultiSelect = False
        Me.grdParametriControllo.Name = "grdParametriControllo"
        Me.grdParametriControllo.ReadOnly = True
        Me.grdParametriControllo.RowHeadersVisible = False
        Me.grdParametriControllo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdParametriControllo.Size = New System.Drawing.Size(973, 135)
        Me.grdParametriControllo.TabIndex = 0
        '
        'frmEnterpriseAgevolazioniParametriControlloRequisiti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 591)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.btnModifica)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.gbxCercaSettori)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseAgevolazioniParametriControlloRequisiti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parametri controllo agevolazioni"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdFiltroFlussoFabbricati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCercaSettori.ResumeLayout(False)
        Me.gbxCercaSettori.PerformLayout()
        CType(Me.grdParametriControllo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents txtAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents txtCercaDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btnModifica As System.Windows.Forms.Button
    Friend WithEvents grdParametriControllo As System.Windows.Forms.DataGridView
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents gbxCercaSettori As System.Windows.Forms.GroupBox
    Friend WithEvents txtAnnoVerificaDichiarazioniRedditi As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoVerificaNucleoFamiliare As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAnniVerificaMorosita As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grdFiltroFlussoFabbricati As System.Windows.Forms.DataGridView
    Friend WithEvents Sel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoAnafrageUtilizzare As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkIncrociaFabbricatiAnnoCatasto As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncrociaRedditiAnnoIsee As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncrociaNucleoDataISEE As System.Windows.Forms.CheckBox
    Friend WithEvents txtDetrazPatrImmobil As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDetrazPatrMob As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRendPatrMobPerc As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDetrMaxLocaz As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoRedditiUtilizzare As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDetrazioneScalaEquivalenzaDiversamenteAbili As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMaggiorazioneEntrambiGenitoriLavor As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMaggiorazione1GenFigliMinore18 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoAnagrafeResidentiConfront As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
