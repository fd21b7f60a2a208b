Imports System.IO
Imports Xunit

' The licence, the configuration and the connections are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check: a program folder of its own with the template, what a valid
''' licence gives, then what the program runs after the check (configuration check, which creates
''' the database from the template, first-login updates, connections), then the login.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Friend ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(Cartella, "Database", "Template.sql"))
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.License.ImpostaLicenzaPerTest("CATASTO-TEST", "Comune di Prova", Nothing)
        Assert.True(LicenseManager.ProductConfiguration.Check())
        Call New LeggiCatasto.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabase()
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
    End Sub

    ''' <summary>Closes, from a timer, the windows a job opens (every open form but the login and the main window) and records them.</summary>
    Friend Shared Function ChiudiFinestre(aperte As List(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot LeggiCatasto.frmLogin AndAlso TypeOf f IsNot LeggiCatasto.frmMain Then
                                       aperte.Add(f)
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Friend Shared Function Accedi(password As String, aperte As List(Of Form)) As LeggiCatasto.frmLogin
        Dim login As New LeggiCatasto.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = ChiudiFinestre(aperte)
        login.btnAccedi.PerformClick()
        t.Stop()
        Return login
    End Function

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleEAggiornaIlDatabaseCreatoDalModello()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "LeggiCatasto.db")))
        Dim aperte As New List(Of Form)
        Dim login = Accedi("admin", aperte)

        Dim principale = Application.OpenForms.OfType(Of LeggiCatasto.frmMain).Single()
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
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim aperte As New List(Of Form)
        Dim login = Accedi("sbagliata", aperte)
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of LeggiCatasto.frmMain))
        login.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
