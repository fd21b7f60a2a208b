Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>What the tests run first: the program folder, what a valid licence gives, the start-up after the check.</summary>
Friend Module Ambiente

    ''' <summary>
    ''' A program folder of its own with the template, what a valid licence gives, then what the
    ''' program runs after the licence check: configuration check (which creates the database from
    ''' the template), first-login updates, connections.
    ''' </summary>
    Friend Sub Prepara(cartella As String)
        If MessaggiAllAvvio Is Nothing Then AvviaProgramma()
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"), True)
        LicenseManager.Percorsi.CartellaProgramma = cartella
        LicenseManager.License.ImpostaLicenzaPerTest("CATASTO-TEST", "Comune di Prova", Nothing)
        Assert.True(LicenseManager.ProductConfiguration.Check())
        Call New LeggiCatasto.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabase()
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
    End Sub

    ''' <summary>
    ''' A small SISTER supply H501_T1 in a folder Fornitura of the given one: its parameters, one building
    ''' (A02, sheet 12 number 345 sub 3, VIA ROMA 12) owned by ROSSI MARIO, one parcel (sheet 7 number 88)
    ''' owned by ALFA SRL. Returns the folder.
    ''' </summary>
    Friend Function ScriviFornitura(cartella As String) As String
        Dim fornitura = Path.Combine(cartella, "Fornitura")
        Directory.CreateDirectory(fornitura)
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.PRM"), {"Comune richiesto: H501", "Data richiesta: 15/01/2015", "Data elaborazione: 16/01/2015",
                           "Tipologia di estrazione: Fabbricati e terreni", "Date registrazione: fino al 15/01/2015", "Numero record: 6", "Data selezione: 15/01/2015"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.FAB"), {"H501||1001|F|1|1|1|A02|3|5,5|95|1000000|516,46|||A|3||2||||01011990|15011990|||||||||||1234||||",
                           "H501||1001|F|1|2||12|345||3|", "H501||1001|F|1|3|236|ROMA|12||"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.TER"), {"H501||2001|T|1|1|7|88||||1|2|0|45|10||||12000|8000|6,20|4,13|01011980|10011980|||||||||||55|||"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.SOG"), {"H501||5001|P|ROSSI|MARIO|M|01021960|H501|RSSMRA60B01H501U|", "H501||5002|G|ALFA SRL|H501|01234567890"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.TIT"), {"H501||5001|P|1001|F|1||1|2|||01011990|||||15011990|||||||||||1",
                           "H501||5002|G|2001|T|1||1|1|||01011980|||||10011980|||||||||||2"})
        Return fornitura
    End Function

    ''' <summary>An SQLite database of another product from its template in Modelli: statements end with ";" at the end of a line, "--" lines are comments.</summary>
    Friend Sub CreaDatabase(modello As String, file_ As String)
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = file_}
        Dim istruzione As New Text.StringBuilder
        For Each riga In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Modelli", modello & ".sql"))
            If riga.Trim().StartsWith("--") Then Continue For
            istruzione.AppendLine(riga)
            If riga.TrimEnd().EndsWith(";") Then
                db.ExecQry(istruzione.ToString().Trim().TrimEnd(";"c))
                istruzione.Clear()
            End If
        Next
    End Sub

    ''' <summary>A program the links of another product point to (a do-nothing script in a folder of its own): its Comandi.dat receives the commands.</summary>
    Friend Function Collega(prodotto As LicenseManager.ProductInfo.ProductType, cartella As String) As String
        Dim programma = Path.Combine(cartella, prodotto.ToString(), prodotto.ToString() & ".sh")
        Directory.CreateDirectory(Path.GetDirectoryName(programma))
        File.WriteAllText(programma, "#!/bin/sh" & vbLf)
        Process.Start("chmod", "+x """ & programma & """").WaitForExit()
        LicenseManager.ProductSettings.Current.Imposta(prodotto, LicenseManager.ProductSettings.PROGRAMMA, programma)
        Return Path.Combine(Path.GetDirectoryName(programma), "Comandi.dat")
    End Function

    ''' <summary>What the program showed at its start in the test domain.</summary>
    Friend MessaggiAllAvvio As List(Of String)

    ''' <summary>
    ''' Starts LeggiCatasto.exe once in the test domain, as a user would: the licence service refuses,
    ''' the refusal is shown and the program ends. The domain then has the program as its entry
    ''' assembly, whose folder, name and version the program's windows read.
    ''' </summary>
    Private Sub AvviaProgramma()
        Esegui(Sub() AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LeggiCatasto.exe")))
        MessaggiAllAvvio = Messaggi.ToList()
    End Sub

    ''' <summary>Texts of the message boxes met by the last Esegui (and those run inside it), in order.</summary>
    Friend ReadOnly Messaggi As New List(Of String)

    ''' <summary>The windows the Esegui calls of the test met: Chiudi disposes them (no finalizer of theirs runs later).</summary>
    Private ReadOnly Incontrate As New List(Of Form)

    ''' <summary>The running Esegui calls; only the innermost one handles the windows that open.</summary>
    Private ReadOnly InCorso As New Stack(Of Timer)

    ''' <summary>
    ''' Does what the user does (clic: a menu item or button that opens modal windows) while a timer
    ''' handles each window that opens: a message box is recorded in Messaggi and answered Yes (closed
    ''' when it has no Yes, or with rispondiNo); a file dialog gets the next of the files and is
    ''' confirmed; the first other window gets azione, when given, from the window's own message loop
    ''' (so that the windows azione opens are handled too); every window is closed once handled.
    ''' Returns the windows met, in order; a failure inside azione is thrown here.
    ''' </summary>
    Friend Function Esegui(clic As Action, Optional azione As Action(Of Form) = Nothing, Optional files As IEnumerable(Of String) = Nothing, Optional rispondiNo As Boolean = False) As List(Of Form)
        Dim aperte As New List(Of Form)
        ' The windows already open (the one an outer Esegui gave its action) are not this call's.
        Dim giaAperte = Application.OpenForms.Cast(Of Form).ToList()
        Dim daScegliere As New Queue(Of String)(If(files, {}))
        Dim errore As Exception = Nothing
        If InCorso.Count = 0 Then Messaggi.Clear()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               If InCorso.Peek() IsNot t Then Return
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f Is LeggiCatasto.frmLogin OrElse TypeOf f Is LeggiCatasto.frmMain OrElse aperte.Contains(f) OrElse giaAperte.Contains(f) OrElse Not f.Visible Then Continue For
                                   aperte.Add(f)
                                   Incontrate.Add(f)
                                   Dim bottoni = f.Controls.OfType(Of Button)().ToList()
                                   Dim testo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If testo IsNot Nothing Then
                                       Messaggi.Add(CStr(testo.GetValue(f)))
                                       Dim si = bottoni.FirstOrDefault(Function(b) b.Text = "Yes" OrElse b.Text = "Sì")
                                       If si IsNot Nothing AndAlso Not rispondiNo Then si.PerformClick() Else f.Close()
                                   ElseIf f.GetType().FullName = "System.Windows.Forms.CommonDialog+DialogForm" AndAlso daScegliere.Count > 0 Then
                                       f.Controls.OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = daScegliere.Dequeue()
                                       bottoni.First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                   ElseIf azione IsNot Nothing Then
                                       Dim a = azione
                                       azione = Nothing
                                       f.BeginInvoke(New MethodInvoker(Sub()
                                                                           Try
                                                                               a(f)
                                                                           Catch ex As Exception
                                                                               errore = ex
                                                                           End Try
                                                                           f.Close()
                                                                       End Sub))
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        InCorso.Push(t)
        t.Start()
        Try
            clic()
        Finally
            t.Stop()
            t.Dispose()
            InCorso.Pop()
        End Try
        If errore IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(errore).Throw()
        Return aperte
    End Function

    ''' <summary>Lets the windows run until the condition holds (a background import ended...), at most 30 seconds.</summary>
    Friend Sub Attendi(condizione As Func(Of Boolean))
        Dim fine = Date.Now.AddSeconds(30)
        While Not condizione() AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.True(condizione())
    End Sub

    ''' <summary>
    ''' Logs in as admin, whose password the template sets, on the login window the program starts
    ''' with (the default instance, which the main window shows again at logout); the main window
    ''' opens unless the password is wrong.
    ''' </summary>
    Friend Function Accedi(Optional password As String = "admin") As LeggiCatasto.frmLogin
        Dim login = LeggiCatasto.My.MyProject.Forms.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Esegui(AddressOf login.btnAccedi.PerformClick)
        Return login
    End Function

    ''' <summary>The main window opened by the login.</summary>
    Friend Function Principale() As LeggiCatasto.frmMain
        Return Application.OpenForms.OfType(Of LeggiCatasto.frmMain).Single()
    End Function

    ''' <summary>A cell click on a grid, as the user's click raises it.</summary>
    Friend Sub ClicCella(griglia As DataGridView, colonna As String, riga As Integer, Optional doppio As Boolean = False)
        Dim e As New DataGridViewCellEventArgs(griglia.Columns(colonna).Index, riga)
        griglia.CurrentCell = griglia.Rows(riga).Cells(colonna)
        GetType(DataGridView).GetMethod(If(doppio, "OnCellDoubleClick", "OnCellClick"), BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(griglia, {e})
    End Sub

    ''' <summary>A click on an item of a context menu, as the user's click raises it (Mono's PerformClick raises only the item's Click).</summary>
    Friend Sub ClicVoce(menu As ToolStrip, voce As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {New ToolStripItemClickedEventArgs(voce)})
    End Sub

    ''' <summary>Closes every window the test left open (the command poll of a main window stops with it) and disposes those it met.</summary>
    Friend Sub Chiudi()
        For Each f In Application.OpenForms.Cast(Of Form).Concat(Incontrate).ToList()
            f.Dispose()
        Next
        Incontrate.Clear()
    End Sub

End Module
