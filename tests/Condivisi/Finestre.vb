Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' The part of Ambiente that Docfa's and Leggi Ruolo's tests share (compiled into both): what the tests do as
''' the user (the windows a click opens, menu items, buttons, waits), the end of a test, a product's link.
''' Each test project's Ambiente.vb tells DelProgramma, the windows of its program that a click leaves open.
''' </summary>
Partial Friend Module Ambiente
    ''' <summary>Texts of the message boxes met by the last Esegui, in order.</summary>
    Friend ReadOnly Messaggi As New List(Of String)

    ''' <summary>The Esegui running, innermost first: only the innermost handles the windows that open.</summary>
    Private ReadOnly InCorso As New Stack(Of Object)

    ''' <summary>
    ''' Does what the user does (clic: a menu item or button that opens modal windows) while a timer
    ''' handles each window that opens: a message box is recorded in Messaggi and answered Yes (closed
    ''' when it has no Yes); a file dialog gets the next of the files and is confirmed; the first other
    ''' window gets azione, when given; every window is closed once handled. Returns the windows met.
    ''' </summary>
    Friend Function Esegui(clic As Action, Optional azione As Action(Of Form) = Nothing, Optional files As IEnumerable(Of String) = Nothing) As List(Of Form)
        Dim aperte As New List(Of Form)
        ' The windows already open (the login, the main window, the window of an outer Esegui) are not this one's.
        Dim preesistenti = Application.OpenForms.Cast(Of Form).ToList()
        Dim daScegliere As New Queue(Of String)(If(files, {}))
        Dim errore As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Messaggi.Clear()
        Dim t As New Timer With {.Interval = 200}
        InCorso.Push(t)
        AddHandler t.Tick, Sub()
                               If InCorso.Peek() IsNot t Then Return
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If DelProgramma(f) OrElse preesistenti.Contains(f) OrElse aperte.Contains(f) OrElse Not f.Visible Then Continue For
                                   aperte.Add(f)
                                   Dim bottoni = f.Controls.OfType(Of Button)().ToList()
                                   Dim testo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If testo IsNot Nothing Then
                                       Messaggi.Add(CStr(testo.GetValue(f)))
                                       Dim si = bottoni.FirstOrDefault(Function(b) b.Text = "Yes" OrElse b.Text = "Sì")
                                       If si IsNot Nothing Then si.PerformClick() Else f.Close()
                                   ElseIf f.GetType().FullName = "System.Windows.Forms.CommonDialog+DialogForm" AndAlso daScegliere.Count > 0 Then
                                       f.Controls.OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = daScegliere.Dequeue()
                                       bottoni.First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                   ElseIf azione IsNot Nothing Then
                                       ' Run from the window's own loop, so the windows azione opens
                                       ' meet this timer again (Mono does not tick it during a tick).
                                       Dim a = azione
                                       azione = Nothing
                                       f.BeginInvoke(New Action(Sub()
                                                                    Try
                                                                        a(f)
                                                                    Catch ex As Exception
                                                                        errore = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                                                    End Try
                                                                    If Not f.IsDisposed Then f.Close()
                                                                End Sub))
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            clic()
        Finally
            InCorso.Pop()
            t.Stop()
            t.Dispose()
        End Try
        errore?.Throw()
        Return aperte
    End Function

    ''' <summary>A click on a menu item as the user's raises it: the menu's ItemClicked (Mono's PerformClick raises only the item's Click).</summary>
    Friend Sub ClicVoce(voce As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(voce.Owner, {New ToolStripItemClickedEventArgs(voce)})
        voce.PerformClick()
    End Sub

    ''' <summary>The button of the window (at any depth of its panels) with the text.</summary>
    Friend Function Bottone(contenitore As Control, testo As String) As Button
        For Each c As Control In contenitore.Controls
            If TypeOf c Is Button AndAlso c.Text = testo Then Return CType(c, Button)
            Dim b = Bottone(c, testo)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ''' <summary>Lets the windows run until the condition holds (a background job ended...), at most 30 seconds.</summary>
    Friend Sub Attendi(condizione As Func(Of Boolean))
        Dim fine = Date.Now.AddSeconds(30)
        While Not condizione() AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.True(condizione())
    End Sub

    ''' <summary>After a test: every window still open is disposed, whatever the test left, and the program folder forgotten.</summary>
    Friend Sub Termina()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

    ''' <summary>The program a product's link names: a do-nothing script in the folder (where its commands go).</summary>
    Friend Function ProgrammaCollegato(cartella As String, tipo As LicenseManager.ProductInfo.ProductType) As String
        Dim programma = Path.Combine(cartella, tipo.ToString() & ".sh")
        Directory.CreateDirectory(Path.GetDirectoryName(programma))
        File.WriteAllText(programma, "#!/bin/sh" & vbLf)
        Process.Start("chmod", "+x """ & programma & """").WaitForExit()
        LicenseManager.ProductSettings.Current.Imposta(tipo, LicenseManager.ProductSettings.PROGRAMMA, programma)
        Return programma
    End Function

End Module
