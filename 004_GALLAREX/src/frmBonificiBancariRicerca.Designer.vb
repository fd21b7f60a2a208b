<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBonificiBancariRicerca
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
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grpFiltri = New System.Windows.Forms.GroupBox()
        Me.lblFiltroCodiceFiscaleBeneficiario = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscaleBeneficiario = New System.Windows.Forms.TextBox()
        Me.lblFiltroCodiceFiscaleOrdinante = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscaleOrdinante = New System.Windows.Forms.TextBox()
        Me.lblFiltroCodiceFiscaleAmministratore = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscaleAmministratore = New System.Windows.Forms.TextBox()
        Me.lblFiltroAnno = New System.Windows.Forms.Label()
        Me.txtFiltroAnno = New System.Windows.Forms.TextBox()
        Me.lblFiltroImportoDa = New System.Windows.Forms.Label()
        Me.txtFiltroImportoDa = New System.Windows.Forms.TextBox()
        Me.lblFiltroImportoA = New System.Windows.Forms.Label()
        Me.txtFiltroImportoA = New System.Windows.Forms.TextBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.grpRisultati = New System.Windows.Forms.GroupBox()
        Me.lblElementiVisualizzati = New System.Windows.Forms.Label()
        Me.lblNumeroElementiVisualizzati = New System.Windows.Forms.Label()
        Me.grdBonifici = New System.Windows.Forms.DataGridView()
        Me.btnVisualizzaDettaglio = New System.Windows.Forms.Button()
        Me.btnStampaGriglia = New System.Windows.Forms.Button()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.ctxRicercaIncrociata = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RicercaBeneficiarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicercaOrdinanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicercaAmministratoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpDettaglio = New System.Windows.Forms.GroupBox()
        Me.lblDettaglioAnno = New System.Windows.Forms.Label()
        Me.txtDettaglioAnno = New System.Windows.Forms.TextBox()
        Me.lblDettaglioComune = New System.Windows.Forms.Label()
        Me.txtDettaglioComune = New System.Windows.Forms.TextBox()
        Me.lblDettaglioProvincia = New System.Windows.Forms.Label()
        Me.txtDettaglioProvincia = New System.Windows.Forms.TextBox()
        Me.lblDettaglioCodiceFiscaleBeneficiario = New System.Windows.Forms.Label()
        Me.txtDettaglioCodiceFiscaleBeneficiario = New System.Windows.Forms.TextBox()
        Me.lblDettaglioEsito = New System.Windows.Forms.Label()
        Me.txtDettaglioEsito = New System.Windows.Forms.TextBox()
        Me.lblDettaglioABI = New System.Windows.Forms.Label()
        Me.txtDettaglioABI = New System.Windows.Forms.TextBox()
        Me.lblDettaglioCAB = New System.Windows.Forms.Label()
        Me.txtDettaglioCAB = New System.Windows.Forms.TextBox()
        Me.lblDettaglioNumeroBonifico = New System.Windows.Forms.Label()
        Me.txtDettaglioNumeroBonifico = New System.Windows.Forms.TextBox()
        Me.lblDettaglioDataBonifico = New System.Windows.Forms.Label()
        Me.txtDettaglioDataBonifico = New System.Windows.Forms.TextBox()
        Me.lblDettaglioNumeroSoggettiOrdinanti = New System.Windows.Forms.Label()
        Me.txtDettaglioNumeroSoggettiOrdinanti = New System.Windows.Forms.TextBox()
        Me.lblDettaglioCodiceFiscaleOrdinante = New System.Windows.Forms.Label()
        Me.txtDettaglioCodiceFiscaleOrdinante = New System.Windows.Forms.TextBox()
        Me.lblDettaglioCodiceFiscaleAmministratore = New System.Windows.Forms.Label()
        Me.txtDettaglioCodiceFiscaleAmministratore = New System.Windows.Forms.TextBox()
        Me.lblDettaglioValuta = New System.Windows.Forms.Label()
        Me.txtDettaglioValuta = New System.Windows.Forms.TextBox()
        Me.lblDettaglioImporto = New System.Windows.Forms.Label()
        Me.txtDettaglioImporto = New System.Windows.Forms.TextBox()
        Me.lblDettaglioNormativa = New System.Windows.Forms.Label()
        Me.txtDettaglioNormativa = New System.Windows.Forms.TextBox()
        Me.btnChiudi2 = New System.Windows.Forms.Button()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpFiltri.SuspendLayout()
        Me.grpRisultati.SuspendLayout()
        CType(Me.grdBonifici, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxRicercaIncrociata.SuspendLayout()
        Me.grpDettaglio.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(994, 590)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpFiltri)
        Me.TabPage1.Controls.Add(Me.grpRisultati)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(986, 564)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ricerca bonifici"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grpFiltri
        '
        Me.grpFiltri.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFiltri.Controls.Add(Me.lblFiltroCodiceFiscaleBeneficiario)
        Me.grpFiltri.Controls.Add(Me.txtFiltroCodiceFiscaleBeneficiario)
        Me.grpFiltri.Controls.Add(Me.lblFiltroCodiceFiscaleOrdinante)
        Me.grpFiltri.Controls.Add(Me.txtFiltroCodiceFiscaleOrdinante)
        Me.grpFiltri.Controls.Add(Me.lblFiltroCodiceFiscaleAmministratore)
        Me.grpFiltri.Controls.Add(Me.txtFiltroCodiceFiscaleAmministratore)
        Me.grpFiltri.Controls.Add(Me.lblFiltroAnno)
        Me.grpFiltri.Controls.Add(Me.txtFiltroAnno)
        Me.grpFiltri.Controls.Add(Me.lblFiltroImportoDa)
        Me.grpFiltri.Controls.Add(Me.txtFiltroImportoDa)
        Me.grpFiltri.Controls.Add(Me.lblFiltroImportoA)
        Me.grpFiltri.Controls.Add(Me.txtFiltroImportoA)
        Me.grpFiltri.Controls.Add(Me.btnRicerca)
        Me.grpFiltri.Controls.Add(Me.btnSvuotaFiltri)
        Me.grpFiltri.Location = New System.Drawing.Point(7, 6)
        Me.grpFiltri.Name = "grpFiltri"
        Me.grpFiltri.Size = New System.Drawing.Size(958, 80)
        Me.grpFiltri.TabIndex = 0
        Me.grpFiltri.TabStop = False
        Me.grpFiltri.Text = "Filtri di ricerca"
        '
        'lblFiltroCodiceFiscaleBeneficiario
        '
        Me.lblFiltroCodiceFiscaleBeneficiario.AutoSize = True
        Me.lblFiltroCodiceFiscaleBeneficiario.Location = New System.Drawing.Point(10, 22)
        Me.lblFiltroCodiceFiscaleBeneficiario.Name = "lblFiltroCodiceFiscaleBeneficiario"
        Me.lblFiltroCodiceFiscaleBeneficiario.Text = "Cod.Fisc. beneficiario"
        '
        'txtFiltroCodiceFiscaleBeneficiario
        '
        Me.txtFiltroCodiceFiscaleBeneficiario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFiltroCodiceFiscaleBeneficiario.Location = New System.Drawing.Point(135, 19)
        Me.txtFiltroCodiceFiscaleBeneficiario.Name = "txtFiltroCodiceFiscaleBeneficiario"
        Me.txtFiltroCodiceFiscaleBeneficiario.Size = New System.Drawing.Size(140, 20)
        Me.txtFiltroCodiceFiscaleBeneficiario.TabIndex = 1
        '
        'lblFiltroCodiceFiscaleOrdinante
        '
        Me.lblFiltroCodiceFiscaleOrdinante.AutoSize = True
        Me.lblFiltroCodiceFiscaleOrdinante.Location = New System.Drawing.Point(290, 22)
        Me.lblFiltroCodiceFiscaleOrdinante.Name = "lblFiltroCodiceFiscaleOrdinante"
        Me.lblFiltroCodiceFiscaleOrdinante.Text = "Cod.Fisc. ordinante"
        '
        'txtFiltroCodiceFiscaleOrdinante
        '
        Me.txtFiltroCodiceFiscaleOrdinante.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFiltroCodiceFiscaleOrdinante.Location = New System.Drawing.Point(415, 19)
        Me.txtFiltroCodiceFiscaleOrdinante.Name = "txtFiltroCodiceFiscaleOrdinante"
        Me.txtFiltroCodiceFiscaleOrdinante.Size = New System.Drawing.Size(140, 20)
        Me.txtFiltroCodiceFiscaleOrdinante.TabIndex = 2
        '
        'lblFiltroCodiceFiscaleAmministratore
        '
        Me.lblFiltroCodiceFiscaleAmministratore.AutoSize = True
        Me.lblFiltroCodiceFiscaleAmministratore.Location = New System.Drawing.Point(570, 22)
        Me.lblFiltroCodiceFiscaleAmministratore.Name = "lblFiltroCodiceFiscaleAmministratore"
        Me.lblFiltroCodiceFiscaleAmministratore.Text = "Cod.Fisc. amministratore"
        '
        'txtFiltroCodiceFiscaleAmministratore
        '
        Me.txtFiltroCodiceFiscaleAmministratore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFiltroCodiceFiscaleAmministratore.Location = New System.Drawing.Point(705, 19)
        Me.txtFiltroCodiceFiscaleAmministratore.Name = "txtFiltroCodiceFiscaleAmministratore"
        Me.txtFiltroCodiceFiscaleAmministratore.Size = New System.Drawing.Size(140, 20)
        Me.txtFiltroCodiceFiscaleAmministratore.TabIndex = 3
        '
        'lblFiltroAnno
        '
        Me.lblFiltroAnno.AutoSize = True
        Me.lblFiltroAnno.Location = New System.Drawing.Point(10, 51)
        Me.lblFiltroAnno.Name = "lblFiltroAnno"
        Me.lblFiltroAnno.Text = "Anno riferimento"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Location = New System.Drawing.Point(135, 48)
        Me.txtFiltroAnno.MaxLength = 4
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(50, 20)
        Me.txtFiltroAnno.TabIndex = 4
        '
        'lblFiltroImportoDa
        '
        Me.lblFiltroImportoDa.AutoSize = True
        Me.lblFiltroImportoDa.Location = New System.Drawing.Point(290, 51)
        Me.lblFiltroImportoDa.Name = "lblFiltroImportoDa"
        Me.lblFiltroImportoDa.Text = "Importo da"
        '
        'txtFiltroImportoDa
        '
        Me.txtFiltroImportoDa.Location = New System.Drawing.Point(415, 48)
        Me.txtFiltroImportoDa.Name = "txtFiltroImportoDa"
        Me.txtFiltroImportoDa.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroImportoDa.TabIndex = 5
        '
        'lblFiltroImportoA
        '
        Me.lblFiltroImportoA.AutoSize = True
        Me.lblFiltroImportoA.Location = New System.Drawing.Point(485, 51)
        Me.lblFiltroImportoA.Name = "lblFiltroImportoA"
        Me.lblFiltroImportoA.Text = "a"
        '
        'txtFiltroImportoA
        '
        Me.txtFiltroImportoA.Location = New System.Drawing.Point(500, 48)
        Me.txtFiltroImportoA.Name = "txtFiltroImportoA"
        Me.txtFiltroImportoA.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroImportoA.TabIndex = 6
        '
        'btnRicerca
        '
        Me.btnRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRicerca.Location = New System.Drawing.Point(858, 14)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(94, 34)
        Me.btnRicerca.TabIndex = 7
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(858, 51)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(94, 23)
        Me.btnSvuotaFiltri.TabIndex = 8
        Me.btnSvuotaFiltri.Text = "Svuota filtri"
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'grpRisultati
        '
        Me.grpRisultati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRisultati.Controls.Add(Me.lblElementiVisualizzati)
        Me.grpRisultati.Controls.Add(Me.lblNumeroElementiVisualizzati)
        Me.grpRisultati.Controls.Add(Me.grdBonifici)
        Me.grpRisultati.Controls.Add(Me.btnVisualizzaDettaglio)
        Me.grpRisultati.Controls.Add(Me.btnStampaGriglia)
        Me.grpRisultati.Controls.Add(Me.btnRicercaIncrociata)
        Me.grpRisultati.Location = New System.Drawing.Point(7, 92)
        Me.grpRisultati.Name = "grpRisultati"
        Me.grpRisultati.Size = New System.Drawing.Size(958, 426)
        Me.grpRisultati.TabIndex = 1
        Me.grpRisultati.TabStop = False
        Me.grpRisultati.Text = "Bonifici trovati"
        '
        'lblElementiVisualizzati
        '
        Me.lblElementiVisualizzati.AutoSize = True
        Me.lblElementiVisualizzati.Location = New System.Drawing.Point(200, 0)
        Me.lblElementiVisualizzati.Name = "lblElementiVisualizzati"
        Me.lblElementiVisualizzati.Text = "Elementi visualizzati:"
        '
        'lblNumeroElementiVisualizzati
        '
        Me.lblNumeroElementiVisualizzati.AutoSize = True
        Me.lblNumeroElementiVisualizzati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroElementiVisualizzati.Location = New System.Drawing.Point(310, 0)
        Me.lblNumeroElementiVisualizzati.Name = "lblNumeroElementiVisualizzati"
        Me.lblNumeroElementiVisualizzati.Text = "0"
        '
        'grdBonifici
        '
        Me.grdBonifici.AllowUserToAddRows = False
        Me.grdBonifici.AllowUserToDeleteRows = False
        Me.grdBonifici.AllowUserToResizeRows = False
        Me.grdBonifici.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdBonifici.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBonifici.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdBonifici.Location = New System.Drawing.Point(9, 20)
        Me.grdBonifici.MultiSelect = False
        Me.grdBonifici.Name = "grdBonifici"
        Me.grdBonifici.ReadOnly = True
        Me.grdBonifici.RowHeadersVisible = False
        Me.grdBonifici.RowTemplate.Height = 20
        Me.grdBonifici.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdBonifici.Size = New System.Drawing.Size(940, 360)
        Me.grdBonifici.TabIndex = 0
        '
        'btnVisualizzaDettaglio
        '
        Me.btnVisualizzaDettaglio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnVisualizzaDettaglio.Location = New System.Drawing.Point(9, 388)
        Me.btnVisualizzaDettaglio.Name = "btnVisualizzaDettaglio"
        Me.btnVisualizzaDettaglio.Size = New System.Drawing.Size(150, 30)
        Me.btnVisualizzaDettaglio.TabIndex = 1
        Me.btnVisualizzaDettaglio.Text = "VISUALIZZA DETTAGLIO"
        Me.btnVisualizzaDettaglio.UseVisualStyleBackColor = True
        '
        'btnStampaGriglia
        '
        Me.btnStampaGriglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGriglia.Location = New System.Drawing.Point(165, 388)
        Me.btnStampaGriglia.Name = "btnStampaGriglia"
        Me.btnStampaGriglia.Size = New System.Drawing.Size(120, 30)
        Me.btnStampaGriglia.TabIndex = 2
        Me.btnStampaGriglia.Text = "STAMPA GRIGLIA"
        Me.btnStampaGriglia.UseVisualStyleBackColor = True
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(291, 388)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(150, 30)
        Me.btnRicercaIncrociata.TabIndex = 3
        Me.btnRicercaIncrociata.Text = "RICERCA INCROCIATA"
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'ctxRicercaIncrociata
        '
        Me.ctxRicercaIncrociata.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RicercaBeneficiarioToolStripMenuItem, Me.RicercaOrdinanteToolStripMenuItem, Me.RicercaAmministratoreToolStripMenuItem})
        Me.ctxRicercaIncrociata.Name = "ctxRicercaIncrociata"
        '
        'RicercaBeneficiarioToolStripMenuItem
        '
        Me.RicercaBeneficiarioToolStripMenuItem.Name = "RicercaBeneficiarioToolStripMenuItem"
        Me.RicercaBeneficiarioToolStripMenuItem.Text = "Ricerca codice fiscale beneficiario"
        '
        'RicercaOrdinanteToolStripMenuItem
        '
        Me.RicercaOrdinanteToolStripMenuItem.Name = "RicercaOrdinanteToolStripMenuItem"
        Me.RicercaOrdinanteToolStripMenuItem.Text = "Ricerca codice fiscale ordinante"
        '
        'RicercaAmministratoreToolStripMenuItem
        '
        Me.RicercaAmministratoreToolStripMenuItem.Name = "RicercaAmministratoreToolStripMenuItem"
        Me.RicercaAmministratoreToolStripMenuItem.Text = "Ricerca codice fiscale amministratore"
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Location = New System.Drawing.Point(871, 526)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(94, 30)
        Me.btnChiudi.TabIndex = 2
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grpDettaglio)
        Me.TabPage2.Controls.Add(Me.btnChiudi2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(986, 564)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dettaglio bonifico"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grpDettaglio
        '
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioAnno)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioAnno)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioComune)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioComune)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioProvincia)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioProvincia)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioCodiceFiscaleBeneficiario)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioCodiceFiscaleBeneficiario)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioEsito)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioEsito)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioABI)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioABI)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioCAB)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioCAB)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioNumeroBonifico)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioNumeroBonifico)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioDataBonifico)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioDataBonifico)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioNumeroSoggettiOrdinanti)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioNumeroSoggettiOrdinanti)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioCodiceFiscaleOrdinante)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioCodiceFiscaleOrdinante)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioCodiceFiscaleAmministratore)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioCodiceFiscaleAmministratore)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioValuta)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioValuta)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioImporto)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioImporto)
        Me.grpDettaglio.Controls.Add(Me.lblDettaglioNormativa)
        Me.grpDettaglio.Controls.Add(Me.txtDettaglioNormativa)
        Me.grpDettaglio.Location = New System.Drawing.Point(7, 6)
        Me.grpDettaglio.Name = "grpDettaglio"
        Me.grpDettaglio.Size = New System.Drawing.Size(958, 270)
        Me.grpDettaglio.TabIndex = 0
        Me.grpDettaglio.TabStop = False
        Me.grpDettaglio.Text = "Dati del bonifico"
        '
        'lblDettaglioAnno
        '
        Me.lblDettaglioAnno.AutoSize = True
        Me.lblDettaglioAnno.Location = New System.Drawing.Point(10, 25)
        Me.lblDettaglioAnno.Name = "lblDettaglioAnno"
        Me.lblDettaglioAnno.Text = "Anno riferimento"
        '
        'txtDettaglioAnno
        '
        Me.txtDettaglioAnno.Location = New System.Drawing.Point(160, 22)
        Me.txtDettaglioAnno.Name = "txtDettaglioAnno"
        Me.txtDettaglioAnno.ReadOnly = True
        Me.txtDettaglioAnno.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioAnno.TabIndex = 1
        '
        'lblDettaglioComune
        '
        Me.lblDettaglioComune.AutoSize = True
        Me.lblDettaglioComune.Location = New System.Drawing.Point(10, 54)
        Me.lblDettaglioComune.Name = "lblDettaglioComune"
        Me.lblDettaglioComune.Text = "Comune beneficiario"
        '
        'txtDettaglioComune
        '
        Me.txtDettaglioComune.Location = New System.Drawing.Point(160, 51)
        Me.txtDettaglioComune.Name = "txtDettaglioComune"
        Me.txtDettaglioComune.ReadOnly = True
        Me.txtDettaglioComune.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioComune.TabIndex = 3
        '
        'lblDettaglioProvincia
        '
        Me.lblDettaglioProvincia.AutoSize = True
        Me.lblDettaglioProvincia.Location = New System.Drawing.Point(10, 83)
        Me.lblDettaglioProvincia.Name = "lblDettaglioProvincia"
        Me.lblDettaglioProvincia.Text = "Provincia"
        '
        'txtDettaglioProvincia
        '
        Me.txtDettaglioProvincia.Location = New System.Drawing.Point(160, 80)
        Me.txtDettaglioProvincia.Name = "txtDettaglioProvincia"
        Me.txtDettaglioProvincia.ReadOnly = True
        Me.txtDettaglioProvincia.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioProvincia.TabIndex = 5
        '
        'lblDettaglioCodiceFiscaleBeneficiario
        '
        Me.lblDettaglioCodiceFiscaleBeneficiario.AutoSize = True
        Me.lblDettaglioCodiceFiscaleBeneficiario.Location = New System.Drawing.Point(10, 112)
        Me.lblDettaglioCodiceFiscaleBeneficiario.Name = "lblDettaglioCodiceFiscaleBeneficiario"
        Me.lblDettaglioCodiceFiscaleBeneficiario.Text = "Cod.Fisc. beneficiario"
        '
        'txtDettaglioCodiceFiscaleBeneficiario
        '
        Me.txtDettaglioCodiceFiscaleBeneficiario.Location = New System.Drawing.Point(160, 109)
        Me.txtDettaglioCodiceFiscaleBeneficiario.Name = "txtDettaglioCodiceFiscaleBeneficiario"
        Me.txtDettaglioCodiceFiscaleBeneficiario.ReadOnly = True
        Me.txtDettaglioCodiceFiscaleBeneficiario.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioCodiceFiscaleBeneficiario.TabIndex = 7
        '
        'lblDettaglioEsito
        '
        Me.lblDettaglioEsito.AutoSize = True
        Me.lblDettaglioEsito.Location = New System.Drawing.Point(10, 141)
        Me.lblDettaglioEsito.Name = "lblDettaglioEsito"
        Me.lblDettaglioEsito.Text = "Esito validazione"
        '
        'txtDettaglioEsito
        '
        Me.txtDettaglioEsito.Location = New System.Drawing.Point(160, 138)
        Me.txtDettaglioEsito.Name = "txtDettaglioEsito"
        Me.txtDettaglioEsito.ReadOnly = True
        Me.txtDettaglioEsito.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioEsito.TabIndex = 9
        '
        'lblDettaglioABI
        '
        Me.lblDettaglioABI.AutoSize = True
        Me.lblDettaglioABI.Location = New System.Drawing.Point(10, 170)
        Me.lblDettaglioABI.Name = "lblDettaglioABI"
        Me.lblDettaglioABI.Text = "ABI banca"
        '
        'txtDettaglioABI
        '
        Me.txtDettaglioABI.Location = New System.Drawing.Point(160, 167)
        Me.txtDettaglioABI.Name = "txtDettaglioABI"
        Me.txtDettaglioABI.ReadOnly = True
        Me.txtDettaglioABI.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioABI.TabIndex = 11
        '
        'lblDettaglioCAB
        '
        Me.lblDettaglioCAB.AutoSize = True
        Me.lblDettaglioCAB.Location = New System.Drawing.Point(10, 199)
        Me.lblDettaglioCAB.Name = "lblDettaglioCAB"
        Me.lblDettaglioCAB.Text = "CAB banca"
        '
        'txtDettaglioCAB
        '
        Me.txtDettaglioCAB.Location = New System.Drawing.Point(160, 196)
        Me.txtDettaglioCAB.Name = "txtDettaglioCAB"
        Me.txtDettaglioCAB.ReadOnly = True
        Me.txtDettaglioCAB.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioCAB.TabIndex = 13
        '
        'lblDettaglioNumeroBonifico
        '
        Me.lblDettaglioNumeroBonifico.AutoSize = True
        Me.lblDettaglioNumeroBonifico.Location = New System.Drawing.Point(10, 228)
        Me.lblDettaglioNumeroBonifico.Name = "lblDettaglioNumeroBonifico"
        Me.lblDettaglioNumeroBonifico.Text = "Numero bonifico"
        '
        'txtDettaglioNumeroBonifico
        '
        Me.txtDettaglioNumeroBonifico.Location = New System.Drawing.Point(160, 225)
        Me.txtDettaglioNumeroBonifico.Name = "txtDettaglioNumeroBonifico"
        Me.txtDettaglioNumeroBonifico.ReadOnly = True
        Me.txtDettaglioNumeroBonifico.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioNumeroBonifico.TabIndex = 15
        '
        'lblDettaglioDataBonifico
        '
        Me.lblDettaglioDataBonifico.AutoSize = True
        Me.lblDettaglioDataBonifico.Location = New System.Drawing.Point(480, 25)
        Me.lblDettaglioDataBonifico.Name = "lblDettaglioDataBonifico"
        Me.lblDettaglioDataBonifico.Text = "Data bonifico"
        '
        'txtDettaglioDataBonifico
        '
        Me.txtDettaglioDataBonifico.Location = New System.Drawing.Point(630, 22)
        Me.txtDettaglioDataBonifico.Name = "txtDettaglioDataBonifico"
        Me.txtDettaglioDataBonifico.ReadOnly = True
        Me.txtDettaglioDataBonifico.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioDataBonifico.TabIndex = 17
        '
        'lblDettaglioNumeroSoggettiOrdinanti
        '
        Me.lblDettaglioNumeroSoggettiOrdinanti.AutoSize = True
        Me.lblDettaglioNumeroSoggettiOrdinanti.Location = New System.Drawing.Point(480, 54)
        Me.lblDettaglioNumeroSoggettiOrdinanti.Name = "lblDettaglioNumeroSoggettiOrdinanti"
        Me.lblDettaglioNumeroSoggettiOrdinanti.Text = "Num. soggetti ordinanti"
        '
        'txtDettaglioNumeroSoggettiOrdinanti
        '
        Me.txtDettaglioNumeroSoggettiOrdinanti.Location = New System.Drawing.Point(630, 51)
        Me.txtDettaglioNumeroSoggettiOrdinanti.Name = "txtDettaglioNumeroSoggettiOrdinanti"
        Me.txtDettaglioNumeroSoggettiOrdinanti.ReadOnly = True
        Me.txtDettaglioNumeroSoggettiOrdinanti.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioNumeroSoggettiOrdinanti.TabIndex = 19
        '
        'lblDettaglioCodiceFiscaleOrdinante
        '
        Me.lblDettaglioCodiceFiscaleOrdinante.AutoSize = True
        Me.lblDettaglioCodiceFiscaleOrdinante.Location = New System.Drawing.Point(480, 83)
        Me.lblDettaglioCodiceFiscaleOrdinante.Name = "lblDettaglioCodiceFiscaleOrdinante"
        Me.lblDettaglioCodiceFiscaleOrdinante.Text = "Cod.Fisc. ordinante"
        '
        'txtDettaglioCodiceFiscaleOrdinante
        '
        Me.txtDettaglioCodiceFiscaleOrdinante.Location = New System.Drawing.Point(630, 80)
        Me.txtDettaglioCodiceFiscaleOrdinante.Name = "txtDettaglioCodiceFiscaleOrdinante"
        Me.txtDettaglioCodiceFiscaleOrdinante.ReadOnly = True
        Me.txtDettaglioCodiceFiscaleOrdinante.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioCodiceFiscaleOrdinante.TabIndex = 21
        '
        'lblDettaglioCodiceFiscaleAmministratore
        '
        Me.lblDettaglioCodiceFiscaleAmministratore.AutoSize = True
        Me.lblDettaglioCodiceFiscaleAmministratore.Location = New System.Drawing.Point(480, 112)
        Me.lblDettaglioCodiceFiscaleAmministratore.Name = "lblDettaglioCodiceFiscaleAmministratore"
        Me.lblDettaglioCodiceFiscaleAmministratore.Text = "Cod.Fisc. amministratore"
        '
        'txtDettaglioCodiceFiscaleAmministratore
        '
        Me.txtDettaglioCodiceFiscaleAmministratore.Location = New System.Drawing.Point(630, 109)
        Me.txtDettaglioCodiceFiscaleAmministratore.Name = "txtDettaglioCodiceFiscaleAmministratore"
        Me.txtDettaglioCodiceFiscaleAmministratore.ReadOnly = True
        Me.txtDettaglioCodiceFiscaleAmministratore.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioCodiceFiscaleAmministratore.TabIndex = 23
        '
        'lblDettaglioValuta
        '
        Me.lblDettaglioValuta.AutoSize = True
        Me.lblDettaglioValuta.Location = New System.Drawing.Point(480, 141)
        Me.lblDettaglioValuta.Name = "lblDettaglioValuta"
        Me.lblDettaglioValuta.Text = "Valuta"
        '
        'txtDettaglioValuta
        '
        Me.txtDettaglioValuta.Location = New System.Drawing.Point(630, 138)
        Me.txtDettaglioValuta.Name = "txtDettaglioValuta"
        Me.txtDettaglioValuta.ReadOnly = True
        Me.txtDettaglioValuta.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioValuta.TabIndex = 25
        '
        'lblDettaglioImporto
        '
        Me.lblDettaglioImporto.AutoSize = True
        Me.lblDettaglioImporto.Location = New System.Drawing.Point(480, 170)
        Me.lblDettaglioImporto.Name = "lblDettaglioImporto"
        Me.lblDettaglioImporto.Text = "Importo"
        '
        'txtDettaglioImporto
        '
        Me.txtDettaglioImporto.Location = New System.Drawing.Point(630, 167)
        Me.txtDettaglioImporto.Name = "txtDettaglioImporto"
        Me.txtDettaglioImporto.ReadOnly = True
        Me.txtDettaglioImporto.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioImporto.TabIndex = 27
        '
        'lblDettaglioNormativa
        '
        Me.lblDettaglioNormativa.AutoSize = True
        Me.lblDettaglioNormativa.Location = New System.Drawing.Point(480, 199)
        Me.lblDettaglioNormativa.Name = "lblDettaglioNormativa"
        Me.lblDettaglioNormativa.Text = "Normativa riferimento"
        '
        'txtDettaglioNormativa
        '
        Me.txtDettaglioNormativa.Location = New System.Drawing.Point(630, 196)
        Me.txtDettaglioNormativa.Name = "txtDettaglioNormativa"
        Me.txtDettaglioNormativa.ReadOnly = True
        Me.txtDettaglioNormativa.Size = New System.Drawing.Size(280, 20)
        Me.txtDettaglioNormativa.TabIndex = 29
        '
        'btnChiudi2
        '
        Me.btnChiudi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi2.Location = New System.Drawing.Point(871, 526)
        Me.btnChiudi2.Name = "btnChiudi2"
        Me.btnChiudi2.Size = New System.Drawing.Size(94, 30)
        Me.btnChiudi2.TabIndex = 1
        Me.btnChiudi2.Text = "CHIUDI"
        Me.btnChiudi2.UseVisualStyleBackColor = True
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.lblCaricamento)
        Me.pnlCaricamento.Location = New System.Drawing.Point(281, 242)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 30
        Me.pnlCaricamento.Visible = False
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCaricamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTENDERE PREGO"
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmBonificiBancariRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(996, 590)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmBonificiBancariRicerca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bonifici bancari"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.grpFiltri.ResumeLayout(False)
        Me.grpFiltri.PerformLayout()
        Me.grpRisultati.ResumeLayout(False)
        Me.grpRisultati.PerformLayout()
        CType(Me.grdBonifici, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxRicercaIncrociata.ResumeLayout(False)
        Me.grpDettaglio.ResumeLayout(False)
        Me.grpDettaglio.PerformLayout()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grpFiltri As System.Windows.Forms.GroupBox
    Friend WithEvents lblFiltroCodiceFiscaleBeneficiario As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscaleBeneficiario As System.Windows.Forms.TextBox
    Friend WithEvents lblFiltroCodiceFiscaleOrdinante As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscaleOrdinante As System.Windows.Forms.TextBox
    Friend WithEvents lblFiltroCodiceFiscaleAmministratore As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscaleAmministratore As System.Windows.Forms.TextBox
    Friend WithEvents lblFiltroAnno As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAnno As System.Windows.Forms.TextBox
    Friend WithEvents lblFiltroImportoDa As System.Windows.Forms.Label
    Friend WithEvents txtFiltroImportoDa As System.Windows.Forms.TextBox
    Friend WithEvents lblFiltroImportoA As System.Windows.Forms.Label
    Friend WithEvents txtFiltroImportoA As System.Windows.Forms.TextBox
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents grpRisultati As System.Windows.Forms.GroupBox
    Friend WithEvents lblElementiVisualizzati As System.Windows.Forms.Label
    Friend WithEvents lblNumeroElementiVisualizzati As System.Windows.Forms.Label
    Friend WithEvents grdBonifici As System.Windows.Forms.DataGridView
    Friend WithEvents btnVisualizzaDettaglio As System.Windows.Forms.Button
    Friend WithEvents btnStampaGriglia As System.Windows.Forms.Button
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents ctxRicercaIncrociata As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RicercaBeneficiarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RicercaOrdinanteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RicercaAmministratoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpDettaglio As System.Windows.Forms.GroupBox
    Friend WithEvents lblDettaglioAnno As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioAnno As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioComune As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioComune As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioProvincia As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioProvincia As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioCodiceFiscaleBeneficiario As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCodiceFiscaleBeneficiario As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioEsito As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioEsito As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioABI As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioABI As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioCAB As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCAB As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioNumeroBonifico As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNumeroBonifico As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioDataBonifico As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioDataBonifico As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioNumeroSoggettiOrdinanti As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNumeroSoggettiOrdinanti As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioCodiceFiscaleOrdinante As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCodiceFiscaleOrdinante As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioCodiceFiscaleAmministratore As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioCodiceFiscaleAmministratore As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioValuta As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioValuta As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioImporto As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioImporto As System.Windows.Forms.TextBox
    Friend WithEvents lblDettaglioNormativa As System.Windows.Forms.Label
    Friend WithEvents txtDettaglioNormativa As System.Windows.Forms.TextBox
    Friend WithEvents btnChiudi2 As System.Windows.Forms.Button
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents lblCaricamento As System.Windows.Forms.Label
End Class
