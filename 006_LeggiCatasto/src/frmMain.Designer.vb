<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits LeggiCatastoForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurazioneIniziale = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertNewSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemConfigurazioneConnession = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBackupDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsEseguiImportCatasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsEseguiImportGestionale = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEseguiImportGestionaleTracciatoCNC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaVersamentiGestionaleICIToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEseguiImportFabbricatoFantasma = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.SicurezzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsiLicenza = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnManualeOperativo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformazioniSulProgrammaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.ctxImportazioneFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImportaFlussiDelCatastoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaFlussiGestionaleICIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportVersamenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaFlussiImmobiliFantasmaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEsci = New System.Windows.Forms.ToolStripButton()
        Me.btnEsploraDati = New System.Windows.Forms.ToolStripButton()
        Me.btnEsploraIncrocio = New System.Windows.Forms.ToolStripButton()
        Me.btnEsploraImmobiliFantasma = New System.Windows.Forms.ToolStripButton()
        Me.btnRiepilogoFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnImportFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnSync = New System.Windows.Forms.ToolStripButton()
        Me.btnControllaAggiornamenti = New System.Windows.Forms.ToolStripButton()
        Me.btnSuggerimenti = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSubscriptionInformation = New System.Windows.Forms.Label()
        Me.lblLicenzaSelezionata = New System.Windows.Forms.Label()
        Me.lblInfoLicenza = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblDescrizioneLogIn = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.bckComandi = New System.ComponentModel.BackgroundWorker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ctxSincronizzazione = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CatastoPlanimetrieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSincronizzaCatastoGestionaleICI = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrLicenzaSottoscrizione = New System.Windows.Forms.Timer(Me.components)
        Me.ImportaVersamentiTASIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaVersamentiTASIToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.tlsMenu.SuspendLayout()
        Me.ctxImportazioneFile.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxSincronizzazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ImportToolStripMenuItem, Me.SicurezzaToolStripMenuItem, Me.tlsiLicenza, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1237, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurazioneIniziale, Me.mnuInsertNewSerial, Me.ToolStripMenuItemConfigurazioneConnession, Me.ToolStripMenuItem5, Me.mnuFileBackupDatabase, Me.ToolStripMenuItem3, Me.EsciToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ConfigurazioneIniziale
        '
        Me.ConfigurazioneIniziale.Name = "ConfigurazioneIniziale"
        Me.ConfigurazioneIniziale.Size = New System.Drawing.Size(277, 22)
        Me.ConfigurazioneIniziale.Text = "Configurazione iniziale"
        '
        'mnuInsertNewSerial
        '
        Me.mnuInsertNewSerial.Name = "mnuInsertNewSerial"
        Me.mnuInsertNewSerial.Size = New System.Drawing.Size(277, 22)
        Me.mnuInsertNewSerial.Text = "Inserisci nuovo seriale"
        '
        'ToolStripMenuItemConfigurazioneConnession
        '
        Me.ToolStripMenuItemConfigurazioneConnession.Image = My.Resources.Resources.prodottianutel
        Me.ToolStripMenuItemConfigurazioneConnession.Name = "ToolStripMenuItemConfigurazioneConnession"
        Me.ToolStripMenuItemConfigurazioneConnession.Size = New System.Drawing.Size(277, 22)
        Me.ToolStripMenuItemConfigurazioneConnession.Text = "Configurazione connessione prodotti"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(277, 22)
        Me.ToolStripMenuItem5.Text = "Configurazione collegamento prodotti"
        '
        'mnuFileBackupDatabase
        '
        Me.mnuFileBackupDatabase.Name = "mnuFileBackupDatabase"
        Me.mnuFileBackupDatabase.Size = New System.Drawing.Size(277, 22)
        Me.mnuFileBackupDatabase.Text = "Backup Database"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(277, 22)
        Me.ToolStripMenuItem3.Text = "Apri cartella Database"
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Image = My.Resources.Resources.ErrorCircle_64
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.EsciToolStripMenuItem.Text = "Esci"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsEseguiImportCatasto, Me.tlsEseguiImportGestionale, Me.btnEseguiImportGestionaleTracciatoCNC, Me.ImportaVersamentiGestionaleICIToolStripMenuItem1, Me.btnEseguiImportFabbricatoFantasma, Me.tlsRiepilogoFlussi, Me.ImportaVersamentiTASIToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'tlsEseguiImportCatasto
        '
        Me.tlsEseguiImportCatasto.Image = My.Resources.Resources.fileimport_64
        Me.tlsEseguiImportCatasto.Name = "tlsEseguiImportCatasto"
        Me.tlsEseguiImportCatasto.Size = New System.Drawing.Size(516, 22)
        Me.tlsEseguiImportCatasto.Text = "Esegui import catasto"
        '
        'tlsEseguiImportGestionale
        '
        Me.tlsEseguiImportGestionale.Image = My.Resources.Resources.fileimport_64
        Me.tlsEseguiImportGestionale.Name = "tlsEseguiImportGestionale"
        Me.tlsEseguiImportGestionale.Size = New System.Drawing.Size(516, 22)
        Me.tlsEseguiImportGestionale.Text = "Importa dati gestionale ICI - Tracciato con più tipologie di informazione (4 file " & _
    "testo)"
        '
        'btnEseguiImportGestionaleTracciatoCNC
        '
        Me.btnEseguiImportGestionaleTracciatoCNC.Image = My.Resources.Resources.fileimport_64
        Me.btnEseguiImportGestionaleTracciatoCNC.Name = "btnEseguiImportGestionaleTracciatoCNC"
        Me.btnEseguiImportGestionaleTracciatoCNC.Size = New System.Drawing.Size(516, 22)
        Me.btnEseguiImportGestionaleTracciatoCNC.Text = "Importa dati gestionale ICI - Tracciato ANCI/CNC"
        '
        'ImportaVersamentiGestionaleICIToolStripMenuItem1
        '
        Me.ImportaVersamentiGestionaleICIToolStripMenuItem1.Image = My.Resources.Resources.fileimport_64
        Me.ImportaVersamentiGestionaleICIToolStripMenuItem1.Name = "ImportaVersamentiGestionaleICIToolStripMenuItem1"
        Me.ImportaVersamentiGestionaleICIToolStripMenuItem1.Size = New System.Drawing.Size(516, 22)
        Me.ImportaVersamentiGestionaleICIToolStripMenuItem1.Text = "Importa dati gestionale ICI - Versamenti"
        '
        'btnEseguiImportFabbricatoFantasma
        '
        Me.btnEseguiImportFabbricatoFantasma.Image = My.Resources.Resources.fileimport_64
        Me.btnEseguiImportFabbricatoFantasma.Name = "btnEseguiImportFabbricatoFantasma"
        Me.btnEseguiImportFabbricatoFantasma.Size = New System.Drawing.Size(516, 22)
        Me.btnEseguiImportFabbricatoFantasma.Text = "Esegui import immobili fantasma"
        '
        'tlsRiepilogoFlussi
        '
        Me.tlsRiepilogoFlussi.Name = "tlsRiepilogoFlussi"
        Me.tlsRiepilogoFlussi.Size = New System.Drawing.Size(516, 22)
        Me.tlsRiepilogoFlussi.Text = "Riepilogo flussi"
        '
        'SicurezzaToolStripMenuItem
        '
        Me.SicurezzaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambioPasswordToolStripMenuItem})
        Me.SicurezzaToolStripMenuItem.Name = "SicurezzaToolStripMenuItem"
        Me.SicurezzaToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.SicurezzaToolStripMenuItem.Text = "Sicurezza"
        '
        'CambioPasswordToolStripMenuItem
        '
        Me.CambioPasswordToolStripMenuItem.Name = "CambioPasswordToolStripMenuItem"
        Me.CambioPasswordToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CambioPasswordToolStripMenuItem.Text = "Cambio Password"
        '
        'tlsiLicenza
        '
        Me.tlsiLicenza.Name = "tlsiLicenza"
        Me.tlsiLicenza.Size = New System.Drawing.Size(58, 20)
        Me.tlsiLicenza.Text = "Licenza"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnManualeOperativo, Me.ToolStripMenuItem2, Me.InformazioniSulProgrammaToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'btnManualeOperativo
        '
        Me.btnManualeOperativo.Name = "btnManualeOperativo"
        Me.btnManualeOperativo.Size = New System.Drawing.Size(225, 22)
        Me.btnManualeOperativo.Text = "Manuale Operativo"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(225, 22)
        Me.ToolStripMenuItem2.Text = "Info sulla versione"
        '
        'InformazioniSulProgrammaToolStripMenuItem
        '
        Me.InformazioniSulProgrammaToolStripMenuItem.Image = My.Resources.Resources.Help_32
        Me.InformazioniSulProgrammaToolStripMenuItem.Name = "InformazioniSulProgrammaToolStripMenuItem"
        Me.InformazioniSulProgrammaToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.InformazioniSulProgrammaToolStripMenuItem.Text = "Informazioni sul programma"
        '
        'tlsMenu
        '
        Me.tlsMenu.ContextMenuStrip = Me.ctxImportazioneFile
        Me.tlsMenu.Font = New System.Drawing.Font("Segoe UI", 7.9!)
        Me.tlsMenu.ImageScalingSize = New System.Drawing.Size(54, 54)
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsci, Me.btnEsploraDati, Me.btnEsploraIncrocio, Me.btnEsploraImmobiliFantasma, Me.btnRiepilogoFlussi, Me.btnImportFlussi, Me.btnSync, Me.btnControllaAggiornamenti, Me.btnSuggerimenti})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 24)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tlsMenu.Size = New System.Drawing.Size(1237, 74)
        Me.tlsMenu.TabIndex = 1
        Me.tlsMenu.Text = "ToolStrip1"
        '
        'ctxImportazioneFile
        '
        Me.ctxImportazioneFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaFlussiDelCatastoToolStripMenuItem, Me.ImportaFlussiGestionaleICIToolStripMenuItem, Me.ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem, Me.mnuImportVersamenti, Me.ImportaFlussiImmobiliFantasmaToolStripMenuItem, Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem, Me.ImportaVersamentiTASIToolStripMenuItem1})
        Me.ctxImportazioneFile.Name = "ctxImportazioneFile"
        Me.ctxImportazioneFile.Size = New System.Drawing.Size(517, 180)
        '
        'ImportaFlussiDelCatastoToolStripMenuItem
        '
        Me.ImportaFlussiDelCatastoToolStripMenuItem.Name = "ImportaFlussiDelCatastoToolStripMenuItem"
        Me.ImportaFlussiDelCatastoToolStripMenuItem.Size = New System.Drawing.Size(516, 22)
        Me.ImportaFlussiDelCatastoToolStripMenuItem.Text = "Importa flussi del catasto"
        '
        'ImportaFlussiGestionaleICIToolStripMenuItem
        '
        Me.ImportaFlussiGestionaleICIToolStripMenuItem.Name = "ImportaFlussiGestionaleICIToolStripMenuItem"
        Me.ImportaFlussiGestionaleICIToolStripMenuItem.Size = New System.Drawing.Size(516, 22)
        Me.ImportaFlussiGestionaleICIToolStripMenuItem.Text = "Importa dati gestionale ICI - Tracciato con più tipologie di informazione (4 file t" & _
    "esto)"
        '
        'ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem
        '
        Me.ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem.Name = "ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem"
        Me.ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem.Size = New System.Drawing.Size(516, 22)
        Me.ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem.Text = "Importa dati gestionale ICI - Tracciato ANCI/CNC"
        '
        'mnuImportVersamenti
        '
        Me.mnuImportVersamenti.Name = "mnuImportVersamenti"
        Me.mnuImportVersamenti.Size = New System.Drawing.Size(516, 22)
        Me.mnuImportVersamenti.Text = "Importa dati gestionale ICI - Versamenti"
        '
        'ImportaFlussiImmobiliFantasmaToolStripMenuItem
        '
        Me.ImportaFlussiImmobiliFantasmaToolStripMenuItem.Name = "ImportaFlussiImmobiliFantasmaToolStripMenuItem"
        Me.ImportaFlussiImmobiliFantasmaToolStripMenuItem.Size = New System.Drawing.Size(516, 22)
        Me.ImportaFlussiImmobiliFantasmaToolStripMenuItem.Text = "Importa flussi immobili fantasma con rendita presunta"
        '
        'ImportaFlussiPlanimetrieImmobiliToolStripMenuItem
        '
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Name = "ImportaFlussiPlanimetrieImmobiliToolStripMenuItem"
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Size = New System.Drawing.Size(516, 22)
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Text = "Importa flussi Planimetrie Immobili"
        '
        'btnEsci
        '
        Me.btnEsci.Image = My.Resources.Resources.ErrorCircle_64
        Me.btnEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(58, 71)
        Me.btnEsci.Text = "Logout"
        Me.btnEsci.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEsploraDati
        '
        Me.btnEsploraDati.Image = My.Resources.Resources.Search_64
        Me.btnEsploraDati.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsploraDati.Name = "btnEsploraDati"
        Me.btnEsploraDati.Size = New System.Drawing.Size(91, 71)
        Me.btnEsploraDati.Text = "Esplora Catasto"
        Me.btnEsploraDati.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEsploraIncrocio
        '
        Me.btnEsploraIncrocio.Image = CType(resources.GetObject("btnEsploraIncrocio.Image"), System.Drawing.Image)
        Me.btnEsploraIncrocio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsploraIncrocio.Name = "btnEsploraIncrocio"
        Me.btnEsploraIncrocio.Size = New System.Drawing.Size(136, 71)
        Me.btnEsploraIncrocio.Text = "Incrocia Catasto-Gest.ICI"
        Me.btnEsploraIncrocio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEsploraImmobiliFantasma
        '
        Me.btnEsploraImmobiliFantasma.Image = My.Resources.Resources.immfantasma
        Me.btnEsploraImmobiliFantasma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsploraImmobiliFantasma.Name = "btnEsploraImmobiliFantasma"
        Me.btnEsploraImmobiliFantasma.Size = New System.Drawing.Size(106, 71)
        Me.btnEsploraImmobiliFantasma.Text = "Espl.Imm.fantasma"
        Me.btnEsploraImmobiliFantasma.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnEsploraImmobiliFantasma.ToolTipText = "Esplora immobili fantasma"
        '
        'btnRiepilogoFlussi
        '
        Me.btnRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnRiepilogoFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRiepilogoFlussi.Name = "btnRiepilogoFlussi"
        Me.btnRiepilogoFlussi.Size = New System.Drawing.Size(91, 71)
        Me.btnRiepilogoFlussi.Text = "Riepilogo flussi"
        Me.btnRiepilogoFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRiepilogoFlussi.ToolTipText = "Visualizza un riepilogo dei flussi importati"
        '
        'btnImportFlussi
        '
        Me.btnImportFlussi.Image = My.Resources.Resources.fileimport_64
        Me.btnImportFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportFlussi.Name = "btnImportFlussi"
        Me.btnImportFlussi.Size = New System.Drawing.Size(75, 71)
        Me.btnImportFlussi.Text = "Import flussi"
        Me.btnImportFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImportFlussi.ToolTipText = "Importa dei flussi"
        '
        'btnSync
        '
        Me.btnSync.Image = My.Resources.Resources.sync
        Me.btnSync.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Size = New System.Drawing.Size(69, 71)
        Me.btnSync.Text = "Sincronizza"
        Me.btnSync.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSync.ToolTipText = "Controlla ed avvia un eventuale sincronizzazione"
        '
        'btnControllaAggiornamenti
        '
        Me.btnControllaAggiornamenti.Image = My.Resources.Resources.Software_update_64
        Me.btnControllaAggiornamenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnControllaAggiornamenti.Name = "btnControllaAggiornamenti"
        Me.btnControllaAggiornamenti.Size = New System.Drawing.Size(138, 71)
        Me.btnControllaAggiornamenti.Text = "Controlla aggiornamenti"
        Me.btnControllaAggiornamenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnSuggerimenti
        '
        Me.btnSuggerimenti.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnSuggerimenti.Image = My.Resources.Resources.MisanorIcona
        Me.btnSuggerimenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSuggerimenti.Name = "btnSuggerimenti"
        Me.btnSuggerimenti.Size = New System.Drawing.Size(80, 71)
        Me.btnSuggerimenti.Text = "Suggerimenti"
        Me.btnSuggerimenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.lblSubscriptionInformation)
        Me.Panel1.Controls.Add(Me.lblLicenzaSelezionata)
        Me.Panel1.Controls.Add(Me.lblInfoLicenza)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.lblDescrizioneLogIn)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 696)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1237, 37)
        Me.Panel1.TabIndex = 2
        '
        'lblSubscriptionInformation
        '
        Me.lblSubscriptionInformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubscriptionInformation.AutoSize = True
        Me.lblSubscriptionInformation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubscriptionInformation.Location = New System.Drawing.Point(1021, 20)
        Me.lblSubscriptionInformation.Name = "lblSubscriptionInformation"
        Me.lblSubscriptionInformation.Size = New System.Drawing.Size(11, 14)
        Me.lblSubscriptionInformation.TabIndex = 12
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
        Me.lblLicenzaSelezionata.TabIndex = 11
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
        Me.lblInfoLicenza.TabIndex = 7
        Me.lblInfoLicenza.Text = "-"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox2.Image = My.Resources.Resources.user_32
        Me.PictureBox2.Location = New System.Drawing.Point(1, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'lblDescrizioneLogIn
        '
        Me.lblDescrizioneLogIn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDescrizioneLogIn.AutoSize = True
        Me.lblDescrizioneLogIn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblDescrizioneLogIn.Location = New System.Drawing.Point(38, 22)
        Me.lblDescrizioneLogIn.Name = "lblDescrizioneLogIn"
        Me.lblDescrizioneLogIn.Size = New System.Drawing.Size(11, 14)
        Me.lblDescrizioneLogIn.TabIndex = 5
        Me.lblDescrizioneLogIn.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(29, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 25)
        Me.Label1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(970, 654)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 33)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Pellazo - Servizi Esempio"
        '
        'bckComandi
        '
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.anutelmain
        Me.PictureBox1.Location = New System.Drawing.Point(0, 101)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1237, 105)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'ctxSincronizzazione
        '
        Me.ctxSincronizzazione.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CatastoPlanimetrieToolStripMenuItem, Me.btnSincronizzaCatastoGestionaleICI})
        Me.ctxSincronizzazione.Name = "ctxImportazioneFile"
        Me.ctxSincronizzazione.Size = New System.Drawing.Size(926, 48)
        '
        'CatastoPlanimetrieToolStripMenuItem
        '
        Me.CatastoPlanimetrieToolStripMenuItem.Name = "CatastoPlanimetrieToolStripMenuItem"
        Me.CatastoPlanimetrieToolStripMenuItem.Size = New System.Drawing.Size(925, 22)
        Me.CatastoPlanimetrieToolStripMenuItem.Text = "Dati maschera 'Esplora catasto' - Banca dati Catasto SISTER con Planimetrie, Docfa" & _
    " e Dati Metrici Tares"
        '
        'btnSincronizzaCatastoGestionaleICI
        '
        Me.btnSincronizzaCatastoGestionaleICI.Name = "btnSincronizzaCatastoGestionaleICI"
        Me.btnSincronizzaCatastoGestionaleICI.Size = New System.Drawing.Size(925, 22)
        Me.btnSincronizzaCatastoGestionaleICI.Text = "Dati maschera 'Incrocia Catasto-Gest.ICI' - Banca dati Catasto SISTER con Gestiona" & _
    "le ICI ed altre banche dati (Docfa, Planimetrie, Anagrafe, Utenze, Locazioni, etc" & _
    ".)"
        '
        'tmrLicenzaSottoscrizione
        '
        Me.tmrLicenzaSottoscrizione.Interval = 600000
        '
        'ImportaVersamentiTASIToolStripMenuItem
        '
        Me.ImportaVersamentiTASIToolStripMenuItem.Name = "ImportaVersamentiTASIToolStripMenuItem"
        Me.ImportaVersamentiTASIToolStripMenuItem.Size = New System.Drawing.Size(516, 22)
        Me.ImportaVersamentiTASIToolStripMenuItem.Text = "Importa versamenti TASI"
        '
        'ImportaVersamentiTASIToolStripMenuItem1
        '
        Me.ImportaVersamentiTASIToolStripMenuItem1.Name = "ImportaVersamentiTASIToolStripMenuItem1"
        Me.ImportaVersamentiTASIToolStripMenuItem1.Size = New System.Drawing.Size(516, 22)
        Me.ImportaVersamentiTASIToolStripMenuItem1.Text = "Importa versamenti TASI"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ClientSize = New System.Drawing.Size(1237, 733)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LeggiCatasto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.ctxImportazioneFile.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxSincronizzazione.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsEseguiImportCatasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SicurezzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambioPasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformazioniSulProgrammaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescrizioneLogIn As System.Windows.Forms.Label
    Friend WithEvents lblInfoLicenza As System.Windows.Forms.Label
    Friend WithEvents btnControllaAggiornamenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRiepilogoFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEsploraDati As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileBackupDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurazioneIniziale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemConfigurazioneConnession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSync As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bckComandi As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSuggerimenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsEseguiImportGestionale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEsploraIncrocio As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEseguiImportFabbricatoFantasma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEsploraImmobiliFantasma As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctxImportazioneFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImportaFlussiDelCatastoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaFlussiGestionaleICIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaFlussiImmobiliFantasmaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSincronizzazione As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnSincronizzaCatastoGestionaleICI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEseguiImportGestionaleTracciatoCNC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsiLicenza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLicenzaSelezionata As System.Windows.Forms.Label
    Friend WithEvents ImportaFlussiPlanimetrieImmobiliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatastoPlanimetrieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertNewSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaVersamentiGestionaleICIToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportVersamenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrLicenzaSottoscrizione As System.Windows.Forms.Timer
    Friend WithEvents lblSubscriptionInformation As System.Windows.Forms.Label
    Friend WithEvents btnManualeOperativo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaVersamentiTASIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaVersamentiTASIToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

End Class
