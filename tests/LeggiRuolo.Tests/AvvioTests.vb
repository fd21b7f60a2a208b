Imports System.IO
Imports Xunit

' The licence, the configuration and the connections are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check: a program folder of its own with the template, what a valid
''' licence gives, then what the program runs after the check.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(Cartella, "Database", "Template.sql"))
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.License.ImpostaLicenzaPerTest("RUOLO-TEST", "Comune di Prova", Nothing)
        LeggiRuolo.My.MyApplication.Avvia()
    End Sub

    ''' <summary>Closes, from a timer, the message boxes a job shows (every open form but the login and the main window).</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot LeggiRuolo.frmLogin AndAlso TypeOf f IsNot LeggiRuolo.frmMain Then f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Accedi(password As String) As LeggiRuolo.frmLogin
        Dim login As New LeggiRuolo.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = ChiudiMessaggi()
        login.btnAccedi.PerformClick()
        t.Stop()
        Return login
    End Function

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseCreatoDalModello()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "LeggiRuolo.db")))
        Dim login = Accedi("admin")

        Dim principale = Application.OpenForms.OfType(Of LeggiRuolo.frmMain).Single()
        Assert.False(login.Visible)
        Assert.Same(login, LeggiRuolo.RisorseGlobali.frmLogIn)
        Assert.Equal("admin", LeggiRuolo.Sicurezza.Username)
        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(35, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(35, CInt(dt.Rows(0)("VersionePrimaLogin")))
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim login = Accedi("sbagliata")
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of LeggiRuolo.frmMain))
        login.Dispose()
    End Sub

    <Fact>
    Public Sub CambioPasswordValeAlProssimoAccesso()
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of LeggiRuolo.frmMain).Single()
        Dim frm As New LeggiRuolo.frmModificaPassword
        frm.Show(principale)
        frm.txtPasswordAttuale.Text = "admin"
        frm.txtNuovaPassword.Text = "ruolo2"
        frm.txtConfermaPassword.Text = "ruolo2"
        Dim t = ChiudiMessaggi()
        frm.btnConferma.PerformClick()
        t.Stop()
        Assert.False(LeggiRuolo.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(LeggiRuolo.Sicurezza.ControllaUsername("admin", "ruolo2"))
        frm.Dispose()
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub ComandoEsploraDatiCFApreLaRicercaConIlCodice()
        ' The sending product finds Leggi Ruolo through its configured link (a do-nothing program here).
        Dim programma = Path.Combine(Cartella, "LeggiRuolo.sh")
        File.WriteAllText(programma, "#!/bin/sh" & vbLf)
        Process.Start("chmod", "+x """ & programma & """").WaitForExit()
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.Ruolo, LicenseManager.ProductSettings.PROGRAMMA, programma)
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of LeggiRuolo.frmMain).Single()
        Dim az As New LicenseManager.ProductLink.Azione With {.Comando = "EsploraDati_CF"}
        az.Parametri.Add("RSSMRA60C15H501X")
        LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Ruolo, az, "admin", "admin")

        ' The search opens modally from the command listener: its filter is read, then it is closed.
        Dim filtro As String = Nothing
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   Dim esplora = TryCast(f, LeggiRuolo.frmEsplora)
                                   If esplora IsNot Nothing Then filtro = esplora.txtFiltroIntestatarioCodiceFiscale.Text
                                   If TypeOf f IsNot LeggiRuolo.frmLogin AndAlso TypeOf f IsNot LeggiRuolo.frmMain Then f.Close()
                               Next
                           End Sub
        t.Start()
        Dim fine = Date.Now.AddSeconds(20)
        While filtro Is Nothing AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        t.Stop()
        principale.Dispose()
        login.Dispose()
        Assert.Equal("RSSMRA60C15H501X", filtro)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
