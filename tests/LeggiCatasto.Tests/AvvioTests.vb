Imports System.IO
Imports Xunit

' The licence, the configuration and the connections are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check: a program folder of its own with the template, what a valid
''' licence gives, then what the program runs after the check (configuration check, which creates
''' the database from the template, first-login updates, connections), then the login and the jobs
''' of the main window's File, Sicurezza and ? menus, its toolbar and its command listener.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Friend ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
    End Sub

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleEAggiornaIlDatabaseCreatoDalModello()
        ' Started as shipped, the program stops at the licence refusal.
        Assert.StartsWith("Licenza non valida", Ambiente.MessaggiAllAvvio.Single())
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "LeggiCatasto.db")))
        Dim login = Ambiente.Accedi()

        Dim principale = Ambiente.Principale()
        Assert.False(login.Visible)
        Assert.Equal("admin", LeggiCatasto.Sicurezza.Username)
        ' frmMain's load ran every schema update on the template database.
        Dim dt As DataTable = Nothing
        LeggiCatasto.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(47, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(47, CInt(dt.Rows(0)("VersionePrimaLogin")))
        LeggiCatasto.Dichiarazioni.DB.ExecQry("SELECT IncrociaTarsu, AbitazionePrincipale, IncrociaVersamentiTASI FROM Incrocio", dt)
        LeggiCatasto.Dichiarazioni.DB.ExecQry("SELECT TipoSincronizzazione, AnnoVersamentiTASI FROM Sincronizzazione", dt)
        Assert.Equal(1, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim login = Ambiente.Accedi("sbagliata")
        Assert.True(login.Visible)
        Assert.Equal("Username o password errati", Ambiente.Messaggi.Single())
        Assert.Empty(Application.OpenForms.OfType(Of LeggiCatasto.frmMain))
    End Sub

    <Fact>
    Public Sub LogoutRiportaAlLoginEdEsciChiudeIlProgramma()
        Dim login = Ambiente.Accedi()
        Dim principale = Ambiente.Principale()
        Ambiente.Esegui(AddressOf principale.btnEsci.PerformClick)
        Assert.True(principale.IsDisposed)
        Assert.True(login.Visible)

        ' Esci ends the program: Application.Exit closes every window once (a close it asks for does not call it again).
        login.txtPassword.Text = "admin"
        login.btnAccedi.PerformClick()
        principale = Ambiente.Principale()
        principale.EsciToolStripMenuItem.PerformClick()
        Assert.True(principale.IsDisposed)
        Assert.True(login.IsDisposed)
        ' The quit message Application.Exit leaves would end the next test's first dialog.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub LicenzaDelComuneSceltaDalMenuCambiaDatabase()
        File.WriteAllText(Path.Combine(Cartella, "Configurazione.xml"),
                          "<Configurazione><NomeDatabase>Database/Roma.db</NomeDatabase><PathFile>Archivio</PathFile>" &
                          "<LicenzaComune NomeComune=""Roma"" NomeDataBase=""Database/Roma.db"" /><LicenzaComune NomeComune=""Tivoli"" NomeDataBase=""Database/Tivoli.db"" /></Configurazione>")
        Ambiente.Prepara(Cartella)
        Dim login = Ambiente.Accedi()
        Dim principale = Ambiente.Principale()
        Dim voci = principale.tlsiLicenza.DropDownItems.OfType(Of ToolStripMenuItem).ToList()
        Assert.Equal({"Roma", "Tivoli"}, voci.Select(Function(v) v.Text))
        ' The licence whose database is open is the one checked (the start-up updates leave the last one).
        Assert.Equal({False, True}, voci.Select(Function(v) v.Checked))

        voci(0).PerformClick()
        Assert.Equal({True, False}, voci.Select(Function(v) v.Checked))
        Assert.Equal("Licenza Selezionata: ROMA", principale.lblLicenzaSelezionata.Text)
        Assert.EndsWith("Roma.db", LeggiCatasto.Dichiarazioni.DB.DatabaseName)
        ' The updates ran on the database of the licence chosen.
        Dim dt As DataTable = Nothing
        LeggiCatasto.Dichiarazioni.DB.ExecQry("SELECT Versione FROM DatabaseInfo", dt)
        Assert.Equal(47, CInt(dt.Rows(0)(0)))
    End Sub

    ''' <summary>Writes a command of a linked product into this program's command file and returns the explorer it opens.</summary>
    Private Shared Function Comando(comando_ As String, ParamArray parametri As String()) As LeggiCatasto.frmEsploraCatasto
        Dim righe = {"Comando=" & comando_, "Utente=admin", "Password=admin"}.Concat(parametri.Select(Function(p) "Parametro=" & p))
        File.WriteAllLines(Path.Combine(LicenseManager.Percorsi.CartellaProgramma, "Comandi.dat"), righe)
        Dim esplora As LeggiCatasto.frmEsploraCatasto = Nothing
        Ambiente.Esegui(Sub() Ambiente.Attendi(Function() esplora IsNot Nothing),
                        Sub(f) esplora = TryCast(f, LeggiCatasto.frmEsploraCatasto))
        Return esplora
    End Function

    <Fact>
    Public Sub ComandoEsploraDatiPerNomeApreLaRicercaEdAlLogoutNonEPiuAscoltato()
        Dim login = Ambiente.Accedi()
        Dim esplora = Comando("EsploraDati_DEN", "ROSSI", "MARIO")
        Assert.Equal("ROSSI MARIO", esplora.txtRIFiltroDenominazione.Text)

        ' After a logout only the main window of the next login listens.
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEsci.PerformClick)
        File.WriteAllLines(Path.Combine(Cartella, "Comandi.dat"), {"Comando=Apri"})
        Threading.Thread.Sleep(2000)
        Assert.True(File.Exists(Path.Combine(Cartella, "Comandi.dat")))
        login.txtPassword.Text = "admin"
        login.btnAccedi.PerformClick()
        Ambiente.Attendi(Function() Not File.Exists(Path.Combine(Cartella, "Comandi.dat")))
        esplora = Comando("EsploraDati_CF", "RSSMRA60B01H501U")
        Assert.Equal("RSSMRA60B01H501U", esplora.txtRIFiltroCodFiscalePIVA.Text)
    End Sub

    <Fact>
    Public Sub CambioPasswordValeAlLoginSuccessivo()
        Dim login = Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().CambioPasswordToolStripMenuItem.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmModificaPassword)
                            frm.txtPasswordAttuale.Text = "admin"
                            frm.txtNuovaPassword.Text = "nuova"
                            frm.txtConfermaPassword.Text = "diversa"
                            frm.btnConferma.PerformClick()
                            frm.txtConfermaPassword.Text = "nuova"
                            frm.btnConferma.PerformClick()
                        End Sub)
        Assert.Equal({"La nuova password e la conferma non coincidono", "Password modificata"}, Ambiente.Messaggi)
        Assert.False(LeggiCatasto.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(LeggiCatasto.Sicurezza.ControllaUsername("admin", "nuova"))
    End Sub

    <Fact>
    Public Sub MenuFileApreLeFinestreDiConfigurazioneEAvvisaDellAbbonamentoInScadenza()
        LicenseManager.License.ImpostaLicenzaPerTest("CATASTO-TEST", "Comune di Prova", Date.Today.AddDays(5))
        Dim login = Ambiente.Accedi()
        Dim principale = Ambiente.Principale()
        ' The subscription check at load tells of the expiry.
        Ambiente.Attendi(Function() Application.OpenForms.OfType(Of LicenseManager.frmSubscription).Any())
        Application.OpenForms.OfType(Of LicenseManager.frmSubscription).Single().Close()

        Dim finestre As New List(Of Type)
        For Each voce In {principale.ConfigurazioneIniziale, principale.mnuInsertNewSerial, principale.ToolStripMenuItemConfigurazioneConnession, principale.ToolStripMenuItem5}
            finestre.Add(Ambiente.Esegui(AddressOf voce.PerformClick).First().GetType())
        Next
        Assert.Equal({GetType(LicenseManager.frmConfigurazione), GetType(LicenseManager.frmMailSeriale), GetType(LicenseManager.frmConfigureConnection), GetType(LicenseManager.frmConfigureLink)}, finestre)
    End Sub

    <Fact>
    Public Sub BackupCopiaIlDatabaseNellaCartellaBackup()
        Dim login = Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().mnuFileBackupDatabase.PerformClick,
                        Sub(f) f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Esegui backup").PerformClick())
        Assert.StartsWith("Backup eseguito:", Ambiente.Messaggi.Single())
        Dim copia = Assert.Single(Directory.GetFiles(Path.Combine(Cartella, "Database", "Backup")))
        Assert.StartsWith("LeggiCatasto_", Path.GetFileName(copia))
    End Sub

    <Fact>
    Public Sub ManualeOperativoSpeditoColProgramma()
        ' ? > Manuale operativo opens this document beside the program (with the desktop's handler).
        Assert.True(File.Exists(Path.Combine(LeggiCatasto.Fn.ExePath(), "Documents", "Manuale_operativo_LeggiCATASTO.pdf")))
        Assert.Equal("Documents\Manuale_operativo_LeggiCATASTO.pdf", LeggiCatasto.RisorseGlobali.MANUALE_OPERATIVO)
    End Sub

    <Fact>
    Public Sub ControllaAggiornamentiDiceSeCeUnaBuildPiuRecente()
        Dim login = Ambiente.Accedi()
        Dim principale = Ambiente.Principale()
        Ambiente.Esegui(AddressOf principale.btnControllaAggiornamenti.PerformClick)
        Assert.Equal("Il programma è aggiornato all'ultima versione disponibile.", Ambiente.Messaggi.Single())
        ' As shipped, the program's configuration names the folder beside it that the update check reads.
        Dim configurazione = Configuration.ConfigurationManager.OpenExeConfiguration(Path.Combine(LeggiCatasto.Fn.ExePath(), "LeggiCatasto.exe"))
        Assert.Equal("Aggiornamenti", configurazione.AppSettings.Settings("UpdateService.Cartella").Value)
    End Sub

    <Fact>
    Public Sub InformazioniEVersioneDelProgramma()
        Dim login = Ambiente.Accedi()
        Dim principale = Ambiente.Principale()
        ' The windows show the program's name and version as its title and the update check give them.
        Assert.Equal("Leggi Catasto v. 6.5 Build 47", principale.Text)
        Dim info = Ambiente.Esegui(AddressOf principale.InformazioniSulProgrammaToolStripMenuItem.PerformClick).Single()
        Assert.IsType(Of UIElement.Forms.frmInfo)(info)
        Assert.Contains("v. 6.5 Build 47", info.Controls.OfType(Of Label).Select(Function(l) l.Text))
        Dim versione = Ambiente.Esegui(AddressOf principale.ToolStripMenuItem2.PerformClick).Single()
        Assert.IsType(Of UIElement.Forms.frmInfoVersione)(versione)
        Assert.Contains("Leggi Catasto v. 6.5 Build 47", versione.Controls.OfType(Of Label).Select(Function(l) l.Text))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Chiudi()
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
