<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits DocfaForm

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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurazioneIniziale = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurazioneConnessione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurazioneCollegamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertNewSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBackupDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCambioPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsiLicenza = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAiuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInformazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuManualeOperativo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.btnImportFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnRiepilogoFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnEsploraDati = New System.Windows.Forms.ToolStripButton()
        Me.btnSincronizza = New System.Windows.Forms.ToolStripButton()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.lblDescrizioneLogIn = New System.Windows.Forms.Label()
        Me.lblInfoLicenza = New System.Windows.Forms.Label()
        Me.lblLicenzaSelezionata = New System.Windows.Forms.Label()
        Me.lblSubscriptionInformation = New System.Windows.Forms.Label()
        Me.tmrLicenzaSottoscrizione = New System.Windows.Forms.Timer(Me.components)
        Me.bckComandi = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1.SuspendLayout()
        Me.tlsMenu.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.tlsiLicenza, Me.mnuAiuto})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConfigurazioneIniziale, Me.mnuConfigurazioneConnessione, Me.mnuConfigurazioneCollegamento, Me.mnuInsertNewSerial, Me.mnuFileBackupDatabase, Me.mnuCambioPassword, Me.mnuLogout, Me.mnuEsci})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnuConfigurazioneIniziale
        '
        Me.mnuConfigurazioneIniziale.Name = "mnuConfigurazioneIniziale"
        Me.mnuConfigurazioneIniziale.Text = "Configurazione Iniziale"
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
        'mnuInsertNewSerial
        '
        Me.mnuInsertNewSerial.Name = "mnuInsertNewSerial"
        Me.mnuInsertNewSerial.Text = "Inserisci nuovo seriale"
        '
        'mnuFileBackupDatabase
        '
        Me.mnuFileBackupDatabase.Name = "mnuFileBackupDatabase"
        Me.mnuFileBackupDatabase.Text = "Backup Database"
        '
        'mnuCambioPassword
        '
        Me.mnuCambioPassword.Name = "mnuCambioPassword"
        Me.mnuCambioPassword.Text = "Cambio Password"
        '
        'mnuLogout
        '
        Me.mnuLogout.Name = "mnuLogout"
        Me.mnuLogout.Text = "Logout"
        '
        'mnuEsci
        '
        Me.mnuEsci.Name = "mnuEsci"
        Me.mnuEsci.Text = "Esci"
        '
        'tlsiLicenza
        '
        Me.tlsiLicenza.Name = "tlsiLicenza"
        Me.tlsiLicenza.Text = "Licenza"
        '
        'mnuAiuto
        '
        Me.mnuAiuto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInformazioni, Me.mnuManualeOperativo})
        Me.mnuAiuto.Name = "mnuAiuto"
        Me.mnuAiuto.Text = "?"
        '
        'mnuInformazioni
        '
        Me.mnuInformazioni.Name = "mnuInformazioni"
        Me.mnuInformazioni.Text = "Informazioni sul programma"
        '
        'mnuManualeOperativo
        '
        Me.mnuManualeOperativo.Name = "mnuManualeOperativo"
        Me.mnuManualeOperativo.Text = "Manuale operativo"
        '
        'tlsMenu
        '
        Me.tlsMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImportFlussi, Me.btnRiepilogoFlussi, Me.btnEsploraDati, Me.btnSincronizza})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 24)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(784, 39)
        Me.tlsMenu.TabIndex = 1
        '
        'btnImportFlussi
        '
        Me.btnImportFlussi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnImportFlussi.Name = "btnImportFlussi"
        Me.btnImportFlussi.Text = "Import flussi"
        '
        'btnRiepilogoFlussi
        '
        Me.btnRiepilogoFlussi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnRiepilogoFlussi.Name = "btnRiepilogoFlussi"
        Me.btnRiepilogoFlussi.Text = "Riepilogo flussi"
        '
        'btnEsploraDati
        '
        Me.btnEsploraDati.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnEsploraDati.Name = "btnEsploraDati"
        Me.btnEsploraDati.Text = "Esplora dati"
        '
        'btnSincronizza
        '
        Me.btnSincronizza.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSincronizza.Name = "btnSincronizza"
        Me.btnSincronizza.Text = "Sincronizza dati"
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDescrizioneLogIn, Me.lblInfoLicenza, Me.lblLicenzaSelezionata, Me.lblSubscriptionInformation})
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInfo.Location = New System.Drawing.Point(0, 461)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(784, 100)
        Me.pnlInfo.TabIndex = 2
        '
        'lblDescrizioneLogIn
        '
        Me.lblDescrizioneLogIn.AutoSize = True
        Me.lblDescrizioneLogIn.Location = New System.Drawing.Point(12, 8)
        Me.lblDescrizioneLogIn.Name = "lblDescrizioneLogIn"
        Me.lblDescrizioneLogIn.Text = "-"
        '
        'lblInfoLicenza
        '
        Me.lblInfoLicenza.AutoSize = True
        Me.lblInfoLicenza.Location = New System.Drawing.Point(12, 28)
        Me.lblInfoLicenza.Name = "lblInfoLicenza"
        Me.lblInfoLicenza.Text = "-"
        '
        'lblLicenzaSelezionata
        '
        Me.lblLicenzaSelezionata.AutoSize = True
        Me.lblLicenzaSelezionata.Location = New System.Drawing.Point(12, 48)
        Me.lblLicenzaSelezionata.Name = "lblLicenzaSelezionata"
        Me.lblLicenzaSelezionata.Text = "-"
        '
        'lblSubscriptionInformation
        '
        Me.lblSubscriptionInformation.AutoSize = True
        Me.lblSubscriptionInformation.Location = New System.Drawing.Point(12, 68)
        Me.lblSubscriptionInformation.Name = "lblSubscriptionInformation"
        Me.lblSubscriptionInformation.Text = "-"
        '
        'tmrLicenzaSottoscrizione
        '
        Me.tmrLicenzaSottoscrizione.Interval = 600000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = My.Resources.Resources.docfa
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Leggi DOCFA"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurazioneIniziale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurazioneConnessione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurazioneCollegamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertNewSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileBackupDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCambioPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsiLicenza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAiuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInformazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuManualeOperativo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents btnImportFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRiepilogoFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEsploraDati As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSincronizza As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents lblDescrizioneLogIn As System.Windows.Forms.Label
    Friend WithEvents lblInfoLicenza As System.Windows.Forms.Label
    Friend WithEvents lblLicenzaSelezionata As System.Windows.Forms.Label
    Friend WithEvents lblSubscriptionInformation As System.Windows.Forms.Label
    Friend WithEvents tmrLicenzaSottoscrizione As System.Windows.Forms.Timer
    Friend WithEvents bckComandi As System.ComponentModel.BackgroundWorker
End Class
