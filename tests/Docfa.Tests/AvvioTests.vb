Imports System.IO
Imports Xunit

' The licence, the configuration and the connection are shared state: the tests run one at a time.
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
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("DOCFA-TEST", "Comune di Prova", Nothing)
        Docfa.My.MyApplication.Avvia()
    End Sub

    ''' <summary>Closes, from a timer, the message boxes a job shows (every open form but the login and the main window).</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot Docfa.frmLogin AndAlso TypeOf f IsNot Docfa.frmMain Then f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseAggiornato()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "Docfa.db")))
        Dim login As New Docfa.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = "admin"
        Dim t = ChiudiMessaggi()
        login.btnAccedi.PerformClick()
        t.Stop()

        Dim principale = Application.OpenForms.OfType(Of Docfa.frmMain).Single()
        Assert.False(login.Visible)
        Assert.Same(login, Docfa.RisorseGlobali.frmLogIn)
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(35, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(35, CInt(dt.Rows(0)("VersionePrimaLogin")))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT IDTipoImport FROM TipoImport ORDER BY IDTipoImport", dt)
        Assert.Equal({0, 1, 2}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim login As New Docfa.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = "sbagliata"
        Dim t = ChiudiMessaggi()
        login.btnAccedi.PerformClick()
        t.Stop()
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of Docfa.frmMain))
        login.Dispose()
    End Sub

    Private Function Accedi(password As String) As Docfa.frmLogin
        Dim login As New Docfa.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = ChiudiMessaggi()
        login.btnAccedi.PerformClick()
        t.Stop()
        Return login
    End Function

    <Fact>
    Public Sub CambioPasswordValeAlLoginSuccessivo()
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of Docfa.frmMain).Single()
        Dim frm As New Docfa.frmModificaPassword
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
        Assert.False(Docfa.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(Docfa.Sicurezza.ControllaUsername("admin", "nuova"))
    End Sub

    <Fact>
    Public Sub ComandoEsploraImmobileApreEsploraDatiConIFiltri()
        ' The sending product finds Docfa through its configured link (a do-nothing program here).
        Dim programma = Path.Combine(Cartella, "Docfa.sh")
        File.WriteAllText(programma, "#!/bin/sh" & vbLf)
        Process.Start("chmod", "+x """ & programma & """").WaitForExit()
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.LeggiDocfa, LicenseManager.ProductSettings.PROGRAMMA, programma)
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of Docfa.frmMain).Single()
        Dim az As New LicenseManager.ProductLink.Azione With {.Comando = "EsploraDati_IMM"}
        az.Parametri.AddRange({"A", "12", "345", "6"})
        LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiDocfa, az, "admin", "admin")

        ' The explorer opens modally from the command listener: its filters are read, then it is closed.
        Dim filtri As String = Nothing
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   Dim esplora = TryCast(f, Docfa.frmEsploraDati)
                                   If esplora IsNot Nothing Then
                                       filtri = String.Join("|", esplora.txtFiltroSezione.Text, esplora.txtFiltroFoglio.Text, esplora.txtFiltroNumero.Text, esplora.txtFiltroSubalterno.Text)
                                   End If
                                   If TypeOf f IsNot Docfa.frmLogin AndAlso TypeOf f IsNot Docfa.frmMain Then f.Close()
                               Next
                           End Sub
        t.Start()
        Dim fine = Date.Now.AddSeconds(20)
        While filtri Is Nothing AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        t.Stop()
        principale.Dispose()
        login.Dispose()
        Assert.Equal("A|12|345|6", filtri)
    End Sub

    <Fact>
    Public Sub EsportaCSVScriveLeColonneVisibiliConIlSeparatore()
        Dim griglia As New DataGridView With {.AllowUserToAddRows = False}
        griglia.Columns.Add("Sezione", "Sezione")
        griglia.Columns.Add("Nascosta", "Nascosta")
        griglia.Columns.Add("Indirizzo", "Indirizzo")
        griglia.Columns("Nascosta").Visible = False
        griglia.Rows.Add("A", "x", "VIA ROMA; 1")
        Dim frm As New Docfa.frmExportCSV With {.DatiExport = griglia}
        Dim file_ = Path.Combine(Cartella, "export.csv")
        frm.Esporta(file_)
        Assert.Equal({"Sezione;Indirizzo", "A;""VIA ROMA; 1"""}, File.ReadAllLines(file_))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
