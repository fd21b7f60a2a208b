Partial Class frmMain
    Inherits GallarexForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.btnAttivita = New System.Windows.Forms.ToolStripButton()
        Me.btnRicercaIncrociata = New System.Windows.Forms.ToolStripButton()
        Me.btnUtenzeElettriche = New System.Windows.Forms.ToolStripButton()
        Me.btnUtenzeGas = New System.Windows.Forms.ToolStripButton()
        Me.btnUtenzeAcqua = New System.Windows.Forms.ToolStripButton()
        Me.btnLocazioni = New System.Windows.Forms.ToolStripButton()
        Me.btnSuccessioni = New System.Windows.Forms.ToolStripButton()
        Me.btnPartiteIVA = New System.Windows.Forms.ToolStripButton()
        Me.btnBonificiBancari = New System.Windows.Forms.ToolStripButton()
        Me.btnControllaAggiornamenti = New System.Windows.Forms.ToolStripButton()
        Me.btnSuggerimenti = New System.Windows.Forms.ToolStripButton()
        Me.menuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConfigurazioneIniziale = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertNewSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConfigurazioneConnessioneProdotti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConfigurazioneCollegamentoProdotti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBackupDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEsportaPerCorsoAccertaTUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileContenutiOnline = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbilitaLogQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniGestisciAttivita = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniRicercaCodiceFiscale = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniUtenzeElettriche = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniUtenzeGas = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussiToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniUtenzeIdriche = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussiToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniLocazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContrattiTelematiciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsLocazioniIdentificativoVer2011 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VariazioniAiContrattiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniSuccessioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussiToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniPartiteIva = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPartiteIvaImportaDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPartiteIvaVisualizza = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPartiteIvaRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniBonificiBancari = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBonificiBancariImportaDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBonificiBancariImportaDati2013 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBonificiBancariVisualizza = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBonificiBancariRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAzioniAnagrafeResidenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagrafeLACToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagrafePiùFilesAnnoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagrafeUnExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagrafeResidentiRiepilogoFlussiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtentiGestioneUtenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtentiProfili = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtentiSicurezza = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetPasswordUtenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtentiLogUtenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStatistiche = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStatisticheReportStatistiche = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTipologiche = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTipologicheSettori = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTipologicheTipologieAttivita = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTipologicheTributiAtti = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatiAvanzamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAccertamenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAccertamentiTipologiche = New System.Windows.Forms.ToolStripMenuItem()
        Me.MotivazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelliLettereToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnyAccertamentiTipolificheConfigurazioneEnte = New System.Windows.Forms.ToolStripMenuItem()
        Me.CruscottoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAccertamentiTutorial = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAccertamentiImportDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAccertamentiRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlusSincronizzaBancheDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlusBancheDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagrafeISEEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAnagrafeIseeImportTracciatoTesto = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContributoAlloggiativoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContributoAlloggiativoImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContributoAlloggiativoVisualizza = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContributoAlloggiativoRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.DichiarazioniRedditiAnaliticheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiDichiarazioniRedditiAnalitiche = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussoDichiarazioniAnaliticheRedditi = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDichiarazioniRedditiAnaliticheVisualizza = New System.Windows.Forms.ToolStripMenuItem()
        Me.DomandeAgevolazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDomandeAgevolazioneImporta = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDomandeAgevolazioneRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ICIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGestionaleICIImportaDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaICIDovutoVersatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiTracciatoUnicoExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiTracciatoANCICNCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMorosi = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnMorosiImportaDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnMorosiRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.PermessiACostuireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPermessiCostruireImportASL = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPermessiCostruireImportaUfficioTecnico = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPermessiCostruireVisualizza = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPermessiCostruireRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiscossioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRiscossioneRuoli750 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRiscossioneImportaDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRiscossioneVisualizza = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRiscossioneRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussiRuoliL750ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TARSUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGestionaleTarsuImportaDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGestionaleTarsuImportaDatiTracciato2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDatiTracciatoL290ModificatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPartiteIVAStatoFallimentareImportaDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPartiteIVAStatoFallimentareRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoFlussiBancheDatiInterneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlusTipologiche = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEnterpriseAgevolazioniMotivazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEnterpriseAgevolazioniEsiti = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEnterpriseAgevolazioniParametriControllo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlusAgevolazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlusReportControllo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report1VerificaDellesenzioneDovutaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report2VerificaEvasoriTARSUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report4VerificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report9SoggettiConPartiteIVA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportEstrazionePerIMUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReport11AnalisiResiduiIncassareMorosi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report12VerificaCoppieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report14VerificaPraticheEdilizieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report17ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report21VerificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report22ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report24VerificaContrattiLocazioneDaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report25VerificaContributoAlloggiativoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report26ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report28VerificaRedditiPosizioniTARSUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report30VerificaStatoDellaRiscossioneMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report31ConfrontoGestionaleICI = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report32VerificaVariazioniICIAnagrafeResidenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report33VerificaQuadroRM = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report34VerificaProprietarioImmobileSemplificato = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlusStradario = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGallarexPlusBonificaUtenzeAcqua = New System.Windows.Forms.ToolStripMenuItem()
        Me.PraticheMorositàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLicenza = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnManualeOperativo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfoVersione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfoProgramma = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSubscriptionInformation = New System.Windows.Forms.Label()
        Me.lblLicenzaSelezionata = New System.Windows.Forms.Label()
        Me.lblInfoLicenza = New System.Windows.Forms.Label()
        Me.lblDescrizioneLogIn = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.tmrRefreshFeed = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkMostraNews = New System.Windows.Forms.LinkLabel()
        Me.lnkChiudiNews = New System.Windows.Forms.LinkLabel()
        Me.lnkAggiorna = New System.Windows.Forms.LinkLabel()
        Me.tmrRefreshEsperto = New System.Windows.Forms.Timer(Me.components)
        Me.fswComandi = New System.IO.FileSystemWatcher()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlEsperto = New System.Windows.Forms.Panel()
        Me.btnStoricoEsperto = New System.Windows.Forms.Button()
        Me.btnNuoveRisposteEsperto = New System.Windows.Forms.Button()
        Me.btnChiediAllEsperto = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.pnlStatoNonConnesso = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.pnlFeed = New System.Windows.Forms.Panel()
        Me.webNav = New System.Windows.Forms.WebBrowser()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnLeggiENC = New System.Windows.Forms.Button()
        Me.btnLeggiTarsu = New System.Windows.Forms.Button()
        Me.btnShortLeggiRedditi = New System.Windows.Forms.Button()
        Me.btnShortLeggiCatasto = New System.Windows.Forms.Button()
        Me.btnShortLeggiDatiTares = New System.Windows.Forms.Button()
        Me.btnShortLeggiRuolo = New System.Windows.Forms.Button()
        Me.btnShortLeggiDatiICI = New System.Windows.Forms.Button()
        Me.btnShortDocfa = New System.Windows.Forms.Button()
        Me.bckInizializer = New System.ComponentModel.BackgroundWorker()
        Me.tmrLicenzaSottoscrizione = New System.Windows.Forms.Timer(Me.components)
        Me.tlsMenu.SuspendLayout()
        Me.menuStrip.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswComandi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlEsperto.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatoNonConnesso.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFeed.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlsMenu
        '
        Me.tlsMenu.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAttivita, Me.btnRicercaIncrociata, Me.btnUtenzeElettriche, Me.btnUtenzeGas, Me.btnUtenzeAcqua, Me.btnLocazioni, Me.btnSuccessioni, Me.btnPartiteIVA, Me.btnBonificiBancari, Me.btnControllaAggiornamenti, Me.btnSuggerimenti})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 24)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tlsMenu.Size = New System.Drawing.Size(1237, 70)
        Me.tlsMenu.TabIndex = 1
        Me.tlsMenu.Text = "ToolStrip1"
        '
        'btnAttivita
        '
        Me.btnAttivita.Image = My.Resources.Resources.SketchbookPlain_64
        Me.btnAttivita.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAttivita.Name = "btnAttivita"
        Me.btnAttivita.Size = New System.Drawing.Size(52, 67)
        Me.btnAttivita.Text = "Attività"
        Me.btnAttivita.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnAttivita.ToolTipText = "Attività"
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.Image = My.Resources.Resources.ricercaincrociata
        Me.btnRicercaIncrociata.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(105, 67)
        Me.btnRicercaIncrociata.Text = "Ricerca C.F./P.IVA"
        Me.btnRicercaIncrociata.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRicercaIncrociata.ToolTipText = "Permette di eseguire una ricerca incorciata su tutti i prodotti Misanor connessi q" & _
            "uali Leggi Dati ICI, Leggi Redditi, Tarsu ecc."
        '
        'btnUtenzeElettriche
        '
        Me.btnUtenzeElettriche.Image = My.Resources.Resources.utenzeelettriche
        Me.btnUtenzeElettriche.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUtenzeElettriche.Name = "btnUtenzeElettriche"
        Me.btnUtenzeElettriche.Size = New System.Drawing.Size(99, 67)
        Me.btnUtenzeElettriche.Text = "Utenze elettriche"
        Me.btnUtenzeElettriche.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnUtenzeElettriche.ToolTipText = "Visualizza le utenze elettriche importate"
        '
        'btnUtenzeGas
        '
        Me.btnUtenzeGas.Image = My.Resources.Resources.Test_Tubes_128x128
        Me.btnUtenzeGas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUtenzeGas.Name = "btnUtenzeGas"
        Me.btnUtenzeGas.Size = New System.Drawing.Size(68, 67)
        Me.btnUtenzeGas.Text = "Utenze gas"
        Me.btnUtenzeGas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnUtenzeGas.ToolTipText = "Utenze Gas"
        '
        'btnUtenzeAcqua
        '
        Me.btnUtenzeAcqua.Image = My.Resources.Resources.water
        Me.btnUtenzeAcqua.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUtenzeAcqua.Name = "btnUtenzeAcqua"
        Me.btnUtenzeAcqua.Size = New System.Drawing.Size(86, 67)
        Me.btnUtenzeAcqua.Text = "Utenze idriche"
        Me.btnUtenzeAcqua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnUtenzeAcqua.ToolTipText = "Utenze Acqua"
        '
        'btnLocazioni
        '
        Me.btnLocazioni.Image = My.Resources.Resources.locazioni
        Me.btnLocazioni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLocazioni.Name = "btnLocazioni"
        Me.btnLocazioni.Size = New System.Drawing.Size(61, 67)
        Me.btnLocazioni.Text = "Locazioni"
        Me.btnLocazioni.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLocazioni.ToolTipText = "Locazioni"
        '
        'btnSuccessioni
        '
        Me.btnSuccessioni.Image = My.Resources.Resources._1254730910_Users
        Me.btnSuccessioni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSuccessioni.Name = "btnSuccessioni"
        Me.btnSuccessioni.Size = New System.Drawing.Size(72, 67)
        Me.btnSuccessioni.Text = "Successioni"
        Me.btnSuccessioni.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnPartiteIVA
        '
        Me.btnPartiteIVA.Image = My.Resources.Resources.partIVA
        Me.btnPartiteIVA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPartiteIVA.Name = "btnPartiteIVA"
        Me.btnPartiteIVA.Size = New System.Drawing.Size(66, 67)
        Me.btnPartiteIVA.Text = "Partite IVA"
        Me.btnPartiteIVA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnBonificiBancari
        '
        Me.btnBonificiBancari.Image = My.Resources.Resources.bonifici
        Me.btnBonificiBancari.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBonificiBancari.Name = "btnBonificiBancari"
        Me.btnBonificiBancari.Size = New System.Drawing.Size(93, 67)
        Me.btnBonificiBancari.Text = "Bonifici Bancari"
        Me.btnBonificiBancari.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnControllaAggiornamenti
        '
        Me.btnControllaAggiornamenti.Image = My.Resources.Resources.Software_update_64
        Me.btnControllaAggiornamenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnControllaAggiornamenti.Name = "btnControllaAggiornamenti"
        Me.btnControllaAggiornamenti.Size = New System.Drawing.Size(141, 67)
        Me.btnControllaAggiornamenti.Text = "Controlla aggiornamenti"
        Me.btnControllaAggiornamenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnControllaAggiornamenti.ToolTipText = "Controlla nuovi aggiornamenti del software"
        '
        'btnSuggerimenti
        '
        Me.btnSuggerimenti.Image = My.Resources.Resources.MisanorIcona
        Me.btnSuggerimenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSuggerimenti.Name = "btnSuggerimenti"
        Me.btnSuggerimenti.Size = New System.Drawing.Size(82, 67)
        Me.btnSuggerimenti.Text = "Suggerimenti"
        Me.btnSuggerimenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSuggerimenti.ToolTipText = "Suggerimenti sulle banche dati Siatel e Sister"
        '
        'menuStrip
        '
        Me.menuStrip.BackColor = System.Drawing.SystemColors.Control
        Me.menuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuAzioni, Me.mnuUtenti, Me.mnuStatistiche, Me.mnuTipologiche, Me.mnuAccertamenti, Me.mnuGallarexPlus, Me.mnuLicenza, Me.mnuInfo})
        Me.menuStrip.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip.Name = "menuStrip"
        Me.menuStrip.Size = New System.Drawing.Size(1237, 24)
        Me.menuStrip.TabIndex = 2
        Me.menuStrip.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileConfigurazioneIniziale, Me.mnuInsertNewSerial, Me.mnuFileConfigurazioneConnessioneProdotti, Me.mnuFileConfigurazioneCollegamentoProdotti, Me.mnuFileBackupDatabase, Me.ToolStripMenuItem1, Me.mnuEsportaPerCorsoAccertaTUToolStripMenuItem, Me.mnuFileContenutiOnline, Me.mnuAbilitaLogQuery, Me.mnuFileLogout, Me.mnuFileEsci})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuFileConfigurazioneIniziale
        '
        Me.mnuFileConfigurazioneIniziale.Image = My.Resources.Resources.Database_1_64x64
        Me.mnuFileConfigurazioneIniziale.Name = "mnuFileConfigurazioneIniziale"
        Me.mnuFileConfigurazioneIniziale.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileConfigurazioneIniziale.Text = "Configurazione iniziale"
        '
        'mnuInsertNewSerial
        '
        Me.mnuInsertNewSerial.Name = "mnuInsertNewSerial"
        Me.mnuInsertNewSerial.Size = New System.Drawing.Size(277, 22)
        Me.mnuInsertNewSerial.Text = "Inserisci nuovo seriale"
        '
        'mnuFileConfigurazioneConnessioneProdotti
        '
        Me.mnuFileConfigurazioneConnessioneProdotti.Image = My.Resources.Resources.prodottianutel
        Me.mnuFileConfigurazioneConnessioneProdotti.Name = "mnuFileConfigurazioneConnessioneProdotti"
        Me.mnuFileConfigurazioneConnessioneProdotti.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileConfigurazioneConnessioneProdotti.Text = "Configurazione connessione prodotti"
        '
        'mnuFileConfigurazioneCollegamentoProdotti
        '
        Me.mnuFileConfigurazioneCollegamentoProdotti.Name = "mnuFileConfigurazioneCollegamentoProdotti"
        Me.mnuFileConfigurazioneCollegamentoProdotti.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileConfigurazioneCollegamentoProdotti.Text = "Configurazione collegamento prodotti"
        '
        'mnuFileBackupDatabase
        '
        Me.mnuFileBackupDatabase.Name = "mnuFileBackupDatabase"
        Me.mnuFileBackupDatabase.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileBackupDatabase.Text = "Backup Database"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(277, 22)
        Me.ToolStripMenuItem1.Text = "Apri cartella Database"
        '
        'mnuEsportaPerCorsoAccertaTUToolStripMenuItem
        '
        Me.mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Name = "mnuEsportaPerCorsoAccertaTUToolStripMenuItem"
        Me.mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Text = "Esporta/Importa per corso AccertaTU"
        '
        'mnuFileContenutiOnline
        '
        Me.mnuFileContenutiOnline.Name = "mnuFileContenutiOnline"
        Me.mnuFileContenutiOnline.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileContenutiOnline.Text = "Contenuti online"
        '
        'mnuAbilitaLogQuery
        '
        Me.mnuAbilitaLogQuery.Name = "mnuAbilitaLogQuery"
        Me.mnuAbilitaLogQuery.Size = New System.Drawing.Size(277, 22)
        Me.mnuAbilitaLogQuery.Text = "Abilita log query"
        '
        'mnuFileLogout
        '
        Me.mnuFileLogout.Image = My.Resources.Resources.logout
        Me.mnuFileLogout.Name = "mnuFileLogout"
        Me.mnuFileLogout.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileLogout.Text = "Logout"
        '
        'mnuFileEsci
        '
        Me.mnuFileEsci.Image = My.Resources.Resources.ErrorCircle_64
        Me.mnuFileEsci.Name = "mnuFileEsci"
        Me.mnuFileEsci.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileEsci.Text = "Esci"
        '
        'mnuAzioni
        '
        Me.mnuAzioni.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAzioniGestisciAttivita, Me.mnuAzioniRicercaCodiceFiscale, Me.mnuAzioniUtenzeElettriche, Me.mnuAzioniUtenzeGas, Me.mnuAzioniUtenzeIdriche, Me.mnuAzioniLocazioni, Me.mnuAzioniSuccessioni, Me.mnuAzioniPartiteIva, Me.mnuAzioniBonificiBancari, Me.mnuAzioniAnagrafeResidenti})
        Me.mnuAzioni.Name = "mnuAzioni"
        Me.mnuAzioni.Size = New System.Drawing.Size(52, 20)
        Me.mnuAzioni.Text = "Azioni"
        '
        'mnuAzioniGestisciAttivita
        '
        Me.mnuAzioniGestisciAttivita.Image = My.Resources.Resources.SketchbookPlain_64
        Me.mnuAzioniGestisciAttivita.Name = "mnuAzioniGestisciAttivita"
        Me.mnuAzioniGestisciAttivita.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniGestisciAttivita.Text = "Gestione attivita"
        '
        'mnuAzioniRicercaCodiceFiscale
        '
        Me.mnuAzioniRicercaCodiceFiscale.Image = My.Resources.Resources.ricercaincrociata
        Me.mnuAzioniRicercaCodiceFiscale.Name = "mnuAzioniRicercaCodiceFiscale"
        Me.mnuAzioniRicercaCodiceFiscale.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniRicercaCodiceFiscale.Text = "Ricerca per Codice Fiscale"
        '
        'mnuAzioniUtenzeElettriche
        '
        Me.mnuAzioniUtenzeElettriche.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaDatiToolStripMenuItem, Me.VisualizzaToolStripMenuItem, Me.RiepilogoFlussiToolStripMenuItem})
        Me.mnuAzioniUtenzeElettriche.Image = My.Resources.Resources.utenzeelettriche
        Me.mnuAzioniUtenzeElettriche.Name = "mnuAzioniUtenzeElettriche"
        Me.mnuAzioniUtenzeElettriche.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniUtenzeElettriche.Text = "Utenze elettriche"
        '
        'ImportaDatiToolStripMenuItem
        '
        Me.ImportaDatiToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiToolStripMenuItem.Name = "ImportaDatiToolStripMenuItem"
        Me.ImportaDatiToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ImportaDatiToolStripMenuItem.Text = "Importa dati (fino a 2011)"
        '
        'VisualizzaToolStripMenuItem
        '
        Me.VisualizzaToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.VisualizzaToolStripMenuItem.Name = "VisualizzaToolStripMenuItem"
        Me.VisualizzaToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.VisualizzaToolStripMenuItem.Text = "Importa dati (da 2012)"
        '
        'RiepilogoFlussiToolStripMenuItem
        '
        Me.RiepilogoFlussiToolStripMenuItem.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussiToolStripMenuItem.Name = "RiepilogoFlussiToolStripMenuItem"
        Me.RiepilogoFlussiToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.RiepilogoFlussiToolStripMenuItem.Text = "Riepilogo flussi"
        '
        'mnuAzioniUtenzeGas
        '
        Me.mnuAzioniUtenzeGas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaDatiToolStripMenuItem3, Me.VisualizzaToolStripMenuItem3, Me.RiepilogoFlussiToolStripMenuItem3})
        Me.mnuAzioniUtenzeGas.Image = My.Resources.Resources.Test_Tubes_128x128
        Me.mnuAzioniUtenzeGas.Name = "mnuAzioniUtenzeGas"
        Me.mnuAzioniUtenzeGas.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniUtenzeGas.Text = "Utenze gas"
        '
        'ImportaDatiToolStripMenuItem3
        '
        Me.ImportaDatiToolStripMenuItem3.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiToolStripMenuItem3.Name = "ImportaDatiToolStripMenuItem3"
        Me.ImportaDatiToolStripMenuItem3.Size = New System.Drawing.Size(154, 22)
        Me.ImportaDatiToolStripMenuItem3.Text = "Importa dati"
        '
        'VisualizzaToolStripMenuItem3
        '
        Me.VisualizzaToolStripMenuItem3.Name = "VisualizzaToolStripMenuItem3"
        Me.VisualizzaToolStripMenuItem3.Size = New System.Drawing.Size(154, 22)
        Me.VisualizzaToolStripMenuItem3.Text = "Visualizza"
        '
        'RiepilogoFlussiToolStripMenuItem3
        '
        Me.RiepilogoFlussiToolStripMenuItem3.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussiToolStripMenuItem3.Name = "RiepilogoFlussiToolStripMenuItem3"
        Me.RiepilogoFlussiToolStripMenuItem3.Size = New System.Drawing.Size(154, 22)
        Me.RiepilogoFlussiToolStripMenuItem3.Text = "Riepilogo flussi"
        '
        'mnuAzioniUtenzeIdriche
        '
        Me.mnuAzioniUtenzeIdriche.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaDatiToolStripMenuItem4, Me.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem, Me.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel, Me.VisualizzaToolStripMenuItem4, Me.RiepilogoFlussiToolStripMenuItem4})
        Me.mnuAzioniUtenzeIdriche.Image = My.Resources.Resources.water
        Me.mnuAzioniUtenzeIdriche.Name = "mnuAzioniUtenzeIdriche"
        Me.mnuAzioniUtenzeIdriche.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniUtenzeIdriche.Text = "Utenze idriche"
        '
        'ImportaDatiToolStripMenuItem4
        '
        Me.ImportaDatiToolStripMenuItem4.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiToolStripMenuItem4.Name = "ImportaDatiToolStripMenuItem4"
        Me.ImportaDatiToolStripMenuItem4.Size = New System.Drawing.Size(317, 22)
        Me.ImportaDatiToolStripMenuItem4.Text = "Importa dati "
        '
        'ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem
        '
        Me.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem.Name = "ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem"
        Me.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem.Text = "Importa dati - Tracciato Ministeriale (var.2012)"
        '
        'btnUtenzeIdricheImportaDatiTracciatoUnicoExcel
        '
        Me.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel.Image = My.Resources.Resources.fileimport_64
        Me.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel.Name = "btnUtenzeIdricheImportaDatiTracciatoUnicoExcel"
        Me.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel.Size = New System.Drawing.Size(317, 22)
        Me.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel.Text = "Importa dati - Tracciato unico EXCEL"
        '
        'VisualizzaToolStripMenuItem4
        '
        Me.VisualizzaToolStripMenuItem4.Name = "VisualizzaToolStripMenuItem4"
        Me.VisualizzaToolStripMenuItem4.Size = New System.Drawing.Size(317, 22)
        Me.VisualizzaToolStripMenuItem4.Text = "Visualizza"
        '
        'RiepilogoFlussiToolStripMenuItem4
        '
        Me.RiepilogoFlussiToolStripMenuItem4.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussiToolStripMenuItem4.Name = "RiepilogoFlussiToolStripMenuItem4"
        Me.RiepilogoFlussiToolStripMenuItem4.Size = New System.Drawing.Size(317, 22)
        Me.RiepilogoFlussiToolStripMenuItem4.Text = "Riepilogo flussi"
        '
        'mnuAzioniLocazioni
        '
        Me.mnuAzioniLocazioni.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaDatiToolStripMenuItem1, Me.VisualizzaToolStripMenuItem1, Me.RiepilogoFlussiToolStripMenuItem1})
        Me.mnuAzioniLocazioni.Image = My.Resources.Resources.locazioni
        Me.mnuAzioniLocazioni.Name = "mnuAzioniLocazioni"
        Me.mnuAzioniLocazioni.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniLocazioni.Text = "Locazioni"
        '
        'ImportaDatiToolStripMenuItem1
        '
        Me.ImportaDatiToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContrattiTelematiciToolStripMenuItem, Me.tlsLocazioniIdentificativoVer2011, Me.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem, Me.VariazioniAiContrattiToolStripMenuItem, Me.ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem, Me.AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem})
        Me.ImportaDatiToolStripMenuItem1.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiToolStripMenuItem1.Name = "ImportaDatiToolStripMenuItem1"
        Me.ImportaDatiToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.ImportaDatiToolStripMenuItem1.Text = "Importa dati"
        '
        'ContrattiTelematiciToolStripMenuItem
        '
        Me.ContrattiTelematiciToolStripMenuItem.Name = "ContrattiTelematiciToolStripMenuItem"
        Me.ContrattiTelematiciToolStripMenuItem.Size = New System.Drawing.Size(558, 22)
        Me.ContrattiTelematiciToolStripMenuItem.Text = "Contratti telematici(Il file inizia con la sigla ACCLOC)"
        '
        'tlsLocazioniIdentificativoVer2011
        '
        Me.tlsLocazioniIdentificativoVer2011.Name = "tlsLocazioniIdentificativoVer2011"
        Me.tlsLocazioniIdentificativoVer2011.Size = New System.Drawing.Size(558, 22)
        Me.tlsLocazioniIdentificativoVer2011.Text = "Contratti telematici con identificativo immobile - Var.2011 (Il file inizia con la" & _
            " sigla ACCLOC)"
        '
        'ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem
        '
        Me.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem.Name = "ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStri" & _
            "pMenuItem"
        Me.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem.Size = New System.Drawing.Size(558, 22)
        Me.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem.Text = "Contratti telematici con identificativo immobile - Var.2012 (Il file inizia con la" & _
            " sigla ACCLOC)"
        '
        'VariazioniAiContrattiToolStripMenuItem
        '
        Me.VariazioniAiContrattiToolStripMenuItem.Name = "VariazioniAiContrattiToolStripMenuItem"
        Me.VariazioniAiContrattiToolStripMenuItem.Size = New System.Drawing.Size(558, 22)
        Me.VariazioniAiContrattiToolStripMenuItem.Text = "Variazioni ai contratti telematiche(Il file inizia per il codice catastale del com" & _
            "une)"
        '
        'ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem
        '
        Me.ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem.Name = "ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem"
        Me.ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem.Size = New System.Drawing.Size(558, 22)
        Me.ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem.Text = "Contratti di locazione manuale(Il file inizia con la sigla CONLOC) NON IMPLEMENT" & _
            "ATO"
        Me.ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem.Visible = False
        '
        'AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem
        '
        Me.AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem.Name = "AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMen" & _
            "uItem"
        Me.AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem.Size = New System.Drawing.Size(558, 22)
        Me.AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem.Text = "Atti di locazione manuale registrati nell'anno(Il file inizia con ATTLOC)"
        '
        'VisualizzaToolStripMenuItem1
        '
        Me.VisualizzaToolStripMenuItem1.Name = "VisualizzaToolStripMenuItem1"
        Me.VisualizzaToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.VisualizzaToolStripMenuItem1.Text = "Visualizza"
        '
        'RiepilogoFlussiToolStripMenuItem1
        '
        Me.RiepilogoFlussiToolStripMenuItem1.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussiToolStripMenuItem1.Name = "RiepilogoFlussiToolStripMenuItem1"
        Me.RiepilogoFlussiToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.RiepilogoFlussiToolStripMenuItem1.Text = "Riepilogo flussi"
        '
        'mnuAzioniSuccessioni
        '
        Me.mnuAzioniSuccessioni.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaDatiToolStripMenuItem2, Me.VisualizzaToolStripMenuItem2, Me.RiepilogoFlussiToolStripMenuItem2})
        Me.mnuAzioniSuccessioni.Image = My.Resources.Resources._1254730910_Users
        Me.mnuAzioniSuccessioni.Name = "mnuAzioniSuccessioni"
        Me.mnuAzioniSuccessioni.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniSuccessioni.Text = "Successioni"
        '
        'ImportaDatiToolStripMenuItem2
        '
        Me.ImportaDatiToolStripMenuItem2.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiToolStripMenuItem2.Name = "ImportaDatiToolStripMenuItem2"
        Me.ImportaDatiToolStripMenuItem2.Size = New System.Drawing.Size(154, 22)
        Me.ImportaDatiToolStripMenuItem2.Text = "Importa dati"
        '
        'VisualizzaToolStripMenuItem2
        '
        Me.VisualizzaToolStripMenuItem2.Name = "VisualizzaToolStripMenuItem2"
        Me.VisualizzaToolStripMenuItem2.Size = New System.Drawing.Size(154, 22)
        Me.VisualizzaToolStripMenuItem2.Text = "Visualizza"
        '
        'RiepilogoFlussiToolStripMenuItem2
        '
        Me.RiepilogoFlussiToolStripMenuItem2.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussiToolStripMenuItem2.Name = "RiepilogoFlussiToolStripMenuItem2"
        Me.RiepilogoFlussiToolStripMenuItem2.Size = New System.Drawing.Size(154, 22)
        Me.RiepilogoFlussiToolStripMenuItem2.Text = "Riepilogo flussi"
        '
        'mnuAzioniPartiteIva
        '
        Me.mnuAzioniPartiteIva.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPartiteIvaImportaDati, Me.btnPartiteIvaVisualizza, Me.btnPartiteIvaRiepilogoFlussi})
        Me.mnuAzioniPartiteIva.Image = My.Resources.Resources.partIVA
        Me.mnuAzioniPartiteIva.Name = "mnuAzioniPartiteIva"
        Me.mnuAzioniPartiteIva.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniPartiteIva.Text = "Partite IVA"
        '
        'btnPartiteIvaImportaDati
        '
        Me.btnPartiteIvaImportaDati.Image = My.Resources.Resources.fileimport_64
        Me.btnPartiteIvaImportaDati.Name = "btnPartiteIvaImportaDati"
        Me.btnPartiteIvaImportaDati.Size = New System.Drawing.Size(153, 22)
        Me.btnPartiteIvaImportaDati.Text = "Import dati"
        '
        'btnPartiteIvaVisualizza
        '
        Me.btnPartiteIvaVisualizza.Name = "btnPartiteIvaVisualizza"
        Me.btnPartiteIvaVisualizza.Size = New System.Drawing.Size(153, 22)
        Me.btnPartiteIvaVisualizza.Text = "Visualizza"
        '
        'btnPartiteIvaRiepilogoFlussi
        '
        Me.btnPartiteIvaRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnPartiteIvaRiepilogoFlussi.Name = "btnPartiteIvaRiepilogoFlussi"
        Me.btnPartiteIvaRiepilogoFlussi.Size = New System.Drawing.Size(153, 22)
        Me.btnPartiteIvaRiepilogoFlussi.Text = "RiepilogoFlussi"
        '
        'mnuAzioniBonificiBancari
        '
        Me.mnuAzioniBonificiBancari.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBonificiBancariImportaDati, Me.btnBonificiBancariImportaDati2013, Me.btnBonificiBancariVisualizza, Me.btnBonificiBancariRiepilogoFlussi})
        Me.mnuAzioniBonificiBancari.Image = My.Resources.Resources.bonifici
        Me.mnuAzioniBonificiBancari.Name = "mnuAzioniBonificiBancari"
        Me.mnuAzioniBonificiBancari.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniBonificiBancari.Text = "Bonifici Bancari"
        '
        'btnBonificiBancariImportaDati
        '
        Me.btnBonificiBancariImportaDati.Image = My.Resources.Resources.fileimport_64
        Me.btnBonificiBancariImportaDati.Name = "btnBonificiBancariImportaDati"
        Me.btnBonificiBancariImportaDati.Size = New System.Drawing.Size(207, 22)
        Me.btnBonificiBancariImportaDati.Text = "Importa dati (fino a 2012)"
        '
        'btnBonificiBancariImportaDati2013
        '
        Me.btnBonificiBancariImportaDati2013.Image = My.Resources.Resources.fileimport_64
        Me.btnBonificiBancariImportaDati2013.Name = "btnBonificiBancariImportaDati2013"
        Me.btnBonificiBancariImportaDati2013.Size = New System.Drawing.Size(207, 22)
        Me.btnBonificiBancariImportaDati2013.Text = "Importa dati (da 2013)"
        '
        'btnBonificiBancariVisualizza
        '
        Me.btnBonificiBancariVisualizza.Name = "btnBonificiBancariVisualizza"
        Me.btnBonificiBancariVisualizza.Size = New System.Drawing.Size(207, 22)
        Me.btnBonificiBancariVisualizza.Text = "Visualizza"
        '
        'btnBonificiBancariRiepilogoFlussi
        '
        Me.btnBonificiBancariRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnBonificiBancariRiepilogoFlussi.Name = "btnBonificiBancariRiepilogoFlussi"
        Me.btnBonificiBancariRiepilogoFlussi.Size = New System.Drawing.Size(207, 22)
        Me.btnBonificiBancariRiepilogoFlussi.Text = "Riepilogo Flussi"
        '
        'mnuAzioniAnagrafeResidenti
        '
        Me.mnuAzioniAnagrafeResidenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnagrafeLACToolStripMenuItem, Me.AnagrafePiùFilesAnnoToolStripMenuItem, Me.AnagrafeUnExcelToolStripMenuItem, Me.ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem, Me.GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem, Me.AnagrafeResidentiRiepilogoFlussiToolStripMenuItem})
        Me.mnuAzioniAnagrafeResidenti.Image = My.Resources.Resources.Anagrafe
        Me.mnuAzioniAnagrafeResidenti.Name = "mnuAzioniAnagrafeResidenti"
        Me.mnuAzioniAnagrafeResidenti.Size = New System.Drawing.Size(210, 22)
        Me.mnuAzioniAnagrafeResidenti.Text = "Anagrafe residenti"
        '
        'AnagrafeLACToolStripMenuItem
        '
        Me.AnagrafeLACToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.AnagrafeLACToolStripMenuItem.Name = "AnagrafeLACToolStripMenuItem"
        Me.AnagrafeLACToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.AnagrafeLACToolStripMenuItem.Text = "Importa dati - Tracciato LAC"
        '
        'AnagrafePiùFilesAnnoToolStripMenuItem
        '
        Me.AnagrafePiùFilesAnnoToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.AnagrafePiùFilesAnnoToolStripMenuItem.Name = "AnagrafePiùFilesAnnoToolStripMenuItem"
        Me.AnagrafePiùFilesAnnoToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.AnagrafePiùFilesAnnoToolStripMenuItem.Text = "Importa dati - Tracciato Testo (files annuali)"
        '
        'AnagrafeUnExcelToolStripMenuItem
        '
        Me.AnagrafeUnExcelToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.AnagrafeUnExcelToolStripMenuItem.Name = "AnagrafeUnExcelToolStripMenuItem"
        Me.AnagrafeUnExcelToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.AnagrafeUnExcelToolStripMenuItem.Text = "Importa dati - Tracciato Excel (unico file)"
        '
        'ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem
        '
        Me.ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem.Name = "ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem"
        Me.ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem.Text = "Importa dati - Tracciato anagrafe attuale"
        '
        'GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem
        '
        Me.GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem.Name = "GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem"
        Me.GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem.Text = "Genera annualità da anagrafe attuale"
        '
        'AnagrafeResidentiRiepilogoFlussiToolStripMenuItem
        '
        Me.AnagrafeResidentiRiepilogoFlussiToolStripMenuItem.Image = My.Resources.Resources.docs2_1st_important_64
        Me.AnagrafeResidentiRiepilogoFlussiToolStripMenuItem.Name = "AnagrafeResidentiRiepilogoFlussiToolStripMenuItem"
        Me.AnagrafeResidentiRiepilogoFlussiToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.AnagrafeResidentiRiepilogoFlussiToolStripMenuItem.Text = "Riepilogo Flussi"
        '
        'mnuUtenti
        '
        Me.mnuUtenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUtentiGestioneUtenti, Me.mnuUtentiProfili, Me.mnuUtentiSicurezza, Me.mnuUtentiLogUtenti})
        Me.mnuUtenti.Name = "mnuUtenti"
        Me.mnuUtenti.Size = New System.Drawing.Size(51, 20)
        Me.mnuUtenti.Text = "Utenti"
        '
        'mnuUtentiGestioneUtenti
        '
        Me.mnuUtentiGestioneUtenti.Image = My.Resources.Resources.user_32
        Me.mnuUtentiGestioneUtenti.Name = "mnuUtentiGestioneUtenti"
        Me.mnuUtentiGestioneUtenti.Size = New System.Drawing.Size(154, 22)
        Me.mnuUtentiGestioneUtenti.Text = "Gestione utenti"
        '
        'mnuUtentiProfili
        '
        Me.mnuUtentiProfili.Name = "mnuUtentiProfili"
        Me.mnuUtentiProfili.Size = New System.Drawing.Size(154, 22)
        Me.mnuUtentiProfili.Text = "Profili"
        '
        'mnuUtentiSicurezza
        '
        Me.mnuUtentiSicurezza.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambioPasswordToolStripMenuItem, Me.ResetPasswordUtenteToolStripMenuItem})
        Me.mnuUtentiSicurezza.Image = My.Resources.Resources.Padlocks_32
        Me.mnuUtentiSicurezza.Name = "mnuUtentiSicurezza"
        Me.mnuUtentiSicurezza.Size = New System.Drawing.Size(154, 22)
        Me.mnuUtentiSicurezza.Text = "Sicurezza"
        '
        'CambioPasswordToolStripMenuItem
        '
        Me.CambioPasswordToolStripMenuItem.Name = "CambioPasswordToolStripMenuItem"
        Me.CambioPasswordToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CambioPasswordToolStripMenuItem.Text = "Cambio Password"
        '
        'ResetPasswordUtenteToolStripMenuItem
        '
        Me.ResetPasswordUtenteToolStripMenuItem.Name = "ResetPasswordUtenteToolStripMenuItem"
        Me.ResetPasswordUtenteToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ResetPasswordUtenteToolStripMenuItem.Text = "Reset Password Utente"
        '
        'mnuUtentiLogUtenti
        '
        Me.mnuUtentiLogUtenti.Name = "mnuUtentiLogUtenti"
        Me.mnuUtentiLogUtenti.Size = New System.Drawing.Size(154, 22)
        Me.mnuUtentiLogUtenti.Text = "Log utenti"
        '
        'mnuStatistiche
        '
        Me.mnuStatistiche.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStatisticheReportStatistiche})
        Me.mnuStatistiche.Name = "mnuStatistiche"
        Me.mnuStatistiche.Size = New System.Drawing.Size(73, 20)
        Me.mnuStatistiche.Text = "Statistiche"
        '
        'mnuStatisticheReportStatistiche
        '
        Me.mnuStatisticheReportStatistiche.Image = My.Resources.Resources.Camembert_64
        Me.mnuStatisticheReportStatistiche.Name = "mnuStatisticheReportStatistiche"
        Me.mnuStatisticheReportStatistiche.Size = New System.Drawing.Size(174, 22)
        Me.mnuStatisticheReportStatistiche.Text = "Report e statistiche"
        '
        'mnuTipologiche
        '
        Me.mnuTipologiche.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTipologicheSettori, Me.mnuTipologicheTipologieAttivita, Me.mnuTipologicheTributiAtti, Me.StatiAvanzamentoToolStripMenuItem})
        Me.mnuTipologiche.Name = "mnuTipologiche"
        Me.mnuTipologiche.Size = New System.Drawing.Size(82, 20)
        Me.mnuTipologiche.Text = "Tipologiche"
        '
        'mnuTipologicheSettori
        '
        Me.mnuTipologicheSettori.Name = "mnuTipologicheSettori"
        Me.mnuTipologicheSettori.Size = New System.Drawing.Size(163, 22)
        Me.mnuTipologicheSettori.Text = "Settori"
        '
        'mnuTipologicheTipologieAttivita
        '
        Me.mnuTipologicheTipologieAttivita.Name = "mnuTipologicheTipologieAttivita"
        Me.mnuTipologicheTipologieAttivita.Size = New System.Drawing.Size(163, 22)
        Me.mnuTipologicheTipologieAttivita.Text = "Tipologie attività"
        '
        'mnuTipologicheTributiAtti
        '
        Me.mnuTipologicheTributiAtti.Name = "mnuTipologicheTributiAtti"
        Me.mnuTipologicheTributiAtti.Size = New System.Drawing.Size(163, 22)
        Me.mnuTipologicheTributiAtti.Text = "Tributi e atti"
        '
        'StatiAvanzamentoToolStripMenuItem
        '
        Me.StatiAvanzamentoToolStripMenuItem.Name = "StatiAvanzamentoToolStripMenuItem"
        Me.StatiAvanzamentoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.StatiAvanzamentoToolStripMenuItem.Text = "Stati avanzamento"
        '
        'mnuAccertamenti
        '
        Me.mnuAccertamenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAccertamentiTipologiche, Me.CruscottoToolStripMenuItem, Me.mnuAccertamentiTutorial, Me.btnAccertamentiImportDati, Me.btnAccertamentiRiepilogoFlussi})
        Me.mnuAccertamenti.Name = "mnuAccertamenti"
        Me.mnuAccertamenti.Size = New System.Drawing.Size(90, 20)
        Me.mnuAccertamenti.Text = "Accertamenti"
        '
        'mnuAccertamentiTipologiche
        '
        Me.mnuAccertamentiTipologiche.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MotivazioniToolStripMenuItem, Me.ModelliLettereToolStripMenuItem, Me.StatiToolStripMenuItem, Me.mnyAccertamentiTipolificheConfigurazioneEnte})
        Me.mnuAccertamentiTipologiche.Name = "mnuAccertamentiTipologiche"
        Me.mnuAccertamentiTipologiche.Size = New System.Drawing.Size(198, 22)
        Me.mnuAccertamentiTipologiche.Text = "Tipologiche"
        '
        'MotivazioniToolStripMenuItem
        '
        Me.MotivazioniToolStripMenuItem.Name = "MotivazioniToolStripMenuItem"
        Me.MotivazioniToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.MotivazioniToolStripMenuItem.Text = "Motivazioni"
        '
        'ModelliLettereToolStripMenuItem
        '
        Me.ModelliLettereToolStripMenuItem.Name = "ModelliLettereToolStripMenuItem"
        Me.ModelliLettereToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ModelliLettereToolStripMenuItem.Text = "Modelli Lettere"
        '
        'StatiToolStripMenuItem
        '
        Me.StatiToolStripMenuItem.Name = "StatiToolStripMenuItem"
        Me.StatiToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.StatiToolStripMenuItem.Text = "Stati"
        '
        'mnyAccertamentiTipolificheConfigurazioneEnte
        '
        Me.mnyAccertamentiTipolificheConfigurazioneEnte.Name = "mnyAccertamentiTipolificheConfigurazioneEnte"
        Me.mnyAccertamentiTipolificheConfigurazioneEnte.Size = New System.Drawing.Size(205, 22)
        Me.mnyAccertamentiTipolificheConfigurazioneEnte.Text = "Configurazione Dati Ente"
        '
        'CruscottoToolStripMenuItem
        '
        Me.CruscottoToolStripMenuItem.Name = "CruscottoToolStripMenuItem"
        Me.CruscottoToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.CruscottoToolStripMenuItem.Text = "Cruscotto"
        '
        'mnuAccertamentiTutorial
        '
        Me.mnuAccertamentiTutorial.Name = "mnuAccertamentiTutorial"
        Me.mnuAccertamentiTutorial.Size = New System.Drawing.Size(198, 22)
        Me.mnuAccertamentiTutorial.Text = "Tutorial - Best Practices"
        '
        'btnAccertamentiImportDati
        '
        Me.btnAccertamentiImportDati.Image = My.Resources.Resources.fileimport_64
        Me.btnAccertamentiImportDati.Name = "btnAccertamentiImportDati"
        Me.btnAccertamentiImportDati.Size = New System.Drawing.Size(198, 22)
        Me.btnAccertamentiImportDati.Text = "Import dati"
        '
        'btnAccertamentiRiepilogoFlussi
        '
        Me.btnAccertamentiRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnAccertamentiRiepilogoFlussi.Name = "btnAccertamentiRiepilogoFlussi"
        Me.btnAccertamentiRiepilogoFlussi.Size = New System.Drawing.Size(198, 22)
        Me.btnAccertamentiRiepilogoFlussi.Text = "Riepilogo flussi"
        '
        'mnuGallarexPlus
        '
        Me.mnuGallarexPlus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGallarexPlusSincronizzaBancheDati, Me.mnuGallarexPlusBancheDati, Me.mnuGallarexPlusTipologiche, Me.mnuGallarexPlusAgevolazioni, Me.mnuGallarexPlusReportControllo, Me.mnuGallarexPlusStradario, Me.mnuGallarexPlusBonificaUtenzeAcqua, Me.PraticheMorositàToolStripMenuItem})
        Me.mnuGallarexPlus.Name = "mnuGallarexPlus"
        Me.mnuGallarexPlus.Size = New System.Drawing.Size(127, 20)
        Me.mnuGallarexPlus.Text = "Funzionalità Plus (+)"
        '
        'mnuGallarexPlusSincronizzaBancheDati
        '
        Me.mnuGallarexPlusSincronizzaBancheDati.Name = "mnuGallarexPlusSincronizzaBancheDati"
        Me.mnuGallarexPlusSincronizzaBancheDati.Size = New System.Drawing.Size(273, 22)
        Me.mnuGallarexPlusSincronizzaBancheDati.Text = "Sincronizza banche dati"
        '
        'mnuGallarexPlusBancheDati
        '
        Me.mnuGallarexPlusBancheDati.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnagrafeISEEToolStripMenuItem, Me.ContributoAlloggiativoToolStripMenuItem, Me.DichiarazioniRedditiAnaliticheToolStripMenuItem, Me.DomandeAgevolazioneToolStripMenuItem, Me.ICIToolStripMenuItem, Me.ToolStripMorosi, Me.PermessiACostuireToolStripMenuItem, Me.RiscossioneToolStripMenuItem, Me.TARSUToolStripMenuItem, Me.ToolStripMenuItem2, Me.RiepilogoFlussiBancheDatiInterneToolStripMenuItem})
        Me.mnuGallarexPlusBancheDati.Name = "mnuGallarexPlusBancheDati"
        Me.mnuGallarexPlusBancheDati.Size = New System.Drawing.Size(273, 22)
        Me.mnuGallarexPlusBancheDati.Text = "Banche dati"
        '
        'AnagrafeISEEToolStripMenuItem
        '
        Me.AnagrafeISEEToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAnagrafeIseeImportTracciatoTesto})
        Me.AnagrafeISEEToolStripMenuItem.Name = "AnagrafeISEEToolStripMenuItem"
        Me.AnagrafeISEEToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.AnagrafeISEEToolStripMenuItem.Text = "Anagrafe ISEE"
        '
        'btnAnagrafeIseeImportTracciatoTesto
        '
        Me.btnAnagrafeIseeImportTracciatoTesto.Image = My.Resources.Resources.fileimport_64
        Me.btnAnagrafeIseeImportTracciatoTesto.Name = "btnAnagrafeIseeImportTracciatoTesto"
        Me.btnAnagrafeIseeImportTracciatoTesto.Size = New System.Drawing.Size(224, 22)
        Me.btnAnagrafeIseeImportTracciatoTesto.Text = "Importa dati - Tracciato LAC"
        '
        'ContributoAlloggiativoToolStripMenuItem
        '
        Me.ContributoAlloggiativoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContributoAlloggiativoImport, Me.ContributoAlloggiativoVisualizza, Me.ContributoAlloggiativoRiepilogoFlussi})
        Me.ContributoAlloggiativoToolStripMenuItem.Name = "ContributoAlloggiativoToolStripMenuItem"
        Me.ContributoAlloggiativoToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ContributoAlloggiativoToolStripMenuItem.Text = "Contributo alloggiativo"
        '
        'ContributoAlloggiativoImport
        '
        Me.ContributoAlloggiativoImport.Image = My.Resources.Resources.fileimport_64
        Me.ContributoAlloggiativoImport.Name = "ContributoAlloggiativoImport"
        Me.ContributoAlloggiativoImport.Size = New System.Drawing.Size(154, 22)
        Me.ContributoAlloggiativoImport.Text = "Importa dati"
        '
        'ContributoAlloggiativoVisualizza
        '
        Me.ContributoAlloggiativoVisualizza.Name = "ContributoAlloggiativoVisualizza"
        Me.ContributoAlloggiativoVisualizza.Size = New System.Drawing.Size(154, 22)
        Me.ContributoAlloggiativoVisualizza.Text = "Visualizza"
        '
        'ContributoAlloggiativoRiepilogoFlussi
        '
        Me.ContributoAlloggiativoRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.ContributoAlloggiativoRiepilogoFlussi.Name = "ContributoAlloggiativoRiepilogoFlussi"
        Me.ContributoAlloggiativoRiepilogoFlussi.Size = New System.Drawing.Size(154, 22)
        Me.ContributoAlloggiativoRiepilogoFlussi.Text = "Riepilogo flussi"
        '
        'DichiarazioniRedditiAnaliticheToolStripMenuItem
        '
        Me.DichiarazioniRedditiAnaliticheToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaDatiDichiarazioniRedditiAnalitiche, Me.RiepilogoFlussoDichiarazioniAnaliticheRedditi, Me.btnDichiarazioniRedditiAnaliticheVisualizza})
        Me.DichiarazioniRedditiAnaliticheToolStripMenuItem.Name = "DichiarazioniRedditiAnaliticheToolStripMenuItem"
        Me.DichiarazioniRedditiAnaliticheToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.DichiarazioniRedditiAnaliticheToolStripMenuItem.Text = "Dichiarazioni Redditi Analitiche"
        '
        'ImportaDatiDichiarazioniRedditiAnalitiche
        '
        Me.ImportaDatiDichiarazioniRedditiAnalitiche.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiDichiarazioniRedditiAnalitiche.Name = "ImportaDatiDichiarazioniRedditiAnalitiche"
        Me.ImportaDatiDichiarazioniRedditiAnalitiche.Size = New System.Drawing.Size(156, 22)
        Me.ImportaDatiDichiarazioniRedditiAnalitiche.Text = "Importa dati"
        '
        'RiepilogoFlussoDichiarazioniAnaliticheRedditi
        '
        Me.RiepilogoFlussoDichiarazioniAnaliticheRedditi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussoDichiarazioniAnaliticheRedditi.Name = "RiepilogoFlussoDichiarazioniAnaliticheRedditi"
        Me.RiepilogoFlussoDichiarazioniAnaliticheRedditi.Size = New System.Drawing.Size(156, 22)
        Me.RiepilogoFlussoDichiarazioniAnaliticheRedditi.Text = "Riepilogo Flussi"
        '
        'btnDichiarazioniRedditiAnaliticheVisualizza
        '
        Me.btnDichiarazioniRedditiAnaliticheVisualizza.Name = "btnDichiarazioniRedditiAnaliticheVisualizza"
        Me.btnDichiarazioniRedditiAnaliticheVisualizza.Size = New System.Drawing.Size(156, 22)
        Me.btnDichiarazioniRedditiAnaliticheVisualizza.Text = "Visualizza"
        '
        'DomandeAgevolazioneToolStripMenuItem
        '
        Me.DomandeAgevolazioneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDomandeAgevolazioneImporta, Me.btnDomandeAgevolazioneRiepilogoFlussi})
        Me.DomandeAgevolazioneToolStripMenuItem.Name = "DomandeAgevolazioneToolStripMenuItem"
        Me.DomandeAgevolazioneToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.DomandeAgevolazioneToolStripMenuItem.Text = "Domande Agevolazione"
        '
        'btnDomandeAgevolazioneImporta
        '
        Me.btnDomandeAgevolazioneImporta.Image = My.Resources.Resources.fileimport_64
        Me.btnDomandeAgevolazioneImporta.Name = "btnDomandeAgevolazioneImporta"
        Me.btnDomandeAgevolazioneImporta.Size = New System.Drawing.Size(154, 22)
        Me.btnDomandeAgevolazioneImporta.Text = "Importa dati"
        '
        'btnDomandeAgevolazioneRiepilogoFlussi
        '
        Me.btnDomandeAgevolazioneRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnDomandeAgevolazioneRiepilogoFlussi.Name = "btnDomandeAgevolazioneRiepilogoFlussi"
        Me.btnDomandeAgevolazioneRiepilogoFlussi.Size = New System.Drawing.Size(154, 22)
        Me.btnDomandeAgevolazioneRiepilogoFlussi.Text = "Riepilogo flussi"
        '
        'ICIToolStripMenuItem
        '
        Me.ICIToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGestionaleICIImportaDati, Me.ImportaICIDovutoVersatoToolStripMenuItem, Me.ImportaDatiTracciatoUnicoExcelToolStripMenuItem, Me.ImportaDatiTracciatoANCICNCToolStripMenuItem})
        Me.ICIToolStripMenuItem.Name = "ICIToolStripMenuItem"
        Me.ICIToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ICIToolStripMenuItem.Text = "ICI"
        '
        'btnGestionaleICIImportaDati
        '
        Me.btnGestionaleICIImportaDati.Image = My.Resources.Resources.fileimport_64
        Me.btnGestionaleICIImportaDati.Name = "btnGestionaleICIImportaDati"
        Me.btnGestionaleICIImportaDati.Size = New System.Drawing.Size(443, 22)
        Me.btnGestionaleICIImportaDati.Text = "Importa dati - Tracciato con più tipologie di informazione (4 file testo)"
        '
        'ImportaICIDovutoVersatoToolStripMenuItem
        '
        Me.ImportaICIDovutoVersatoToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.ImportaICIDovutoVersatoToolStripMenuItem.Name = "ImportaICIDovutoVersatoToolStripMenuItem"
        Me.ImportaICIDovutoVersatoToolStripMenuItem.Size = New System.Drawing.Size(443, 22)
        Me.ImportaICIDovutoVersatoToolStripMenuItem.Text = "Importa dati - Dovuto/Versato"
        '
        'ImportaDatiTracciatoUnicoExcelToolStripMenuItem
        '
        Me.ImportaDatiTracciatoUnicoExcelToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiTracciatoUnicoExcelToolStripMenuItem.Name = "ImportaDatiTracciatoUnicoExcelToolStripMenuItem"
        Me.ImportaDatiTracciatoUnicoExcelToolStripMenuItem.Size = New System.Drawing.Size(443, 22)
        Me.ImportaDatiTracciatoUnicoExcelToolStripMenuItem.Text = "Importa dati - Tracciato unico (Excel)"
        '
        'ImportaDatiTracciatoANCICNCToolStripMenuItem
        '
        Me.ImportaDatiTracciatoANCICNCToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiTracciatoANCICNCToolStripMenuItem.Name = "ImportaDatiTracciatoANCICNCToolStripMenuItem"
        Me.ImportaDatiTracciatoANCICNCToolStripMenuItem.Size = New System.Drawing.Size(443, 22)
        Me.ImportaDatiTracciatoANCICNCToolStripMenuItem.Text = "Importa dati - Tracciato ANCI/CNC"
        '
        'ToolStripMorosi
        '
        Me.ToolStripMorosi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMorosiImportaDati, Me.btnMorosiRiepilogoFlussi})
        Me.ToolStripMorosi.Name = "ToolStripMorosi"
        Me.ToolStripMorosi.Size = New System.Drawing.Size(255, 22)
        Me.ToolStripMorosi.Text = "Morosi"
        '
        'btnMorosiImportaDati
        '
        Me.btnMorosiImportaDati.Image = My.Resources.Resources.fileimport_64
        Me.btnMorosiImportaDati.Name = "btnMorosiImportaDati"
        Me.btnMorosiImportaDati.Size = New System.Drawing.Size(156, 22)
        Me.btnMorosiImportaDati.Text = "Importa dati"
        '
        'btnMorosiRiepilogoFlussi
        '
        Me.btnMorosiRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnMorosiRiepilogoFlussi.Name = "btnMorosiRiepilogoFlussi"
        Me.btnMorosiRiepilogoFlussi.Size = New System.Drawing.Size(156, 22)
        Me.btnMorosiRiepilogoFlussi.Text = "Riepilogo Flussi"
        '
        'PermessiACostuireToolStripMenuItem
        '
        Me.PermessiACostuireToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPermessiCostruireImportASL, Me.btnPermessiCostruireImportaUfficioTecnico, Me.btnPermessiCostruireVisualizza, Me.btnPermessiCostruireRiepilogoFlussi})
        Me.PermessiACostuireToolStripMenuItem.Name = "PermessiACostuireToolStripMenuItem"
        Me.PermessiACostuireToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.PermessiACostuireToolStripMenuItem.Text = "Permessi a costruire"
        '
        'btnPermessiCostruireImportASL
        '
        Me.btnPermessiCostruireImportASL.Image = My.Resources.Resources.fileimport_64
        Me.btnPermessiCostruireImportASL.Name = "btnPermessiCostruireImportASL"
        Me.btnPermessiCostruireImportASL.Size = New System.Drawing.Size(243, 22)
        Me.btnPermessiCostruireImportASL.Text = "Importa dati(ASL)"
        '
        'btnPermessiCostruireImportaUfficioTecnico
        '
        Me.btnPermessiCostruireImportaUfficioTecnico.Image = My.Resources.Resources.fileimport_64
        Me.btnPermessiCostruireImportaUfficioTecnico.Name = "btnPermessiCostruireImportaUfficioTecnico"
        Me.btnPermessiCostruireImportaUfficioTecnico.Size = New System.Drawing.Size(243, 22)
        Me.btnPermessiCostruireImportaUfficioTecnico.Text = "Importa dati(UFFICIO TECNICO)"
        '
        'btnPermessiCostruireVisualizza
        '
        Me.btnPermessiCostruireVisualizza.Name = "btnPermessiCostruireVisualizza"
        Me.btnPermessiCostruireVisualizza.Size = New System.Drawing.Size(243, 22)
        Me.btnPermessiCostruireVisualizza.Text = "Visualizza"
        '
        'btnPermessiCostruireRiepilogoFlussi
        '
        Me.btnPermessiCostruireRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnPermessiCostruireRiepilogoFlussi.Name = "btnPermessiCostruireRiepilogoFlussi"
        Me.btnPermessiCostruireRiepilogoFlussi.Size = New System.Drawing.Size(243, 22)
        Me.btnPermessiCostruireRiepilogoFlussi.Text = "Riepilogo flussi"
        '
        'RiscossioneToolStripMenuItem
        '
        Me.RiscossioneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRiscossioneRuoli750, Me.btnRiscossioneImportaDati, Me.btnRiscossioneVisualizza, Me.btnRiscossioneRiepilogoFlussi, Me.RiepilogoFlussiRuoliL750ToolStripMenuItem})
        Me.RiscossioneToolStripMenuItem.Name = "RiscossioneToolStripMenuItem"
        Me.RiscossioneToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.RiscossioneToolStripMenuItem.Text = "Riscossione"
        '
        'btnRiscossioneRuoli750
        '
        Me.btnRiscossioneRuoli750.Image = My.Resources.Resources.fileimport_64
        Me.btnRiscossioneRuoli750.Name = "btnRiscossioneRuoli750"
        Me.btnRiscossioneRuoli750.Size = New System.Drawing.Size(272, 22)
        Me.btnRiscossioneRuoli750.Text = "Importa dati ruoli L750"
        '
        'btnRiscossioneImportaDati
        '
        Me.btnRiscossioneImportaDati.Image = My.Resources.Resources.fileimport_64
        Me.btnRiscossioneImportaDati.Name = "btnRiscossioneImportaDati"
        Me.btnRiscossioneImportaDati.Size = New System.Drawing.Size(272, 22)
        Me.btnRiscossioneImportaDati.Text = "Importa dati stato della riscossione"
        '
        'btnRiscossioneVisualizza
        '
        Me.btnRiscossioneVisualizza.Name = "btnRiscossioneVisualizza"
        Me.btnRiscossioneVisualizza.Size = New System.Drawing.Size(272, 22)
        Me.btnRiscossioneVisualizza.Text = "Visualizza"
        '
        'btnRiscossioneRiepilogoFlussi
        '
        Me.btnRiscossioneRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnRiscossioneRiepilogoFlussi.Name = "btnRiscossioneRiepilogoFlussi"
        Me.btnRiscossioneRiepilogoFlussi.Size = New System.Drawing.Size(272, 22)
        Me.btnRiscossioneRiepilogoFlussi.Text = "Riepilogo flussi stato della riscossione"
        '
        'RiepilogoFlussiRuoliL750ToolStripMenuItem
        '
        Me.RiepilogoFlussiRuoliL750ToolStripMenuItem.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussiRuoliL750ToolStripMenuItem.Name = "RiepilogoFlussiRuoliL750ToolStripMenuItem"
        Me.RiepilogoFlussiRuoliL750ToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.RiepilogoFlussiRuoliL750ToolStripMenuItem.Text = "Riepilogo flussi ruoli L750"
        '
        'TARSUToolStripMenuItem
        '
        Me.TARSUToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGestionaleTarsuImportaDati, Me.btnGestionaleTarsuImportaDatiTracciato2, Me.ImportaDatiTracciatoL290ModificatoToolStripMenuItem})
        Me.TARSUToolStripMenuItem.Name = "TARSUToolStripMenuItem"
        Me.TARSUToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.TARSUToolStripMenuItem.Text = "TARSU"
        '
        'btnGestionaleTarsuImportaDati
        '
        Me.btnGestionaleTarsuImportaDati.Image = My.Resources.Resources.fileimport_64
        Me.btnGestionaleTarsuImportaDati.Name = "btnGestionaleTarsuImportaDati"
        Me.btnGestionaleTarsuImportaDati.Size = New System.Drawing.Size(443, 22)
        Me.btnGestionaleTarsuImportaDati.Text = "Importa dati - Tracciato con più tipologie di informazione (3 file testo)"
        '
        'btnGestionaleTarsuImportaDatiTracciato2
        '
        Me.btnGestionaleTarsuImportaDatiTracciato2.Image = My.Resources.Resources.fileimport_64
        Me.btnGestionaleTarsuImportaDatiTracciato2.Name = "btnGestionaleTarsuImportaDatiTracciato2"
        Me.btnGestionaleTarsuImportaDatiTracciato2.Size = New System.Drawing.Size(443, 22)
        Me.btnGestionaleTarsuImportaDatiTracciato2.Text = "Importa dati - Tracciato unico (Excel)"
        '
        'ImportaDatiTracciatoL290ModificatoToolStripMenuItem
        '
        Me.ImportaDatiTracciatoL290ModificatoToolStripMenuItem.Image = My.Resources.Resources.fileimport_64
        Me.ImportaDatiTracciatoL290ModificatoToolStripMenuItem.Name = "ImportaDatiTracciatoL290ModificatoToolStripMenuItem"
        Me.ImportaDatiTracciatoL290ModificatoToolStripMenuItem.Size = New System.Drawing.Size(443, 22)
        Me.ImportaDatiTracciatoL290ModificatoToolStripMenuItem.Text = "Importa dati - Tracciato L290 Modificato"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPartiteIVAStatoFallimentareImportaDati, Me.btnPartiteIVAStatoFallimentareRiepilogoFlussi})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(255, 22)
        Me.ToolStripMenuItem2.Text = "Partite IVA Stato fallimentare"
        '
        'btnPartiteIVAStatoFallimentareImportaDati
        '
        Me.btnPartiteIVAStatoFallimentareImportaDati.Image = My.Resources.Resources.fileimport_64
        Me.btnPartiteIVAStatoFallimentareImportaDati.Name = "btnPartiteIVAStatoFallimentareImportaDati"
        Me.btnPartiteIVAStatoFallimentareImportaDati.Size = New System.Drawing.Size(154, 22)
        Me.btnPartiteIVAStatoFallimentareImportaDati.Text = "Importa dati"
        '
        'btnPartiteIVAStatoFallimentareRiepilogoFlussi
        '
        Me.btnPartiteIVAStatoFallimentareRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnPartiteIVAStatoFallimentareRiepilogoFlussi.Name = "btnPartiteIVAStatoFallimentareRiepilogoFlussi"
        Me.btnPartiteIVAStatoFallimentareRiepilogoFlussi.Size = New System.Drawing.Size(154, 22)
        Me.btnPartiteIVAStatoFallimentareRiepilogoFlussi.Text = "Riepilogo flussi"
        '
        'RiepilogoFlussiBancheDatiInterneToolStripMenuItem
        '
        Me.RiepilogoFlussiBancheDatiInterneToolStripMenuItem.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepilogoFlussiBancheDatiInterneToolStripMenuItem.Name = "RiepilogoFlussiBancheDatiInterneToolStripMenuItem"
        Me.RiepilogoFlussiBancheDatiInterneToolStripMenuItem.ShowShortcutKeys = False
        Me.RiepilogoFlussiBancheDatiInterneToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.RiepilogoFlussiBancheDatiInterneToolStripMenuItem.Text = "Riepilogo Flussi Banche Dati Interne"
        '
        'mnuGallarexPlusTipologiche
        '
        Me.mnuGallarexPlusTipologiche.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEnterpriseAgevolazioniMotivazioni, Me.btnEnterpriseAgevolazioniEsiti, Me.btnEnterpriseAgevolazioniParametriControllo, Me.mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni})
        Me.mnuGallarexPlusTipologiche.Name = "mnuGallarexPlusTipologiche"
        Me.mnuGallarexPlusTipologiche.Size = New System.Drawing.Size(273, 22)
        Me.mnuGallarexPlusTipologiche.Text = "Tipologiche"
        '
        'btnEnterpriseAgevolazioniMotivazioni
        '
        Me.btnEnterpriseAgevolazioniMotivazioni.Name = "btnEnterpriseAgevolazioniMotivazioni"
        Me.btnEnterpriseAgevolazioniMotivazioni.Size = New System.Drawing.Size(322, 22)
        Me.btnEnterpriseAgevolazioniMotivazioni.Text = "Agevolazioni - Motivazioni"
        '
        'btnEnterpriseAgevolazioniEsiti
        '
        Me.btnEnterpriseAgevolazioniEsiti.Name = "btnEnterpriseAgevolazioniEsiti"
        Me.btnEnterpriseAgevolazioniEsiti.Size = New System.Drawing.Size(322, 22)
        Me.btnEnterpriseAgevolazioniEsiti.Text = "Agevolazioni - Esiti"
        '
        'btnEnterpriseAgevolazioniParametriControllo
        '
        Me.btnEnterpriseAgevolazioniParametriControllo.Name = "btnEnterpriseAgevolazioniParametriControllo"
        Me.btnEnterpriseAgevolazioniParametriControllo.Size = New System.Drawing.Size(322, 22)
        Me.btnEnterpriseAgevolazioniParametriControllo.Text = "Agevolazioni - Parametri controllo requisiti"
        '
        'mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni
        '
        Me.mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni.Name = "mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni"
        Me.mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni.Size = New System.Drawing.Size(322, 22)
        Me.mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni.Text = "Agevolazioni - Associazione Profili/Motivazioni"
        '
        'mnuGallarexPlusAgevolazioni
        '
        Me.mnuGallarexPlusAgevolazioni.Name = "mnuGallarexPlusAgevolazioni"
        Me.mnuGallarexPlusAgevolazioni.Size = New System.Drawing.Size(273, 22)
        Me.mnuGallarexPlusAgevolazioni.Text = "Agevol./Esenz. - ISEE/Alloggi Popolari"
        '
        'mnuGallarexPlusReportControllo
        '
        Me.mnuGallarexPlusReportControllo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Report1VerificaDellesenzioneDovutaToolStripMenuItem, Me.Report2VerificaEvasoriTARSUToolStripMenuItem, Me.Report3ToolStripMenuItem, Me.Report4VerificaToolStripMenuItem, Me.Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem, Me.Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem, Me.Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem, Me.Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem, Me.Report9SoggettiConPartiteIVA, Me.ReportEstrazionePerIMUToolStripMenuItem, Me.btnReport11AnalisiResiduiIncassareMorosi, Me.Report12VerificaCoppieToolStripMenuItem, Me.Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem, Me.Report14VerificaPraticheEdilizieToolStripMenuItem, Me.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem, Me.Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem, Me.Report17ToolStripMenuItem, Me.Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem, Me.Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem, Me.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem, Me.Report21VerificaToolStripMenuItem, Me.Report22ToolStripMenuItem, Me.Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem, Me.Report24VerificaContrattiLocazioneDaToolStripMenuItem, Me.Report25VerificaContributoAlloggiativoToolStripMenuItem, Me.Report26ToolStripMenuItem, Me.Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem, Me.Report28VerificaRedditiPosizioniTARSUToolStripMenuItem, Me.Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem, Me.Report30VerificaStatoDellaRiscossioneMenuItem, Me.Report31ConfrontoGestionaleICI, Me.Report32VerificaVariazioniICIAnagrafeResidenti, Me.Report33VerificaQuadroRM, Me.Report34VerificaProprietarioImmobileSemplificato})
        Me.mnuGallarexPlusReportControllo.Name = "mnuGallarexPlusReportControllo"
        Me.mnuGallarexPlusReportControllo.Size = New System.Drawing.Size(273, 22)
        Me.mnuGallarexPlusReportControllo.Text = "Report di controllo"
        '
        'Report1VerificaDellesenzioneDovutaToolStripMenuItem
        '
        Me.Report1VerificaDellesenzioneDovutaToolStripMenuItem.Name = "Report1VerificaDellesenzioneDovutaToolStripMenuItem"
        Me.Report1VerificaDellesenzioneDovutaToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report1VerificaDellesenzioneDovutaToolStripMenuItem.Text = "Report 1 - Verifica dell'esenzione dovuta"
        '
        'Report2VerificaEvasoriTARSUToolStripMenuItem
        '
        Me.Report2VerificaEvasoriTARSUToolStripMenuItem.Name = "Report2VerificaEvasoriTARSUToolStripMenuItem"
        Me.Report2VerificaEvasoriTARSUToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report2VerificaEvasoriTARSUToolStripMenuItem.Text = "Report 2 - Verifica evasori totali TARSU - da nuclei familiari"
        '
        'Report3ToolStripMenuItem
        '
        Me.Report3ToolStripMenuItem.Name = "Report3ToolStripMenuItem"
        Me.Report3ToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report3ToolStripMenuItem.Text = "Report 3 - Verifica evasori totali TARSU - da immobili in Catasto SISTER"
        '
        'Report4VerificaToolStripMenuItem
        '
        Me.Report4VerificaToolStripMenuItem.Name = "Report4VerificaToolStripMenuItem"
        Me.Report4VerificaToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report4VerificaToolStripMenuItem.Text = "Report 4 - Verifica proprietario immobile"
        '
        'Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem
        '
        Me.Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem.Name = "Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem"
        Me.Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem.Text = "Report 5 - Verifica agevolazioni comodato uso"
        '
        'Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem
        '
        Me.Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem.Name = "Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem"
        Me.Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem.Text = "Report 6 - Verifica agevolazioni locazione canali convenzionali"
        '
        'Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem
        '
        Me.Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem.Name = "Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem"
        Me.Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem.Text = "Report 7 - Verifica agevolazioni studenti universitari"
        '
        'Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem
        '
        Me.Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem.Name = "Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem"
        Me.Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem.Text = "Report 8 - Verifica agevolazioni ultraottantenni"
        '
        'Report9SoggettiConPartiteIVA
        '
        Me.Report9SoggettiConPartiteIVA.Name = "Report9SoggettiConPartiteIVA"
        Me.Report9SoggettiConPartiteIVA.Size = New System.Drawing.Size(628, 22)
        Me.Report9SoggettiConPartiteIVA.Text = "Report 9 - Verifica soggetti con Partite IVA"
        '
        'ReportEstrazionePerIMUToolStripMenuItem
        '
        Me.ReportEstrazionePerIMUToolStripMenuItem.Name = "ReportEstrazionePerIMUToolStripMenuItem"
        Me.ReportEstrazionePerIMUToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.ReportEstrazionePerIMUToolStripMenuItem.Text = "Report 10 - Estrazione per IMU"
        '
        'btnReport11AnalisiResiduiIncassareMorosi
        '
        Me.btnReport11AnalisiResiduiIncassareMorosi.Name = "btnReport11AnalisiResiduiIncassareMorosi"
        Me.btnReport11AnalisiResiduiIncassareMorosi.Size = New System.Drawing.Size(628, 22)
        Me.btnReport11AnalisiResiduiIncassareMorosi.Text = "Report 11 - Analisi residui da incassare dai morosi"
        '
        'Report12VerificaCoppieToolStripMenuItem
        '
        Me.Report12VerificaCoppieToolStripMenuItem.Name = "Report12VerificaCoppieToolStripMenuItem"
        Me.Report12VerificaCoppieToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report12VerificaCoppieToolStripMenuItem.Text = "Report 12 - Verifica coppie separate non formalmente"
        '
        'Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem
        '
        Me.Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem.Name = "Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem"
        Me.Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem.Text = "Report 13 - Verifica categorie immobili(Es. Unità in corso di costruzione da Cata" & _
            "sto - Categoria F)"
        '
        'Report14VerificaPraticheEdilizieToolStripMenuItem
        '
        Me.Report14VerificaPraticheEdilizieToolStripMenuItem.Name = "Report14VerificaPraticheEdilizieToolStripMenuItem"
        Me.Report14VerificaPraticheEdilizieToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report14VerificaPraticheEdilizieToolStripMenuItem.Text = "Report 14 - Verifica pratiche edilizie"
        '
        'Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem
        '
        Me.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem.Name = "Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem"
        Me.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem.Text = "Report 15 - Bonifica banca dati denunce TARSU"
        '
        'Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem
        '
        Me.Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem.Name = "Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem"
        Me.Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem.Text = "Report 16 - Incrocia avvisi TARSU stradario"
        '
        'Report17ToolStripMenuItem
        '
        Me.Report17ToolStripMenuItem.Name = "Report17ToolStripMenuItem"
        Me.Report17ToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report17ToolStripMenuItem.Text = "Report 17 - Incrocia Gestionale ICI/Catasto - Fabbricati Possesso 100%: Dovuto V" & _
            "ersato"
        '
        'Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem
        '
        Me.Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem.Name = "Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem"
        Me.Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem.Text = "Report 18 - Incrocia Catasto/Gestionale ICI (solo immobili catasto non presenti) -" & _
            " Fabbricati: Solo Dovuto "
        '
        'Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem
        '
        Me.Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem.Name = "Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem"
        Me.Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem.Text = "Report 19 - Incrocia Catasto/Gestionale ICI - Terreni: Dovuto - Versato"
        '
        'Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem
        '
        Me.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem.Name = "Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem"
        Me.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem.Text = "Report 20 - Verifica evasori totali TARSU - da utenze elettriche/gas"
        '
        'Report21VerificaToolStripMenuItem
        '
        Me.Report21VerificaToolStripMenuItem.Name = "Report21VerificaToolStripMenuItem"
        Me.Report21VerificaToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report21VerificaToolStripMenuItem.Text = "Report 21 - Verifica evasori totali TARSU - da Gestionale ICI"
        '
        'Report22ToolStripMenuItem
        '
        Me.Report22ToolStripMenuItem.Name = "Report22ToolStripMenuItem"
        Me.Report22ToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report22ToolStripMenuItem.Text = "Report 22 - Verifica contratti locazione - da Gestionale ICI"
        '
        'Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem
        '
        Me.Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem.Name = "Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem"
        Me.Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem.Text = "Report 23 - Verifica contratti locazione - da utenze elettriche"
        '
        'Report24VerificaContrattiLocazioneDaToolStripMenuItem
        '
        Me.Report24VerificaContrattiLocazioneDaToolStripMenuItem.Name = "Report24VerificaContrattiLocazioneDaToolStripMenuItem"
        Me.Report24VerificaContrattiLocazioneDaToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report24VerificaContrattiLocazioneDaToolStripMenuItem.Text = "Report 24 - Verifica contratti locazione - da Gestionale Tarsu"
        '
        'Report25VerificaContributoAlloggiativoToolStripMenuItem
        '
        Me.Report25VerificaContributoAlloggiativoToolStripMenuItem.Name = "Report25VerificaContributoAlloggiativoToolStripMenuItem"
        Me.Report25VerificaContributoAlloggiativoToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report25VerificaContributoAlloggiativoToolStripMenuItem.Text = "Report 25 - Verifica contributo alloggiativo"
        '
        'Report26ToolStripMenuItem
        '
        Me.Report26ToolStripMenuItem.Name = "Report26ToolStripMenuItem"
        Me.Report26ToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report26ToolStripMenuItem.Text = "Report 26 - Verifica immobili catasto in dichiarazioni analitiche (Quadro RB)"
        '
        'Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem
        '
        Me.Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem.Name = "Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMe" & _
            "nuItem"
        Me.Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem.Text = "Report 27 - Verifica residenza entro i mesi ai fini del pagamento imposta registr" & _
            "o"
        '
        'Report28VerificaRedditiPosizioniTARSUToolStripMenuItem
        '
        Me.Report28VerificaRedditiPosizioniTARSUToolStripMenuItem.Name = "Report28VerificaRedditiPosizioniTARSUToolStripMenuItem"
        Me.Report28VerificaRedditiPosizioniTARSUToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report28VerificaRedditiPosizioniTARSUToolStripMenuItem.Text = "Report 28 - Verifica redditi posizioni TARSU"
        '
        'Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem
        '
        Me.Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem.Name = "Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem"
        Me.Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem.Text = "Report 29 - Verifica Partite IVA Fallite in ruoli TARSU L290"
        '
        'Report30VerificaStatoDellaRiscossioneMenuItem
        '
        Me.Report30VerificaStatoDellaRiscossioneMenuItem.Name = "Report30VerificaStatoDellaRiscossioneMenuItem"
        Me.Report30VerificaStatoDellaRiscossioneMenuItem.Size = New System.Drawing.Size(628, 22)
        Me.Report30VerificaStatoDellaRiscossioneMenuItem.Text = "Report 30 - Verifica stato della riscossione"
        '
        'Report31ConfrontoGestionaleICI
        '
        Me.Report31ConfrontoGestionaleICI.Name = "Report31ConfrontoGestionaleICI"
        Me.Report31ConfrontoGestionaleICI.Size = New System.Drawing.Size(628, 22)
        Me.Report31ConfrontoGestionaleICI.Text = "Report 31 - Confronto Note di Variazione ICI / Gestionale ICI"
        '
        'Report32VerificaVariazioniICIAnagrafeResidenti
        '
        Me.Report32VerificaVariazioniICIAnagrafeResidenti.Name = "Report32VerificaVariazioniICIAnagrafeResidenti"
        Me.Report32VerificaVariazioniICIAnagrafeResidenti.Size = New System.Drawing.Size(628, 22)
        Me.Report32VerificaVariazioniICIAnagrafeResidenti.Text = "Report 32 - Verifica compratori variazioni ICI in anagrafe residenti"
        '
        'Report33VerificaQuadroRM
        '
        Me.Report33VerificaQuadroRM.Name = "Report33VerificaQuadroRM"
        Me.Report33VerificaQuadroRM.Size = New System.Drawing.Size(628, 22)
        Me.Report33VerificaQuadroRM.Text = "Report 33 - Verifica quadro RM (Modello UPF)"
        '
        'Report34VerificaProprietarioImmobileSemplificato
        '
        Me.Report34VerificaProprietarioImmobileSemplificato.Name = "Report34VerificaProprietarioImmobileSemplificato"
        Me.Report34VerificaProprietarioImmobileSemplificato.Size = New System.Drawing.Size(628, 22)
        Me.Report34VerificaProprietarioImmobileSemplificato.Text = "Report 34 - Verifica propr. immobili ICI/IMU NO Ab. Princ"
        '
        'mnuGallarexPlusStradario
        '
        Me.mnuGallarexPlusStradario.Name = "mnuGallarexPlusStradario"
        Me.mnuGallarexPlusStradario.Size = New System.Drawing.Size(273, 22)
        Me.mnuGallarexPlusStradario.Text = "Stradario - Bonifica/Codifica"
        '
        'mnuGallarexPlusBonificaUtenzeAcqua
        '
        Me.mnuGallarexPlusBonificaUtenzeAcqua.Name = "mnuGallarexPlusBonificaUtenzeAcqua"
        Me.mnuGallarexPlusBonificaUtenzeAcqua.Size = New System.Drawing.Size(273, 22)
        Me.mnuGallarexPlusBonificaUtenzeAcqua.Text = "Cruscotto bonifica utenze acqua"
        '
        'PraticheMorositàToolStripMenuItem
        '
        Me.PraticheMorositàToolStripMenuItem.Name = "PraticheMorositàToolStripMenuItem"
        Me.PraticheMorositàToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.PraticheMorositàToolStripMenuItem.Text = "Pratiche morosità"
        Me.PraticheMorositàToolStripMenuItem.Visible = False
        '
        'mnuLicenza
        '
        Me.mnuLicenza.Name = "mnuLicenza"
        Me.mnuLicenza.Size = New System.Drawing.Size(58, 20)
        Me.mnuLicenza.Text = "Licenza"
        '
        'mnuInfo
        '
        Me.mnuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnManualeOperativo, Me.mnuInfoVersione, Me.mnuInfoProgramma})
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(24, 20)
        Me.mnuInfo.Text = "?"
        '
        'btnManualeOperativo
        '
        Me.btnManualeOperativo.Name = "btnManualeOperativo"
        Me.btnManualeOperativo.Size = New System.Drawing.Size(225, 22)
        Me.btnManualeOperativo.Text = "Manuale Operativo"
        '
        'mnuInfoVersione
        '
        Me.mnuInfoVersione.Name = "mnuInfoVersione"
        Me.mnuInfoVersione.Size = New System.Drawing.Size(225, 22)
        Me.mnuInfoVersione.Text = "Info sulla versione"
        '
        'mnuInfoProgramma
        '
        Me.mnuInfoProgramma.Image = My.Resources.Resources.Help_32
        Me.mnuInfoProgramma.Name = "mnuInfoProgramma"
        Me.mnuInfoProgramma.Size = New System.Drawing.Size(225, 22)
        Me.mnuInfoProgramma.Text = "Informazioni sul programma"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.lblSubscriptionInformation)
        Me.Panel1.Controls.Add(Me.lblLicenzaSelezionata)
        Me.Panel1.Controls.Add(Me.lblInfoLicenza)
        Me.Panel1.Controls.Add(Me.lblDescrizioneLogIn)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 696)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1237, 37)
        Me.Panel1.TabIndex = 3
        '
        'lblSubscriptionInformation
        '
        Me.lblSubscriptionInformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubscriptionInformation.AutoSize = True
        Me.lblSubscriptionInformation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubscriptionInformation.Location = New System.Drawing.Point(1021, 20)
        Me.lblSubscriptionInformation.Name = "lblSubscriptionInformation"
        Me.lblSubscriptionInformation.Size = New System.Drawing.Size(11, 14)
        Me.lblSubscriptionInformation.TabIndex = 10
        Me.lblSubscriptionInformation.Text = "-"
        '
        'lblLicenzaSelezionata
        '
        Me.lblLicenzaSelezionata.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLicenzaSelezionata.AutoSize = True
        Me.lblLicenzaSelezionata.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLicenzaSelezionata.ForeColor = System.Drawing.Color.Red
        Me.lblLicenzaSelezionata.Location = New System.Drawing.Point(504, 21)
        Me.lblLicenzaSelezionata.Name = "lblLicenzaSelezionata"
        Me.lblLicenzaSelezionata.Size = New System.Drawing.Size(13, 14)
        Me.lblLicenzaSelezionata.TabIndex = 9
        Me.lblLicenzaSelezionata.Text = "-"
        '
        'lblInfoLicenza
        '
        Me.lblInfoLicenza.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblInfoLicenza.AutoSize = True
        Me.lblInfoLicenza.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoLicenza.ForeColor = System.Drawing.Color.Red
        Me.lblInfoLicenza.Location = New System.Drawing.Point(39, 5)
        Me.lblInfoLicenza.Name = "lblInfoLicenza"
        Me.lblInfoLicenza.Size = New System.Drawing.Size(13, 13)
        Me.lblInfoLicenza.TabIndex = 8
        Me.lblInfoLicenza.Text = "-"
        '
        'lblDescrizioneLogIn
        '
        Me.lblDescrizioneLogIn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDescrizioneLogIn.AutoSize = True
        Me.lblDescrizioneLogIn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblDescrizioneLogIn.Location = New System.Drawing.Point(38, 22)
        Me.lblDescrizioneLogIn.Name = "lblDescrizioneLogIn"
        Me.lblDescrizioneLogIn.Size = New System.Drawing.Size(11, 14)
        Me.lblDescrizioneLogIn.TabIndex = 6
        Me.lblDescrizioneLogIn.Text = "-"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox1.Image = My.Resources.Resources.user_32
        Me.PictureBox1.Location = New System.Drawing.Point(1, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox2.Image = My.Resources.Resources.anutelmain
        Me.PictureBox2.Location = New System.Drawing.Point(0, 94)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1237, 132)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'tmrRefreshFeed
        '
        Me.tmrRefreshFeed.Interval = 600000
        '
        'lnkMostraNews
        '
        Me.lnkMostraNews.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkMostraNews.AutoSize = True
        Me.lnkMostraNews.Location = New System.Drawing.Point(3, 348)
        Me.lnkMostraNews.Name = "lnkMostraNews"
        Me.lnkMostraNews.Size = New System.Drawing.Size(89, 13)
        Me.lnkMostraNews.TabIndex = 18
        Me.lnkMostraNews.TabStop = True
        Me.lnkMostraNews.Text = "MOSTRA NEWS"
        Me.ToolTip1.SetToolTip(Me.lnkMostraNews, "Mostra le news per questa sessione")
        '
        'lnkChiudiNews
        '
        Me.lnkChiudiNews.AutoSize = True
        Me.lnkChiudiNews.Location = New System.Drawing.Point(424, 5)
        Me.lnkChiudiNews.Name = "lnkChiudiNews"
        Me.lnkChiudiNews.Size = New System.Drawing.Size(80, 13)
        Me.lnkChiudiNews.TabIndex = 17
        Me.lnkChiudiNews.TabStop = True
        Me.lnkChiudiNews.Text = "CHIUDI NEWS"
        Me.ToolTip1.SetToolTip(Me.lnkChiudiNews, "Nasconde le news per questa sessione")
        '
        'lnkAggiorna
        '
        Me.lnkAggiorna.AutoSize = True
        Me.lnkAggiorna.Location = New System.Drawing.Point(130, 66)
        Me.lnkAggiorna.Name = "lnkAggiorna"
        Me.lnkAggiorna.Size = New System.Drawing.Size(64, 13)
        Me.lnkAggiorna.TabIndex = 2
        Me.lnkAggiorna.TabStop = True
        Me.lnkAggiorna.Text = "AGGIORNA"
        Me.ToolTip1.SetToolTip(Me.lnkAggiorna, "Aggiorna lo stato della connessione")
        '
        'tmrRefreshEsperto
        '
        Me.tmrRefreshEsperto.Interval = 600000
        '
        'fswComandi
        '
        Me.fswComandi.EnableRaisingEvents = True
        Me.fswComandi.Filter = "Comandi.dat"
        Me.fswComandi.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswComandi.SynchronizingObject = Me
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 226)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlEsperto)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lnkMostraNews)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lnkChiudiNews)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlStatoNonConnesso)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlFeed)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnLeggiENC)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnLeggiTarsu)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShortLeggiRedditi)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShortLeggiCatasto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShortLeggiDatiTares)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShortLeggiRuolo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShortLeggiDatiICI)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShortDocfa)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(1237, 470)
        Me.SplitContainer1.SplitterDistance = 366
        Me.SplitContainer1.TabIndex = 0
        '
        'pnlEsperto
        '
        Me.pnlEsperto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlEsperto.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.pnlEsperto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEsperto.Controls.Add(Me.btnStoricoEsperto)
        Me.pnlEsperto.Controls.Add(Me.btnNuoveRisposteEsperto)
        Me.pnlEsperto.Controls.Add(Me.btnChiediAllEsperto)
        Me.pnlEsperto.Controls.Add(Me.PictureBox4)
        Me.pnlEsperto.Location = New System.Drawing.Point(506, 94)
        Me.pnlEsperto.Name = "pnlEsperto"
        Me.pnlEsperto.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlEsperto.Size = New System.Drawing.Size(420, 269)
        Me.pnlEsperto.TabIndex = 19
        '
        'btnStoricoEsperto
        '
        Me.btnStoricoEsperto.BackColor = System.Drawing.Color.White
        Me.btnStoricoEsperto.Image = My.Resources.Resources.StoricoEsperto
        Me.btnStoricoEsperto.Location = New System.Drawing.Point(306, 156)
        Me.btnStoricoEsperto.Name = "btnStoricoEsperto"
        Me.btnStoricoEsperto.Size = New System.Drawing.Size(95, 91)
        Me.btnStoricoEsperto.TabIndex = 3
        Me.btnStoricoEsperto.Text = "Storico domande"
        Me.btnStoricoEsperto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnStoricoEsperto.UseVisualStyleBackColor = False
        '
        'btnNuoveRisposteEsperto
        '
        Me.btnNuoveRisposteEsperto.BackColor = System.Drawing.Color.White
        Me.btnNuoveRisposteEsperto.Image = My.Resources.Resources.NoRisposteDellEsperto
        Me.btnNuoveRisposteEsperto.Location = New System.Drawing.Point(159, 156)
        Me.btnNuoveRisposteEsperto.Name = "btnNuoveRisposteEsperto"
        Me.btnNuoveRisposteEsperto.Size = New System.Drawing.Size(95, 91)
        Me.btnNuoveRisposteEsperto.TabIndex = 2
        Me.btnNuoveRisposteEsperto.Text = "Nuove risposte"
        Me.btnNuoveRisposteEsperto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNuoveRisposteEsperto.UseVisualStyleBackColor = False
        '
        'btnChiediAllEsperto
        '
        Me.btnChiediAllEsperto.BackColor = System.Drawing.Color.White
        Me.btnChiediAllEsperto.Image = My.Resources.Resources.ChiediAllEsperto
        Me.btnChiediAllEsperto.Location = New System.Drawing.Point(12, 156)
        Me.btnChiediAllEsperto.Name = "btnChiediAllEsperto"
        Me.btnChiediAllEsperto.Size = New System.Drawing.Size(95, 91)
        Me.btnChiediAllEsperto.TabIndex = 1
        Me.btnChiediAllEsperto.Text = "Chiedi all'esperto"
        Me.btnChiediAllEsperto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChiediAllEsperto.UseVisualStyleBackColor = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.ChiediAllEspertoLogo
        Me.PictureBox4.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(411, 109)
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'pnlStatoNonConnesso
        '
        Me.pnlStatoNonConnesso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlStatoNonConnesso.BackColor = System.Drawing.Color.Transparent
        Me.pnlStatoNonConnesso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStatoNonConnesso.Controls.Add(Me.lnkAggiorna)
        Me.pnlStatoNonConnesso.Controls.Add(Me.Label1)
        Me.pnlStatoNonConnesso.Controls.Add(Me.PictureBox3)
        Me.pnlStatoNonConnesso.Location = New System.Drawing.Point(5, 265)
        Me.pnlStatoNonConnesso.Name = "pnlStatoNonConnesso"
        Me.pnlStatoNonConnesso.Size = New System.Drawing.Size(266, 98)
        Me.pnlStatoNonConnesso.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(84, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 28)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ACCESSO AD INTERNET" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "NON DISPONIBILE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.connessionePersa
        Me.PictureBox3.Location = New System.Drawing.Point(3, 11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(86, 79)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'pnlFeed
        '
        Me.pnlFeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlFeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFeed.Controls.Add(Me.webNav)
        Me.pnlFeed.Location = New System.Drawing.Point(5, 20)
        Me.pnlFeed.Name = "pnlFeed"
        Me.pnlFeed.Size = New System.Drawing.Size(500, 343)
        Me.pnlFeed.TabIndex = 15
        Me.pnlFeed.Visible = False
        '
        'webNav
        '
        Me.webNav.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webNav.IsWebBrowserContextMenuEnabled = False
        Me.webNav.Location = New System.Drawing.Point(0, 0)
        Me.webNav.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webNav.Name = "webNav"
        Me.webNav.ScriptErrorsSuppressed = True
        Me.webNav.Size = New System.Drawing.Size(498, 341)
        Me.webNav.TabIndex = 7
        Me.webNav.Url = New System.Uri("", System.UriKind.Relative)
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(973, 330)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 33)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Pellazo - S.C.A.C.I."
        '
        'btnLeggiENC
        '
        Me.btnLeggiENC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLeggiENC.BackColor = System.Drawing.Color.White
        Me.btnLeggiENC.Image = My.Resources.Resources.enc64
        Me.btnLeggiENC.Location = New System.Drawing.Point(712, 7)
        Me.btnLeggiENC.Name = "btnLeggiENC"
        Me.btnLeggiENC.Size = New System.Drawing.Size(95, 91)
        Me.btnLeggiENC.TabIndex = 18
        Me.btnLeggiENC.Text = "Leggi ENC"
        Me.btnLeggiENC.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLeggiENC.UseVisualStyleBackColor = False
        '
        'btnLeggiTarsu
        '
        Me.btnLeggiTarsu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLeggiTarsu.BackColor = System.Drawing.Color.White
        Me.btnLeggiTarsu.Image = My.Resources.Resources.shortleggitarsu
        Me.btnLeggiTarsu.Location = New System.Drawing.Point(611, 7)
        Me.btnLeggiTarsu.Name = "btnLeggiTarsu"
        Me.btnLeggiTarsu.Size = New System.Drawing.Size(95, 91)
        Me.btnLeggiTarsu.TabIndex = 17
        Me.btnLeggiTarsu.Text = "Leggi Tarsu"
        Me.btnLeggiTarsu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLeggiTarsu.UseVisualStyleBackColor = False
        '
        'btnShortLeggiRedditi
        '
        Me.btnShortLeggiRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortLeggiRedditi.BackColor = System.Drawing.Color.White
        Me.btnShortLeggiRedditi.Image = My.Resources.Resources.shortleggiredditi
        Me.btnShortLeggiRedditi.Location = New System.Drawing.Point(510, 7)
        Me.btnShortLeggiRedditi.Name = "btnShortLeggiRedditi"
        Me.btnShortLeggiRedditi.Size = New System.Drawing.Size(95, 91)
        Me.btnShortLeggiRedditi.TabIndex = 16
        Me.btnShortLeggiRedditi.Text = "Leggi Redditi"
        Me.btnShortLeggiRedditi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShortLeggiRedditi.UseVisualStyleBackColor = False
        '
        'btnShortLeggiCatasto
        '
        Me.btnShortLeggiCatasto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortLeggiCatasto.BackColor = System.Drawing.Color.White
        Me.btnShortLeggiCatasto.Image = My.Resources.Resources.shortleggicatasto
        Me.btnShortLeggiCatasto.Location = New System.Drawing.Point(409, 7)
        Me.btnShortLeggiCatasto.Name = "btnShortLeggiCatasto"
        Me.btnShortLeggiCatasto.Size = New System.Drawing.Size(95, 91)
        Me.btnShortLeggiCatasto.TabIndex = 15
        Me.btnShortLeggiCatasto.Text = "Leggi Catasto"
        Me.btnShortLeggiCatasto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShortLeggiCatasto.UseVisualStyleBackColor = False
        '
        'btnShortLeggiDatiTares
        '
        Me.btnShortLeggiDatiTares.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortLeggiDatiTares.BackColor = System.Drawing.Color.White
        Me.btnShortLeggiDatiTares.Image = My.Resources.Resources.shortleggidatitares
        Me.btnShortLeggiDatiTares.Location = New System.Drawing.Point(309, 7)
        Me.btnShortLeggiDatiTares.Name = "btnShortLeggiDatiTares"
        Me.btnShortLeggiDatiTares.Size = New System.Drawing.Size(95, 91)
        Me.btnShortLeggiDatiTares.TabIndex = 13
        Me.btnShortLeggiDatiTares.Text = "Leggi Dati Tares"
        Me.btnShortLeggiDatiTares.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShortLeggiDatiTares.UseVisualStyleBackColor = False
        '
        'btnShortLeggiRuolo
        '
        Me.btnShortLeggiRuolo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortLeggiRuolo.BackColor = System.Drawing.Color.White
        Me.btnShortLeggiRuolo.Image = My.Resources.Resources.shortleggiruolo
        Me.btnShortLeggiRuolo.Location = New System.Drawing.Point(208, 7)
        Me.btnShortLeggiRuolo.Name = "btnShortLeggiRuolo"
        Me.btnShortLeggiRuolo.Size = New System.Drawing.Size(95, 91)
        Me.btnShortLeggiRuolo.TabIndex = 12
        Me.btnShortLeggiRuolo.Text = "Leggi Ruolo"
        Me.btnShortLeggiRuolo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShortLeggiRuolo.UseVisualStyleBackColor = False
        '
        'btnShortLeggiDatiICI
        '
        Me.btnShortLeggiDatiICI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortLeggiDatiICI.BackColor = System.Drawing.Color.White
        Me.btnShortLeggiDatiICI.Image = CType(resources.GetObject("btnShortLeggiDatiICI.Image"), System.Drawing.Image)
        Me.btnShortLeggiDatiICI.Location = New System.Drawing.Point(107, 7)
        Me.btnShortLeggiDatiICI.Name = "btnShortLeggiDatiICI"
        Me.btnShortLeggiDatiICI.Size = New System.Drawing.Size(95, 91)
        Me.btnShortLeggiDatiICI.TabIndex = 11
        Me.btnShortLeggiDatiICI.Text = "Leggi Dati ICI"
        Me.btnShortLeggiDatiICI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShortLeggiDatiICI.UseVisualStyleBackColor = False
        '
        'btnShortDocfa
        '
        Me.btnShortDocfa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortDocfa.BackColor = System.Drawing.Color.White
        Me.btnShortDocfa.Image = CType(resources.GetObject("btnShortDocfa.Image"), System.Drawing.Image)
        Me.btnShortDocfa.Location = New System.Drawing.Point(6, 7)
        Me.btnShortDocfa.Name = "btnShortDocfa"
        Me.btnShortDocfa.Size = New System.Drawing.Size(95, 91)
        Me.btnShortDocfa.TabIndex = 10
        Me.btnShortDocfa.Text = "Leggi Docfa"
        Me.btnShortDocfa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShortDocfa.UseVisualStyleBackColor = False
        '
        'tmrLicenzaSottoscrizione
        '
        Me.tmrLicenzaSottoscrizione.Interval = 600000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1237, 733)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.menuStrip)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MainMenuStrip = Me.menuStrip
        Me.Name = "frmMain"
        Me.Text = "GALLAREX"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.menuStrip.ResumeLayout(False)
        Me.menuStrip.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswComandi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlEsperto.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatoNonConnesso.ResumeLayout(False)
        Me.pnlStatoNonConnesso.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFeed.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
