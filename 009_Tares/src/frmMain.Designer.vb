<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits TaresForm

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
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurazioneIniziale = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertNewSerial = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemConfigurazioneConnession = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileBackupDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMenuImportDatiMetrici = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMenuImportDocfa = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMenuImportCatasto = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMenuImportGestionaleTarsuTracciato1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMenuImportGestionaleTarsuTracciato2 = New System.Windows.Forms.ToolStripMenuItem
        Me.RiepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SicurezzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CambioPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tlsiLicenza = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.InformazioniSulProgrammaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tlsMenu = New System.Windows.Forms.ToolStrip
        Me.btnEsci = New System.Windows.Forms.ToolStripButton
        Me.btnEsploraDati = New System.Windows.Forms.ToolStripButton
        Me.btnEsportaCSV = New System.Windows.Forms.ToolStripButton
        Me.btnRiepilogoFlussi = New System.Windows.Forms.ToolStripButton
        Me.btnImportFlussi = New System.Windows.Forms.ToolStripButton
        Me.btnSync = New System.Windows.Forms.ToolStripButton
        Me.btnStradario = New System.Windows.Forms.ToolStripButton
        Me.btnControllaAggiornamenti = New System.Windows.Forms.ToolStripButton
        Me.btnSuggerimenti = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSubscriptionInformation = New System.Windows.Forms.Label
        Me.lblLicenzaSelezionata = New System.Windows.Forms.Label
        Me.lblInfoLicenza = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblDescrizioneLogIn = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.bckComandi = New System.ComponentModel.BackgroundWorker
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ctxImportazioneFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnImportDatiMetrici = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportaDocfa = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportCatasto = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportGestionaleTarsu = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportGestionaleTarsuTracciato1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportGestionaleTarsuTracciato2 = New System.Windows.Forms.ToolStripMenuItem
        Me.TracciatoL290ModificatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxSincronizzazioneDati = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnSincronizzaDOCFA = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSincronizzaBancheDati = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrLicenzaSottoscrizione = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.tlsMenu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxImportazioneFile.SuspendLayout()
        Me.ctxSincronizzazioneDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ImportToolStripMenuItem, Me.SicurezzaToolStripMenuItem, Me.tlsiLicenza, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1237, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurazioneIniziale, Me.mnuInsertNewSerial, Me.ToolStripMenuItemConfigurazioneConnession, Me.ToolStripMenuItem5, Me.mnuFileBackupDatabase, Me.ToolStripMenuItem4, Me.EsciToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ConfigurazioneIniziale
        '
        Me.ConfigurazioneIniziale.Image = My.Resources.Resources.Database_1_64x64
        Me.ConfigurazioneIniziale.Name = "ConfigurazioneIniziale"
        Me.ConfigurazioneIniziale.Size = New System.Drawing.Size(334, 24)
        Me.ConfigurazioneIniziale.Text = "Configurazione iniziale"
        '
        'mnuInsertNewSerial
        '
        Me.mnuInsertNewSerial.Name = "mnuInsertNewSerial"
        Me.mnuInsertNewSerial.Size = New System.Drawing.Size(334, 24)
        Me.mnuInsertNewSerial.Text = "Inserisci nuovo seriale"
        '
        'ToolStripMenuItemConfigurazioneConnession
        '
        Me.ToolStripMenuItemConfigurazioneConnession.Image = My.Resources.Resources.prodottianutel
        Me.ToolStripMenuItemConfigurazioneConnession.Name = "ToolStripMenuItemConfigurazioneConnession"
        Me.ToolStripMenuItemConfigurazioneConnession.Size = New System.Drawing.Size(334, 24)
        Me.ToolStripMenuItemConfigurazioneConnession.Text = "Configurazione connessione prodotti"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(334, 24)
        Me.ToolStripMenuItem5.Text = "Configurazione collegamento prodotti"
        '
        'mnuFileBackupDatabase
        '
        Me.mnuFileBackupDatabase.Name = "mnuFileBackupDatabase"
        Me.mnuFileBackupDatabase.Size = New System.Drawing.Size(334, 24)
        Me.mnuFileBackupDatabase.Text = "Backup Database"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(334, 24)
        Me.ToolStripMenuItem4.Text = "Apri cartella Database"
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Image = My.Resources.Resources.ErrorCircle_64
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(334, 24)
        Me.EsciToolStripMenuItem.Text = "Esci"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMenuImportDatiMetrici, Me.btnMenuImportDocfa, Me.btnMenuImportCatasto, Me.ToolStripMenuItem3, Me.RiepToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(66, 24)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'btnMenuImportDatiMetrici
        '
        Me.btnMenuImportDatiMetrici.Image = My.Resources.Resources.fileimport_64
        Me.btnMenuImportDatiMetrici.Name = "btnMenuImportDatiMetrici"
        Me.btnMenuImportDatiMetrici.Size = New System.Drawing.Size(326, 24)
        Me.btnMenuImportDatiMetrici.Text = "Esegui import flussi Dati Metrici Tarsu"
        '
        'btnMenuImportDocfa
        '
        Me.btnMenuImportDocfa.Image = My.Resources.Resources.fileimport_64
        Me.btnMenuImportDocfa.Name = "btnMenuImportDocfa"
        Me.btnMenuImportDocfa.Size = New System.Drawing.Size(326, 24)
        Me.btnMenuImportDocfa.Text = "Esegui import flussi DOCFA"
        '
        'btnMenuImportCatasto
        '
        Me.btnMenuImportCatasto.Image = My.Resources.Resources.fileimport_64
        Me.btnMenuImportCatasto.Name = "btnMenuImportCatasto"
        Me.btnMenuImportCatasto.Size = New System.Drawing.Size(326, 24)
        Me.btnMenuImportCatasto.Text = "Esegui import flussi Catasto"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMenuImportGestionaleTarsuTracciato1, Me.btnMenuImportGestionaleTarsuTracciato2})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(326, 24)
        Me.ToolStripMenuItem3.Text = "Esegui import flussi Gestionale"
        '
        'btnMenuImportGestionaleTarsuTracciato1
        '
        Me.btnMenuImportGestionaleTarsuTracciato1.Image = My.Resources.Resources.fileimport_64
        Me.btnMenuImportGestionaleTarsuTracciato1.Name = "btnMenuImportGestionaleTarsuTracciato1"
        Me.btnMenuImportGestionaleTarsuTracciato1.Size = New System.Drawing.Size(445, 24)
        Me.btnMenuImportGestionaleTarsuTracciato1.Text = "Tracciato con più tipologie di informazioni (3 file testo)"
        '
        'btnMenuImportGestionaleTarsuTracciato2
        '
        Me.btnMenuImportGestionaleTarsuTracciato2.Image = My.Resources.Resources.fileimport_64
        Me.btnMenuImportGestionaleTarsuTracciato2.Name = "btnMenuImportGestionaleTarsuTracciato2"
        Me.btnMenuImportGestionaleTarsuTracciato2.Size = New System.Drawing.Size(445, 24)
        Me.btnMenuImportGestionaleTarsuTracciato2.Text = "Tracciato Unico (Excel)"
        '
        'RiepToolStripMenuItem
        '
        Me.RiepToolStripMenuItem.Image = My.Resources.Resources.docs2_1st_important_64
        Me.RiepToolStripMenuItem.Name = "RiepToolStripMenuItem"
        Me.RiepToolStripMenuItem.Size = New System.Drawing.Size(326, 24)
        Me.RiepToolStripMenuItem.Text = "Riepilogo flussi"
        '
        'SicurezzaToolStripMenuItem
        '
        Me.SicurezzaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambioPasswordToolStripMenuItem})
        Me.SicurezzaToolStripMenuItem.Name = "SicurezzaToolStripMenuItem"
        Me.SicurezzaToolStripMenuItem.Size = New System.Drawing.Size(83, 24)
        Me.SicurezzaToolStripMenuItem.Text = "Sicurezza"
        '
        'CambioPasswordToolStripMenuItem
        '
        Me.CambioPasswordToolStripMenuItem.Name = "CambioPasswordToolStripMenuItem"
        Me.CambioPasswordToolStripMenuItem.Size = New System.Drawing.Size(195, 24)
        Me.CambioPasswordToolStripMenuItem.Text = "Cambio Password"
        '
        'tlsiLicenza
        '
        Me.tlsiLicenza.Name = "tlsiLicenza"
        Me.tlsiLicenza.Size = New System.Drawing.Size(70, 24)
        Me.tlsiLicenza.Text = "Licenza"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.InformazioniSulProgrammaToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(28, 24)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(267, 24)
        Me.ToolStripMenuItem2.Text = "Info sulla versione"
        '
        'InformazioniSulProgrammaToolStripMenuItem
        '
        Me.InformazioniSulProgrammaToolStripMenuItem.Image = My.Resources.Resources.Help_32
        Me.InformazioniSulProgrammaToolStripMenuItem.Name = "InformazioniSulProgrammaToolStripMenuItem"
        Me.InformazioniSulProgrammaToolStripMenuItem.Size = New System.Drawing.Size(267, 24)
        Me.InformazioniSulProgrammaToolStripMenuItem.Text = "Informazioni sul programma"
        '
        'tlsMenu
        '
        Me.tlsMenu.ImageScalingSize = New System.Drawing.Size(64, 64)
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsci, Me.btnEsploraDati, Me.btnEsportaCSV, Me.btnRiepilogoFlussi, Me.btnImportFlussi, Me.btnSync, Me.btnStradario, Me.btnControllaAggiornamenti, Me.btnSuggerimenti})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 28)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tlsMenu.Size = New System.Drawing.Size(1237, 91)
        Me.tlsMenu.TabIndex = 1
        Me.tlsMenu.Text = "ToolStrip1"
        '
        'btnEsci
        '
        Me.btnEsci.Image = My.Resources.Resources.ErrorCircle_64
        Me.btnEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(68, 88)
        Me.btnEsci.Text = "Logout"
        Me.btnEsci.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEsploraDati
        '
        Me.btnEsploraDati.Image = My.Resources.Resources.Search_64
        Me.btnEsploraDati.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsploraDati.Name = "btnEsploraDati"
        Me.btnEsploraDati.Size = New System.Drawing.Size(92, 88)
        Me.btnEsploraDati.Text = "Esplora dati"
        Me.btnEsploraDati.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Image = My.Resources.Resources.file_export_128x128
        Me.btnEsportaCSV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(133, 88)
        Me.btnEsportaCSV.Text = "Report di bonifica"
        Me.btnEsportaCSV.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnEsportaCSV.ToolTipText = "Produce un report di bonifica banca dati Tares da esportare in CSV"
        '
        'btnRiepilogoFlussi
        '
        Me.btnRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnRiepilogoFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRiepilogoFlussi.Name = "btnRiepilogoFlussi"
        Me.btnRiepilogoFlussi.Size = New System.Drawing.Size(115, 88)
        Me.btnRiepilogoFlussi.Text = "Riepilogo flussi"
        Me.btnRiepilogoFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRiepilogoFlussi.ToolTipText = "Visualizza un riepilogo dei flussi importati"
        '
        'btnImportFlussi
        '
        Me.btnImportFlussi.Image = My.Resources.Resources.fileimport_64
        Me.btnImportFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportFlussi.Name = "btnImportFlussi"
        Me.btnImportFlussi.Size = New System.Drawing.Size(95, 88)
        Me.btnImportFlussi.Text = "Import flussi"
        Me.btnImportFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImportFlussi.ToolTipText = "Importa flussi"
        '
        'btnSync
        '
        Me.btnSync.Image = My.Resources.Resources.sync
        Me.btnSync.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Size = New System.Drawing.Size(120, 88)
        Me.btnSync.Text = "Sincronizza Dati"
        Me.btnSync.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSync.ToolTipText = "Controlla ed avvia un eventuale sincronizzazione"
        '
        'btnStradario
        '
        Me.btnStradario.Image = My.Resources.Resources.maps
        Me.btnStradario.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStradario.Name = "btnStradario"
        Me.btnStradario.Size = New System.Drawing.Size(74, 88)
        Me.btnStradario.Text = "Stradario"
        Me.btnStradario.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnControllaAggiornamenti
        '
        Me.btnControllaAggiornamenti.Image = My.Resources.Resources.Software_update_64
        Me.btnControllaAggiornamenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnControllaAggiornamenti.Name = "btnControllaAggiornamenti"
        Me.btnControllaAggiornamenti.Size = New System.Drawing.Size(176, 88)
        Me.btnControllaAggiornamenti.Text = "Controlla aggiornamenti"
        Me.btnControllaAggiornamenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnSuggerimenti
        '
        Me.btnSuggerimenti.Image = My.Resources.Resources.MisanorIcona
        Me.btnSuggerimenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSuggerimenti.Name = "btnSuggerimenti"
        Me.btnSuggerimenti.Size = New System.Drawing.Size(102, 88)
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
        Me.Panel1.Location = New System.Drawing.Point(0, 713)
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
        Me.Label2.Location = New System.Drawing.Point(970, 671)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 33)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Studio Esempio - Software"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.anutelmain
        Me.PictureBox1.Location = New System.Drawing.Point(0, 110)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1237, 105)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'ctxImportazioneFile
        '
        Me.ctxImportazioneFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImportDatiMetrici, Me.btnImportaDocfa, Me.btnImportCatasto, Me.btnImportGestionaleTarsu})
        Me.ctxImportazioneFile.Name = "ctxImportazioneFile"
        Me.ctxImportazioneFile.Size = New System.Drawing.Size(288, 100)
        '
        'btnImportDatiMetrici
        '
        Me.btnImportDatiMetrici.Name = "btnImportDatiMetrici"
        Me.btnImportDatiMetrici.Size = New System.Drawing.Size(287, 24)
        Me.btnImportDatiMetrici.Text = "Importa flussi Dati Metrici Tarsu"
        '
        'btnImportaDocfa
        '
        Me.btnImportaDocfa.Name = "btnImportaDocfa"
        Me.btnImportaDocfa.Size = New System.Drawing.Size(287, 24)
        Me.btnImportaDocfa.Text = "Importa flussi DOCFA"
        '
        'btnImportCatasto
        '
        Me.btnImportCatasto.Name = "btnImportCatasto"
        Me.btnImportCatasto.Size = New System.Drawing.Size(287, 24)
        Me.btnImportCatasto.Text = "Importa flussi Catasto"
        '
        'btnImportGestionaleTarsu
        '
        Me.btnImportGestionaleTarsu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImportGestionaleTarsuTracciato1, Me.btnImportGestionaleTarsuTracciato2, Me.TracciatoL290ModificatoToolStripMenuItem})
        Me.btnImportGestionaleTarsu.Name = "btnImportGestionaleTarsu"
        Me.btnImportGestionaleTarsu.Size = New System.Drawing.Size(287, 24)
        Me.btnImportGestionaleTarsu.Text = "Importa flussi Gestionale Tarsu"
        '
        'btnImportGestionaleTarsuTracciato1
        '
        Me.btnImportGestionaleTarsuTracciato1.Name = "btnImportGestionaleTarsuTracciato1"
        Me.btnImportGestionaleTarsuTracciato1.Size = New System.Drawing.Size(445, 24)
        Me.btnImportGestionaleTarsuTracciato1.Text = "Tracciato con più tipologie di informazioni (3 file testo)"
        '
        'btnImportGestionaleTarsuTracciato2
        '
        Me.btnImportGestionaleTarsuTracciato2.Name = "btnImportGestionaleTarsuTracciato2"
        Me.btnImportGestionaleTarsuTracciato2.Size = New System.Drawing.Size(445, 24)
        Me.btnImportGestionaleTarsuTracciato2.Text = "Tracciato Unico (Excel)"
        '
        'TracciatoL290ModificatoToolStripMenuItem
        '
        Me.TracciatoL290ModificatoToolStripMenuItem.Name = "TracciatoL290ModificatoToolStripMenuItem"
        Me.TracciatoL290ModificatoToolStripMenuItem.Size = New System.Drawing.Size(445, 24)
        Me.TracciatoL290ModificatoToolStripMenuItem.Text = "Tracciato L290 Modificato"
        '
        'ctxSincronizzazioneDati
        '
        Me.ctxSincronizzazioneDati.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSincronizzaDOCFA, Me.btnSincronizzaBancheDati})
        Me.ctxSincronizzazioneDati.Name = "ctxImportazioneFile"
        Me.ctxSincronizzazioneDati.Size = New System.Drawing.Size(236, 52)
        '
        'btnSincronizzaDOCFA
        '
        Me.btnSincronizzaDOCFA.Name = "btnSincronizzaDOCFA"
        Me.btnSincronizzaDOCFA.Size = New System.Drawing.Size(235, 24)
        Me.btnSincronizzaDOCFA.Text = "Sincronizza DOCFA"
        '
        'btnSincronizzaBancheDati
        '
        Me.btnSincronizzaBancheDati.Name = "btnSincronizzaBancheDati"
        Me.btnSincronizzaBancheDati.Size = New System.Drawing.Size(235, 24)
        Me.btnSincronizzaBancheDati.Text = "Sincronizza banche dati"
        '
        'tmrLicenzaSottoscrizione
        '
        Me.tmrLicenzaSottoscrizione.Interval = 600000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ClientSize = New System.Drawing.Size(1237, 750)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tares"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxImportazioneFile.ResumeLayout(False)
        Me.ctxSincronizzazioneDati.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMenuImportDatiMetrici As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents RiepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents btnEsportaCSV As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSync As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bckComandi As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSuggerimenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsiLicenza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLicenzaSelezionata As System.Windows.Forms.Label
    Friend WithEvents btnImportFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctxImportazioneFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnImportDatiMetrici As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportCatasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportGestionaleTarsu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportaDocfa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSincronizzazioneDati As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnSincronizzaDOCFA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSincronizzaBancheDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMenuImportDocfa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMenuImportCatasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMenuImportGestionaleTarsuTracciato1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMenuImportGestionaleTarsuTracciato2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportGestionaleTarsuTracciato1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportGestionaleTarsuTracciato2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStradario As System.Windows.Forms.ToolStripButton
    Friend WithEvents TracciatoL290ModificatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertNewSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSubscriptionInformation As System.Windows.Forms.Label
    Friend WithEvents tmrLicenzaSottoscrizione As System.Windows.Forms.Timer
End Class
