' Gathers the main window's menu and button handlers. Most of them create a form and show it
' modally; a few first set a mode property on it or check a prerequisite. A file-watcher handler
' reads the pending action from LicenseManager.ProductLink and marks it read. It then opens the
' matching cross-search or dashboard form on a new thread started by AvviaThread. The feed panel
' is driven by CaricaFeed, which the settings menu and a refresh timer call; from the saved
' online-content setting it either shows and loads the feed through FeedMostra and
' FeedControllaConnessione or hides it through FeedNascondi. Two more timers start thread-pool
' tasks that poll the expert service for unread answers and show the subscription form, with
' control changes handed to EseguiThreadForm.
Imports LicenseManager
Imports SharedUtils
Imports GALLAREX.Model
Imports GALLAREX.Model.Base.UtenzaAcqua
Imports System.Windows.Forms
Imports UIElement
Imports UIElement.Forms
Imports System.Threading
Imports System.Threading.Tasks
Imports System.IO
Imports System.Net
Imports AccertaTu.Data
Imports System.Drawing

Partial Public Class frmMain
    Inherits GallarexForm

#Region " Richieste "

    ''' <summary>
    ''' Opens the cross-search dialog in a loop. A dialog result of Retry jumps back to the Riprova
    ''' label, where a fresh form is created and shown, so the user can restart the search without
    ''' going back to the menu. Any other result ends the handler.
    ''' </summary>
    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
Riprova:
        Try
            Dim f As New frmRicercaIncrociata
            Dim r = f.ShowDialog(Me)
            If r = Windows.Forms.DialogResult.Retry Then GoTo Riprova
        Catch ex As Exception
            GoTo Riprova
        End Try
    End Sub

    ''' <summary>
    ''' Opens the same water-utility search form as VisualizzaToolStripMenuItem4_Click, so the two
    ''' entry points behave alike and a change in how the form is opened belongs in both.
    ''' </summary>
    Private Sub btnUtenzeAcqua_Click(sender As System.Object, e As System.EventArgs) Handles btnUtenzeAcqua.Click
        Dim ut = New frmUtenzeAcquaRicerca
        ut.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the water-utility import form.
    ''' ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem_Click opens a separate form,
    ''' frmUtenzeAcquaImport2, from its own menu entry.
    ''' </summary>
    Private Sub ImportaDatiToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles ImportaDatiToolStripMenuItem4.Click
        Dim imp = New frmUtenzeAcquaImport
        imp.ShowDialog()
    End Sub

    Private Sub VisualizzaToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles VisualizzaToolStripMenuItem4.Click
        Dim ut = New frmUtenzeAcquaRicerca
        ut.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussiToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles RiepilogoFlussiToolStripMenuItem4.Click
        ' Initialises the database connection first (GALLAREX's own database, where the water
        ' imports write the flows); the generic summary form is given a water-import model to show.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto)
        Dim frm As Form = New UIElement.Forms.frmImportResume(New GALLAREX.Model.Base.UtenzaAcqua.UtenzaAcquaImport)
        frm.Icon = My.Resources.gallarexIcona
        frm.ShowDialog()
        ' The windows opened next read the edition's database again.
        InizializzaConnessioneDatabase()
    End Sub

    ''' <summary>
    ''' The method name does not match the control: the Handles clause binds it to
    ''' mnuFileConfigurazioneCollegamentoProdotti. Renaming the method changes nothing, but renaming
    ''' the menu item needs this clause updated.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileConfigurazioneCollegamentoProdotti.Click
        Dim frm As Form = New LicenseManager.frmConfigureLink
        frm.Icon = My.Resources.gallarexIcona
        frm.ShowDialog()
    End Sub

#End Region

    ''' <summary>
    ''' Each call starts a new dedicated Thread that runs the delegate with par as its single
    ''' argument, and returns at once without waiting. No reference to the thread is kept, so
    ''' callers cannot join or stop it. A Thread created this way is a foreground thread by default,
    ''' so while it runs it keeps the process alive.
    ''' </summary>
    Public Sub AvviaThread(ByRef del As ParameterizedThreadStart, ByVal par As Object)
        Dim th1 As New Thread(del)
        th1.Start(par)
    End Sub

    ''' <summary>
    ''' Disposes every form owned by this window whose runtime type is exactly formChiudere. The Is
    ''' comparison between Type objects means a subclass of that type is not matched, and forms
    ''' shown without this window as owner are never reached.
    ''' </summary>
    Public Sub ChiudiFormFiglio(formChiudere As Type)
        For Each f In Me.OwnedForms
            If f.GetType Is formChiudere Then f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Runs when the watched command location changes. GetAction fills az with the pending action,
    ''' and SetActionAsRead is called before any dispatch, so it also runs for a command that
    ''' matches no case below; such a command is then ignored.
    ''' </summary>
    Private Sub fswComandi_Changed(sender As System.Object, e As System.IO.FileSystemEventArgs) Handles fswComandi.Changed
        Dim az As New LicenseManager.ProductLink.Azione
        LicenseManager.ProductLink.GetAction(az)
        If Not az Is Nothing Then
            LicenseManager.ProductLink.SetActionAsRead()
            ' Commands are matched against these literal strings. The three cross-search variants
            ' differ only in which optional constructor argument of frmRicercaIncrociata receives
            ' the parameter text: the first, second or third after the owner. Example: Comando
            ' "RicercaIncrociata_DENOMINAZIONE" with Parametri X passes X.ToString as the second
            ' argument.
            Select Case az.Comando
                Case "RicercaIncrociata_CF"
                    ' The form is opened from a new thread started by AvviaThread, with its
                    ' creation and ShowDialog wrapped in EseguiThreadForm together with this form.
                    ' az.Parametri becomes par, and par.ToString is called on it, so a command of
                    ' these three kinds needs non-Nothing parameters.
                    AvviaThread(Sub(par)
                                    EseguiThreadForm(Me, Sub()
                                                             Dim fi As New frmRicercaIncrociata(Me, par.ToString)
                                                             fi.ShowDialog()
                                                         End Sub)

                                End Sub, az.Parametri)
                Case "RicercaIncrociata_DENOMINAZIONE"
                    AvviaThread(Sub(par)
                                    EseguiThreadForm(Me, Sub()
                                                             Dim fi As New frmRicercaIncrociata(Me, , par.ToString)
                                                             fi.ShowDialog()
                                                         End Sub)
                                End Sub, az.Parametri)
                Case "RicercaIncrociata_IDENTIFICATIVO"
                    AvviaThread(Sub(par)
                                    EseguiThreadForm(Me, Sub()
                                                             Dim fi As New frmRicercaIncrociata(Me, , , par.ToString)
                                                             fi.ShowDialog()
                                                         End Sub)
                                End Sub, az.Parametri)
                Case "Accertamento"
                    ' Both flags are evaluated because And, not AndAlso, is used. The dashboard
                    ' opens when either flag is set; otherwise the information message is shown
                    ' and no thread is started.
                    If Not ProductConfiguration.Current.AccertaTu And Not ProductConfiguration.Current.GALLAREXEnterpise Then
                        MessageBox.Show("Bisogna disporre del prodotto Accerta TU per usufruire di questa funzionalità", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    AvviaThread(Sub(par)
                                    EseguiThreadForm(Me, Sub()
                                                             ' The dashboard is created with True and shown with
                                                             ' Show rather than ShowDialog, so this call returns
                                                             ' without waiting for the window to close.
                                                             Dim fi As New Forms.Moduli.Accertamenti.frmCruscotto(True)
                                                             fi.Show()
                                                         End Sub)
                                End Sub, az.Parametri)
            End Select
        End If
    End Sub

#Region "Feed"

    ''' <summary>
    ''' Starts False and is set by FeedControllaConnessione after the first connected load. It alone
    ''' decides whether the dt=1 query argument is appended to the feed address.
    ''' </summary>
    Public Property FeedAlreadyShown As Boolean

    ''' <summary>
    ''' When Fn.InternetConnesso returns False, only the not-connected state is shown. Otherwise the
    ''' feed address is built from the current serial, a fixed product id of 2 and, on the first
    ''' load only, dt=1. Example: the first connected call, with FeedAlreadyShown False, appends
    ''' dt=1 and sets the flag; every later call, timer refreshes included, omits it. A failed check
    ''' leaves the flag unchanged, so the first successful load still carries dt=1.
    ''' </summary>
    Public Sub FeedControllaConnessione()
        If Not Fn.InternetConnesso() Then
            FeedNonConnesso()
        Else
            FeedConnesso()
            webNav.Url = New Uri("http://www.pellazo.it/anutelnewsprodottivisualizza.php?&seriale=" & License.CurrentSerialInfo.Serial & "&IDProdotto=2" & If(FeedAlreadyShown, "", "&dt=1"))
            FeedAlreadyShown = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the feed panel and shows the not-connected panel. The two are set opposite each other
    ''' here and in FeedConnesso, so after either call only one of them is visible.
    ''' </summary>
    Public Sub FeedNonConnesso()
        EseguiThreadForm(Me, Sub()
                                 Me.pnlFeed.Visible = False
                                 Me.pnlStatoNonConnesso.Visible = True
                             End Sub)

    End Sub

    ''' <summary>
    ''' Mirror of FeedNonConnesso. FeedControllaConnessione calls it just before assigning the
    ''' browser's Url.
    ''' </summary>
    Public Sub FeedConnesso()
        EseguiThreadForm(Me, Sub()
                                 Me.pnlFeed.Visible = True
                                 Me.pnlStatoNonConnesso.Visible = False
                             End Sub)
    End Sub

    ''' <summary>
    ''' Clearing the page (about:blank, what a Url of Nothing loads; Mono's browser refuses Nothing)
    ''' drops it, so showing the feed again needs a new FeedControllaConnessione;
    ''' lnkMostraNews_LinkClicked does both steps.
    ''' </summary>
    Public Sub FeedNascondi()
        ' Besides the clearing step, this also hides the not-connected panel and swaps the two
        ' links, the inverse of FeedMostra, so neither panel stays on screen.
        EseguiThreadForm(Me, Sub()
                                 Me.pnlFeed.Visible = False
                                 Me.webNav.Navigate("about:blank")
                                 Me.pnlStatoNonConnesso.Visible = False
                                 Me.lnkChiudiNews.Visible = False
                                 Me.lnkMostraNews.Visible = True
                             End Sub)
    End Sub

    ''' <summary>
    ''' Sets both panels visible and swaps the links. The connection state is left to the
    ''' FeedControllaConnessione call that follows in CaricaFeed and lnkMostraNews_LinkClicked,
    ''' which hides one of the two panels again.
    ''' </summary>
    Public Sub FeedMostra()
        EseguiThreadForm(Me, Sub()
                                 Me.pnlFeed.Visible = True
                                 Me.pnlStatoNonConnesso.Visible = True
                                 Me.lnkChiudiNews.Visible = True
                                 Me.lnkMostraNews.Visible = False
                             End Sub)
    End Sub

    ''' <summary>
    ''' Flips the menu check, then writes the new state both to the in-memory configuration and,
    ''' through SaveConfiguration, as "1" or "0" under AbiltaContenutiOnline; CaricaFeed then
    ''' applies it. Example: an unchecked item becomes checked, "1" is saved, and CaricaFeed shows
    ''' and loads the feed.
    ''' </summary>
    Private Sub btnContenutiOnline_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileContenutiOnline.Click
        mnuFileContenutiOnline.Checked = Not mnuFileContenutiOnline.Checked
        ProductConfiguration.Current.AbiltaContenutiOnline = mnuFileContenutiOnline.Checked
        ProductConfiguration.Current.SaveConfiguration("AbiltaContenutiOnline", If(mnuFileContenutiOnline.Checked, "1", "0"))
        CaricaFeed()
    End Sub

    ''' <summary>
    ''' Applies the AbiltaContenutiOnline setting and re-syncs the menu check with it. That sync
    ''' matters when the call comes from the refresh timer rather than the menu. It then either
    ''' shows and loads the feed or hides it.
    ''' </summary>
    Public Sub CaricaFeed()
        If ProductConfiguration.Current.AbiltaContenutiOnline Then
            mnuFileContenutiOnline.Checked = True
            FeedMostra()
            FeedControllaConnessione()
        Else
            mnuFileContenutiOnline.Checked = False
            FeedNascondi()
        End If
    End Sub

    ''' <summary>
    ''' Each tick reruns CaricaFeed on a thread-pool task, so every refresh reapplies the
    ''' online-content setting and checks connectivity again. While the setting is off, each tick
    ''' just hides the feed again.
    ''' </summary>
    Private Sub tmrRefreshFeed_Tick(sender As System.Object, e As System.EventArgs) Handles tmrRefreshFeed.Tick
        Task.Factory.StartNew(Sub()
                                  CaricaFeed()
                              End Sub)
    End Sub

    ''' <summary>
    ''' Hides the feed without touching the saved setting. While the setting is on, the next refresh
    ''' tick calls CaricaFeed, which shows and reloads it.
    ''' </summary>
    Private Sub lnkChiudiNews_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkChiudiNews.LinkClicked
        FeedNascondi()
    End Sub

    ''' <summary>
    ''' Shows and reloads without changing AbiltaContenutiOnline, so if online content is disabled
    ''' the next refresh tick hides the feed again.
    ''' </summary>
    Private Sub lnkMostraNews_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMostraNews.LinkClicked
        FeedMostra()
        FeedControllaConnessione()
    End Sub

    ''' <summary>
    ''' Reloads without touching the links. If the feed was hidden and the connection check passes,
    ''' FeedConnesso still makes pnlFeed visible.
    ''' </summary>
    Private Sub lnkAggiorna_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAggiorna.LinkClicked
        FeedControllaConnessione()
    End Sub
#End Region

#Region "Chiedi all'esperto"

    ''' <summary>
    ''' Polls for unread expert answers on a thread-pool task, and only when Fn.InternetConnesso
    ''' returns True. Any exception from the check or from the button update is caught and dropped,
    ''' so the button keeps its previous look until a later tick succeeds.
    ''' </summary>
    Private Sub tmrRefreshEsperto_Tick(sender As System.Object, e As System.EventArgs) Handles tmrRefreshEsperto.Tick
        Task.Factory.StartNew(Sub()
                                  Try
                                      If Fn.InternetConnesso() Then ControllaRisposteEsperto()
                                  Catch ex As Exception
                                  End Try
                              End Sub)
    End Sub

    ''' <summary>
    ''' Builds the two functions offered by the subscription form. Each has a name, a description
    ''' and an action that opens its form in restricted mode, by setting
    ''' LimitaFunzionalitaSubscription before ShowDialog. The list is then passed to
    ''' ShowLicenseSubscriptionForm on a thread-pool task.
    ''' </summary>
    Private Sub tmrLicenzaSottoscrizione_Tick(sender As System.Object, e As System.EventArgs) Handles tmrLicenzaSottoscrizione.Tick
        Dim funzioni As New List(Of LicenseManager.AvailableFunction)
        funzioni.Add(New LicenseManager.AvailableFunction With {.Name = "Ricerca incrociata codice fiscale", .Description = "Permette di avviare l'indagine su un singolo contribuente e la ricerca su tutte le banche dati", .CurrentAction = New System.Action(Sub()
                                                                                                                                                                                                                                                              Dim fi As New frmRicercaIncrociata
                                                                                                                                                                                                                                                              fi.LimitaFunzionalitaSubscription = True
                                                                                                                                                                                                                                                              fi.ShowDialog()
                                                                                                                                                                                                                                                          End Sub)})
        funzioni.Add(New LicenseManager.AvailableFunction With {.Name = "Visualizzazione e stampa lettere accertamento", .Description = "Permette la ricerca, la visualizzazione e la stampa delle lettere destinate ai contribuenti", .CurrentAction = New System.Action(
                         Sub()
                             Dim c As New Forms.Moduli.Accertamenti.frmCruscotto(True)
                             c.LimitaFunzionalitaSubscription = True
                             c.ShowDialog()
                         End Sub)
                         })
        Task.Factory.StartNew(Sub()
                                  ' The warning icon is read on every tick from rsc\warning.ico
                                  ' under the application's startup folder. The product icon is
                                  ' the enterprise one only when GALLAREXEnterpise is set.
                                  Me.ShowLicenseSubscriptionForm(sender, e, Icon.ExtractAssociatedIcon(Application.StartupPath & "\rsc\warning.ico"), If(ProductConfiguration.Current.GALLAREXEnterpise, My.Resources.gallarexEnterpriseIcona, My.Resources.gallarexIcona), funzioni)
                              End Sub)
    End Sub

    Private Sub btnChiediAllEsperto_Click(sender As System.Object, e As System.EventArgs) Handles btnChiediAllEsperto.Click
        Dim frm As New frmChiediEspertoInfo
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the default browser on the expert question list for this serial, escaped with
    ''' Uri.EscapeDataString. This differs from btnStoricoEsperto_Click only by the extra NL=0
    ''' argument.
    ''' </summary>
    Private Sub btnNuoveRisposteEsperto_Click(sender As System.Object, e As System.EventArgs) Handles btnNuoveRisposteEsperto.Click
        Process.Start("http://www.pellazo.it/ChiediAllEsperto/ElencoDomande.aspx?s=" & Uri.EscapeDataString(License.CurrentSerialInfo.Serial) & "&NL=0")
    End Sub

    Private Sub btnStoricoEsperto_Click(sender As System.Object, e As System.EventArgs) Handles btnStoricoEsperto.Click
        Process.Start("http://www.pellazo.it/ChiediAllEsperto/ElencoDomande.aspx?s=" & Uri.EscapeDataString(License.CurrentSerialInfo.Serial))
    End Sub

    ''' <summary>
    ''' Asks the web service for the number of unread answers for the current serial and restyles
    ''' btnNuoveRisposteEsperto from it. A WebException counts as zero answers; other exceptions
    ''' propagate to the caller, whose task in tmrRefreshEsperto_Tick drops them.
    ''' </summary>
    Private Sub ControllaRisposteEsperto()
        Dim ws As New wsChiediAllEsperto.RichiediRisposteNonLette
        Dim nr As String
        Try
            nr = ws.NumRisposte(License.CurrentSerialInfo.Serial)
        Catch ex As WebException
            nr = "0"
        End Try
        ' The count string is converted with cnInt for the comparisons, but the label text reuses
        ' the raw string nr. Example: "1" gives the singular "1 risposta dell'esperto" in red at
        ' 10 pt with the new-answers image; "3" gives "3 risposte dell'esperto"; "0" gives the
        ' plain title in black at 8.25 pt with the other image.
        Dim num = cnInt(nr)
        Dim img As Bitmap = Nothing
        Dim imgBack As Color
        Dim t As String
        Dim f As Font
        If num > 0 Then
            img = My.Resources.RisposteDellEsperto
            imgBack = Drawing.Color.Red
            If num = 1 Then
                t = nr & " risposta dell'esperto"
            Else
                t = nr & " risposte dell'esperto"
            End If
            f = New Font(btnNuoveRisposteEsperto.Font.FontFamily, 10.0F)
        Else
            img = My.Resources.NoRisposteDellEsperto
            imgBack = Drawing.Color.Black
            t = "Risposte dell'esperto"
            f = New Font(btnNuoveRisposteEsperto.Font.FontFamily, 8.25F)
        End If
        ' Every value is computed before this call, so the delegate only assigns text, image,
        ' colour and font to the button in one step.
        EseguiThreadForm(Me, Sub()
                                 Me.btnNuoveRisposteEsperto.Text = t
                                 Me.btnNuoveRisposteEsperto.Image = img
                                 Me.btnNuoveRisposteEsperto.ForeColor = imgBack
                                 Me.btnNuoveRisposteEsperto.Font = f
                             End Sub)
    End Sub

    ''' <summary>
    ''' Opens a fixed suggestions page in the default browser; no serial or other state is added to
    ''' the address.
    ''' </summary>
    Private Sub btnSuggerimenti_Click(sender As System.Object, e As System.EventArgs) Handles btnSuggerimenti.Click
        Process.Start("http://misanor.it/index.php?option=com_resource&view=article&article=19143&Itemid=353")
    End Sub

#End Region

    Private Sub ToolStripMenuItem7_Click(sender As System.Object, e As System.EventArgs) Handles mnuInfoVersione.Click
        Dim frm As New frmInfoVersione
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Resets the connection type to Automatica first. It sets disconnessione before Close, so the
    ''' flag is already True while the form is closing, and makes the frmLogIn default instance
    ''' visible again.
    ''' </summary>
    Private Sub btnLogout_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileLogout.Click
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        disconnessione = True
        frmLogIn.Visible = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The handlers from here on create a fresh form on each click and show it modally. After
    ''' ShowDialog returns, the handler ends; only mnuGallarexPlusAgevolazioni_Click also closes and
    ''' disposes its form.
    ''' </summary>
    Private Sub btnEnterpriseSincronizzaBancheDati_Click(sender As System.Object, e As System.EventArgs) Handles mnuGallarexPlusSincronizzaBancheDati.Click
        Dim frm As New frmEnterpriseSincronizzazione
        frm.ShowDialog()
    End Sub

    Private Sub btnGestionaleICIImportaDati_Click(sender As System.Object, e As System.EventArgs) Handles btnGestionaleICIImportaDati.Click
        Dim frm As New frmEnterpriseICIImporta
        frm.ShowDialog()
    End Sub

    Private Sub btnGestionaleTarsuImportaDati_Click(sender As System.Object, e As System.EventArgs) Handles btnGestionaleTarsuImportaDati.Click
        Dim frm As New frmEnterpriseTarsuImporta
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each numbered report menu item opens the frmEnterpriseReport form with the same number. Some
    ''' handler names word the report differently or shorten it, so look a report up by its form
    ''' number rather than by the method name.
    ''' </summary>
    Private Sub Report1VerificaDellesenzioneDovutaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report1VerificaDellesenzioneDovutaToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport01
        frm.ShowDialog()
    End Sub

    Private Sub Report2VerificaEvasoriTARSUToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report2VerificaEvasoriTARSUToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport02
        frm.ShowDialog()
    End Sub

    Private Sub Report3ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report3ToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport03
        frm.ShowDialog()
    End Sub

    Private Sub Report4VerificaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report4VerificaToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport04
        frm.ShowDialog()
    End Sub

    Private Sub Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport05
        frm.ShowDialog()
    End Sub

    Private Sub Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport06
        frm.ShowDialog()
    End Sub

    Private Sub Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport07
        frm.ShowDialog()
    End Sub

    Private Sub Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport08
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Partite IVA has an import, a flow summary and a search entry. btnPartiteIVA_Click and
    ''' btnPartiteIvaVisualizza_Click both open frmPartiteIVARicerca, so that form serves two
    ''' controls.
    ''' </summary>
    Private Sub btnPartiteIvaImportaDati_Click(sender As System.Object, e As System.EventArgs) Handles btnPartiteIvaImportaDati.Click
        Dim frm As New frmPartiteIVAImport
        frm.ShowDialog()
    End Sub

    Private Sub btnPartiteIvaRiepilogoFlussi_Click(sender As System.Object, e As System.EventArgs) Handles btnPartiteIvaRiepilogoFlussi.Click
        Dim frm As New frmPartiteIVARiepilogoFlussi
        frm.ShowDialog()
    End Sub

    Private Sub btnPartiteIVA_Click(sender As System.Object, e As System.EventArgs) Handles btnPartiteIVA.Click
        Dim frm As New frmPartiteIVARicerca
        frm.ShowDialog()
    End Sub

    Private Sub btnPartiteIvaVisualizza_Click(sender As System.Object, e As System.EventArgs) Handles btnPartiteIvaVisualizza.Click
        Dim frm As New frmPartiteIVARicerca
        frm.ShowDialog()
    End Sub

    Private Sub mnuGallarexPlusAgevolazioni_Click(sender As System.Object, e As System.EventArgs) Handles mnuGallarexPlusAgevolazioni.Click
        ' When CrystalReportsChecker.CheckInstall(True) returns False, the handler leaves before
        ' the form is even created.
        If Not CrystalReportsChecker.CheckInstall(True) Then Exit Sub
        Dim frm As New frmEnterpriseAgevolazioni
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so this handler closes and
        ' disposes it explicitly once the dialog returns.
        frm.Close()
        frm.Dispose()
    End Sub

    Private Sub MotivazioniToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles btnEnterpriseAgevolazioniMotivazioni.Click
        Dim frm As New frmEnterpriseAgevolazioniMotivazioni
        frm.ShowDialog()
    End Sub

    Private Sub EsitiToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles btnEnterpriseAgevolazioniEsiti.Click
        Dim frm As New frmEnterpriseAgevolazioniEsiti
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' This menu item opens frmEnterpriseReport10 even though its name carries no number.
    ''' </summary>
    Private Sub ReportEstrazionePerIMUToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReportEstrazionePerIMUToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport10
        frm.ShowDialog()
    End Sub

    Private Sub Report9SoggettiConPartiteIVA_Click(sender As System.Object, e As System.EventArgs) Handles Report9SoggettiConPartiteIVA.Click
        Dim frm As New frmEnterpriseReport09
        frm.ShowDialog()
    End Sub

    Private Sub btnMorosiImportaDati_Click(sender As System.Object, e As System.EventArgs) Handles btnMorosiImportaDati.Click
        Dim frm As New frmMorosiImport
        frm.ShowDialog()
    End Sub

    Private Sub btnMorosiRiepilogoFlussi_Click(sender As System.Object, e As System.EventArgs) Handles btnMorosiRiepilogoFlussi.Click
        Dim frm As New frmMorosiRiepilogoFussi
        frm.ShowDialog()
    End Sub

    Private Sub btnReport11AnalisiResiduiIncassareMorosi_Click(sender As System.Object, e As System.EventArgs) Handles btnReport11AnalisiResiduiIncassareMorosi.Click
        Dim frm As New frmEnterpriseReport11
        frm.ShowDialog()
    End Sub

    Private Sub btnBonificiBancariImportaDati_Click(sender As System.Object, e As System.EventArgs) Handles btnBonificiBancariImportaDati.Click
        Dim frm As New frmBonificiBancariImport
        ' The import layout must be chosen through TipoImportTracciato before ShowDialog, and this
        ' entry always selects Fino2012.
        frm.TipoImportTracciato = BonificiBancari.TipoTracciato.Fino2012
        frm.ShowDialog()
    End Sub

    Private Sub btnBonificiBancariRiepilogoFlussi_Click(sender As System.Object, e As System.EventArgs) Handles btnBonificiBancariRiepilogoFlussi.Click
        Dim frm As New frmBonificiBancariRiepilogoFlussi
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' btnBonificiBancariVisualizza_Click and btnBonificiBancari_Click both open
    ''' frmBonificiBancariRicerca, so changes to the bank-transfer search affect both controls.
    ''' </summary>
    Private Sub btnBonificiBancariVisualizza_Click(sender As System.Object, e As System.EventArgs) Handles btnBonificiBancariVisualizza.Click
        Dim frm As New frmBonificiBancariRicerca
        frm.ShowDialog()
    End Sub

    Private Sub Report12VerificaCoppieToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report12VerificaCoppieToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport12
        frm.ShowDialog()
    End Sub

    Private Sub Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport13
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Building permits come in through two imports: this one and the one from the technical office
    ''' in the next handler. Each has its own form, while search and flow summary are shared
    ''' entries.
    ''' </summary>
    Private Sub btnPermessiCostruireImportASL_Click(sender As System.Object, e As System.EventArgs) Handles btnPermessiCostruireImportASL.Click
        Dim frm As New frmEnterprisePermessiCostruireASLImport
        frm.ShowDialog()
    End Sub

    Private Sub btnPermessiCostruireImportaUfficioTecnico_Click(sender As System.Object, e As System.EventArgs) Handles btnPermessiCostruireImportaUfficioTecnico.Click
        Dim frm As New frmEnterprisePermessiCostruireUTImport
        frm.ShowDialog()
    End Sub

    Private Sub btnPermessiCostruireVisualizza_Click(sender As System.Object, e As System.EventArgs) Handles btnPermessiCostruireVisualizza.Click
        Dim frm As New frmEnterprisePermessiCostruireRicerca
        frm.ShowDialog()
    End Sub

    Private Sub btnPermessiCostruireRiepilogoFlussi_Click(sender As System.Object, e As System.EventArgs) Handles btnPermessiCostruireRiepilogoFlussi.Click
        Dim frm As New frmEnterprisePermessiCostruireRiepilogoFussi
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Collection has its own import, flow summary and search forms. The L750 roles import and its
    ''' summary, further down, use separate forms again.
    ''' </summary>
    Private Sub btnRiscossioneImportaDati_Click(sender As System.Object, e As System.EventArgs) Handles btnRiscossioneImportaDati.Click
        Dim frm As New frmEnterpriseRiscossioneImportStatoRiscossione
        frm.ShowDialog()
    End Sub

    Private Sub btnRiscossioneRiepilogoFlussi_Click(sender As System.Object, e As System.EventArgs) Handles btnRiscossioneRiepilogoFlussi.Click
        Dim frm As New frmEnterpriseRiscossioneRiepilogoFlussiStatoRiscossione
        frm.ShowDialog()
    End Sub

    Private Sub btnRiscossioneVisualizza_Click(sender As System.Object, e As System.EventArgs) Handles btnRiscossioneVisualizza.Click
        Dim frm As New frmEnterpriseRiscossioneRicerca
        frm.ShowDialog()
    End Sub

    Private Sub AgevolazioniParametriControlloRequisitiToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles btnEnterpriseAgevolazioniParametriControllo.Click
        Dim frm As New frmEnterpriseAgevolazioniParametriControlloRequisiti
        frm.ShowDialog()
    End Sub

    Private Sub btnBonificiBancari_Click(sender As System.Object, e As System.EventArgs) Handles btnBonificiBancari.Click
        Dim frm As New frmBonificiBancariRicerca
        frm.ShowDialog()
    End Sub

    Private Sub ImportaICIDovutoVersatoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaICIDovutoVersatoToolStripMenuItem.Click
        Dim frm As New frmEnterpriseICIImportaDovuto
        frm.ShowDialog()
    End Sub

    Private Sub Report14VerificaPraticheEdilizieToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report14VerificaPraticheEdilizieToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport14
        frm.ShowDialog()
    End Sub

    Private Sub StradarioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuGallarexPlusStradario.Click
        Dim frm As New frmEnterpriseStradarioBonifica
        frm.ShowDialog()
    End Sub

    Private Sub Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport15
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The housing contribution follows the same import, search and flow-summary pattern as
    ''' permits, bank transfers and income declarations, with one dedicated form each.
    ''' </summary>
    Private Sub ContributoAlloggiativoImport_Click(sender As System.Object, e As System.EventArgs) Handles ContributoAlloggiativoImport.Click
        Dim frm As New frmEnterpriseContributoAlloggiativoImportaDati
        frm.ShowDialog()
    End Sub

    Private Sub ContributoAlloggiativoVisualizza_Click(sender As System.Object, e As System.EventArgs) Handles ContributoAlloggiativoVisualizza.Click
        Dim frm As New frmEnterpriseContributoAlloggiativoRicerca
        frm.ShowDialog()
    End Sub

    Private Sub ContributoAlloggiativoRiepilogoFlussi_Click(sender As System.Object, e As System.EventArgs) Handles ContributoAlloggiativoRiepilogoFlussi.Click
        Dim frm As New frmEnterpriseContributoAlloggiativoRiepilogoFussi
        frm.ShowDialog()
    End Sub

    Private Sub tlsLocazioniIdentificativoVer2011_Click(sender As System.Object, e As System.EventArgs) Handles tlsLocazioniIdentificativoVer2011.Click
        Dim frm As New frmLocazioniImport
        ' Both telematic-contract entries open frmLocazioniImport and differ only in the
        ' ChiamanteTipoImport value set before showing it. This one selects the first-version
        ' identifier layout; the next handler selects ContrattiTelematiciConIdentificativi.
        frm.ChiamanteTipoImport = Locazioni.TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione
        frm.ShowDialog()
    End Sub

    Private Sub ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem.Click
        Dim frm As New frmLocazioniImport
        frm.ChiamanteTipoImport = Locazioni.TipoImport.ContrattiTelematiciConIdentificativi
        frm.ShowDialog()
    End Sub

    Private Sub btnGestionaleTarsuImportaDatiTracciato2_Click(sender As System.Object, e As System.EventArgs) Handles btnGestionaleTarsuImportaDatiTracciato2.Click
        Dim frm As New frmEnterpriseTarsuImporta2
        frm.ShowDialog()
    End Sub

    Private Sub Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport16()
        frm.ShowDialog()
    End Sub

    Private Sub Report17ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report17ToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport17
        frm.ShowDialog()
    End Sub

    Private Sub Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport18
        frm.ShowDialog()
    End Sub

    Private Sub Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport19
        frm.ShowDialog()
    End Sub

    Private Sub ImportaDatiTracciatoL290ModificatoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaDatiTracciatoL290ModificatoToolStripMenuItem.Click
        Dim frm As New frmEnterpriseTarsuImporta3
        frm.ShowDialog()
    End Sub

    Private Sub Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport20
        frm.ShowDialog()
    End Sub

    Private Sub ImportaDatiTracciatoUnicoExcelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaDatiTracciatoUnicoExcelToolStripMenuItem.Click
        Dim frm As New frmEnterpriseICIImporta2
        frm.ShowDialog()
    End Sub

    Private Sub Report21VerificaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report21VerificaToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport21
        frm.ShowDialog()
    End Sub

    Private Sub Report22ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report22ToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport22
        frm.ShowDialog()
    End Sub

    Private Sub Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport23
        frm.ShowDialog()
    End Sub

    Private Sub Report24VerificaContrattiLocazioneDaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report24VerificaContrattiLocazioneDaToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport24
        frm.ShowDialog()
    End Sub

    Private Sub ImportaDatiTracciatoANCICNCToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaDatiTracciatoANCICNCToolStripMenuItem.Click
        Dim frm As New frmEnterpriseICIImportCNC
        frm.ShowDialog()
    End Sub

    Private Sub Report25VerificaContributoAlloggiativoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report25VerificaContributoAlloggiativoToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport25
        frm.ShowDialog()
    End Sub

    Private Sub btnRiscossioneRuoli750_Click(sender As System.Object, e As System.EventArgs) Handles btnRiscossioneRuoli750.Click
        Dim frm As New frmEnterpriseRiscossioneImportFile750
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussiRuoliL750ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RiepilogoFlussiRuoliL750ToolStripMenuItem.Click
        Dim frm As New frmEnterpriseRiscossioneRiepilogoFlussiRuoliL750
        frm.ShowDialog()
    End Sub

    Private Sub ImportaDatiDichiarazioniRedditiAnalitiche_Click(sender As System.Object, e As System.EventArgs) Handles ImportaDatiDichiarazioniRedditiAnalitiche.Click
        Dim frm As New frmEnterpriseDichiarazioniRedditiAnaliticheImport
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussoDichiarazioniAnaliticheRedditi_Click(sender As System.Object, e As System.EventArgs) Handles RiepilogoFlussoDichiarazioniAnaliticheRedditi.Click
        Dim frm As New frmEnterpriseDichiarazioniRedditiAnaliticheRiepilogoFussi
        frm.ShowDialog()
    End Sub

    Private Sub btnDichiarazioniRedditiAnaliticheVisualizza_Click(sender As System.Object, e As System.EventArgs) Handles btnDichiarazioniRedditiAnaliticheVisualizza.Click
        Dim frm As New frmEnterpriseDichiarazioniRedditiAnaliticheRicerca
        frm.ShowDialog()
    End Sub

    Private Sub Report26ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report26ToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport26
        frm.ShowDialog()
    End Sub

    Private Sub Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport27
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Second water-utility import entry, beside ImportaDatiToolStripMenuItem4_Click. It opens
    ''' frmUtenzeAcquaImport2 instead of frmUtenzeAcquaImport.
    ''' </summary>
    Private Sub ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem.Click
        Dim frm As New frmUtenzeAcquaImport2
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Relief requests are imported and summarised here. The relief management form itself is
    ''' opened by mnuGallarexPlusAgevolazioni_Click, and its reasons, outcomes and check parameters
    ''' have their own handlers above.
    ''' </summary>
    Private Sub btnDomandeAgevolazioneImporta_Click(sender As System.Object, e As System.EventArgs) Handles btnDomandeAgevolazioneImporta.Click
        Dim frm As New frmEnterpriseAgevolazioniImport
        frm.ShowDialog()
    End Sub

    Private Sub btnDomandeAgevolazioneRiepilogoFlussi_Click(sender As System.Object, e As System.EventArgs) Handles btnDomandeAgevolazioneRiepilogoFlussi.Click
        Dim frm As New frmEnterpriseAgevolazioniRiepilogoFussi
        frm.ShowDialog()
    End Sub

    Private Sub Report28VerificaRedditiPosizioniTARSUToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Report28VerificaRedditiPosizioniTARSUToolStripMenuItem.Click
        Dim frm As New frmEnterpriseReport28
        frm.ShowDialog()
    End Sub

    Private Sub btnAnagrafeIseeImportTracciatoTesto_Click(sender As System.Object, e As System.EventArgs) Handles btnAnagrafeIseeImportTracciatoTesto.Click
        Dim frm As New frmEnterpriseAnagrafeISEEImportaFileLAC
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussiBancheDatiInterneToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RiepilogoFlussiBancheDatiInterneToolStripMenuItem.Click
        Dim frm As New frmEnterpriseRiepilogoFlussiBancheDatiInterne
        frm.ShowDialog()
    End Sub
End Class
