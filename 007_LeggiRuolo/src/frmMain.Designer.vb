<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits LeggiRuoloForm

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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurazioneIniziale = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertNewSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurazioneConnessione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurazioneCollegamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBackupDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuApriCartellaDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEseguiImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRiepilogoFlussi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSicurezza = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCambioPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsiLicenza = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.btnEsci = New System.Windows.Forms.ToolStripButton()
        Me.btnImportFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnRiepilogoFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnEsploraDati = New System.Windows.Forms.ToolStripButton()
        Me.btnReportConfronto = New System.Windows.Forms.ToolStripButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblDescrizioneLogIn = New System.Windows.Forms.Label()
        Me.lblInfoLicenza = New System.Windows.Forms.Label()
        Me.lblSubscriptionInformation = New System.Windows.Forms.Label()
        Me.lblLicenzaSelezionata = New System.Windows.Forms.Label()
        Me.tmrLicenzaSottoscrizione = New System.Windows.Forms.Timer(Me.components)
        Me.bckComandi = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuImport, Me.mnuSicurezza, Me.tlsiLicenza})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConfigurazioneIniziale, Me.mnuInsertNewSerial, Me.mnuConfigurazioneConnessione, Me.mnuConfigurazioneCollegamento, Me.mnuFileBackupDatabase, Me.mnuApriCartellaDatabase, Me.mnuEsci})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "File"
        '
        'mnuConfigurazioneIniziale
        '
        Me.mnuConfigurazioneIniziale.Name = "mnuConfigurazioneIniziale"
        Me.mnuConfigurazioneIniziale.Text = "Configurazione iniziale"
        '
        'mnuInsertNewSerial
        '
        Me.mnuInsertNewSerial.Name = "mnuInsertNewSerial"
        Me.mnuInsertNewSerial.Text = "Inserisci nuovo seriale"
        '
        'mnuConfigurazioneConnessione
        '
        Me.mnuConfigurazioneConnessione.Name = "mnuConfigurazioneConnessione"
        Me.mnuConfigurazioneConnessione.Text = "Configurazione connessione prodotti"
        '
        'mnuConfigurazioneCollegamento
        '
        Me.mnuConfigurazioneCollegamento.Name = "mnuConfigurazioneCollegamento"
        Me.mnuConfigurazioneCollegamento.Text = "Configurazione collegamento prodotti"
        '
        'mnuFileBackupDatabase
        '
        Me.mnuFileBackupDatabase.Name = "mnuFileBackupDatabase"
        Me.mnuFileBackupDatabase.Text = "Backup Database"
        '
        'mnuApriCartellaDatabase
        '
        Me.mnuApriCartellaDatabase.Name = "mnuApriCartellaDatabase"
        Me.mnuApriCartellaDatabase.Text = "Apri cartella Database"
        '
        'mnuEsci
        '
        Me.mnuEsci.Name = "mnuEsci"
        Me.mnuEsci.Text = "Esci"
        Me.mnuEsci.Image = My.Resources.Resources.ErrorCircle_64
        '
        'mnuImport
        '
        Me.mnuImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEseguiImport, Me.mnuRiepilogoFlussi})
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Text = "Import"
        '
        'mnuEseguiImport
        '
        Me.mnuEseguiImport.Name = "mnuEseguiImport"
        Me.mnuEseguiImport.Text = "Esegui import flussi"
        Me.mnuEseguiImport.Image = My.Resources.Resources.fileimport_64
        '
        'mnuRiepilogoFlussi
        '
        Me.mnuRiepilogoFlussi.Name = "mnuRiepilogoFlussi"
        Me.mnuRiepilogoFlussi.Text = "Riepilogo flussi"
        Me.mnuRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        '
        'mnuSicurezza
        '
        Me.mnuSicurezza.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCambioPassword})
        Me.mnuSicurezza.Name = "mnuSicurezza"
        Me.mnuSicurezza.Text = "Sicurezza"
        '
        'mnuCambioPassword
        '
        Me.mnuCambioPassword.Name = "mnuCambioPassword"
        Me.mnuCambioPassword.Text = "Cambio Password"
        '
        'tlsiLicenza
        '
        Me.tlsiLicenza.Name = "tlsiLicenza"
        Me.tlsiLicenza.Text = "Licenza"
        '
        'tlsMenu
        '
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsci, Me.btnImportFlussi, Me.btnRiepilogoFlussi, Me.btnEsploraDati, Me.btnReportConfronto})
        Me.tlsMenu.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tlsMenu.Location = New System.Drawing.Point(0, 24)
        Me.tlsMenu.Size = New System.Drawing.Size(784, 71)
        Me.tlsMenu.Name = "tlsMenu"
        '
        'btnEsci
        '
        Me.btnEsci.Image = My.Resources.Resources.ErrorCircle_64
        Me.btnEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Text = "Logout"
        Me.btnEsci.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnImportFlussi
        '
        Me.btnImportFlussi.Image = My.Resources.Resources.fileimport_64
        Me.btnImportFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportFlussi.Name = "btnImportFlussi"
        Me.btnImportFlussi.Text = "Import flussi"
        Me.btnImportFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnRiepilogoFlussi
        '
        Me.btnRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnRiepilogoFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRiepilogoFlussi.Name = "btnRiepilogoFlussi"
        Me.btnRiepilogoFlussi.Text = "Riepilogo flussi"
        Me.btnRiepilogoFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEsploraDati
        '
        Me.btnEsploraDati.Image = My.Resources.Resources.Search_64
        Me.btnEsploraDati.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsploraDati.Name = "btnEsploraDati"
        Me.btnEsploraDati.Text = "Esplora dati"
        Me.btnEsploraDati.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnReportConfronto
        '
        Me.btnReportConfronto.Image = My.Resources.Resources.file_export_128x128
        Me.btnReportConfronto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReportConfronto.Name = "btnReportConfronto"
        Me.btnReportConfronto.Text = "Report Ruolo / TARSU"
        Me.btnReportConfronto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = My.Resources.Resources.leggiRuolo
        Me.PictureBox1.Location = New System.Drawing.Point(328, 150)
        Me.PictureBox1.Size = New System.Drawing.Size(128, 128)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.Name = "PictureBox1"
        '
        'lblDescrizioneLogIn
        '
        Me.lblDescrizioneLogIn.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblDescrizioneLogIn.AutoSize = True
        Me.lblDescrizioneLogIn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDescrizioneLogIn.Location = New System.Drawing.Point(12, 370)
        Me.lblDescrizioneLogIn.Text = "-"
        Me.lblDescrizioneLogIn.Name = "lblDescrizioneLogIn"
        '
        'lblInfoLicenza
        '
        Me.lblInfoLicenza.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblInfoLicenza.AutoSize = True
        Me.lblInfoLicenza.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoLicenza.Location = New System.Drawing.Point(12, 392)
        Me.lblInfoLicenza.Text = "-"
        Me.lblInfoLicenza.Name = "lblInfoLicenza"
        '
        'lblSubscriptionInformation
        '
        Me.lblSubscriptionInformation.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblSubscriptionInformation.AutoSize = True
        Me.lblSubscriptionInformation.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSubscriptionInformation.Location = New System.Drawing.Point(12, 414)
        Me.lblSubscriptionInformation.Text = "-"
        Me.lblSubscriptionInformation.Name = "lblSubscriptionInformation"
        '
        'lblLicenzaSelezionata
        '
        Me.lblLicenzaSelezionata.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblLicenzaSelezionata.AutoSize = True
        Me.lblLicenzaSelezionata.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLicenzaSelezionata.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblLicenzaSelezionata.Location = New System.Drawing.Point(12, 436)
        Me.lblLicenzaSelezionata.Text = "-"
        Me.lblLicenzaSelezionata.Name = "lblLicenzaSelezionata"
        '
        'tmrLicenzaSottoscrizione
        '
        Me.tmrLicenzaSottoscrizione.Interval = 600000
        '
        'bckComandi
        '
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblDescrizioneLogIn)
        Me.Controls.Add(Me.lblInfoLicenza)
        Me.Controls.Add(Me.lblSubscriptionInformation)
        Me.Controls.Add(Me.lblLicenzaSelezionata)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Icon = My.Resources.Resources.leggiRuoloIcona
        Me.MainMenuStrip = Me.MenuStrip1
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Leggi Ruolo"
        Me.Name = "frmMain"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurazioneIniziale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertNewSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurazioneConnessione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurazioneCollegamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileBackupDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApriCartellaDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEseguiImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSicurezza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCambioPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsiLicenza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImportFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRiepilogoFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEsploraDati As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnReportConfronto As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescrizioneLogIn As System.Windows.Forms.Label
    Friend WithEvents lblInfoLicenza As System.Windows.Forms.Label
    Friend WithEvents lblSubscriptionInformation As System.Windows.Forms.Label
    Friend WithEvents lblLicenzaSelezionata As System.Windows.Forms.Label
    Friend WithEvents tmrLicenzaSottoscrizione As System.Windows.Forms.Timer
    Friend WithEvents bckComandi As System.ComponentModel.BackgroundWorker
End Class
