Imports System.IO
Imports Xunit

' The licence, the configuration and the connections are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check: a program folder of its own with the template, what a valid
''' licence gives, then what MyApplication_Startup runs after the check, and the login.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(AvvioTests).Assembly.Location), "Database", "Template.sql"), Path.Combine(Cartella, "Database", "Template.sql"))
        ' The runner's configuration file is the one read here, so the program's settings come from its configuration file.
        File.WriteAllText(Path.Combine(Cartella, "Configurazione.xml"), "<Configurazione><NomeDatabase>Database/GALLAREX.db</NomeDatabase><PathFile>Archivio</PathFile></Configurazione>")
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.License.ImpostaLicenzaPerTest("GALLAREX-TEST", "Comune di Prova", Nothing)
        Programma.Avvia()
    End Sub

    ''' <summary>Closes, from a timer, the message boxes a step shows (every open form but the login and the main window).</summary>
    Private Shared Function ChiudiMessaggi(chiusi As List(Of String)) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot GALLAREX.frmLogin AndAlso TypeOf f IsNot GALLAREX.frmMain Then
                                       chiusi.Add(f.Text)
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Accedi(username As String, password As String, chiusi As List(Of String)) As GALLAREX.frmLogin
        Dim login As New GALLAREX.frmLogin
        login.Show()
        login.txtUsername.Text = username
        login.txtPassword.Text = password
        Dim t = ChiudiMessaggi(chiusi)
        login.btnAccedi.PerformClick()
        Application.DoEvents()
        t.Stop()
        Return login
    End Function

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleConIMenu()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "GALLAREX.db")))
        Dim chiusi As New List(Of String)
        Dim login = Accedi("admin", "admin", chiusi)

        Dim principale = Application.OpenForms.OfType(Of GALLAREX.frmMain).Single()
        Assert.False(login.Visible)
        Assert.Same(login, GALLAREX.RisorseGlobali.frmLogIn)
        Assert.Equal("GE.DA.T  v. 7.5 Build 178", principale.Text)
        Assert.True(principale.mnuUtenti.Enabled)
        Assert.False(principale.mnuGallarexPlus.Available)
        ' The administrator's profile opens the cross search at start (its window was closed by the timer).
        Assert.Contains("Ricerca incrociata", chiusi)
        Dim dt As DataTable = Nothing
        GALLAREX.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(178, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(178, CInt(dt.Rows(0)("VersionePrimaLogin")))
        principale.disconnessione = True
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub LogoutMostraDiNuovoIlLogin()
        ' The program's login window is the default instance (its main form), which logout shows again.
        Dim login = GALLAREX.My.MyProject.Forms.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = "admin"
        Dim t = ChiudiMessaggi(New List(Of String))
        login.btnAccedi.PerformClick()
        Dim principale = Application.OpenForms.OfType(Of GALLAREX.frmMain).Single()
        principale.mnuFileLogout.PerformClick()
        Application.DoEvents()
        t.Stop()
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of GALLAREX.frmMain))
        Assert.Equal("", login.txtPassword.Text)
        login.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim chiusi As New List(Of String)
        Dim login = Accedi("admin", "sbagliata", chiusi)
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of GALLAREX.frmMain))
        Assert.Equal({"Accesso negato"}, chiusi)
        Assert.Equal(GALLAREX.Sicurezza.EsitoAccesso.Fallito, GALLAREX.Sicurezza.Accedi("admin", "sbagliata"))
        login.Dispose()
    End Sub

    <Fact>
    Public Sub UtenteBloccatoRifiutato()
        GALLAREX.Dichiarazioni.DB.ExecQry("UPDATE utenti SET bloccato=1 WHERE username='admin'")
        Dim chiusi As New List(Of String)
        Dim login = Accedi("admin", "admin", chiusi)
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of GALLAREX.frmMain))
        Assert.Equal({"Accesso negato"}, chiusi)
        login.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
