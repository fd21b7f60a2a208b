Imports System.IO
Imports Xunit

' The licence, the configuration and the connection are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check: a program folder of its own with the template, what a valid
''' licence gives, then what the program's start-up runs after the check (configuration check,
''' first-login updates, connection).
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(Cartella, "Database", "Template.sql"))
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("ICI-TEST", "Comune di Prova", Nothing)
        Assert.True(LicenseManager.ProductConfiguration.Check())
        Call New ICI.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        ICI.Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub

    ''' <summary>Closes, from a timer, the message boxes a job shows (every open form but the login and the main window).</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot ICI.frmLogin AndAlso TypeOf f IsNot ICI.frmMain Then f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Accedi(password As String) As ICI.frmLogin
        Dim login As New ICI.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = ChiudiMessaggi()
        login.btnAccedi.PerformClick()
        t.Stop()
        Return login
    End Function

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseAggiornato()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "ICI.db")))
        Dim login = Accedi("admin")

        Dim principale = Application.OpenForms.OfType(Of ICI.frmMain).Single()
        Assert.False(login.Visible)
        Assert.Same(login, ICI.RisorseGlobali.frmLogIn)
        ' The main window applied every version step to the template database.
        Dim dt As DataTable = Nothing
        ICI.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal({56, 56}, dt.Rows(0).ItemArray.Select(Function(v) CInt(v)))
        ICI.Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM MoltiplicatoriTerreni", dt)
        Assert.Equal(9, CInt(dt.Rows(0)(0)))
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim login = Accedi("sbagliata")
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of ICI.frmMain))
        login.Dispose()
    End Sub

    Private Shared Function Pulsanti(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button).Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Pulsanti(x)))
    End Function

    <Fact>
    Public Sub LogoutConfermatoRiportaAlLogin()
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of ICI.frmMain).Single()
        ' The confirmation is answered Yes (closed after a few seconds if no Yes button is found, so the test fails instead of hanging).
        Dim giri = 0
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               giri += 1
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f Is ICI.frmLogin OrElse TypeOf f Is ICI.frmMain Then Continue For
                                   Dim si = Pulsanti(f).FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes OrElse b.Text.Replace("&", "") = "Yes" OrElse b.Text.Replace("&", "") = "Sì")
                                   If si IsNot Nothing Then si.PerformClick() Else If giri > 20 Then f.Close()
                               Next
                           End Sub
        t.Start()
        principale.btnEsci.PerformClick()
        t.Stop()
        Assert.True(principale.IsDisposed OrElse Not principale.Visible)
        Assert.True(login.Visible)
        login.Dispose()
    End Sub

    <Fact>
    Public Sub CambioPasswordValeAlLoginSuccessivo()
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of ICI.frmMain).Single()
        Dim frm As New ICI.frmModificaPassword
        frm.Show()
        frm.txtPasswordAttuale.Text = "admin"
        frm.txtNuovaPassword.Text = "nuova"
        frm.txtConfermaPassword.Text = "nuova"
        Dim t = ChiudiMessaggi()
        frm.btnConferma.PerformClick()
        t.Stop()
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        principale.Dispose()
        login.Dispose()
        Assert.False(ICI.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(ICI.Sicurezza.ControllaUsername("admin", "nuova"))
    End Sub

    <Fact>
    Public Sub TerreniEsportatiInCsvConIntestazione()
        Dim terreni As New DataTable
        terreni.Columns.Add("Foglio")
        terreni.Columns.Add("Qualita")
        terreni.Rows.Add("12", "SEMINATIVO ""A""; IRRIGUO")
        Dim frm As New ICI.frmExportCSVTerreni With {.DatiExport = terreni}
        Dim file_ = Path.Combine(Cartella, "terreni.csv")
        frm.EsportaTerreni(file_)
        Assert.Equal({"""Foglio"";""Qualita""", """12"";""SEMINATIVO """"A""""; IRRIGUO"""}, File.ReadAllLines(file_))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
