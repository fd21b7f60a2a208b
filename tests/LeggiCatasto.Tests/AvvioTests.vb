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
        Ambiente.Prepara(Cartella)
    End Sub

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleEAggiornaIlDatabaseCreatoDalModello()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "LeggiCatasto.db")))
        Dim aperte As New List(Of Form)
        Dim login = Ambiente.Accedi("admin", aperte)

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
        Dim login = Ambiente.Accedi("sbagliata", aperte)
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of LeggiCatasto.frmMain))
        login.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
