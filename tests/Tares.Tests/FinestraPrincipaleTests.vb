Imports System.IO
Imports Xunit

''' <summary>
''' The jobs of the main window's menus and toolbar after the login: configuration, connections and
''' links, serial, backup, logout and exit, password, information, updates, commands of other products.
''' </summary>
Public Class FinestraPrincipaleTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Login As Tares.frmLogin
    Private Principale As Tares.frmMain

    Public Sub New()
        Ambiente.Prepara(Cartella)
        Login = Ambiente.Accedi("admin", New List(Of Form))
        Principale = Ambiente.FinestraPrincipale()
    End Sub

    <Fact>
    Public Sub ConfigurazioneInizialeSalvataEUsata()
        Ambiente.Usa(Of LicenseManager.frmConfigurazione)(AddressOf Principale.ConfigurazioneIniziale.PerformClick,
                                                          Sub(f)
                                                              f.txtPathFile.Text = Path.Combine(Cartella, "Documenti")
                                                              f.btnOK.PerformClick()
                                                          End Sub)
        Assert.Contains("<PathFile>" & Path.Combine(Cartella, "Documenti") & "</PathFile>", File.ReadAllText(Path.Combine(Cartella, "Configurazione.xml")))
        Assert.Equal(Path.Combine(Cartella, "Documenti"), LicenseManager.ProductConfiguration.Current.PathFile)
        Assert.Equal(Path.Combine(Cartella, "Database", "Tares.db"), Tares.Dichiarazioni.DB.DatabaseName)
    End Sub

    <Fact>
    Public Sub ConnessioneELinkDiUnProdottoSalvatiInProdottiIni()
        Ambiente.Usa(Of LicenseManager.frmConfigureConnection)(AddressOf Principale.ToolStripMenuItemConfigurazioneConnession.PerformClick,
                                                               Sub(f) Ambiente.ImpostaProdotto(f.grdProdotti, "Redditi", "Database", "Database/Redditi.db"))
        Ambiente.Usa(Of LicenseManager.frmConfigureLink)(AddressOf Principale.ToolStripMenuItem5.PerformClick,
                                                         Sub(f) Ambiente.ImpostaProdotto(f.grdProdotti, "LeggiCatasto", "Programma", "/opt/LeggiCatasto/LeggiCatasto.exe"))
        Dim righe = File.ReadAllLines(Path.Combine(Cartella, "Prodotti.ini"))
        Assert.Contains("Redditi.Database=Database/Redditi.db", righe)
        Assert.Contains("LeggiCatasto.Programma=/opt/LeggiCatasto/LeggiCatasto.exe", righe)
        ' The connections already there stay.
        Assert.Contains("Tarsu.Database=Database/LeggiTarsu.db", righe)
    End Sub

    ''' <summary>The licence service (its stand-in) refuses the serial: the user is told, nothing is saved, the program goes on.</summary>
    <Fact>
    Public Sub NuovoSerialeRifiutatoDalServizioLicenze()
        Dim messaggi = Ambiente.Usa(Of LicenseManager.frmMailSeriale)(AddressOf Principale.mnuInsertNewSerial.PerformClick,
                                                                     Sub(f)
                                                                         f.txtSeriale.Text = "AAAA-BBBB-CCCC"
                                                                         f.txtEmail.Text = "tributi@comune.example"
                                                                         f.btnInvia.PerformClick()
                                                                     End Sub)
        Assert.StartsWith("Seriale non accettato.", messaggi.Single())
        Assert.DoesNotContain("Seriale", File.ReadAllText(Path.Combine(Cartella, "Configurazione.xml")))
        Assert.False(Principale.IsDisposed)
    End Sub

    <Fact>
    Public Sub BackupDelDatabaseNellaCartellaScelta()
        Dim copie = Path.Combine(Cartella, "Copie")
        Dim messaggi = Ambiente.Usa(Of Backup.frmBackup)(AddressOf Principale.mnuFileBackupDatabase.PerformClick,
                                                        Sub(f)
                                                            Ambiente.Controlli(f).OfType(Of TextBox).Single().Text = copie
                                                            Ambiente.Controlli(f).OfType(Of Button).Single(Function(b) b.Text = "Esegui backup").PerformClick()
                                                        End Sub)
        Dim copia = Directory.GetFiles(copie, "Tares_*.db").Single()
        Assert.StartsWith("Backup eseguito:", messaggi.Single())
        Assert.Equal(File.ReadAllBytes(Path.Combine(Cartella, "Database", "Tares.db")).Length, File.ReadAllBytes(copia).Length)
    End Sub

    ''' <summary>Logout brings the login back; after a new login, Esci ends the program (once: no window is left).</summary>
    <Fact>
    Public Sub LogoutRiportaAlLoginEdEsciChiudeIlProgramma()
        Dim aperte As New List(Of Form)
        Dim t = Ambiente.ChiudiFinestre(aperte, rispondiSi:=True)
        Principale.btnEsci.PerformClick()
        Assert.Equal("Si è sicuri di voler disconnettere?", Ambiente.Testo(aperte.Single()))
        Assert.True(Principale.IsDisposed)
        Assert.True(Login.Visible)

        Login.txtPassword.Text = "admin"
        Login.btnAccedi.PerformClick()
        t.Stop()
        Principale = Ambiente.FinestraPrincipale()
        Principale.EsciToolStripMenuItem.PerformClick()
        ' Application.Exit leaves a quit message in the queue: it is taken here, as the program's loop takes it.
        Application.DoEvents()
        Assert.True(Principale.IsDisposed)
        Assert.True(Login.IsDisposed)
    End Sub

    <Fact>
    Public Sub CambioPasswordValeAlLoginSuccessivo()
        Dim messaggi = Ambiente.Usa(Of Tares.frmModificaPassword)(AddressOf Principale.CambioPasswordToolStripMenuItem.PerformClick,
                                                                 Sub(f)
                                                                     f.txtPasswordAttuale.Text = "sbagliata"
                                                                     f.txtNuovaPassword.Text = "nuova"
                                                                     f.txtConfermaPassword.Text = "nuova"
                                                                     f.btnConferma.PerformClick()
                                                                     f.txtPasswordAttuale.Text = "admin"
                                                                     f.btnConferma.PerformClick()
                                                                 End Sub)
        Assert.Equal({"La password attuale non è corretta", "Password modificata"}, messaggi)
        Assert.False(Tares.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(Tares.Sicurezza.ControllaUsername("admin", "nuova"))
    End Sub

    ''' <summary>Both information windows show the product name and the version of the title (the program's project carries them).</summary>
    <Fact>
    Public Sub InformazioniSulProgrammaESullaVersione()
        Dim etichette = Function(f As Form) Ambiente.Controlli(f).OfType(Of Label).Select(Function(l) l.Text).ToList()
        Dim versione As New List(Of String), informazioni As New List(Of String)
        Ambiente.Usa(Of UIElement.Forms.frmInfoVersione)(AddressOf Principale.ToolStripMenuItem2.PerformClick, Sub(f) versione.AddRange(etichette(f)))
        Ambiente.Usa(Of UIElement.Forms.frmInfo)(AddressOf Principale.InformazioniSulProgrammaToolStripMenuItem.PerformClick, Sub(f) informazioni.AddRange(etichette(f)))
        Assert.Equal("Leggi Tares v. 2.1 Build 15", Principale.Text)
        Assert.Contains(Principale.Text, versione)
        Assert.Contains("Leggi Tares", informazioni)
        Assert.Contains("v. 2.1 Build 15", informazioni)
    End Sub

    ''' <summary>A newer build of the running program published by the update service: its notice.</summary>
    <Fact>
    Public Sub ControllaAggiornamentiSegnalaLaBuildPubblicata()
        ' The runner's configuration is the one read: the setting the program's App.config gives is added
        ' to it, in memory (Mono keeps the configuration it reads in its ClientConfigurationSystem).
        Dim sistema = GetType(Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim impostazioni = CType(sistema.GetType().GetProperty("Configuration", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(sistema), Configuration.Configuration).AppSettings.Settings
        impostazioni.Add("UpdateService.Cartella", Path.Combine(Cartella, "Aggiornamenti"))
        Directory.CreateDirectory(Path.Combine(Cartella, "Aggiornamenti"))
        Dim programma = Reflection.Assembly.GetEntryAssembly().GetName().Name
        File.WriteAllText(Path.Combine(Cartella, "Aggiornamenti", "Pubblicazioni.xml"),
                          "<Pubblicazioni><Prodotto Nome=""" & programma & """ Build=""16"" Note=""Nuovi tracciati"" /></Pubblicazioni>")
        Dim aperte As New List(Of Form)
        Dim t = Ambiente.ChiudiFinestre(aperte)
        Principale.btnControllaAggiornamenti.PerformClick()
        t.Stop()
        impostazioni.Remove("UpdateService.Cartella")
        Assert.StartsWith("È disponibile un aggiornamento: Build 16 (installata: Build 15).", Ambiente.Testo(aperte.Single()))
    End Sub

    ''' <summary>
    ''' Another product asks Tares to come forward through Comandi.dat: the main window's listener takes
    ''' the command (the listeners of the windows of the earlier tests stopped with their window).
    ''' </summary>
    <Fact>
    Public Sub ComandoApriDiUnAltroProdotto()
        Dim comandi = Path.Combine(Cartella, "Comandi.dat")
        File.WriteAllLines(comandi, {"Comando=Apri", "Utente=admin", "Password=admin"})
        Ambiente.Attendi(Function() Not File.Exists(comandi))
        ' The command runs on a thread of its own, which brings the window forward through it.
        Dim fine = Date.Now.AddSeconds(1)
        While Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.False(Principale.IsDisposed)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Principale.Dispose()
        Login.Dispose()
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

End Class
