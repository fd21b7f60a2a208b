Imports System.IO
Imports Xunit

''' <summary>
''' What the main window of the Enterprise edition does around its menus (one start for the class): the
''' users copied into the products' databases when it opens, the commands of the other programs, the expert's
''' panel, the buttons that open the other programs, the update check.
''' </summary>
Public Class MenuAvvioTests
    Implements IClassFixture(Of ProgrammaRiaccessoEnterprise), IDisposable

    Private ReadOnly P As ProgrammaRiaccessoEnterprise
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As ProgrammaRiaccessoEnterprise)
        P = programma
        P.Messaggi.Clear()
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>Sets a column of a product's row in the window of File > Configurazione connessione/collegamento prodotti, then OK.</summary>
    Private Sub ImpostaProdotto(Of T As Form)(voce As ToolStripItem, prodotto As String, colonna As String, valore As String)
        P.Apri(Of T)(voce,
            Sub(f)
                Dim griglia = f.Controls.OfType(Of DataGridView).Single()
                CType(griglia.DataSource, DataTable).Select("Prodotto='" & prodotto & "'")(0)(colonna) = valore
                f.AcceptButton.PerformClick()
            End Sub)
    End Sub

    ''' <summary>The database of Leggi ICI set in the products' connections; at the next login the users are copied into it.</summary>
    <Fact>
    Public Sub ConnessioneProdotti_UtentiCopiatiAllAccesso()
        Dim ici = Path.Combine(Cartella, "ICI.db")
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access, .DatabaseName = ici}
        db.ExecQry("CREATE TABLE Utenti (Username VARCHAR(50), Password VARCHAR(50))")
        db.ExecQry("INSERT INTO Utenti (Username, Password) VALUES ('vecchio', 'x')")
        ImpostaProdotto(Of LicenseManager.frmConfigureConnection)(P.Corrente.mnuFileConfigurazioneConnessioneProdotti, "ICI", "Database", ici)
        Assert.Contains("ICI.db", File.ReadAllText(Path.Combine(P.Cartella, "Prodotti.ini")))
        P.Riaccedi()
        Dim utenti As DataTable = Nothing
        db.ExecQry("SELECT Username, Password FROM Utenti", utenti)
        Assert.Equal({"admin|admin"}, utenti.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString() & "|" & r(1).ToString()))
    End Sub

    ''' <summary>
    ''' The commands another program leaves in Comandi.dat: the cross search of a tax code opens with the
    ''' code, the assessment command opens the dashboard; each command is taken once.
    ''' </summary>
    <Fact>
    Public Sub Comandi_RicercaIncrociataECruscotto()
        Dim comandi = Path.Combine(P.Cartella, "Comandi.dat")
        ' The program watches its own folder; the tests' program folder is not the runner's.
        P.Corrente.fswComandi.Path = P.Cartella
        Dim codice = ""
        P.Apri(Of GALLAREX.frmRicercaIncrociata)(Sub() File.WriteAllLines(comandi, {"Comando=RicercaIncrociata_CF", "Utente=admin", "Password=admin", "Parametro=RSSMRA80A01H501U"}),
                                                 Sub(f) codice = f.txtRCFFiltroCodiceFiscalePIVA.Text)
        Assert.Equal("RSSMRA80A01H501U", codice)
        P.Apri(Of GALLAREX.Forms.Moduli.Accertamenti.frmCruscotto)(Sub() File.WriteAllLines(comandi, {"Comando=Accertamento", "Utente=admin", "Password=admin"}), Sub(f) Return)
        Assert.False(File.Exists(comandi))
    End Sub

    ''' <summary>
    ''' The expert's service (a reserved address here) gives no answer: the button shows no new answers; the
    ''' question window opens (its page can't be had, it is not sent).
    ''' </summary>
    <Fact>
    Public Sub ChiediAllEsperto_SenzaRisposteDelServizio()
        Programma.Attendi(Function() P.Corrente.btnNuoveRisposteEsperto.Text = "Risposte dell'esperto")
        Assert.Equal(Color.Black, P.Corrente.btnNuoveRisposteEsperto.ForeColor)
        Dim testi As New List(Of String)
        P.Apri(Of GALLAREX.frmChiediEspertoInfo)(Sub() P.Corrente.btnChiediAllEsperto.PerformClick(), Sub(f) testi.AddRange(f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
        Assert.Contains("PROSEGUI", testi)
    End Sub

    ''' <summary>
    ''' The program of Leggi ICI set in the products' links (a stand-in that writes what it was given):
    ''' its button starts it with the user's credentials; a product with no link is refused.
    ''' </summary>
    <Fact>
    Public Sub CollegamentoProdotti_PulsanteAvviaIlProgramma()
        Dim eseguibile = Path.Combine(Cartella, "leggiici.sh")
        File.WriteAllText(eseguibile, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & Path.Combine(Cartella, "avviato.txt") & """" & vbLf)
        Process.Start("chmod", "+x " & eseguibile).WaitForExit()
        ImpostaProdotto(Of LicenseManager.frmConfigureLink)(P.Corrente.mnuFileConfigurazioneCollegamentoProdotti, "ICI", "Programma", eseguibile)
        P.Corrente.btnShortLeggiDatiICI.PerformClick()
        Programma.Attendi(Function() File.Exists(Path.Combine(Cartella, "avviato.txt")) AndAlso File.ReadAllText(Path.Combine(Cartella, "avviato.txt")) <> "")
        Assert.Equal("admin admin", File.ReadAllText(Path.Combine(Cartella, "avviato.txt")).Trim())
        P.Corrente.btnShortDocfa.PerformClick()
        Assert.Equal("Attenzione: Collegamento con il prodotto Leggi DOCFA non configurato: andare in File->Configurazione collegamento prodotti.", P.Messaggi.Single())
    End Sub

    ''' <summary>
    ''' A subscription that expires in ten days: at the login the notice comes up with the functions it leaves,
    ''' and the first opens the cross search limited to them. The notice reads its icon beside the running program
    ''' (here the test runner), where the test puts the program's icon for its time.
    ''' </summary>
    <Fact>
    Public Sub AbbonamentoInScadenza_AvvisoConLeFunzioniDisponibili()
        Dim icona = Path.Combine(Application.StartupPath, "rsc", "warning.ico")
        Directory.CreateDirectory(Path.GetDirectoryName(icona))
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(MenuAvvioTests).Assembly.Location), "rsc", "warning.ico"), icona, True)
        LicenseManager.License.ImpostaLicenzaPerTest("GALLAREX-TEST", "Comune di Prova", Date.Today.AddDays(10))
        Try
            Dim messaggio = "", funzioni As New List(Of String), limitata = False
            P.Apri(Of LicenseManager.frmSubscription)(Sub() P.Riaccedi(),
                Sub(f)
                    messaggio = f.lblMessaggio.Text
                    funzioni.AddRange(f.pnlFunzioni.Controls.Cast(Of Control).Select(Function(b) b.Text))
                    P.Apri(Of GALLAREX.frmRicercaIncrociata)(Sub() CType(f.pnlFunzioni.Controls(0), Button).PerformClick(), Sub(r) limitata = r.LimitaFunzionalitaSubscription)
                End Sub)
            Assert.Equal("L'abbonamento scade il " & Date.Today.AddDays(10).ToShortDateString() & ". Si consiglia di eseguire un backup dei dati e di rinnovarlo.", messaggio)
            Assert.Equal({"Ricerca incrociata codice fiscale", "Visualizzazione e stampa lettere accertamento"}, funzioni)
            Assert.True(limitata)
        Finally
            LicenseManager.License.ImpostaLicenzaPerTest("GALLAREX-TEST", "Comune di Prova", Nothing)
            File.Delete(icona)
        End Try
    End Sub

    ''' <summary>The update check when the update service can't be reached: the user is told, the program goes on.</summary>
    <Fact>
    Public Sub ControllaAggiornamenti_ServizioNonRaggiungibile()
        P.Corrente.btnControllaAggiornamenti.PerformClick()
        Assert.StartsWith("Attenzione: Impossibile controllare la presenza di aggiornamenti.", P.Messaggi.Single())
        Assert.False(P.Corrente.IsDisposed)
    End Sub

End Class

''' <summary>
''' A start whose tests log out and in again, so that what the main window runs when it opens runs anew; the
''' main window open at the end is closed with the start.
''' </summary>
Public Class ProgrammaRiaccesso
    Inherits Programma
    Implements IDisposable

    Public Sub New()
        Me.New(False)
    End Sub

    Protected Sub New(enterprise As Boolean)
        MyBase.New(enterprise)
    End Sub

    ''' <summary>The main window open now.</summary>
    Public ReadOnly Property Corrente As GALLAREX.frmMain
        Get
            Return Application.OpenForms.OfType(Of GALLAREX.frmMain).Single()
        End Get
    End Property

    ''' <summary>File > Logout, then the login as admin: the new main window, its start screen closed and its background start done.</summary>
    Public Function Riaccedi() As GALLAREX.frmMain
        Corrente.mnuFileLogout.PerformClick()
        Dim login = GALLAREX.My.MyProject.Forms.frmLogin
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = "admin"
        Apri(Of GALLAREX.frmRicercaIncrociata)(Sub() login.btnAccedi.PerformClick(), Sub(f) Return)
        Attendi(Function() Not Corrente.bckInizializer.IsBusy)
        Return Corrente
    End Function

    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        For Each m In Application.OpenForms.OfType(Of GALLAREX.frmMain).Where(Function(x) x IsNot Principale).ToList()
            m.disconnessione = True
            m.Dispose()
        Next
        MyBase.Dispose()
    End Sub

End Class

''' <summary>The same start in the Enterprise edition.</summary>
Public Class ProgrammaRiaccessoEnterprise
    Inherits ProgrammaRiaccesso

    Public Sub New()
        MyBase.New(True)
    End Sub

End Class
