Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' One start of the program shared by the tests of a class: behind the licence check (a program folder of its
''' own with the templates, what a valid licence gives, what MyApplication_Startup runs after the check), the
''' login as admin and the main window. The tests open their screens from its menus; message boxes and file
''' dialogs are answered by a timer, as a user would.
''' </summary>
Public Class Programma
    Implements IDisposable

    Public ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly Principale As GALLAREX.frmMain
    Private ReadOnly Login As GALLAREX.frmLogin
    Private ReadOnly Cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ''' <summary>Title and text of the message boxes answered so far.</summary>
    Public ReadOnly Messaggi As New List(Of String)
    ''' <summary>The file (or folder) names given, in order, to the file and folder dialogs that open.</summary>
    Public ReadOnly FileDaScegliere As New Queue(Of String)
    ''' <summary>The button pressed on a message box (the first one when it has no such button).</summary>
    Public Risposta As String = "Yes"

    Private ReadOnly Automa As New Timer With {.Interval = 200}
    Private ReadOnly Attese As New List(Of Attesa)

    Private Class Attesa
        Public Tipo As Type
        Public Azione As Action(Of Form)
        Public Avviata, Finita As Boolean
        Public Inizio As Date = Date.Now
        Public Errore As Exception
    End Class

    Public Sub New()
        Me.New(False)
    End Sub

    Protected Sub New(enterprise As Boolean)
        ' The offices' culture: the screens write and read their dates as dd/MM/yyyy.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("it-IT")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Installa(Cartella, enterprise)

        AddHandler Automa.Tick, AddressOf Automa_Tick
        Automa.Start()
        ' The login; the profile's start screen that the main window opens is closed.
        Login = GALLAREX.My.MyProject.Forms.frmLogin
        Login.Show()
        Login.txtUsername.Text = "admin"
        Login.txtPassword.Text = "admin"
        Apri(Of GALLAREX.frmRicercaIncrociata)(Sub() Login.btnAccedi.PerformClick(), Sub(f) Return)
        Principale = Application.OpenForms.OfType(Of GALLAREX.frmMain).Single()
        ' The credential copy of the main window runs in the background: it ends before the tests start.
        Attendi(Function() Not Principale.bckInizializer.IsBusy)
        Messaggi.Clear()
    End Sub

    ''' <summary>
    ''' The program's folder as an installation's (the templates, the configuration naming the program's and
    ''' the Enterprise databases), then what the program runs after the licence check: the configuration
    ''' check, which creates the databases, the first-login updates and the connections.
    ''' </summary>
    Public Shared Sub Installa(cartella As String, enterprise As Boolean)
        Dim origine = Path.Combine(Path.GetDirectoryName(GetType(Programma).Assembly.Location), "Database")
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        For Each f In {"Template.sql", "TemplateEnterprise.sql"}
            File.Copy(Path.Combine(origine, f), Path.Combine(cartella, "Database", f))
        Next
        File.WriteAllText(Path.Combine(cartella, "Configurazione.xml"), "<Configurazione><NomeDatabase>Database/GALLAREX.db</NomeDatabase><PathFile>Archivio</PathFile>" &
                          "<SQLServerDatabase>" & Path.Combine(cartella, "Database", "Enterprise.db") & "</SQLServerDatabase></Configurazione>")
        LicenseManager.Percorsi.CartellaProgramma = cartella
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("GALLAREX-TEST", "Comune di Prova", Nothing)
        LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = enterprise
        Avvia()
    End Sub

    ''' <summary>What MyApplication_Startup runs after the licence check, on the configuration saved: the check, the first-login updates, the connections.</summary>
    Public Shared Sub Avvia()
        Assert.True(LicenseManager.ProductConfiguration.Check())
        Call New GALLAREX.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabase(GALLAREX.TipoConnessioneDatabase.Automatica)
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabaseProdotti(GALLAREX.TipoConnessioneDatabase.Automatica)
    End Sub

    ''' <summary>
    ''' Runs apertura (a menu item, a button) and, once a window of type T is shown, azione on it; then
    ''' closes the window. Returns when the window is closed.
    ''' </summary>
    Public Sub Apri(Of T As Form)(apertura As Action, azione As Action(Of T))
        Dim a As New Attesa With {.Tipo = GetType(T), .Azione = Sub(f) azione(CType(f, T))}
        Attese.Add(a)
        apertura()
        Attendi(Function() a.Finita)
        Attese.Remove(a)
        If a.Errore IsNot Nothing Then Throw New Exception(a.Errore.Message, a.Errore)
    End Sub

    ''' <summary>Opens the window of type T from a menu item of the main window.</summary>
    Public Sub Apri(Of T As Form)(voce As ToolStripItem, azione As Action(Of T))
        Assert.True(voce.Available AndAlso voce.Enabled, voce.Text)
        Apri(Of T)(Sub() voce.PerformClick(), azione)
    End Sub

    ''' <summary>Pumps the messages until the condition holds (a minute at most).</summary>
    Public Shared Sub Attendi(condizione As Func(Of Boolean))
        Dim fine = Date.Now.AddSeconds(30)
        While Not condizione() AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(condizione())
    End Sub

    Private Sub Automa_Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            Dim testo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If testo IsNot Nothing Then
                ' A message box: its text is kept, then the chosen button is pressed.
                Messaggi.Add(f.Text & ": " & CStr(testo.GetValue(f)))
                Dim pulsanti = f.Controls.OfType(Of Button)().ToList()
                Dim p = If(pulsanti.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Risposta), pulsanti.First())
                f.BeginInvoke(Sub() p.PerformClick())
            ElseIf f.GetType().FullName.EndsWith("CommonDialog+DialogForm") AndAlso Tutti(f).Any(Function(c) c.GetType().Name = "FolderBrowserTreeView") Then
                ' A folder dialog: the next name is the folder chosen.
                Dim dialogo = CType(f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), FolderBrowserDialog)
                dialogo.SelectedPath = If(FileDaScegliere.Count > 0, FileDaScegliere.Dequeue(), "")
                Dim ok = f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK")
                f.BeginInvoke(Sub() ok.PerformClick())
            ElseIf f.GetType().FullName.EndsWith("CommonDialog+DialogForm") Then
                ' A file dialog: the next file name is typed and the dialog confirmed.
                Dim controlli = Tutti(f)
                Dim nome = controlli.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First()
                nome.Text = If(FileDaScegliere.Count > 0, FileDaScegliere.Dequeue(), "")
                Dim conferma = controlli.OfType(Of Button)().First(Function(b) {"Open", "Save", "Apri", "Salva"}.Contains(b.Text.Replace("&", "")))
                f.BeginInvoke(Sub() conferma.PerformClick())
            Else
                Dim a = Attese.FirstOrDefault(Function(x) Not x.Avviata AndAlso x.Tipo.IsInstanceOfType(f))
                If a Is Nothing Then
                    ' A window other than the one awaited, still open after a while: closed, so the test fails instead of hanging.
                    If f.Modal AndAlso Attese.Any(Function(x) Not x.Avviata AndAlso (Date.Now - x.Inizio).TotalSeconds > 20) Then f.Close()
                    Continue For
                End If
                a.Avviata = True
                ' Run from the window's message loop, not from the timer, which does not tick again
                ' before its handler returns (the action may open further windows).
                f.BeginInvoke(Sub()
                                  Try
                                      a.Azione(f)
                                  Catch ex As Exception
                                      a.Errore = ex
                                  End Try
                                  f.Close()
                                  a.Finita = True
                              End Sub)
            End If
        Next
    End Sub

    ''' <summary>A control of a window by its name (also those its base form declares in another assembly).</summary>
    Public Shared Function Controllo(Of T As Control)(f As Control, nome As String) As T
        Return Tutti(f).OfType(Of T)().First(Function(c) c.Name = nome)
    End Function

    Private Shared Function Tutti(c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each k As Control In c.Controls
            l.Add(k)
            l.AddRange(Tutti(k))
        Next
        Return l
    End Function

    ''' <summary>Runs a statement on the program's database.</summary>
    Public Shared Sub Esegui(sql As String)
        Assert.Equal(1, GALLAREX.Dichiarazioni.DB.ExecQry(sql))
    End Sub

    ''' <summary>Rows of a query on the program's database.</summary>
    Public Shared Function Leggi(sql As String) As DataRow()
        Dim dt As DataTable = Nothing
        GALLAREX.Dichiarazioni.DB.ExecQry(sql, dt)
        Return dt.Rows.Cast(Of DataRow).ToArray()
    End Function

    ''' <summary>A product database (Access dialect, a SQLite file here) made from a template of the test's Database folder.</summary>
    Public Shared Function CreaDaModello(file_ As String, modello As String) As Orm.Data.OrmDb
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access, .DatabaseName = file_}
        Dim istruzione As New Text.StringBuilder
        For Each riga In File.ReadAllLines(Path.Combine(Path.GetDirectoryName(GetType(Programma).Assembly.Location), "Database", modello))
            If riga.Trim().StartsWith("--") Then Continue For
            istruzione.AppendLine(riga)
            If riga.TrimEnd().EndsWith(";") Then
                db.ExecQry(istruzione.ToString().Trim().TrimEnd(";"c))
                istruzione.Clear()
            End If
        Next
        Return db
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Automa.Stop()
        Principale.disconnessione = True
        Principale.Dispose()
        Login.Dispose()
        LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = False
        LicenseManager.ProductConfiguration.Current.AccertaTu = False
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
        Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
        Threading.Thread.CurrentThread.CurrentCulture = Cultura
    End Sub

End Class

''' <summary>The start of the Enterprise edition (GE.DA.T Plus): its flag, and its database made from the templates.</summary>
Public Class ProgrammaEnterprise
    Inherits Programma

    Public Sub New()
        MyBase.New(True)
    End Sub

End Class
