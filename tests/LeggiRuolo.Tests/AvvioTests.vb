Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

' The licence, the configuration and the connections are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check, login and the main window's own menus: a program folder of
''' its own with the template, what a valid licence gives, then what the program runs after the check.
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
        Assert.Equal("LeggiRuolo", Reflection.Assembly.GetEntryAssembly().GetName().Name)
    End Sub

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseCreatoDalModello()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "LeggiRuolo.db")))
        Dim login = Ambiente.Accedi()

        Assert.False(login.Visible)
        Assert.Same(login, LeggiRuolo.RisorseGlobali.frmLogIn)
        Assert.Equal("Leggi Ruolo", Ambiente.Principale().Text)
        Assert.Equal("admin", LeggiRuolo.Sicurezza.Username)
        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(35, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(35, CInt(dt.Rows(0)("VersionePrimaLogin")))
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim login = Ambiente.Accedi("sbagliata")
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of LeggiRuolo.frmMain))
    End Sub

    <Fact>
    Public Sub CambioPasswordValeAlProssimoAccesso()
        Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().mnuCambioPassword.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmModificaPassword)
                            frm.txtPasswordAttuale.Text = "admin"
                            frm.txtNuovaPassword.Text = "ruolo2"
                            frm.txtConfermaPassword.Text = "ruolo2"
                            frm.btnConferma.PerformClick()
                        End Sub)
        Assert.False(LeggiRuolo.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(LeggiRuolo.Sicurezza.ControllaUsername("admin", "ruolo2"))
    End Sub

    ''' <summary>Logout (confirmed) brings the login back; Esci ends the program, closing every window once.</summary>
    <Fact>
    Public Sub LogoutEdEsci()
        Dim login = Ambiente.Accedi()
        Dim principale = Ambiente.Principale()
        Ambiente.Esegui(AddressOf principale.btnEsci.PerformClick)
        Assert.Equal("Si è sicuri di voler disconnettere?", Ambiente.Messaggi.Single())
        Assert.True(login.Visible)
        Assert.True(principale.IsDisposed OrElse Not principale.Visible)

        login.txtPassword.Text = "admin"
        login.btnAccedi.PerformClick()
        principale = Ambiente.Principale()
        principale.mnuEsci.PerformClick()
        Assert.True(principale.IsDisposed)
        Assert.True(login.IsDisposed)
        ' The quit message Application.Exit leaves would end the next test's first dialog.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A database of release 24 (no TARSU management sheet flags, no crossed building counts) is
    ''' brought to 35 by the main window.
    ''' </summary>
    <Fact>
    Public Sub DatabaseDiUnaVecchiaVersioneAggiornatoAlLogin()
        Dim modello = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"))
        modello = Regex.Replace(modello, "  `(FlagFileGestionaleTarsu|NomeFileGestionaleTarsu|NumeroImmobiliIncrociati)` [^\n]*\n", "")
        modello = Regex.Replace(modello, ",\n\);", vbLf & ");").Replace("VALUES (35,35)", "VALUES (24,35)")
        File.Delete(Path.Combine(Cartella, "Database", "LeggiRuolo.db"))
        Ambiente.Prepara(Cartella, modello)
        Dim dt As DataTable = Nothing
        Assert.ThrowsAny(Of Exception)(Sub() LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT NumeroImmobiliIncrociati FROM PosteDati", dt))

        Ambiente.Accedi()
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT Versione FROM DatabaseInfo", dt)
        Assert.Equal(35, CInt(dt.Rows(0)(0)))
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT FlagFileGestionaleTarsu, NomeFileGestionaleTarsu FROM Testata", dt)
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT NumeroImmobiliIncrociati FROM Intestatario", dt)
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT NumeroImmobiliIncrociati FROM PosteDati", dt)
    End Sub

    <Fact>
    Public Sub ComandoEsploraDatiCFApreLaRicercaConIlCodice()
        ' The sending product finds Leggi Ruolo through its configured link (a do-nothing program here).
        Ambiente.ProgrammaCollegato(Cartella, LicenseManager.ProductInfo.ProductType.Ruolo)
        Ambiente.Accedi()
        Dim az As New LicenseManager.ProductLink.Azione With {.Comando = "EsploraDati_CF"}
        az.Parametri.Add("RSSMRA60C15H501X")
        LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Ruolo, az, "admin", "admin")

        ' The search opens modally from the command listener: its filter is read, then it is closed.
        Dim esplora As LeggiRuolo.frmEsplora = Nothing
        Ambiente.Esegui(Sub() Ambiente.Attendi(Function() esplora IsNot Nothing), Sub(f) esplora = TryCast(f, LeggiRuolo.frmEsplora))
        Assert.Equal("RSSMRA60C15H501X", esplora.txtFiltroIntestatarioCodiceFiscale.Text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Termina()
    End Sub

End Class
