Imports System.IO
Imports Xunit

' The licence, the configuration and the connection are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check, login and the main window's menus: a program folder of its
''' own with the template, what a valid licence gives, then what the program runs after the check.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
    End Sub

    <Fact>
    Public Sub SenzaLicenzaIlProgrammaSiFermaAlRifiuto()
        ' Only the licence refusal was shown: no login window.
        Assert.StartsWith("Licenza non valida: il programma non può essere avviato.", Ambiente.MessaggiAllAvvio.Single())
        Assert.Equal("Docfa", Reflection.Assembly.GetEntryAssembly().GetName().Name)
    End Sub

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseAggiornato()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "Docfa.db")))
        Dim login = Ambiente.Accedi()

        Dim principale = Ambiente.Principale()
        Assert.False(login.Visible)
        Assert.Same(login, Docfa.RisorseGlobali.frmLogIn)
        Assert.Equal(" v. 4.1 Build 35", principale.Text.Substring(principale.Text.IndexOf(" v. ")))
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(35, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(35, CInt(dt.Rows(0)("VersionePrimaLogin")))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT IDTipoImport FROM TipoImport ORDER BY IDTipoImport", dt)
        Assert.Equal({0, 1, 2}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        Ambiente.Chiudi(login)
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim login = Ambiente.Accedi("sbagliata")
        Assert.Equal("Username o password errati", Ambiente.Messaggi.Single())
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of Docfa.frmMain))
        login.Dispose()
    End Sub

    <Fact>
    Public Sub CambioPasswordValeAlLoginSuccessivo()
        Dim login = Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().mnuCambioPassword.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, Docfa.frmModificaPassword)
                            frm.txtPasswordAttuale.Text = "admin"
                            frm.txtNuovaPassword.Text = "nuova"
                            frm.txtConfermaPassword.Text = "nuova"
                            frm.btnConferma.PerformClick()
                        End Sub)
        Assert.Equal("Password modificata", Ambiente.Messaggi.Single())
        Ambiente.Chiudi(login)
        Assert.False(Docfa.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(Docfa.Sicurezza.ControllaUsername("admin", "nuova"))
    End Sub

    ''' <summary>
    ''' Esci ends the program: Application.Exit closes every window once (a close it asks for does not
    ''' call it again, which under Mono recursed until the stack overflowed).
    ''' </summary>
    <Fact>
    Public Sub EsciChiudeIlProgramma()
        Dim login = Ambiente.Accedi()
        Dim principale = Ambiente.Principale()
        principale.mnuEsci.PerformClick()
        Assert.True(principale.IsDisposed)
        Assert.True(login.IsDisposed)
        ' The quit message Application.Exit leaves would end the next test's first dialog.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub InformazioniEManualeOperativo()
        Dim login = Ambiente.Accedi()
        Dim info = Assert.IsType(Of UIElement.Forms.frmInfo)(Ambiente.Esegui(AddressOf Ambiente.Principale().mnuInformazioni.PerformClick).Single())
        Dim testi = String.Join("|", info.Controls.OfType(Of Label).Select(Function(l) l.Text))
        Assert.StartsWith("Leggi DOCFA|v. 4.1 Build 35|MISANOR", testi)
        Assert.Contains("0123456789", testi)
        ' ? > Manuale operativo opens this document beside the program (with the desktop's handler).
        Dim programma = AppDomain.CurrentDomain.BaseDirectory
        Assert.True(File.Exists(Path.Combine(programma, Docfa.RisorseGlobali.MANUALE_OPERATIVO.Replace("\", "/"))))
        Ambiente.Chiudi(login)
    End Sub

    ''' <summary>
    ''' A database of release 1 (the template's, whose first start stamps only the first-login
    ''' version) is brought to 35 by the main window: the old releases' tables and the VAT numbers
    ''' stored without their leading zero (the clean-up window that opens by itself).
    ''' </summary>
    <Fact>
    Public Sub DatabaseDiUnaVecchiaVersioneAggiornatoAlLogin()
        Docfa.Dichiarazioni.DB.ExecQry("INSERT INTO Intestati(IDIntestati,CodiceFiscale) VALUES (1,'1234567890')")
        Dim login = Ambiente.Accedi()
        Ambiente.Attendi(Function() Not Application.OpenForms.OfType(Of Docfa.frmBonificaPartiteIVA).Any())
        Ambiente.Chiudi(login)
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Versione FROM DatabaseInfo", dt)
        Assert.Equal(35, CInt(dt.Rows(0)(0)))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT CodiceFiscale FROM Intestati", dt)
        Assert.Equal("01234567890", dt.Rows(0)(0))
        Assert.False(Docfa.DocfaEsplora.DatiSincronizzati)
    End Sub

    ''' <summary>A version table of an older release, without the first-login counter, is completed at the start and brought to 35.</summary>
    <Fact>
    Public Sub TabellaVersioniDiUnaVecchiaReleaseCompletata()
        Docfa.Dichiarazioni.DB.ExecQry("DROP TABLE DatabaseInfo")
        Docfa.Dichiarazioni.DB.ExecQry("CREATE TABLE DatabaseInfo (Versione INTEGER)")
        Docfa.Dichiarazioni.DB.ExecQry("INSERT INTO DatabaseInfo(Versione) VALUES (1)")
        Docfa.My.MyApplication.Avvia()
        Ambiente.Chiudi(Ambiente.Accedi())
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal("35|35", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
    End Sub

    ''' <summary>
    ''' With municipality licences each one's database gets the first-login updates; the main window
    ''' then works on the licence start-up left in use and shows it.
    ''' </summary>
    <Fact>
    Public Sub LicenzeComunaliOgniDatabaseAggiornatoAllaPrimaLogin()
        Dim configurazione = LicenseManager.ProductConfiguration.Current
        For Each comune In {"Alfa", "Beta"}
            configurazione.ElencoLicenzeComune.Add(New LicenseManager.ProductConfiguration.LicenzaComune With {.NomeComune = comune, .NomeDataBase = Path.Combine(Cartella, comune & ".db")})
        Next
        configurazione.Salva()
        Docfa.My.MyApplication.Avvia()
        Dim login = Ambiente.Accedi()
        Assert.Equal("Licenza Selezionata: BETA", Ambiente.Principale().lblLicenzaSelezionata.Text)
        Ambiente.Chiudi(login)

        Dim versioni As New List(Of String)
        For Each comune In {"Alfa", "Beta"}
            Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Jet, .DatabaseName = Path.Combine(Cartella, comune & ".db")}
            Dim dt As DataTable = Nothing
            db.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
            versioni.Add(comune & " " & dt.Rows(0)("Versione").ToString & "/" & dt.Rows(0)("VersionePrimaLogin").ToString)
        Next
        Assert.Equal({"Alfa 1/35", "Beta 35/35"}, versioni)
    End Sub

    ''' <summary>An empty file named as the database (left by a connection to a missing one) is made from the template at the start.</summary>
    <Fact>
    Public Sub FileVuotoDelDatabaseFattoDalModelloAllAvvio()
        LicenseManager.ProductConfiguration.Current.NomeDatabase = Path.Combine(Cartella, "Vuoto.db")
        LicenseManager.ProductConfiguration.Current.Salva()
        File.WriteAllBytes(Path.Combine(Cartella, "Vuoto.db"), {})
        Docfa.My.MyApplication.Avvia()
        Dim login = Ambiente.Accedi()
        Assert.Single(Application.OpenForms.OfType(Of Docfa.frmMain))
        Ambiente.Chiudi(login)
    End Sub

    <Fact>
    Public Sub ComandoEsploraImmobileApreEsploraDatiConIFiltri()
        ' The sending product finds Docfa through its configured link (a do-nothing program here).
        Ambiente.ProgrammaCollegato(Cartella, LicenseManager.ProductInfo.ProductType.LeggiDocfa)
        Dim login = Ambiente.Accedi()
        Dim az As New LicenseManager.ProductLink.Azione With {.Comando = "EsploraDati_IMM"}
        az.Parametri.AddRange({"A", "12", "345", "6"})
        LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiDocfa, az, "admin", "admin")

        ' The explorer opens modally from the command listener (its warning on the synchronisation
        ' closed): its filters are read, then it is closed.
        Dim esplora As Docfa.frmEsploraDati = Nothing
        Ambiente.Esegui(Sub() Ambiente.Attendi(Function() esplora IsNot Nothing), Sub(f) esplora = TryCast(f, Docfa.frmEsploraDati))
        Assert.Equal("A|12|345|6", String.Join("|", esplora.txtFiltroSezione.Text, esplora.txtFiltroFoglio.Text, esplora.txtFiltroNumero.Text, esplora.txtFiltroSubalterno.Text))
        Ambiente.Chiudi(login)
    End Sub

    ''' <summary>
    ''' The print window the other programs open on a page (ICI, Leggi Ruolo): STAMPA prints it, or,
    ''' where the browser cannot print (Mono), says which file holds it.
    ''' </summary>
    <Fact>
    Public Sub StampaDiUnaPagina()
        Dim login = Ambiente.Accedi()
        Dim pagina = Path.Combine(Cartella, "pagina.html")
        File.WriteAllText(pagina, "<html><body>Riepilogo</body></html>")
        Dim stampa As New Docfa.frmStampaGriglie With {.NomeFile = pagina}
        stampa.VisualizzaDocumento()
        Ambiente.Esegui(Sub() stampa.ShowDialog(), Sub(f) Ambiente.Esegui(AddressOf CType(f, Docfa.frmStampaGriglie).btnStampa.PerformClick))
        Assert.Equal("Stampa non disponibile su questo sistema: la pagina è nel file " & pagina, Ambiente.Messaggi.Single())
        Ambiente.Chiudi(login)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Termina()
    End Sub

End Class
