Partial Public Class frmRicercaIncrociata

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctxRedditiSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxRuolo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxTarsuSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxDocfaSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxEncSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxICISoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxCatastoSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxBonificiSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxSuccessioniSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxLocazioniSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxUtenzeSoggetto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tabcRicercaIncrociata = New System.Windows.Forms.TabControl()
        Me.tabpRicercaCodiceFiscale = New System.Windows.Forms.TabPage()
        Me.tabpRicercaDatiIncrociati = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRCFFiltroCodiceFiscalePIVA = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRCFFiltroAnno = New System.Windows.Forms.MaskedTextBox()
        Me.chkRCFIncludiMembriNucleoFamiliare = New System.Windows.Forms.CheckBox()
        Me.txtRCFFiltroAnnoAnagrafe = New System.Windows.Forms.MaskedTextBox()
        Me.chkRCFSoloUltimoRisultato = New System.Windows.Forms.CheckBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.btnRCFSvuotaFiltri = New System.Windows.Forms.Button()
        Me.chkCheckUncheck = New System.Windows.Forms.CheckBox()
        Me.pbxPIVA = New System.Windows.Forms.PictureBox()
        Me.lnkPIVA = New System.Windows.Forms.Label()
        Me.lblPIVATrovata = New System.Windows.Forms.Label()
        Me.lblPIVANonTrovata = New System.Windows.Forms.Label()
        Me.lblPIVAMess = New System.Windows.Forms.Label()
        Me.pnlBancheDatiEnterprise = New System.Windows.Forms.Panel()
        Me.btnEnterpirseRicercaIncrociata = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblGestionaleICIContatore = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblGestionaleTarsuContatore = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblAnagrafeContatore = New System.Windows.Forms.Label()
        Me.btnStampaRiepilogo = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.pnlIncrocioBancheDati = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.grdUtenze = New System.Windows.Forms.DataGridView()
        Me.chkRCFUtenze = New System.Windows.Forms.CheckBox()
        Me.lblContUtenze = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grdLocazioni = New System.Windows.Forms.DataGridView()
        Me.chkRCFLocazioni = New System.Windows.Forms.CheckBox()
        Me.lblContLocazioni = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdSuccessioni = New System.Windows.Forms.DataGridView()
        Me.chkRCFSuccessioni = New System.Windows.Forms.CheckBox()
        Me.lblContSuccessioni = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grdBonifici = New System.Windows.Forms.DataGridView()
        Me.chkRCFBonifici = New System.Windows.Forms.CheckBox()
        Me.lblContBonifici = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.grdAnagrafe = New System.Windows.Forms.DataGridView()
        Me.chkRCFAnagrafe = New System.Windows.Forms.CheckBox()
        Me.lblContAnagrafe = New System.Windows.Forms.Label()
        Me.pbxCatasto = New System.Windows.Forms.PictureBox()
        Me.lnkCatasto = New System.Windows.Forms.Label()
        Me.lblCatastoConnesso = New System.Windows.Forms.Label()
        Me.lblCatastoNonConnesso = New System.Windows.Forms.Label()
        Me.grdCatasto = New System.Windows.Forms.DataGridView()
        Me.chkRCFCatasto = New System.Windows.Forms.CheckBox()
        Me.lblContCatasto = New System.Windows.Forms.Label()
        Me.pbxIci = New System.Windows.Forms.PictureBox()
        Me.lnkICI = New System.Windows.Forms.Label()
        Me.lblICIConnesso = New System.Windows.Forms.Label()
        Me.lblICINonConnesso = New System.Windows.Forms.Label()
        Me.grdIci = New System.Windows.Forms.DataGridView()
        Me.chkRCFVariazioniICI = New System.Windows.Forms.CheckBox()
        Me.lblContVariazioniICI = New System.Windows.Forms.Label()
        Me.pbxEnc = New System.Windows.Forms.PictureBox()
        Me.lnkEnc = New System.Windows.Forms.Label()
        Me.lblENCConnesso = New System.Windows.Forms.Label()
        Me.lblENCNonConnesso = New System.Windows.Forms.Label()
        Me.grdENC = New System.Windows.Forms.DataGridView()
        Me.chkRCFEnc = New System.Windows.Forms.CheckBox()
        Me.lblContENC = New System.Windows.Forms.Label()
        Me.pbxDocfa = New System.Windows.Forms.PictureBox()
        Me.lnkDocfa = New System.Windows.Forms.Label()
        Me.lblDocfaConnesso = New System.Windows.Forms.Label()
        Me.lblDocfaNonConnesso = New System.Windows.Forms.Label()
        Me.btnDocfaGeneraPdf = New System.Windows.Forms.Button()
        Me.btnDocfaPlanimetrie = New System.Windows.Forms.Button()
        Me.grdDocfa = New System.Windows.Forms.DataGridView()
        Me.chkRCFDocfa = New System.Windows.Forms.CheckBox()
        Me.lblContDocfa = New System.Windows.Forms.Label()
        Me.pbxTarsu = New System.Windows.Forms.PictureBox()
        Me.lnkTarsu = New System.Windows.Forms.Label()
        Me.lblTarsuConnesso = New System.Windows.Forms.Label()
        Me.lblTarsuNonConnesso = New System.Windows.Forms.Label()
        Me.grdTarsu = New System.Windows.Forms.DataGridView()
        Me.chkRCFTarsu = New System.Windows.Forms.CheckBox()
        Me.lblContDatiTarsu = New System.Windows.Forms.Label()
        Me.pbxRuolo = New System.Windows.Forms.PictureBox()
        Me.lnkRuolo = New System.Windows.Forms.Label()
        Me.lblRuoloConnesso = New System.Windows.Forms.Label()
        Me.lblRuoloNonConnesso = New System.Windows.Forms.Label()
        Me.grdRuolo = New System.Windows.Forms.DataGridView()
        Me.chkRCFRuolo = New System.Windows.Forms.CheckBox()
        Me.lblContRuolo = New System.Windows.Forms.Label()
        Me.pbxRedditi = New System.Windows.Forms.PictureBox()
        Me.lnkRedditi = New System.Windows.Forms.Label()
        Me.lblRedditiConnesso = New System.Windows.Forms.Label()
        Me.lblRedditiNonConnesso = New System.Windows.Forms.Label()
        Me.grdRedditi = New System.Windows.Forms.DataGridView()
        Me.chkRCFRedditi = New System.Windows.Forms.CheckBox()
        Me.lblContRedditi = New System.Windows.Forms.Label()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlRicercaIncrociataRiepilogo = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroCodiceFiscalePIVA = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroDenominatore = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtRDIFiltroAnnoAnagrafe = New System.Windows.Forms.MaskedTextBox()
        Me.chkRDIIncludiMembriNucleoFamiliare = New System.Windows.Forms.CheckBox()
        Me.btnCercaIncrociata = New System.Windows.Forms.Button()
        Me.btnRDISvuotaFiltri = New System.Windows.Forms.Button()
        Me.btnStampaIncrociata = New System.Windows.Forms.Button()
        Me.btnEsportaCSV = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblNumeroElementiVisualizzati = New System.Windows.Forms.Label()
        Me.grdRisultati = New System.Windows.Forms.DataGridView()
        Me.tlsmnuRicercaUtenzeElettricheCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaUtenzeGasCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaUtenzeIdricheCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaLocazioniCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSuccessioniCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaBonificiCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoCatastoCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaVisuraCatastaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoICICF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoICIDenominazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoENCCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoDocfaCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoDocfaDenominazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoTarsuCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoTarsuDenominazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoRuoloCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoRuoloDenominazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoDDRCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnuRicercaSoggettoDDRDenominazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.bckRicerca = New System.ComponentModel.BackgroundWorker()
        Me.bckRicercaCodiceFiscale = New System.ComponentModel.BackgroundWorker()
        Me.tabcRicercaIncrociata.SuspendLayout()
        Me.SuspendLayout()
        CType(Me.grdUtenze, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLocazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSuccessioni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdBonifici, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAnagrafe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCatasto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIci, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdENC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDocfa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTarsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRuolo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsmnuRicercaUtenzeElettricheCF.Name = "tlsmnuRicercaUtenzeElettricheCF"
        Me.tlsmnuRicercaUtenzeElettricheCF.Text = "Ricerca utenze elettriche per codice fiscale"
        Me.tlsmnuRicercaUtenzeGasCF.Name = "tlsmnuRicercaUtenzeGasCF"
        Me.tlsmnuRicercaUtenzeGasCF.Text = "Ricerca utenze gas per codice fiscale"
        Me.tlsmnuRicercaUtenzeIdricheCF.Name = "tlsmnuRicercaUtenzeIdricheCF"
        Me.tlsmnuRicercaUtenzeIdricheCF.Text = "Ricerca utenze idriche per codice fiscale"
        Me.ctxUtenzeSoggetto.Name = "ctxUtenzeSoggetto"
        Me.ctxUtenzeSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaUtenzeElettricheCF, Me.tlsmnuRicercaUtenzeGasCF, Me.tlsmnuRicercaUtenzeIdricheCF})
        Me.tlsmnuRicercaLocazioniCF.Name = "tlsmnuRicercaLocazioniCF"
        Me.tlsmnuRicercaLocazioniCF.Text = "Ricerca locazioni per codice fiscale"
        Me.ctxLocazioniSoggetto.Name = "ctxLocazioniSoggetto"
        Me.ctxLocazioniSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaLocazioniCF})
        Me.tlsmnuRicercaSuccessioniCF.Name = "tlsmnuRicercaSuccessioniCF"
        Me.tlsmnuRicercaSuccessioniCF.Text = "Ricerca successioni per codice fiscale"
        Me.ctxSuccessioniSoggetto.Name = "ctxSuccessioniSoggetto"
        Me.ctxSuccessioniSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSuccessioniCF})
        Me.tlsmnuRicercaBonificiCF.Name = "tlsmnuRicercaBonificiCF"
        Me.tlsmnuRicercaBonificiCF.Text = "Ricerca bonifici per codice fiscale"
        Me.ctxBonificiSoggetto.Name = "ctxBonificiSoggetto"
        Me.ctxBonificiSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaBonificiCF})
        Me.tlsmnuRicercaSoggettoCatastoCF.Name = "tlsmnuRicercaSoggettoCatastoCF"
        Me.tlsmnuRicercaSoggettoCatastoCF.Text = "Ricerca soggetto in Catasto per codice fiscale"
        Me.StampaVisuraCatastaleToolStripMenuItem.Name = "StampaVisuraCatastaleToolStripMenuItem"
        Me.StampaVisuraCatastaleToolStripMenuItem.Text = "Stampa visura catastale"
        Me.ctxCatastoSoggetto.Name = "ctxCatastoSoggetto"
        Me.ctxCatastoSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSoggettoCatastoCF, Me.StampaVisuraCatastaleToolStripMenuItem})
        Me.tlsmnuRicercaSoggettoICICF.Name = "tlsmnuRicercaSoggettoICICF"
        Me.tlsmnuRicercaSoggettoICICF.Text = "Ricerca soggetto in Dati ICI per codice fiscale"
        Me.tlsmnuRicercaSoggettoICIDenominazione.Name = "tlsmnuRicercaSoggettoICIDenominazione"
        Me.tlsmnuRicercaSoggettoICIDenominazione.Text = "Ricerca soggetto in Dati ICI per denominazione"
        Me.ctxICISoggetto.Name = "ctxICISoggetto"
        Me.ctxICISoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSoggettoICICF, Me.tlsmnuRicercaSoggettoICIDenominazione})
        Me.tlsmnuRicercaSoggettoENCCF.Name = "tlsmnuRicercaSoggettoENCCF"
        Me.tlsmnuRicercaSoggettoENCCF.Text = "Ricerca soggetto in ENC per codice fiscale"
        Me.ctxEncSoggetto.Name = "ctxEncSoggetto"
        Me.ctxEncSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSoggettoENCCF})
        Me.tlsmnuRicercaSoggettoDocfaCF.Name = "tlsmnuRicercaSoggettoDocfaCF"
        Me.tlsmnuRicercaSoggettoDocfaCF.Text = "Ricerca soggetto in Docfa per codice fiscale"
        Me.tlsmnuRicercaSoggettoDocfaDenominazione.Name = "tlsmnuRicercaSoggettoDocfaDenominazione"
        Me.tlsmnuRicercaSoggettoDocfaDenominazione.Text = "Ricerca soggetto in Docfa per denominazione"
        Me.ctxDocfaSoggetto.Name = "ctxDocfaSoggetto"
        Me.ctxDocfaSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSoggettoDocfaCF, Me.tlsmnuRicercaSoggettoDocfaDenominazione})
        Me.tlsmnuRicercaSoggettoTarsuCF.Name = "tlsmnuRicercaSoggettoTarsuCF"
        Me.tlsmnuRicercaSoggettoTarsuCF.Text = "Ricerca soggetto in Dati TARSU per codice fiscale"
        Me.tlsmnuRicercaSoggettoTarsuDenominazione.Name = "tlsmnuRicercaSoggettoTarsuDenominazione"
        Me.tlsmnuRicercaSoggettoTarsuDenominazione.Text = "Ricerca soggetto in Dati TARSU per denominazione"
        Me.ctxTarsuSoggetto.Name = "ctxTarsuSoggetto"
        Me.ctxTarsuSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSoggettoTarsuCF, Me.tlsmnuRicercaSoggettoTarsuDenominazione})
        Me.tlsmnuRicercaSoggettoRuoloCF.Name = "tlsmnuRicercaSoggettoRuoloCF"
        Me.tlsmnuRicercaSoggettoRuoloCF.Text = "Ricerca soggetto in Ruolo per codice fiscale"
        Me.tlsmnuRicercaSoggettoRuoloDenominazione.Name = "tlsmnuRicercaSoggettoRuoloDenominazione"
        Me.tlsmnuRicercaSoggettoRuoloDenominazione.Text = "Ricerca soggetto in Ruolo per denominazione"
        Me.ctxRuolo.Name = "ctxRuolo"
        Me.ctxRuolo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSoggettoRuoloCF, Me.tlsmnuRicercaSoggettoRuoloDenominazione})
        Me.tlsmnuRicercaSoggettoDDRCF.Name = "tlsmnuRicercaSoggettoDDRCF"
        Me.tlsmnuRicercaSoggettoDDRCF.Text = "Ricerca soggetto in Redditi per codice fiscale"
        Me.tlsmnuRicercaSoggettoDDRDenominazione.Name = "tlsmnuRicercaSoggettoDDRDenominazione"
        Me.tlsmnuRicercaSoggettoDDRDenominazione.Text = "Ricerca soggetto in Redditi per denominazione"
        Me.ctxRedditiSoggetto.Name = "ctxRedditiSoggetto"
        Me.ctxRedditiSoggetto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnuRicercaSoggettoDDRCF, Me.tlsmnuRicercaSoggettoDDRDenominazione})
        Me.tabcRicercaIncrociata.Name = "tabcRicercaIncrociata"
        Me.tabcRicercaIncrociata.Location = New System.Drawing.Point(0, 0)
        Me.tabcRicercaIncrociata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabcRicercaIncrociata.Size = New System.Drawing.Size(1110, 720)
        Me.tabpRicercaCodiceFiscale.Name = "tabpRicercaCodiceFiscale"
        Me.tabpRicercaCodiceFiscale.Location = New System.Drawing.Point(4, 22)
        Me.tabpRicercaCodiceFiscale.Size = New System.Drawing.Size(1102, 694)
        Me.tabpRicercaCodiceFiscale.Text = "Ricerca codice fiscale"
        Me.tabpRicercaCodiceFiscale.UseVisualStyleBackColor = True
        Me.tabpRicercaDatiIncrociati.Name = "tabpRicercaDatiIncrociati"
        Me.tabpRicercaDatiIncrociati.Location = New System.Drawing.Point(4, 22)
        Me.tabpRicercaDatiIncrociati.Size = New System.Drawing.Size(1102, 694)
        Me.tabpRicercaDatiIncrociati.Text = "Ricerca dati incrociati"
        Me.tabpRicercaDatiIncrociati.UseVisualStyleBackColor = True
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Text = "Codice fiscale / P.IVA"
        Me.Label1.AutoSize = True
        Me.txtRCFFiltroCodiceFiscalePIVA.Name = "txtRCFFiltroCodiceFiscalePIVA"
        Me.txtRCFFiltroCodiceFiscalePIVA.Location = New System.Drawing.Point(140, 9)
        Me.txtRCFFiltroCodiceFiscalePIVA.Size = New System.Drawing.Size(150, 20)
        Me.txtRCFFiltroCodiceFiscalePIVA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(300, 12)
        Me.Label2.Text = "Anno"
        Me.Label2.AutoSize = True
        Me.txtRCFFiltroAnno.Name = "txtRCFFiltroAnno"
        Me.txtRCFFiltroAnno.Location = New System.Drawing.Point(336, 9)
        Me.txtRCFFiltroAnno.Size = New System.Drawing.Size(45, 20)
        Me.txtRCFFiltroAnno.Mask = "0000"
        Me.chkRCFIncludiMembriNucleoFamiliare.Name = "chkRCFIncludiMembriNucleoFamiliare"
        Me.chkRCFIncludiMembriNucleoFamiliare.Location = New System.Drawing.Point(395, 10)
        Me.chkRCFIncludiMembriNucleoFamiliare.Text = "Includi membri nucleo familiare - anno anagrafe"
        Me.chkRCFIncludiMembriNucleoFamiliare.AutoSize = True
        Me.txtRCFFiltroAnnoAnagrafe.Name = "txtRCFFiltroAnnoAnagrafe"
        Me.txtRCFFiltroAnnoAnagrafe.Location = New System.Drawing.Point(685, 9)
        Me.txtRCFFiltroAnnoAnagrafe.Size = New System.Drawing.Size(45, 20)
        Me.txtRCFFiltroAnnoAnagrafe.Mask = "0000"
        Me.chkRCFSoloUltimoRisultato.Name = "chkRCFSoloUltimoRisultato"
        Me.chkRCFSoloUltimoRisultato.Location = New System.Drawing.Point(745, 10)
        Me.chkRCFSoloUltimoRisultato.Text = "Solo ultimo risultato"
        Me.chkRCFSoloUltimoRisultato.AutoSize = True
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Location = New System.Drawing.Point(880, 7)
        Me.btnCerca.Size = New System.Drawing.Size(90, 25)
        Me.btnCerca.Text = "Cerca"
        Me.btnRCFSvuotaFiltri.Name = "btnRCFSvuotaFiltri"
        Me.btnRCFSvuotaFiltri.Location = New System.Drawing.Point(976, 7)
        Me.btnRCFSvuotaFiltri.Size = New System.Drawing.Size(110, 25)
        Me.btnRCFSvuotaFiltri.Text = "Svuota filtri"
        Me.chkCheckUncheck.Name = "chkCheckUncheck"
        Me.chkCheckUncheck.Location = New System.Drawing.Point(8, 42)
        Me.chkCheckUncheck.Text = "Seleziona tutte le banche dati"
        Me.chkCheckUncheck.AutoSize = True
        Me.chkCheckUncheck.Checked = True
        Me.chkCheckUncheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.pbxPIVA.Name = "pbxPIVA"
        Me.pbxPIVA.Location = New System.Drawing.Point(230, 38)
        Me.pbxPIVA.Size = New System.Drawing.Size(24, 24)
        Me.pbxPIVA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxPIVA.Image = Global.GALLAREX.My.Resources.Resources.partIVA
        Me.pbxPIVA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkPIVA.Name = "lnkPIVA"
        Me.lnkPIVA.Location = New System.Drawing.Point(258, 43)
        Me.lnkPIVA.Text = "Partite IVA"
        Me.lnkPIVA.AutoSize = True
        Me.lnkPIVA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkPIVA.ForeColor = System.Drawing.Color.Blue
        Me.lblPIVATrovata.Name = "lblPIVATrovata"
        Me.lblPIVATrovata.Location = New System.Drawing.Point(330, 43)
        Me.lblPIVATrovata.Text = "Trovata"
        Me.lblPIVATrovata.AutoSize = True
        Me.lblPIVATrovata.ForeColor = System.Drawing.Color.Green
        Me.lblPIVATrovata.Visible = False
        Me.lblPIVATrovata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPIVANonTrovata.Name = "lblPIVANonTrovata"
        Me.lblPIVANonTrovata.Location = New System.Drawing.Point(330, 43)
        Me.lblPIVANonTrovata.Text = "Non trovata"
        Me.lblPIVANonTrovata.AutoSize = True
        Me.lblPIVANonTrovata.ForeColor = System.Drawing.Color.Red
        Me.lblPIVANonTrovata.Visible = False
        Me.lblPIVAMess.Name = "lblPIVAMess"
        Me.lblPIVAMess.Location = New System.Drawing.Point(330, 43)
        Me.lblPIVAMess.Text = ""
        Me.lblPIVAMess.AutoSize = True
        Me.lblPIVAMess.Visible = False
        Me.pnlBancheDatiEnterprise.Name = "pnlBancheDatiEnterprise"
        Me.pnlBancheDatiEnterprise.Location = New System.Drawing.Point(440, 36)
        Me.pnlBancheDatiEnterprise.Size = New System.Drawing.Size(420, 28)
        Me.pnlBancheDatiEnterprise.Visible = False
        Me.btnEnterpirseRicercaIncrociata.Name = "btnEnterpirseRicercaIncrociata"
        Me.btnEnterpirseRicercaIncrociata.Location = New System.Drawing.Point(0, 1)
        Me.btnEnterpirseRicercaIncrociata.Size = New System.Drawing.Size(120, 25)
        Me.btnEnterpirseRicercaIncrociata.Text = "Banche dati Plus"
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(125, 7)
        Me.Label4.Text = "Gest. ICI"
        Me.Label4.AutoSize = True
        Me.lblGestionaleICIContatore.Name = "lblGestionaleICIContatore"
        Me.lblGestionaleICIContatore.Location = New System.Drawing.Point(180, 7)
        Me.lblGestionaleICIContatore.Text = "0"
        Me.lblGestionaleICIContatore.AutoSize = True
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(215, 7)
        Me.Label5.Text = "Gest. TARSU"
        Me.Label5.AutoSize = True
        Me.lblGestionaleTarsuContatore.Name = "lblGestionaleTarsuContatore"
        Me.lblGestionaleTarsuContatore.Location = New System.Drawing.Point(290, 7)
        Me.lblGestionaleTarsuContatore.Text = "0"
        Me.lblGestionaleTarsuContatore.AutoSize = True
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(325, 7)
        Me.Label6.Text = "Anagrafe"
        Me.Label6.AutoSize = True
        Me.lblAnagrafeContatore.Name = "lblAnagrafeContatore"
        Me.lblAnagrafeContatore.Location = New System.Drawing.Point(385, 7)
        Me.lblAnagrafeContatore.Text = "0"
        Me.lblAnagrafeContatore.AutoSize = True
        Me.btnStampaRiepilogo.Name = "btnStampaRiepilogo"
        Me.btnStampaRiepilogo.Location = New System.Drawing.Point(880, 38)
        Me.btnStampaRiepilogo.Size = New System.Drawing.Size(90, 25)
        Me.btnStampaRiepilogo.Text = "Stampa"
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Location = New System.Drawing.Point(976, 38)
        Me.btnAnnulla.Size = New System.Drawing.Size(110, 25)
        Me.btnAnnulla.Text = "Nuova ricerca"
        Me.pnlIncrocioBancheDati.Name = "pnlIncrocioBancheDati"
        Me.pnlIncrocioBancheDati.Location = New System.Drawing.Point(0, 70)
        Me.pnlIncrocioBancheDati.Size = New System.Drawing.Size(1100, 590)
        Me.pnlIncrocioBancheDati.AutoScroll = True
        Me.pnlIncrocioBancheDati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(40, 10)
        Me.Label7.Text = "Utenze elettriche, gas e idriche"
        Me.Label7.AutoSize = True
        Me.grdUtenze.Name = "grdUtenze"
        Me.grdUtenze.Location = New System.Drawing.Point(40, 33)
        Me.grdUtenze.Size = New System.Drawing.Size(814, 120)
        Me.grdUtenze.AllowUserToAddRows = False
        Me.grdUtenze.AllowUserToDeleteRows = False
        Me.grdUtenze.ReadOnly = True
        Me.grdUtenze.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUtenze.ContextMenuStrip = Me.ctxUtenzeSoggetto
        Me.chkRCFUtenze.Name = "chkRCFUtenze"
        Me.chkRCFUtenze.Location = New System.Drawing.Point(961, 35)
        Me.chkRCFUtenze.Text = "Cerca"
        Me.chkRCFUtenze.AutoSize = True
        Me.chkRCFUtenze.Checked = True
        Me.chkRCFUtenze.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContUtenze.Name = "lblContUtenze"
        Me.lblContUtenze.Location = New System.Drawing.Point(951, 65)
        Me.lblContUtenze.Text = "0"
        Me.lblContUtenze.AutoSize = True
        Me.lblContUtenze.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(40, 170)
        Me.Label8.Text = "Locazioni"
        Me.Label8.AutoSize = True
        Me.grdLocazioni.Name = "grdLocazioni"
        Me.grdLocazioni.Location = New System.Drawing.Point(40, 193)
        Me.grdLocazioni.Size = New System.Drawing.Size(814, 120)
        Me.grdLocazioni.AllowUserToAddRows = False
        Me.grdLocazioni.AllowUserToDeleteRows = False
        Me.grdLocazioni.ReadOnly = True
        Me.grdLocazioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLocazioni.ContextMenuStrip = Me.ctxLocazioniSoggetto
        Me.chkRCFLocazioni.Name = "chkRCFLocazioni"
        Me.chkRCFLocazioni.Location = New System.Drawing.Point(961, 195)
        Me.chkRCFLocazioni.Text = "Cerca"
        Me.chkRCFLocazioni.AutoSize = True
        Me.chkRCFLocazioni.Checked = True
        Me.chkRCFLocazioni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContLocazioni.Name = "lblContLocazioni"
        Me.lblContLocazioni.Location = New System.Drawing.Point(951, 225)
        Me.lblContLocazioni.Text = "0"
        Me.lblContLocazioni.AutoSize = True
        Me.lblContLocazioni.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(40, 330)
        Me.Label9.Text = "Successioni"
        Me.Label9.AutoSize = True
        Me.grdSuccessioni.Name = "grdSuccessioni"
        Me.grdSuccessioni.Location = New System.Drawing.Point(40, 353)
        Me.grdSuccessioni.Size = New System.Drawing.Size(814, 120)
        Me.grdSuccessioni.AllowUserToAddRows = False
        Me.grdSuccessioni.AllowUserToDeleteRows = False
        Me.grdSuccessioni.ReadOnly = True
        Me.grdSuccessioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSuccessioni.ContextMenuStrip = Me.ctxSuccessioniSoggetto
        Me.chkRCFSuccessioni.Name = "chkRCFSuccessioni"
        Me.chkRCFSuccessioni.Location = New System.Drawing.Point(961, 355)
        Me.chkRCFSuccessioni.Text = "Cerca"
        Me.chkRCFSuccessioni.AutoSize = True
        Me.chkRCFSuccessioni.Checked = True
        Me.chkRCFSuccessioni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContSuccessioni.Name = "lblContSuccessioni"
        Me.lblContSuccessioni.Location = New System.Drawing.Point(951, 385)
        Me.lblContSuccessioni.Text = "0"
        Me.lblContSuccessioni.AutoSize = True
        Me.lblContSuccessioni.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(40, 490)
        Me.Label10.Text = "Bonifici bancari"
        Me.Label10.AutoSize = True
        Me.grdBonifici.Name = "grdBonifici"
        Me.grdBonifici.Location = New System.Drawing.Point(40, 513)
        Me.grdBonifici.Size = New System.Drawing.Size(814, 120)
        Me.grdBonifici.AllowUserToAddRows = False
        Me.grdBonifici.AllowUserToDeleteRows = False
        Me.grdBonifici.ReadOnly = True
        Me.grdBonifici.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdBonifici.ContextMenuStrip = Me.ctxBonificiSoggetto
        Me.chkRCFBonifici.Name = "chkRCFBonifici"
        Me.chkRCFBonifici.Location = New System.Drawing.Point(961, 515)
        Me.chkRCFBonifici.Text = "Cerca"
        Me.chkRCFBonifici.AutoSize = True
        Me.chkRCFBonifici.Checked = True
        Me.chkRCFBonifici.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContBonifici.Name = "lblContBonifici"
        Me.lblContBonifici.Location = New System.Drawing.Point(951, 545)
        Me.lblContBonifici.Text = "0"
        Me.lblContBonifici.AutoSize = True
        Me.lblContBonifici.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(40, 650)
        Me.Label11.Text = "Anagrafe residenti"
        Me.Label11.AutoSize = True
        Me.grdAnagrafe.Name = "grdAnagrafe"
        Me.grdAnagrafe.Location = New System.Drawing.Point(40, 673)
        Me.grdAnagrafe.Size = New System.Drawing.Size(814, 120)
        Me.grdAnagrafe.AllowUserToAddRows = False
        Me.grdAnagrafe.AllowUserToDeleteRows = False
        Me.grdAnagrafe.ReadOnly = True
        Me.grdAnagrafe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.chkRCFAnagrafe.Name = "chkRCFAnagrafe"
        Me.chkRCFAnagrafe.Location = New System.Drawing.Point(961, 675)
        Me.chkRCFAnagrafe.Text = "Cerca"
        Me.chkRCFAnagrafe.AutoSize = True
        Me.chkRCFAnagrafe.Checked = True
        Me.chkRCFAnagrafe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContAnagrafe.Name = "lblContAnagrafe"
        Me.lblContAnagrafe.Location = New System.Drawing.Point(951, 705)
        Me.lblContAnagrafe.Text = "0"
        Me.lblContAnagrafe.AutoSize = True
        Me.lblContAnagrafe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pbxCatasto.Name = "pbxCatasto"
        Me.pbxCatasto.Location = New System.Drawing.Point(8, 805)
        Me.pbxCatasto.Size = New System.Drawing.Size(24, 24)
        Me.pbxCatasto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxCatasto.Image = Global.GALLAREX.My.Resources.Resources.shortleggicatasto
        Me.pbxCatasto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkCatasto.Name = "lnkCatasto"
        Me.lnkCatasto.Location = New System.Drawing.Point(40, 810)
        Me.lnkCatasto.Text = "Catasto"
        Me.lnkCatasto.AutoSize = True
        Me.lnkCatasto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkCatasto.ForeColor = System.Drawing.Color.Blue
        Me.lblCatastoConnesso.Name = "lblCatastoConnesso"
        Me.lblCatastoConnesso.Location = New System.Drawing.Point(250, 810)
        Me.lblCatastoConnesso.Text = "Connesso"
        Me.lblCatastoConnesso.AutoSize = True
        Me.lblCatastoConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblCatastoNonConnesso.Name = "lblCatastoNonConnesso"
        Me.lblCatastoNonConnesso.Location = New System.Drawing.Point(250, 810)
        Me.lblCatastoNonConnesso.Text = "Non connesso"
        Me.lblCatastoNonConnesso.AutoSize = True
        Me.lblCatastoNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.grdCatasto.Name = "grdCatasto"
        Me.grdCatasto.Location = New System.Drawing.Point(40, 833)
        Me.grdCatasto.Size = New System.Drawing.Size(814, 120)
        Me.grdCatasto.AllowUserToAddRows = False
        Me.grdCatasto.AllowUserToDeleteRows = False
        Me.grdCatasto.ReadOnly = True
        Me.grdCatasto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCatasto.ContextMenuStrip = Me.ctxCatastoSoggetto
        Me.chkRCFCatasto.Name = "chkRCFCatasto"
        Me.chkRCFCatasto.Location = New System.Drawing.Point(961, 835)
        Me.chkRCFCatasto.Text = "Cerca"
        Me.chkRCFCatasto.AutoSize = True
        Me.chkRCFCatasto.Checked = True
        Me.chkRCFCatasto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContCatasto.Name = "lblContCatasto"
        Me.lblContCatasto.Location = New System.Drawing.Point(951, 865)
        Me.lblContCatasto.Text = "0"
        Me.lblContCatasto.AutoSize = True
        Me.lblContCatasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pbxIci.Name = "pbxIci"
        Me.pbxIci.Location = New System.Drawing.Point(8, 965)
        Me.pbxIci.Size = New System.Drawing.Size(24, 24)
        Me.pbxIci.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxIci.Image = Global.GALLAREX.My.Resources.Resources.LeggiICI
        Me.pbxIci.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkICI.Name = "lnkICI"
        Me.lnkICI.Location = New System.Drawing.Point(40, 970)
        Me.lnkICI.Text = "Variazioni ICI"
        Me.lnkICI.AutoSize = True
        Me.lnkICI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkICI.ForeColor = System.Drawing.Color.Blue
        Me.lblICIConnesso.Name = "lblICIConnesso"
        Me.lblICIConnesso.Location = New System.Drawing.Point(250, 970)
        Me.lblICIConnesso.Text = "Connesso"
        Me.lblICIConnesso.AutoSize = True
        Me.lblICIConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblICINonConnesso.Name = "lblICINonConnesso"
        Me.lblICINonConnesso.Location = New System.Drawing.Point(250, 970)
        Me.lblICINonConnesso.Text = "Non connesso"
        Me.lblICINonConnesso.AutoSize = True
        Me.lblICINonConnesso.ForeColor = System.Drawing.Color.Red
        Me.grdIci.Name = "grdIci"
        Me.grdIci.Location = New System.Drawing.Point(40, 993)
        Me.grdIci.Size = New System.Drawing.Size(814, 120)
        Me.grdIci.AllowUserToAddRows = False
        Me.grdIci.AllowUserToDeleteRows = False
        Me.grdIci.ReadOnly = True
        Me.grdIci.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIci.ContextMenuStrip = Me.ctxICISoggetto
        Me.chkRCFVariazioniICI.Name = "chkRCFVariazioniICI"
        Me.chkRCFVariazioniICI.Location = New System.Drawing.Point(961, 995)
        Me.chkRCFVariazioniICI.Text = "Cerca"
        Me.chkRCFVariazioniICI.AutoSize = True
        Me.chkRCFVariazioniICI.Checked = True
        Me.chkRCFVariazioniICI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContVariazioniICI.Name = "lblContVariazioniICI"
        Me.lblContVariazioniICI.Location = New System.Drawing.Point(951, 1025)
        Me.lblContVariazioniICI.Text = "0"
        Me.lblContVariazioniICI.AutoSize = True
        Me.lblContVariazioniICI.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pbxEnc.Name = "pbxEnc"
        Me.pbxEnc.Location = New System.Drawing.Point(8, 1125)
        Me.pbxEnc.Size = New System.Drawing.Size(24, 24)
        Me.pbxEnc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxEnc.Image = Global.GALLAREX.My.Resources.Resources.enc64
        Me.pbxEnc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkEnc.Name = "lnkEnc"
        Me.lnkEnc.Location = New System.Drawing.Point(40, 1130)
        Me.lnkEnc.Text = "ENC"
        Me.lnkEnc.AutoSize = True
        Me.lnkEnc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkEnc.ForeColor = System.Drawing.Color.Blue
        Me.lblENCConnesso.Name = "lblENCConnesso"
        Me.lblENCConnesso.Location = New System.Drawing.Point(250, 1130)
        Me.lblENCConnesso.Text = "Connesso"
        Me.lblENCConnesso.AutoSize = True
        Me.lblENCConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblENCNonConnesso.Name = "lblENCNonConnesso"
        Me.lblENCNonConnesso.Location = New System.Drawing.Point(250, 1130)
        Me.lblENCNonConnesso.Text = "Non connesso"
        Me.lblENCNonConnesso.AutoSize = True
        Me.lblENCNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.grdENC.Name = "grdENC"
        Me.grdENC.Location = New System.Drawing.Point(40, 1153)
        Me.grdENC.Size = New System.Drawing.Size(814, 120)
        Me.grdENC.AllowUserToAddRows = False
        Me.grdENC.AllowUserToDeleteRows = False
        Me.grdENC.ReadOnly = True
        Me.grdENC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdENC.ContextMenuStrip = Me.ctxEncSoggetto
        Me.chkRCFEnc.Name = "chkRCFEnc"
        Me.chkRCFEnc.Location = New System.Drawing.Point(961, 1155)
        Me.chkRCFEnc.Text = "Cerca"
        Me.chkRCFEnc.AutoSize = True
        Me.chkRCFEnc.Checked = True
        Me.chkRCFEnc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContENC.Name = "lblContENC"
        Me.lblContENC.Location = New System.Drawing.Point(951, 1185)
        Me.lblContENC.Text = "0"
        Me.lblContENC.AutoSize = True
        Me.lblContENC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pbxDocfa.Name = "pbxDocfa"
        Me.pbxDocfa.Location = New System.Drawing.Point(8, 1285)
        Me.pbxDocfa.Size = New System.Drawing.Size(24, 24)
        Me.pbxDocfa.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxDocfa.Image = Global.GALLAREX.My.Resources.Resources.docfa
        Me.pbxDocfa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkDocfa.Name = "lnkDocfa"
        Me.lnkDocfa.Location = New System.Drawing.Point(40, 1290)
        Me.lnkDocfa.Text = "Docfa"
        Me.lnkDocfa.AutoSize = True
        Me.lnkDocfa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkDocfa.ForeColor = System.Drawing.Color.Blue
        Me.lblDocfaConnesso.Name = "lblDocfaConnesso"
        Me.lblDocfaConnesso.Location = New System.Drawing.Point(250, 1290)
        Me.lblDocfaConnesso.Text = "Connesso"
        Me.lblDocfaConnesso.AutoSize = True
        Me.lblDocfaConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblDocfaNonConnesso.Name = "lblDocfaNonConnesso"
        Me.lblDocfaNonConnesso.Location = New System.Drawing.Point(250, 1290)
        Me.lblDocfaNonConnesso.Text = "Non connesso"
        Me.lblDocfaNonConnesso.AutoSize = True
        Me.lblDocfaNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.btnDocfaGeneraPdf.Name = "btnDocfaGeneraPdf"
        Me.btnDocfaGeneraPdf.Location = New System.Drawing.Point(400, 1285)
        Me.btnDocfaGeneraPdf.Size = New System.Drawing.Size(110, 23)
        Me.btnDocfaGeneraPdf.Text = "PDF Docfa"
        Me.btnDocfaPlanimetrie.Name = "btnDocfaPlanimetrie"
        Me.btnDocfaPlanimetrie.Location = New System.Drawing.Point(515, 1285)
        Me.btnDocfaPlanimetrie.Size = New System.Drawing.Size(110, 23)
        Me.btnDocfaPlanimetrie.Text = "Planimetrie"
        Me.grdDocfa.Name = "grdDocfa"
        Me.grdDocfa.Location = New System.Drawing.Point(40, 1313)
        Me.grdDocfa.Size = New System.Drawing.Size(814, 120)
        Me.grdDocfa.AllowUserToAddRows = False
        Me.grdDocfa.AllowUserToDeleteRows = False
        Me.grdDocfa.ReadOnly = True
        Me.grdDocfa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDocfa.ContextMenuStrip = Me.ctxDocfaSoggetto
        Me.chkRCFDocfa.Name = "chkRCFDocfa"
        Me.chkRCFDocfa.Location = New System.Drawing.Point(961, 1315)
        Me.chkRCFDocfa.Text = "Cerca"
        Me.chkRCFDocfa.AutoSize = True
        Me.chkRCFDocfa.Checked = True
        Me.chkRCFDocfa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContDocfa.Name = "lblContDocfa"
        Me.lblContDocfa.Location = New System.Drawing.Point(951, 1345)
        Me.lblContDocfa.Text = "0"
        Me.lblContDocfa.AutoSize = True
        Me.lblContDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pbxTarsu.Name = "pbxTarsu"
        Me.pbxTarsu.Location = New System.Drawing.Point(8, 1445)
        Me.pbxTarsu.Size = New System.Drawing.Size(24, 24)
        Me.pbxTarsu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxTarsu.Image = Global.GALLAREX.My.Resources.Resources.shortleggitarsu
        Me.pbxTarsu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkTarsu.Name = "lnkTarsu"
        Me.lnkTarsu.Location = New System.Drawing.Point(40, 1450)
        Me.lnkTarsu.Text = "Dati TARSU"
        Me.lnkTarsu.AutoSize = True
        Me.lnkTarsu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkTarsu.ForeColor = System.Drawing.Color.Blue
        Me.lblTarsuConnesso.Name = "lblTarsuConnesso"
        Me.lblTarsuConnesso.Location = New System.Drawing.Point(250, 1450)
        Me.lblTarsuConnesso.Text = "Connesso"
        Me.lblTarsuConnesso.AutoSize = True
        Me.lblTarsuConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblTarsuNonConnesso.Name = "lblTarsuNonConnesso"
        Me.lblTarsuNonConnesso.Location = New System.Drawing.Point(250, 1450)
        Me.lblTarsuNonConnesso.Text = "Non connesso"
        Me.lblTarsuNonConnesso.AutoSize = True
        Me.lblTarsuNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.grdTarsu.Name = "grdTarsu"
        Me.grdTarsu.Location = New System.Drawing.Point(40, 1473)
        Me.grdTarsu.Size = New System.Drawing.Size(814, 120)
        Me.grdTarsu.AllowUserToAddRows = False
        Me.grdTarsu.AllowUserToDeleteRows = False
        Me.grdTarsu.ReadOnly = True
        Me.grdTarsu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTarsu.ContextMenuStrip = Me.ctxTarsuSoggetto
        Me.chkRCFTarsu.Name = "chkRCFTarsu"
        Me.chkRCFTarsu.Location = New System.Drawing.Point(961, 1475)
        Me.chkRCFTarsu.Text = "Cerca"
        Me.chkRCFTarsu.AutoSize = True
        Me.chkRCFTarsu.Checked = True
        Me.chkRCFTarsu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContDatiTarsu.Name = "lblContDatiTarsu"
        Me.lblContDatiTarsu.Location = New System.Drawing.Point(951, 1505)
        Me.lblContDatiTarsu.Text = "0"
        Me.lblContDatiTarsu.AutoSize = True
        Me.lblContDatiTarsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pbxRuolo.Name = "pbxRuolo"
        Me.pbxRuolo.Location = New System.Drawing.Point(8, 1605)
        Me.pbxRuolo.Size = New System.Drawing.Size(24, 24)
        Me.pbxRuolo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxRuolo.Image = Global.GALLAREX.My.Resources.Resources.shortleggiruolo
        Me.pbxRuolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkRuolo.Name = "lnkRuolo"
        Me.lnkRuolo.Location = New System.Drawing.Point(40, 1610)
        Me.lnkRuolo.Text = "Ruolo"
        Me.lnkRuolo.AutoSize = True
        Me.lnkRuolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkRuolo.ForeColor = System.Drawing.Color.Blue
        Me.lblRuoloConnesso.Name = "lblRuoloConnesso"
        Me.lblRuoloConnesso.Location = New System.Drawing.Point(250, 1610)
        Me.lblRuoloConnesso.Text = "Connesso"
        Me.lblRuoloConnesso.AutoSize = True
        Me.lblRuoloConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblRuoloNonConnesso.Name = "lblRuoloNonConnesso"
        Me.lblRuoloNonConnesso.Location = New System.Drawing.Point(250, 1610)
        Me.lblRuoloNonConnesso.Text = "Non connesso"
        Me.lblRuoloNonConnesso.AutoSize = True
        Me.lblRuoloNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.grdRuolo.Name = "grdRuolo"
        Me.grdRuolo.Location = New System.Drawing.Point(40, 1633)
        Me.grdRuolo.Size = New System.Drawing.Size(814, 120)
        Me.grdRuolo.AllowUserToAddRows = False
        Me.grdRuolo.AllowUserToDeleteRows = False
        Me.grdRuolo.ReadOnly = True
        Me.grdRuolo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRuolo.ContextMenuStrip = Me.ctxRuolo
        Me.chkRCFRuolo.Name = "chkRCFRuolo"
        Me.chkRCFRuolo.Location = New System.Drawing.Point(961, 1635)
        Me.chkRCFRuolo.Text = "Cerca"
        Me.chkRCFRuolo.AutoSize = True
        Me.chkRCFRuolo.Checked = True
        Me.chkRCFRuolo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContRuolo.Name = "lblContRuolo"
        Me.lblContRuolo.Location = New System.Drawing.Point(951, 1665)
        Me.lblContRuolo.Text = "0"
        Me.lblContRuolo.AutoSize = True
        Me.lblContRuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pbxRedditi.Name = "pbxRedditi"
        Me.pbxRedditi.Location = New System.Drawing.Point(8, 1765)
        Me.pbxRedditi.Size = New System.Drawing.Size(24, 24)
        Me.pbxRedditi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxRedditi.Image = Global.GALLAREX.My.Resources.Resources.shortleggiredditi
        Me.pbxRedditi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkRedditi.Name = "lnkRedditi"
        Me.lnkRedditi.Location = New System.Drawing.Point(40, 1770)
        Me.lnkRedditi.Text = "Redditi"
        Me.lnkRedditi.AutoSize = True
        Me.lnkRedditi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkRedditi.ForeColor = System.Drawing.Color.Blue
        Me.lblRedditiConnesso.Name = "lblRedditiConnesso"
        Me.lblRedditiConnesso.Location = New System.Drawing.Point(250, 1770)
        Me.lblRedditiConnesso.Text = "Connesso"
        Me.lblRedditiConnesso.AutoSize = True
        Me.lblRedditiConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblRedditiNonConnesso.Name = "lblRedditiNonConnesso"
        Me.lblRedditiNonConnesso.Location = New System.Drawing.Point(250, 1770)
        Me.lblRedditiNonConnesso.Text = "Non connesso"
        Me.lblRedditiNonConnesso.AutoSize = True
        Me.lblRedditiNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.grdRedditi.Name = "grdRedditi"
        Me.grdRedditi.Location = New System.Drawing.Point(40, 1793)
        Me.grdRedditi.Size = New System.Drawing.Size(814, 120)
        Me.grdRedditi.AllowUserToAddRows = False
        Me.grdRedditi.AllowUserToDeleteRows = False
        Me.grdRedditi.ReadOnly = True
        Me.grdRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRedditi.ContextMenuStrip = Me.ctxRedditiSoggetto
        Me.chkRCFRedditi.Name = "chkRCFRedditi"
        Me.chkRCFRedditi.Location = New System.Drawing.Point(961, 1795)
        Me.chkRCFRedditi.Text = "Cerca"
        Me.chkRCFRedditi.AutoSize = True
        Me.chkRCFRedditi.Checked = True
        Me.chkRCFRedditi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblContRedditi.Name = "lblContRedditi"
        Me.lblContRedditi.Location = New System.Drawing.Point(951, 1825)
        Me.lblContRedditi.Text = "0"
        Me.lblContRedditi.AutoSize = True
        Me.lblContRedditi.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Location = New System.Drawing.Point(400, 250)
        Me.pnlCaricamento.Size = New System.Drawing.Size(300, 80)
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCaricamento.Visible = False
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(80, 30)
        Me.Label12.Text = "Ricerca in corso..."
        Me.Label12.AutoSize = True
        Me.pnlRicercaIncrociataRiepilogo.Name = "pnlRicercaIncrociataRiepilogo"
        Me.pnlRicercaIncrociataRiepilogo.Location = New System.Drawing.Point(400, 250)
        Me.pnlRicercaIncrociataRiepilogo.Size = New System.Drawing.Size(300, 80)
        Me.pnlRicercaIncrociataRiepilogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRicercaIncrociataRiepilogo.Visible = False
        Me.pnlRicercaIncrociataRiepilogo.BackColor = System.Drawing.Color.White
        Me.Label42.Name = "Label42"
        Me.Label42.Location = New System.Drawing.Point(80, 30)
        Me.Label42.Text = "Ricerca in corso..."
        Me.Label42.AutoSize = True
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(8, 12)
        Me.Label13.Text = "Codice fiscale / P.IVA"
        Me.Label13.AutoSize = True
        Me.txtRDIFiltroCodiceFiscalePIVA.Name = "txtRDIFiltroCodiceFiscalePIVA"
        Me.txtRDIFiltroCodiceFiscalePIVA.Location = New System.Drawing.Point(8, 28)
        Me.txtRDIFiltroCodiceFiscalePIVA.Size = New System.Drawing.Size(150, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(168, 12)
        Me.Label14.Text = "Denominazione"
        Me.Label14.AutoSize = True
        Me.txtRDIFiltroDenominazione.Name = "txtRDIFiltroDenominazione"
        Me.txtRDIFiltroDenominazione.Location = New System.Drawing.Point(168, 28)
        Me.txtRDIFiltroDenominazione.Size = New System.Drawing.Size(220, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(398, 12)
        Me.Label15.Text = "Indirizzo"
        Me.Label15.AutoSize = True
        Me.txtRDIFiltroIndirizzo.Name = "txtRDIFiltroIndirizzo"
        Me.txtRDIFiltroIndirizzo.Location = New System.Drawing.Point(398, 28)
        Me.txtRDIFiltroIndirizzo.Size = New System.Drawing.Size(220, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(8, 56)
        Me.Label16.Text = "Sezione"
        Me.Label16.AutoSize = True
        Me.txtRDIFiltroSezione.Name = "txtRDIFiltroSezione"
        Me.txtRDIFiltroSezione.Location = New System.Drawing.Point(8, 72)
        Me.txtRDIFiltroSezione.Size = New System.Drawing.Size(75, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(93, 56)
        Me.Label17.Text = "Foglio"
        Me.Label17.AutoSize = True
        Me.txtRDIFiltroFoglio.Name = "txtRDIFiltroFoglio"
        Me.txtRDIFiltroFoglio.Location = New System.Drawing.Point(93, 72)
        Me.txtRDIFiltroFoglio.Size = New System.Drawing.Size(75, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(178, 56)
        Me.Label18.Text = "Numero"
        Me.Label18.AutoSize = True
        Me.txtRDIFiltroNumero.Name = "txtRDIFiltroNumero"
        Me.txtRDIFiltroNumero.Location = New System.Drawing.Point(178, 72)
        Me.txtRDIFiltroNumero.Size = New System.Drawing.Size(75, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(263, 56)
        Me.Label19.Text = "Denominatore"
        Me.Label19.AutoSize = True
        Me.txtRDIFiltroDenominatore.Name = "txtRDIFiltroDenominatore"
        Me.txtRDIFiltroDenominatore.Location = New System.Drawing.Point(263, 72)
        Me.txtRDIFiltroDenominatore.Size = New System.Drawing.Size(75, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Location = New System.Drawing.Point(348, 56)
        Me.Label20.Text = "Subalterno"
        Me.Label20.AutoSize = True
        Me.txtRDIFiltroSubalterno.Name = "txtRDIFiltroSubalterno"
        Me.txtRDIFiltroSubalterno.Location = New System.Drawing.Point(348, 72)
        Me.txtRDIFiltroSubalterno.Size = New System.Drawing.Size(75, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Location = New System.Drawing.Point(440, 56)
        Me.Label21.Text = "Anno anagrafe"
        Me.Label21.AutoSize = True
        Me.txtRDIFiltroAnnoAnagrafe.Name = "txtRDIFiltroAnnoAnagrafe"
        Me.txtRDIFiltroAnnoAnagrafe.Location = New System.Drawing.Point(440, 72)
        Me.txtRDIFiltroAnnoAnagrafe.Size = New System.Drawing.Size(45, 20)
        Me.txtRDIFiltroAnnoAnagrafe.Mask = "0000"
        Me.chkRDIIncludiMembriNucleoFamiliare.Name = "chkRDIIncludiMembriNucleoFamiliare"
        Me.chkRDIIncludiMembriNucleoFamiliare.Location = New System.Drawing.Point(500, 74)
        Me.chkRDIIncludiMembriNucleoFamiliare.Text = "Includi membri nucleo familiare"
        Me.chkRDIIncludiMembriNucleoFamiliare.AutoSize = True
        Me.btnCercaIncrociata.Name = "btnCercaIncrociata"
        Me.btnCercaIncrociata.Location = New System.Drawing.Point(880, 25)
        Me.btnCercaIncrociata.Size = New System.Drawing.Size(90, 25)
        Me.btnCercaIncrociata.Text = "Cerca"
        Me.btnRDISvuotaFiltri.Name = "btnRDISvuotaFiltri"
        Me.btnRDISvuotaFiltri.Location = New System.Drawing.Point(976, 25)
        Me.btnRDISvuotaFiltri.Size = New System.Drawing.Size(110, 25)
        Me.btnRDISvuotaFiltri.Text = "Svuota filtri"
        Me.btnStampaIncrociata.Name = "btnStampaIncrociata"
        Me.btnStampaIncrociata.Location = New System.Drawing.Point(880, 69)
        Me.btnStampaIncrociata.Size = New System.Drawing.Size(90, 25)
        Me.btnStampaIncrociata.Text = "Stampa"
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Location = New System.Drawing.Point(976, 69)
        Me.btnEsportaCSV.Size = New System.Drawing.Size(110, 25)
        Me.btnEsportaCSV.Text = "Esporta CSV"
        Me.Label22.Name = "Label22"
        Me.Label22.Location = New System.Drawing.Point(8, 104)
        Me.Label22.Text = "Elementi visualizzati:"
        Me.Label22.AutoSize = True
        Me.lblNumeroElementiVisualizzati.Name = "lblNumeroElementiVisualizzati"
        Me.lblNumeroElementiVisualizzati.Location = New System.Drawing.Point(125, 104)
        Me.lblNumeroElementiVisualizzati.Text = "0"
        Me.lblNumeroElementiVisualizzati.AutoSize = True
        Me.grdRisultati.Name = "grdRisultati"
        Me.grdRisultati.Location = New System.Drawing.Point(8, 122)
        Me.grdRisultati.Size = New System.Drawing.Size(1080, 530)
        Me.grdRisultati.AllowUserToAddRows = False
        Me.grdRisultati.AllowUserToDeleteRows = False
        Me.grdRisultati.ReadOnly = True
        Me.grdRisultati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRisultati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Controls.Add(Me.tabcRicercaIncrociata)
        Me.tabcRicercaIncrociata.Controls.Add(Me.tabpRicercaCodiceFiscale)
        Me.tabcRicercaIncrociata.Controls.Add(Me.tabpRicercaDatiIncrociati)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.Label1)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.txtRCFFiltroCodiceFiscalePIVA)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.Label2)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.txtRCFFiltroAnno)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.chkRCFIncludiMembriNucleoFamiliare)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.txtRCFFiltroAnnoAnagrafe)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.chkRCFSoloUltimoRisultato)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.btnCerca)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.btnRCFSvuotaFiltri)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.chkCheckUncheck)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.pbxPIVA)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.lnkPIVA)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.lblPIVATrovata)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.lblPIVANonTrovata)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.lblPIVAMess)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.pnlBancheDatiEnterprise)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.btnStampaRiepilogo)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.btnAnnulla)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.pnlIncrocioBancheDati)
        Me.tabpRicercaCodiceFiscale.Controls.Add(Me.pnlCaricamento)
        Me.pnlBancheDatiEnterprise.Controls.Add(Me.btnEnterpirseRicercaIncrociata)
        Me.pnlBancheDatiEnterprise.Controls.Add(Me.Label4)
        Me.pnlBancheDatiEnterprise.Controls.Add(Me.lblGestionaleICIContatore)
        Me.pnlBancheDatiEnterprise.Controls.Add(Me.Label5)
        Me.pnlBancheDatiEnterprise.Controls.Add(Me.lblGestionaleTarsuContatore)
        Me.pnlBancheDatiEnterprise.Controls.Add(Me.Label6)
        Me.pnlBancheDatiEnterprise.Controls.Add(Me.lblAnagrafeContatore)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.Label7)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdUtenze)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFUtenze)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContUtenze)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.Label8)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdLocazioni)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFLocazioni)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContLocazioni)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.Label9)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdSuccessioni)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFSuccessioni)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContSuccessioni)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.Label10)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdBonifici)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFBonifici)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContBonifici)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.Label11)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdAnagrafe)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFAnagrafe)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContAnagrafe)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.pbxCatasto)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lnkCatasto)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblCatastoConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblCatastoNonConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdCatasto)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFCatasto)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContCatasto)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.pbxIci)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lnkICI)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblICIConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblICINonConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdIci)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFVariazioniICI)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContVariazioniICI)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.pbxEnc)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lnkEnc)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblENCConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblENCNonConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdENC)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFEnc)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContENC)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.pbxDocfa)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lnkDocfa)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblDocfaConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblDocfaNonConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.btnDocfaGeneraPdf)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.btnDocfaPlanimetrie)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdDocfa)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFDocfa)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContDocfa)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.pbxTarsu)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lnkTarsu)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblTarsuConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblTarsuNonConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdTarsu)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFTarsu)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContDatiTarsu)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.pbxRuolo)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lnkRuolo)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblRuoloConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblRuoloNonConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdRuolo)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFRuolo)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContRuolo)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.pbxRedditi)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lnkRedditi)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblRedditiConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblRedditiNonConnesso)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.grdRedditi)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.chkRCFRedditi)
        Me.pnlIncrocioBancheDati.Controls.Add(Me.lblContRedditi)
        Me.pnlCaricamento.Controls.Add(Me.Label12)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label13)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroCodiceFiscalePIVA)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label14)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroDenominazione)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label15)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroIndirizzo)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label16)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroSezione)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label17)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroFoglio)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label18)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroNumero)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label19)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroDenominatore)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label20)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroSubalterno)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label21)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.txtRDIFiltroAnnoAnagrafe)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.chkRDIIncludiMembriNucleoFamiliare)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.btnCercaIncrociata)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.btnRDISvuotaFiltri)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.btnStampaIncrociata)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.btnEsportaCSV)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.Label22)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.lblNumeroElementiVisualizzati)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.grdRisultati)
        Me.tabpRicercaDatiIncrociati.Controls.Add(Me.pnlRicercaIncrociataRiepilogo)
        Me.pnlRicercaIncrociataRiepilogo.Controls.Add(Me.Label42)
        CType(Me.grdUtenze, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLocazioni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSuccessioni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdBonifici, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAnagrafe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCatasto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIci, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdENC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDocfa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTarsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRuolo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.BringToFront()
        Me.pnlRicercaIncrociataRiepilogo.BringToFront()
        Me.AcceptButton = Me.btnCerca
        Me.ClientSize = New System.Drawing.Size(1110, 720)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmRicercaIncrociata"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricerca incrociata"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabcRicercaIncrociata.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
