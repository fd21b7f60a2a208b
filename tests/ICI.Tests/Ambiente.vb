Imports System.IO
Imports System.Reflection
Imports Xunit

' The licence, the configuration and the connection are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests run first (the program folder, what a valid licence gives, the start-up after the check) and the user's steps.</summary>
Friend Module Ambiente

    ''' <summary>Windows shown when ICI.exe started in the test's domain (before any test).</summary>
    Friend ReadOnly FinestreAllAvvio As New List(Of String)
    Private programmaAvviato As Boolean

    ''' <summary>Texts of the messages shown and closed while a step ran.</summary>
    Friend ReadOnly Messaggi As New List(Of String)
    ''' <summary>With True a question is answered Yes (otherwise No or OK).</summary>
    Friend RispostaSi As Boolean = True

    ''' <summary>
    ''' Starts ICI.exe once in the test's domain, as a user would: the licence service refuses, the
    ''' refusal is shown (closed here) and the program ends; the domain then has ICI as its program,
    ''' whose folder holds the flow schema, the manual and the print pages. Then a program folder of
    ''' the test's own with the template, what a valid licence gives, and what the program runs after
    ''' the check (configuration check, first-login updates, connection).
    ''' </summary>
    Friend Sub Prepara(cartella As String, Optional configurazione As String = Nothing)
        If Not programmaAvviato Then
            programmaAvviato = True
            Dim t = ChiudiFinestre(FinestreAllAvvio)
            AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ICI.exe"))
            t.Stop()
        End If
        ' The offices work in the Italian culture (dates dd/MM/yyyy, decimal comma).
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("it-IT")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"))
        If configurazione IsNot Nothing Then File.WriteAllText(Path.Combine(cartella, "Configurazione.xml"), configurazione)
        LicenseManager.Percorsi.CartellaProgramma = cartella
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("ICI-TEST", "Comune di Prova", Nothing)
        Assert.True(LicenseManager.ProductConfiguration.Check())
        Call New ICI.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        ICI.Dichiarazioni.InizializzaConnessioneDatabase()
        Messaggi.Clear()
        RispostaSi = True
    End Sub

    ''' <summary>Closes every open window and gives the program folder back.</summary>
    Friend Sub Chiudi()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

    ''' <summary>Closes, from a timer, the windows a step opens (every open form but the login and the main window), noting their type.</summary>
    Friend Function ChiudiFinestre(aperte As List(Of String)) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot ICI.frmLogin AndAlso TypeOf f IsNot ICI.frmMain Then
                                       aperte.Add(f.GetType().Name)
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>The login window, the user admin and a password, ACCEDI (the main window opens on success).</summary>
    Friend Function Accedi(password As String) As ICI.frmLogin
        Dim login As New ICI.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = RispondiAiMessaggi()
        login.btnAccedi.PerformClick()
        Application.DoEvents()
        t.Stop()
        Return login
    End Function

    Friend Function Principale() As ICI.frmMain
        Return Application.OpenForms.OfType(Of ICI.frmMain).Single()
    End Function

    ''' <summary>
    ''' Answers, from a timer, the message boxes shown meanwhile: notes their text in Messaggi and
    ''' answers Yes (RispostaSi) or closes them.
    ''' </summary>
    Friend Function RispondiAiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name <> "MessageBoxForm" OrElse f.Tag IsNot Nothing Then Continue For
                                   f.Tag = "risposto"
                                   Messaggi.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                   Dim pulsanti = CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())
                                   ' In a Yes/No message box the first button is Yes. A box shown by a background
                                   ' export belongs to its thread and is answered there.
                                   Dim risposta As MethodInvoker = Sub() If RispostaSi AndAlso pulsanti.Count(Function(b) b IsNot Nothing) = 2 Then pulsanti(0).PerformClick() Else f.Close()
                                   If f.InvokeRequired Then f.BeginInvoke(risposta) Else risposta()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Does what opens a window (a click on a button or menu item) and, once the window of type T
    ''' is open, runs the user's steps on it from a timer (messages answered meanwhile), then closes
    ''' it. What a step throws is thrown here.
    ''' </summary>
    Friend Sub Apri(Of T As Form)(clic As Action, passi As Action(Of T))
        Dim errore As Exception = Nothing
        Dim aperta = False
        Dim giri = 0
        Dim messaggi = RispondiAiMessaggi()
        Dim aperto As T = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   giri += 1
                                   If aperto IsNot Nothing Then
                                       ' Closed after the steps; a window that refuses (a job still running) is asked again, then dropped.
                                       If aperto.IsDisposed OrElse Not aperto.Visible Then
                                           timer.Stop()
                                       ElseIf giri > 100 Then
                                           timer.Stop()
                                           aperto.Dispose()
                                       Else
                                           aperto.Close()
                                       End If
                                       Return
                                   End If
                                   Dim f = Application.OpenForms.OfType(Of T).LastOrDefault()
                                   If f Is Nothing OrElse Not f.Visible Then
                                       ' The window never came: the step ends instead of hanging.
                                       If giri > 50 Then timer.Stop()
                                       Return
                                   End If
                                   timer.Stop()
                                   aperta = True
                                   Try
                                       passi(f)
                                   Catch ex As Exception
                                       errore = ex
                                   End Try
                                   aperto = f
                                   giri = 0
                                   timer.Start()
                               End Sub
        timer.Start()
        Try
            clic()
            Application.DoEvents()
        Finally
            timer.Stop()
            messaggi.Stop()
        End Try
        If errore IsNot Nothing Then Throw New Exception("Passo non riuscito su " & GetType(T).Name, errore)
        Assert.True(aperta, GetType(T).Name & " non si è aperta; messaggi: " & String.Join(" | ", Ambiente.Messaggi))
    End Sub

    ''' <summary>A click with the message boxes it shows answered.</summary>
    Friend Sub Clic(pulsante As Object)
        Dim t = RispondiAiMessaggi()
        pulsante.PerformClick()
        Application.DoEvents()
        t.Stop()
    End Sub

    ''' <summary>A click on a check box (it changes and tells its Click), with the message boxes it shows answered.</summary>
    Friend Sub ClicCasella(casella As CheckBox)
        Dim t = RispondiAiMessaggi()
        GetType(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(casella, {EventArgs.Empty})
        Application.DoEvents()
        t.Stop()
    End Sub

    ''' <summary>A double click on a grid row, as the user's mouse gives it.</summary>
    Friend Sub DoppioClic(griglia As DataGridView, riga As Integer)
        griglia.ClearSelection()
        griglia.Rows(riga).Selected = True
        griglia.CurrentCell = griglia.Rows(riga).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        Dim t = RispondiAiMessaggi()
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(griglia, {New DataGridViewCellEventArgs(0, riga)})
        t.Stop()
    End Sub

    ''' <summary>A click on an item of a shortcut menu (as the mouse gives it: the menu's ItemClicked).</summary>
    Friend Sub VoceMenu(menu As ContextMenuStrip, voce As ToolStripItem)
        Dim t = RispondiAiMessaggi()
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {New ToolStripItemClickedEventArgs(voce)})
        t.Stop()
    End Sub

    ''' <summary>Selects a grid row (a click on it).</summary>
    Friend Sub Seleziona(griglia As DataGridView, riga As Integer)
        griglia.ClearSelection()
        griglia.CurrentCell = griglia.Rows(riga).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        griglia.Rows(riga).Selected = True
    End Sub

    ''' <summary>The index of the first grid row whose column holds the value.</summary>
    Friend Function Riga(griglia As DataGridView, colonna As String, valore As String) As Integer
        Return griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(colonna).Value.ToString = valore).Index
    End Function

    ''' <summary>
    ''' Answers the folder or file dialog that a step opens: the path in it, then OK (Save).
    ''' </summary>
    Friend Function RispondiAlDialogo(percorso As String) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm")
                               If f Is Nothing Then Return
                               t.Stop()
                               Dim dialogo = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                               If TypeOf dialogo Is FolderBrowserDialog Then
                                   CType(dialogo, FolderBrowserDialog).SelectedPath = percorso
                                   f.DialogResult = DialogResult.OK
                               Else
                                   CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo), ComboBox).Text = percorso
                                   CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo), Button).PerformClick()
                               End If
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>The ICI flow of the tests (2012, Rome): a copy in the folder, since the import rewrites its header.</summary>
    Friend Function FlussoDiProva(cartella As String) As String
        Dim file_ = Path.Combine(cartella, "flusso.xml")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Flusso.xml"), file_, True)
        Return file_
    End Function

    ''' <summary>Rows of a query on the program's database.</summary>
    Friend Function Righe(sql As String) As DataTable
        Dim dt As DataTable = Nothing
        ICI.Dichiarazioni.DB.ExecQry(sql, dt)
        Return dt
    End Function

    ''' <summary>Every button inside a control.</summary>
    Friend Function Pulsanti(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button).Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Pulsanti(x)))
    End Function

End Module
