Imports System.IO
Imports Xunit

''' <summary>
''' The Enterprise edition behind the licence check: the flag a valid Enterprise licence gives, the
''' Enterprise database made from the templates, then what the program runs on it.
''' </summary>
Public Class EnterpriseTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Origine As String = Path.Combine(Path.GetDirectoryName(GetType(EnterpriseTests).Assembly.Location), "Database")

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        For Each f In {"Template.sql", "TemplateEnterprise.sql"}
            File.Copy(Path.Combine(Origine, f), Path.Combine(Cartella, "Database", f))
        Next
        Dim enterprise = Path.Combine(Cartella, "Database", "Enterprise.db")
        File.WriteAllText(Path.Combine(Cartella, "Configurazione.xml"), "<Configurazione><NomeDatabase>Database/GALLAREX.db</NomeDatabase><PathFile>Archivio</PathFile>" &
                          "<SQLServerDatabase>" & enterprise & "</SQLServerDatabase></Configurazione>")
        ' The Redditi product's database (its stand-in), registered as the connection reads it.
        Dim redditi = Path.Combine(Cartella, "Database", "Redditi.db")
        File.WriteAllText(Path.Combine(Cartella, "Prodotti.ini"), "Redditi.Database=" & redditi)
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("GALLAREX-TEST", "Comune di Prova", Nothing)
        LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = True
        ' With the Enterprise flag the start-up check also makes the Enterprise database from the two templates.
        Assert.True(LicenseManager.ProductConfiguration.Check())
        Assert.True(File.Exists(enterprise))
        Call New GALLAREX.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabase(GALLAREX.TipoConnessioneDatabase.Automatica)
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabaseProdotti(GALLAREX.TipoConnessioneDatabase.Automatica)
    End Sub

    ''' <summary>What frmMain_Load runs first: the version updates, then the Enterprise ones.</summary>
    Private Shared Sub Aggiorna()
        GALLAREX.AggiornamentiVersione.Applica()
        GALLAREX.AggiornamentiVersione.ApplicaGallarexPlus()
    End Sub

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseEnterprise()
        Dim login As New GALLAREX.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = "admin"
        ' Closes, from a timer, the windows a step opens (message boxes, the start screen).
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot GALLAREX.frmLogin AndAlso TypeOf f IsNot GALLAREX.frmMain Then
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        login.btnAccedi.PerformClick()
        Application.DoEvents()
        t.Stop()

        ' frmMain_Load ran the version updates and the Enterprise ones on the Enterprise database (a failed update
        ' closes the program before the versions are written).
        Dim principale = Application.OpenForms.OfType(Of GALLAREX.frmMain).Single()
        Assert.True(principale.mnuGallarexPlus.Available)
        ' (Read through a connection of its own: the start-up credential copy re-points the shared one.)
        Dim enterprise As New Orm.Data.OrmDb
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabase(GALLAREX.TipoConnessioneDatabase.Enterprise, enterprise)
        Dim dt As DataTable = Nothing
        enterprise.ExecQry("SELECT Versione, VersioneEnterprise FROM DatabaseInfo", dt)
        Assert.Equal(178, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(178, CInt(dt.Rows(0)("VersioneEnterprise")))
        ' A column the first Enterprise step adds to a table only the Enterprise template makes.
        enterprise.ExecQry("SELECT IDImmobile FROM ENT_ICIOggetti", dt)
        principale.disconnessione = True
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub SincronizzazioneCopiaLeDichiarazioniRedditi()
        Aggiorna()
        Dim redditi = Programma.CreaDaModello(Path.Combine(Cartella, "Database", "Redditi.db"), "Redditi.sql")
        redditi.ExecQry("INSERT INTO Dichiarazioni (IDDichiarazione, fIDFlusso, TipoModello, CodiceFiscaleDichiarante, Cognome, Nome) VALUES (1, 1, '730', 'RSSMRA70A01F205X', 'ROSSI', 'MARIO')")
        Dim errori As Integer
        Dim registro = Path.Combine(Cartella, "sincronizzazione.log")
        Dim sinc As New GALLAREX.Sincronizzazione
        sinc.AvviaSincronizzazione(True, False, False, False, False, False, False, False, False, False, False, True, False, registro, errori)
        Assert.Equal("", File.ReadAllText(registro))
        Assert.Equal(0, errori)
        Dim enterprise As New Orm.Data.OrmDb
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabase(GALLAREX.TipoConnessioneDatabase.Enterprise, enterprise)
        Dim dt As DataTable = Nothing
        enterprise.ExecQry("SELECT CodiceFiscaleDichiarante, Cognome FROM RDT_Dichiarazioni", dt)
        Assert.Equal("RSSMRA70A01F205X", dt.Rows.Cast(Of DataRow).Single()("CodiceFiscaleDichiarante"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = False
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

    ''' <summary>The cross search in this edition lists the supplies of a taxpayer, a water one with blank spending and a gas one with blank year among them.</summary>
    <Fact>
    Public Sub RicercaIncrociataUtenzeConSpesaEAnnoVuoti()
        Aggiorna()
        Dim enterprise As New Orm.Data.OrmDb
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabase(GALLAREX.TipoConnessioneDatabase.Enterprise, enterprise)
        enterprise.ExecQry("INSERT INTO GDT_utenzeelettriche (IDUtenzaElettrica,AnnoRiferimento,CodiceFiscaleTitolare,SpesaConsumo) VALUES (1,2015,'CNTFNC55E05F205W',123.5)")
        enterprise.ExecQry("INSERT INTO GDT_utenzeacqua (IDUtenzaAcqua,AnnoRiferimento,CodiceFiscaleTitolare) VALUES (1,2016,'CNTFNC55E05F205W')")
        enterprise.ExecQry("INSERT INTO GDT_utenzegas (IDUtenzaGas,CodiceFiscaleTitolare,SpesaConsumo) VALUES (1,'CNTFNC55E05F205W',0)")
        Dim messaggi As New List(Of String)
        Dim frm = RicercaTests.RicercaIncrociata("CNTFNC55E05F205W", messaggi)
        Assert.Empty(messaggi)
        Assert.Equal({"I", "E", "G"}, frm.grdUtenze.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("T").Value.ToString()))
        frm.Dispose()
    End Sub

End Class
