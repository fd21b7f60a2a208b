' Drives the program's start-up and the main window's menus end to end. xUnit builds a new
' instance for every test, so each test gets its own random temporary folder: the constructor
' hands it to Ambiente.Prepara and Dispose ends with Ambiente.Chiudi. Most tests log in through
' Ambiente.Accedi and take the main window from Ambiente.Principale. They then trigger a menu
' item, acting on the dialog it opens through Ambiente.Apri. Results are read from the forms, from
' the messages gathered in Ambiente.Messaggi, from database rows returned by Ambiente.Righe and
' from files under the folder.
Imports System.IO
Imports Xunit

''' <summary>
''' Start-up behind the licence check, then the main window's own menus: login and logout, the
''' licences of the municipalities, configuration, serial, links, backup, updates, information,
''' subscription and the commands of the other programs.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp path keeps tests from sharing files;
    ''' LicenzaDelComuneSceltaDalMenu builds a second folder by appending L to it.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after each test; LicenzaDelComuneSceltaDalMenu also calls Chiudi itself before
        ' preparing again, so in that test it runs twice.
        Ambiente.Chiudi()
    End Sub

    <Fact>
    Public Sub SenzaLicenzaIlProgrammaSiFermaAlRifiuto()
        ' Only the licence refusal was shown: no login window.
        Assert.Equal({"MessageBoxForm"}, Ambiente.FinestreAllAvvio)
        ' Checks that the entry assembly seen during the test is named ICI.
        Assert.Equal("ICI", Reflection.Assembly.GetEntryAssembly().GetName().Name)
    End Sub

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseAggiornato()
        ' The template database must already exist under Database before login, because the
        ' version steps checked below are applied to it.
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "ICI.db")))
        Dim login = Ambiente.Accedi("admin")

        Dim principale = Ambiente.Principale()
        ' The login window is hidden, not closed, and stays the instance held in
        ' RisorseGlobali.frmLogIn; the logout test relies on this to find it visible again.
        Assert.False(login.Visible)
        Assert.Same(login, ICI.RisorseGlobali.frmLogIn)
        Assert.Equal("Leggi ICI v. 4.1 Build 56", principale.Text)
        ' The main window applied every version step to the template database.
        Dim dt = Ambiente.Righe("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo")
        ' Both version columns must equal 56, the same build the window title shows.
        Assert.Equal({56, 56}, dt.Rows(0).ItemArray.Select(Function(v) CInt(v)))
        Assert.Equal(9, CInt(Ambiente.Righe("SELECT COUNT(*) FROM MoltiplicatoriTerreni").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        ' Assert.Equal on the array fails if any message other than the single refusal was shown.
        Dim login = Ambiente.Accedi("sbagliata")
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of ICI.frmMain))
        Assert.Equal({"Username o password errati"}, Ambiente.Messaggi)
    End Sub

    <Fact>
    Public Sub LogoutConfermatoRiportaAlLogin()
        Dim login = Ambiente.Accedi("admin")
        Dim principale = Ambiente.Principale()
        ' The window may be either disposed or only hidden after the confirmed logout, and both
        ' are accepted; what matters is that the login window is visible again.
        Ambiente.Clic(principale.btnEsci)
        Assert.True(principale.IsDisposed OrElse Not principale.Visible)
        Assert.True(login.Visible)
    End Sub

    <Fact>
    Public Sub EsciChiudeIlProgramma()
        Ambiente.Accedi("admin")
        Dim principale = Ambiente.Principale()
        ' Closing asks the application to end, which closes the main window again: it must not recurse.
        principale.EsciToolStripMenuItem.PerformClick()
        ' DoEvents lets the queued close messages run before the checks; the main window must end
        ' disposed and no login window may be left open.
        Application.DoEvents()
        Assert.True(principale.IsDisposed)
        Assert.Empty(Application.OpenForms.OfType(Of ICI.frmLogin))
    End Sub

    <Fact>
    Public Sub CambioPasswordValeAlLoginSuccessivo()
        Ambiente.Accedi("admin")
        ' Ambiente.Apri takes the action that opens the dialog and the steps to run on it while it
        ' is open.
        Ambiente.Apri(Of ICI.frmModificaPassword)(Sub() Ambiente.Principale().CambioPasswordToolStripMenuItem.PerformClick(),
                                                 Sub(frm)
                                                     frm.txtPasswordAttuale.Text = "admin"
                                                     frm.txtNuovaPassword.Text = "nuova"
                                                     frm.txtConfermaPassword.Text = "nuova"
                                                     frm.btnConferma.PerformClick()
                                                 End Sub)
        ' The check calls Sicurezza.ControllaUsername directly, so it proves the new password was
        ' stored, not just accepted by the form: the old one now fails and the new one passes.
        Assert.False(ICI.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(ICI.Sicurezza.ControllaUsername("admin", "nuova"))
    End Sub

    <Fact>
    Public Sub LicenzaDelComuneSceltaDalMenu()
        Ambiente.Chiudi()
        ' The environment is rebuilt in a sibling folder with a configuration that lists two
        ' municipality licences, each with its own database file under Database.
        Ambiente.Prepara(Cartella & "L", "<Configurazione><NomeDatabase>Database/ICI.db</NomeDatabase><PathFile>Dati</PathFile>" &
                         "<LicenzaComune NomeComune=""Roma"" NomeDataBase=""Database/Roma.db"" SqlServerDataBase="""" />" &
                         "<LicenzaComune NomeComune=""Milano"" NomeDataBase=""Database/Milano.db"" SqlServerDataBase="""" /></Configurazione>")
        Ambiente.Accedi("admin")
        Dim principale = Ambiente.Principale()
        Assert.True(principale.tlsiLicenza.Visible)
        ' Single fails the test if the dropdown holds no Roma item or more than one.
        Dim roma = principale.tlsiLicenza.DropDownItems.Cast(Of ToolStripMenuItem).Single(Function(i) i.Text = "Roma")
        roma.PerformClick()
        ' Choosing Roma switches the shared DB to Roma.db, shows the name upper-cased in the label
        ' and leaves only that item checked.
        Assert.EndsWith("Roma.db", ICI.Dichiarazioni.DB.DatabaseName)
        Assert.Equal("Licenza Selezionata: ROMA", principale.lblLicenzaSelezionata.Text)
        Assert.Equal({"Roma"}, principale.tlsiLicenza.DropDownItems.Cast(Of ToolStripMenuItem).Where(Function(i) i.Checked).Select(Function(i) i.Text))
        ' The database of the licence got the version steps too.
        Assert.Equal(56, CInt(Ambiente.Righe("SELECT Versione FROM DatabaseInfo").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ConfigurazioneInizialeCambiaIlDatabase()
        Ambiente.Accedi("admin")
        ' Confirming a new name both switches the live database and writes the name into
        ' Configurazione.xml in the test folder.
        Ambiente.Apri(Of LicenseManager.frmConfigurazione)(Sub() Ambiente.Principale().ToolStripMenuItem2.PerformClick(),
                                                          Sub(frm)
                                                              frm.txtNomeDatabase.Text = "Database/Altro.db"
                                                              frm.btnOK.PerformClick()
                                                          End Sub)
        Assert.EndsWith("Altro.db", ICI.Dichiarazioni.DB.DatabaseName)
        Assert.Contains("Database/Altro.db", File.ReadAllText(Path.Combine(Cartella, "Configurazione.xml")))
    End Sub

    <Fact>
    Public Sub NuovoSerialeRifiutatoDalServizioLicenze()
        Ambiente.Accedi("admin")
        Ambiente.Apri(Of LicenseManager.frmMailSeriale)(Sub() Ambiente.Principale().mnuInsertNewSerial.PerformClick(),
                                                       Sub(frm)
                                                           frm.txtSeriale.Text = "ICI-0000-0000"
                                                           frm.txtEmail.Text = "tributi@comune.example"
                                                           frm.btnInvia.PerformClick()
                                                       End Sub)
        ' StartsWith checks only the opening of the refusal, so the rest of its text may vary.
        Assert.Contains(Ambiente.Messaggi, Function(m) m.StartsWith("Seriale non accettato."))
        ' Cancelled: the program does not restart and keeps its main window.
        Assert.False(Ambiente.Principale().IsDisposed)
    End Sub

    <Fact>
    Public Sub CollegamentoProdottiSalvato()
        Ambiente.Accedi("admin")
        Ambiente.Apri(Of LicenseManager.frmConfigureLink)(Sub() Ambiente.Principale().ToolStripMenuItem3.PerformClick(),
                                                         Sub(frm)
                                                             ' The grid is bound to a DataTable, so the program
                                                             ' path is set on the GALLAREX row in the data
                                                             ' itself; the OK button is found by its caption.
                                                             Dim dati = CType(frm.grdProdotti.DataSource, DataTable)
                                                             dati.Select("Prodotto='GALLAREX'")(0)("Programma") = "/opt/gedat/GALLAREX.exe"
                                                             Ambiente.Pulsanti(frm).Single(Function(b) b.Text = "OK").PerformClick()
                                                         End Sub)
        ' Saved in Prodotti.ini: the program the explorer sends GE.DA.T's commands to.
        LicenseManager.ProductSettings.Ricarica()
        ' Ricarica is called before the lookup so the value comes from what was just saved;
        ' GALLAREX is read back through ProductType.Ged2W.
        Assert.Equal("/opt/gedat/GALLAREX.exe", LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.Ged2W))
    End Sub

    <Fact>
    Public Sub BackupDelDatabaseNellaCartellaProposta()
        Ambiente.Accedi("admin")
        Ambiente.Apri(Of Backup.frmBackup)(Sub() Ambiente.Principale().mnuFileBackupDatabase.PerformClick(),
                                          Sub(frm) Ambiente.Pulsanti(frm).Single(Function(b) b.Text = "Esegui backup").PerformClick())
        ' Assert.Single on the ICI_*.db pattern requires exactly one backup file in the proposed
        ' Database/Backup folder.
        Assert.Single(Directory.GetFiles(Path.Combine(Cartella, "Database", "Backup"), "ICI_*.db"))
        Assert.Contains(Ambiente.Messaggi, Function(m) m.StartsWith("Backup eseguito"))
    End Sub

    <Fact>
    Public Sub ApriCartellaDatabase()
        Ambiente.Accedi("admin")
        ' The folder is handed to the desktop, which has no handler here: only that may fail.
        Dim errore = Record.Exception(Sub() Ambiente.Principale().ToolStripMenuItem4.PerformClick())
        ' Record.Exception captures the error instead of failing; no exception or a Win32Exception
        ' are both accepted, and any other exception's text becomes the failure message.
        Assert.True(errore Is Nothing OrElse TypeOf errore Is ComponentModel.Win32Exception, If(errore?.ToString, ""))
    End Sub

    <Fact>
    Public Sub ControllaAggiornamentiComeSpeditoESuUnaNuovaBuild()
        Ambiente.Accedi("admin")
        Dim principale = Ambiente.Principale()
        Ambiente.Clic(principale.btnControllaAggiornamenti)
        ' With nothing published yet, the check reports the program up to date as the only
        ' message.
        Assert.Equal({"Il programma è aggiornato all'ultima versione disponibile."}, Ambiente.Messaggi)

        ' A newer build published in the update folder the program's settings name.
        Dim pubblicazioni = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Aggiornamenti", "Pubblicazioni.xml")
        ' The publication file goes next to the test binaries and is deleted in Finally, so later
        ' tests never see the newer build.
        Directory.CreateDirectory(Path.GetDirectoryName(pubblicazioni))
        Try
            File.WriteAllText(pubblicazioni, "<Pubblicazioni><Prodotto Nome=""ICI"" Build=""57"" Note=""Nuovi moltiplicatori"" /></Pubblicazioni>")
            ' Messages are cleared first so that Single below sees only the second check's
            ' message.
            Ambiente.Messaggi.Clear()
            Ambiente.Clic(principale.btnControllaAggiornamenti)
            ' Build 57 against the installed 56 triggers the update notice, which names both
            ' builds.
            Assert.StartsWith("È disponibile un aggiornamento: Build 57 (installata: Build 56).", Ambiente.Messaggi.Single())
        Finally
            File.Delete(pubblicazioni)
        End Try
    End Sub

    <Fact>
    Public Sub InformazioniVersioneEManuale()
        Ambiente.Accedi("admin")
        Dim principale = Ambiente.Principale()
        ' Each information dialog must hold a control with the version text; the second dialog's
        ' text leaves out the program name.
        Ambiente.Apri(Of UIElement.Forms.frmInfoVersione)(Sub() principale.tlsInfoSullaVersione.PerformClick(),
                                                         Sub(frm) Assert.Contains(frm.Controls.Cast(Of Control), Function(c) c.Text = "Leggi ICI v. 4.1 Build 56"))
        Ambiente.Apri(Of UIElement.Forms.frmInfo)(Sub() principale.InformazioniSulProgrammaToolStripMenuItem.PerformClick(),
                                                 Sub(frm) Assert.Contains(frm.Controls.Cast(Of Control), Function(c) c.Text = "v. 4.1 Build 56"))
        ' The manual is shipped where the menu opens it; the desktop opens it (here it has no handler).
        Assert.True(File.Exists(Path.Combine(ICI.Fn.ExePath(), ICI.RisorseGlobali.MANUALE_OPERATIVO.Replace("\", "/"))))
        Dim errore = Record.Exception(Sub() principale.btnManualeOperativo.PerformClick())
        Assert.True(errore Is Nothing OrElse TypeOf errore Is ComponentModel.Win32Exception, If(errore?.ToString, ""))
    End Sub

    <Fact>
    Public Sub AbbonamentoInScadenzaAvvisato()
        LicenseManager.License.ImpostaLicenzaPerTest("ICI-TEST", "Comune di Prova", Date.Today.AddDays(10))
        Dim avvisi As New List(Of String)
        ' A licence expiring ten days from today is set before login so the background check finds
        ' it near expiry; t is stopped once the wait ends, and avvisi is expected to collect
        ' frmSubscription.
        Dim t = Ambiente.ChiudiFinestre(avvisi)
        Ambiente.Accedi("admin")
        ' The check runs in the background when the main window opens and shows its notice.
        Dim fine = Date.Now.AddSeconds(10)
        ' Polls for up to ten seconds, pumping messages so the background check can finish and
        ' show its window; on timeout the assertion below fails.
        While Not avvisi.Contains("frmSubscription") AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        t.Stop()
        Assert.Contains("frmSubscription", avvisi)
        Assert.StartsWith("Servizio valido fino al ", Ambiente.Principale().lblSubscriptionInformation.Text)
    End Sub

    <Fact>
    Public Sub ComandoDiUnAltroProgrammaApreLaRicercaPerCodiceFiscale()
        ' The test flow is imported first so that a holder with this tax code exists to be found.
        ICI.ICIImport.EseguiImport(Ambiente.FlussoDiProva(Cartella))
        Ambiente.Accedi("admin")
        Dim trovati = -1
        ' Leggi Tarsu (or GE.DA.T) asks for the notes of a tax code through Comandi.dat: the search
        ' opens with the code in its filter, CERCA finds its holder.
        Ambiente.Apri(Of ICI.frmRicerca)(Sub()
                                             ' Writing Comandi.dat into the test folder is the
                                             ' trigger; the command is not handled at once, so the
                                             ' loop pumps messages for up to ten seconds until the
                                             ' search window's steps set trovati.
                                             File.WriteAllLines(Path.Combine(Cartella, "Comandi.dat"), {"Comando=EsploraDati_CF", "Utente=admin", "Password=admin", "Parametro=RSSMRA60C15H501X"})
                                             Dim fine = Date.Now.AddSeconds(10)
                                             While trovati = -1 AndAlso Date.Now < fine
                                                 Application.DoEvents()
                                                 Threading.Thread.Sleep(50)
                                             End While
                                         End Sub,
                                         Sub(frm)
                                             Assert.Equal("RSSMRA60C15H501X", frm.txtIntestatarioFiltroCodiceFiscale.Text)
                                             frm.btnCercaIntestatario.PerformClick()
                                             trovati = frm.grdIntestatario.Rows.Count
                                         End Sub)
        Assert.Equal(1, trovati)
        ' The command file is gone afterwards, so the command was consumed rather than left to run
        ' again.
        Assert.False(File.Exists(Path.Combine(Cartella, "Comandi.dat")))
    End Sub

End Class
