''' <summary>
''' Main window shown after login. On load it applies version updates, unpacks the PDF converter,
''' clears the temporary folder, builds the municipality-licence menu and fills the licence labels.
''' It then starts the subscription check and a background loop that polls linked products for
''' commands. Most menu and toolbar handlers open a modal dialog, and the data-exploration ones
''' first warn when synchronisation is out of date. The Disconnetti flag, set by the logout button
''' and read in FormClosing, decides whether the login form comes back or the whole application
''' exits. Commands from linked products are polled on the worker's thread, each runs on its own
''' thread, and each is marshalled back to the UI thread with Invoke before any window is touched.
''' </summary>
Public Class frmMain
    Inherits LeggiCatastoForm
    ''' <summary>
    ''' Set to True only by the logout button after the user confirms. Every other way of closing
    ''' (the Esci menu, the window's close box) leaves it False, so FormClosing ends the application
    ''' instead of showing the login form again.
    ''' </summary>
    Dim Disconnetti As Boolean = False

    Private Sub EsciToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EsciToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Updates are applied before anything else reads the database. If InizializzaLicenzeComuni
        ' below preselects a licence, its click handler reconnects both databases and applies the
        ' updates again for that licence.
        EseguiAggiornamentiVersione()
        EstraiConvertitorePDF()
        EliminaFileTemporanei()
        'Verifica eventuale licenza comune da gestire
        InizializzaLicenzeComuni()
        InizializzaInformazioniVersioneLicenzaUtente()
        SettaInterfacciaEnterprise()

        ' Start only raises the first Tick after one full interval, so the direct call right after
        ' it runs the first subscription check at load time.
        tmrLicenzaSottoscrizione.Start()
        tmrLicenzaSottoscrizione_Tick(sender, e)

        ' The command loop starts last, once the licence menu and labels are ready, because the
        ' commands it receives act on this form.
        bckComandi.RunWorkerAsync()
    End Sub

    Sub SettaInterfacciaEnterprise()
        ' The payments import menu is shown only when the product configuration flags the
        ' Enterprise edition. Otherwise the item stays hidden, but its handler is still wired.
        mnuImportVersamenti.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
    End Sub

    Sub EstraiConvertitorePDF()
        Try
            ' Extraction happens only when the destination folder is missing, so a folder that
            ' already exists is left untouched even if it is incomplete. The zip is read from the
            ' Tools folder next to the entry assembly. Errors are shown, but loading goes on.
            If Not IO.Directory.Exists(Docfa.PathConverterPdf) Then
                Dim fs As New ICSharpCode.SharpZipLib.Zip.FastZip
                fs.ExtractZip(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Tools\PDFConverter.zip", Docfa.PathConverterPdf, "") 'estrae i files 
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub EliminaFileTemporanei()
        'elimina cartella dei file provenienti da dwg in formato emf
        Try
            ' "Temp" is a relative path, so it resolves against the current working directory. Any
            ' failure, such as a locked file, is ignored so that startup is not blocked.
            If IO.Directory.Exists("Temp") Then IO.Directory.Delete("Temp", True)
        Catch ex As Exception
        End Try
    End Sub

    Sub EseguiAggiornamentiVersione()
        Try
            ' Called at load, after a municipality licence is chosen and after missing databases
            ' are created. On failure it tells the user and requests Application.Exit.
            AggiornamentiVersione.Applica()
        Catch ex As Exception
            MessageBox.Show("La procedura di applicazione degli aggiornamenti non è riuscita, il software verrà chiuso, dettagli:" & ex.Message)
            Application.Exit()
        End Try
    End Sub

    Sub InizializzaInformazioniVersioneLicenzaUtente()
        ' The time shown is when the main window was loaded, not when the user logged in.
        lblDescrizioneLogIn.Text = "Utente attualmente connesso:" & Sicurezza.Username & " in data " & DateTime.Now.ToString
        ' The title uses fixed version numbers. The same build number 47 is passed to
        ' ControllaAggiornamento in btnControllaAggiornamenti_Click, so the two should change
        ' together.
        Me.Text = LicenseManager.License.CurrentProductInfo.Name & " v. " & 6 & "." & 5 & " Build " & 47
        lblInfoLicenza.Text = "Prodotto concesso in licenza all'ente: " & LicenseManager.License.CurrentSerialInfo.Comune

        ' With no expiry date on the serial, the label is left empty rather than showing a date.
        lblSubscriptionInformation.Text = If(LicenseManager.License.CurrentSerialInfo.ExpireDate.HasValue,
                                             String.Format("Servizio valido fino al {0}", LicenseManager.License.CurrentSerialInfo.ExpireDate.Value.ToShortDateString), String.Empty)
    End Sub

    Private Sub itemLicenza_Sub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The menu behaves like a radio group: every item is unchecked, then only the sender is
        ' checked.
        For Each itm As ToolStripMenuItem In tlsiLicenza.DropDownItems
            itm.Checked = False
        Next
        CType(sender, ToolStripMenuItem).Checked = True
        ' The Tag holds the LicenzaComune that InizializzaLicenzeComuni stored. Once it is marked
        ' as used, both connections are rebuilt, the label is refreshed and the updates are
        ' applied, in that order.
        CType(CType(sender, ToolStripMenuItem).Tag, LicenseManager.ProductConfiguration.LicenzaComune).Utilizza()
        InizializzaConnessioneDatabase()
        InizializzaConnessioneDatabaseProdotti()
        SettaInformazioniLicenzaSelezionata()
        EseguiAggiornamentiVersione()
    End Sub

    Sub InizializzaLicenzeComuni()
        ' With no municipality licences configured, both the menu and the selected-licence label
        ' are hidden.
        If LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune.Count = 0 Then
            tlsiLicenza.Visible = False
            lblLicenzaSelezionata.Visible = False
        Else
            tlsiLicenza.Visible = True
            lblLicenzaSelezionata.Visible = True
            For Each lic As LicenseManager.ProductConfiguration.LicenzaComune In LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune
                Dim itm As New ToolStripMenuItem
                itm.Text = lic.NomeComune
                itm.Tag = lic
                ' An item is preselected when the current connection's database matches either the
                ' licence's database name or its SQL Server database name. The handler is called
                ' directly, before AddHandler and before the item joins the menu. This avoids a
                ' double run, and the uncheck loop touches only items added earlier. If two
                ' licences match, only the later one stays checked.
                If db.DatabaseName = lic.NomeDataBase Or db.DatabaseName = lic.SqlServerDataBase Then
                    itm.Checked = True
                    itemLicenza_Sub_Click(itm, New EventArgs)
                End If
                AddHandler itm.Click, AddressOf itemLicenza_Sub_Click
                tlsiLicenza.DropDownItems.AddRange(New ToolStripItem() {itm})
            Next
        End If
    End Sub

    Sub SettaInformazioniLicenzaSelezionata()
        ' Nothing means no municipality licence is in use, so the label is cleared.
        If LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata Is Nothing Then
            lblLicenzaSelezionata.Text = ""
        Else
            lblLicenzaSelezionata.Text = "Licenza Selezionata: " & LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata.NomeComune.ToUpper
        End If
    End Sub

    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        ' Answering No leaves the form open and the flag False.
        If MessageBox.Show("Si è sicuri di voler disconnettere?", "Attezione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Disconnetti = True
            Me.Close()
        End If
    End Sub

    Private Sub CambioPasswordToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CambioPasswordToolStripMenuItem.Click
        Dim f As New frmModificaPassword
        f.ShowDialog()
    End Sub

    Private Sub InformazioniSulProgrammaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniSulProgrammaToolStripMenuItem.Click
        Dim f As New frmInfo
        f.ShowDialog()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' On logout the login form is shown again and the application keeps running. Any other
        ' close ends the program.
        If Disconnetti Then
            frmLogIn.Visible = True
        ElseIf e.CloseReason <> CloseReason.ApplicationExitCall Then
            ' A close that Application.Exit itself asks for is already ending the program.
            Application.Exit()
        End If
    End Sub

    Private Sub btnControllaAggiornamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnControllaAggiornamenti.Click
        Try
            Dim Aggiornamento As New Updater.Classi.Aggiornamento()
            ' 47 is the same build number shown in the window title.
            Aggiornamento.ControllaAggiornamento(47, True)
        Catch ex As Exception
            MessageBox.Show("Impossibile controllare la presenza di aggiornamenti." & vbCrLf & "-" & ex.Message & vbCrLf & vbCrLf & "Scaricare il pacchetto 'Live update' sul sito http://www.pellazo.example", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub btnImportFlussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFlussi.Click
        ' The popup is placed below the toolbar, seven image widths across and one image height
        ' down, converted to screen coordinates. With 16×16 images that is the point (112,16)
        ' relative to the toolbar.
        ctxImportazioneFile.Show(Me.tlsMenu.PointToScreen(New Point(tlsMenu.ImageScalingSize.Width * 7, tlsMenu.ImageScalingSize.Height)))
    End Sub
    Private Sub btnRiepilogoFlussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoFlussi.Click
        Dim f As New frmRiepilogoFlussi
        f.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim f As New frmInfoVersione
        f.ShowDialog()
    End Sub


    Private Sub mnuFileBackupDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileBackupDatabase.Click
        Dim fGeneraBackup As New Backup.frmBackup
        fGeneraBackup.Init(LicenseManager.ProductInfo.ProductType.LeggiCatasto)
        fGeneraBackup.ShowDialog()
    End Sub

    Private Sub ToolStripConfigurazioneIniziale_Click(sender As System.Object, e As System.EventArgs) Handles ConfigurazioneIniziale.Click
        Dim f As New LicenseManager.frmConfigurazione(False)
        f.Icon = My.Resources.legCatasto
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The configuration is reloaded only when the dialog returns OK. The connection is
            ' rebuilt only when CreaDatabaseMancanti reports True.
            LicenseManager.ProductConfiguration.Init()
            If LicenseManager.ProductConfiguration.CreaDatabaseMancanti() Then
                InizializzaConnessioneDatabase()
                ' A new database also gets the version updates, as a municipality licence's does when it is selected.
                EseguiAggiornamentiVersione()
            End If
        End If
    End Sub

    Private Sub btnSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSync.Click
        ' Same placement rule as the import popup, but eight image widths across, which is
        ' (128,16) with 16×16 images.
        ctxSincronizzazione.Show(Me.tlsMenu.PointToScreen(New Point(tlsMenu.ImageScalingSize.Width * 8, tlsMenu.ImageScalingSize.Height)))
    End Sub

    Private Sub btnSuggerimenti_Click(sender As System.Object, e As System.EventArgs) Handles btnSuggerimenti.Click
        Process.Start("http://misanor.example/index.php?option=com_resource&view=article&article=19143&Itemid=353")
    End Sub
    Private Sub btnImportGestionaleICI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsEseguiImportGestionale.Click
        Dim f As New frmGestionaleICIImport
        f.ShowDialog()
    End Sub

    Private Sub btnEsploraDati_Click(sender As Object, e As EventArgs) Handles btnEsploraDati.Click
        ' The check only warns; the explore window opens either way. AndAlso skips a product's
        ' sync check when its link is not valid. The plain Or evaluates all three groups, so the
        ' planimetry check always runs.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DATA_ENTRY) AndAlso Not Sincronizzazione.CatastoDocfaSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati)) Or
           (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTares) AndAlso Not Sincronizzazione.CatastoLeggiDatiTaresSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati)) Or
           Not Sincronizzazione.CatastoPlanimetrieSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati) Then
            MessageBox.Show("La sincronizzazione con alcune banche dati non è aggiornata, è necessario eseguirla.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Dim f As New frmEsploraCatasto()
        f.ShowDialog()
    End Sub
    Private Sub tlsRiepilogoFlussi_Click(sender As Object, e As EventArgs) Handles tlsRiepilogoFlussi.Click
        Dim f As New frmRiepilogoFlussi
        f.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Dim fConfigureLink As New LicenseManager.frmConfigureLink
        fConfigureLink.Icon = My.Resources.legCatasto
        fConfigureLink.ShowDialog()
    End Sub

    Private Sub btnEsploraIncrocio_Click(sender As Object, e As EventArgs) Handles btnEsploraIncrocio.Click
        ' Same warn-then-open pattern as btnEsploraDati_Click, using the cross-reference sync type
        ' and also requiring the management data sync.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DATA_ENTRY) AndAlso Not Sincronizzazione.CatastoDocfaSincronizzati(Sincronizzazione.SyncType.CatastoGestICIBancheDati)) Or
           Not Sincronizzazione.CatastoPlanimetrieSincronizzati(Sincronizzazione.SyncType.CatastoGestICIBancheDati) Or
            Not Sincronizzazione.CatastoGestionaleICISincronizzati Then
            MessageBox.Show("La sincronizzazione con le banche dati non è aggiornata, è necessario eseguirla.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Dim f As New frmEsploraIncrocio()
        f.ShowDialog()
    End Sub

    Private Sub btnEseguiImportFabbricatoFantasma_Click(sender As Object, e As EventArgs) Handles btnEseguiImportFabbricatoFantasma.Click
        Dim f As New frmImmobiliFantasmaImport()
        f.ShowDialog()
    End Sub

    Private Sub btnEsploraImmobiliFantasma_Click(sender As Object, e As EventArgs) Handles btnEsploraImmobiliFantasma.Click
        Dim f As New frmEsploraImmobiliFantasma()
        f.ShowDialog()
    End Sub

    Private Sub ImportaFlussiDelCatastoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaFlussiDelCatastoToolStripMenuItem.Click, tlsEseguiImportCatasto.Click
        Dim fImportaCatasto As New frmCatastoImport
        fImportaCatasto.ShowDialog()
    End Sub

    Private Sub ImportaFlussiGestionaleICIToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaFlussiGestionaleICIToolStripMenuItem.Click
        Dim fImportaGestionale As New frmGestionaleICIImport
        fImportaGestionale.ShowDialog()
    End Sub

    Private Sub ImportaFlussiImmobiliFantasmaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaFlussiImmobiliFantasmaToolStripMenuItem.Click
        Dim fImportaImmobiliFantasma As New frmImmobiliFantasmaImport
        fImportaImmobiliFantasma.ShowDialog()
    End Sub

    Private Sub ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaFlussiGestionaleICIInTracciatoANCICNCToolStripMenuItem.Click
        Dim fImportaGestionaleICIAnciCNC As New frmGestionaleICIAnciCNCImport
        fImportaGestionaleICIAnciCNC.ShowDialog()
    End Sub

    Private Sub btnSincronizzaCatastoGestionaleICI_Click(sender As System.Object, e As System.EventArgs) Handles btnSincronizzaCatastoGestionaleICI.Click
        ' Both branches ask for confirmation, and No ends the handler. Yes in either case opens
        ' the sync dialog, whether this is the first sync or a repeat.
        If Not Sincronizzazione.CatastoGestionaleICISincronizzati Then
            If MessageBox.Show("Non esiste una sincronizzazione oppure gli incroci tra il Catasto ed i dati del Gestionale non risultano aggiornati." & vbCrLf & "Avviare la sincronizzazione ora?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Else
            If MessageBox.Show("Esiste già una sincronizzazione." & vbCrLf & "Rieseguire la sincronizzazione?", "Completato", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Dim f As New frmSincronizzaIncrociCatastoGestionale()
        f.ShowDialog()
    End Sub

    Private Sub btnEseguiImportGestionaleTracciatoCNC_Click(sender As System.Object, e As System.EventArgs) Handles btnEseguiImportGestionaleTracciatoCNC.Click
        Dim fImportaGestionaleICIAnciCNC As New frmGestionaleICIAnciCNCImport
        fImportaGestionaleICIAnciCNC.ShowDialog()
    End Sub

#Region "LinkInput"
    ''' <summary>
    ''' Polls for commands from linked products every 800 ms, on the background worker's thread,
    ''' until this window is closed (a logout leaves the commands to the next main window). Each
    ''' command is handed to its own thread so a slow command never stalls the poll.
    ''' </summary>
    Private Sub bckComandi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckComandi.DoWork
        ' A single variable is reused on every poll. It is tested for Nothing after GetAction, so
        ' what GetAction leaves in it decides whether a command is handled.
        Dim parCommand As New LicenseManager.ProductLink.Azione
        Do
            System.Threading.Thread.Sleep(800)
            ' Checked after each sleep, so the loop ends within about 800 ms of the form being
            ' disposed.
            If IsDisposed Then Exit Do
            LicenseManager.ProductLink.GetAction(parCommand)
            If Not parCommand Is Nothing Then
                ' The command is marked read before it is dispatched, so the next poll does not
                ' return it again. Command names not listed below are marked read and then
                ' ignored.
                LicenseManager.ProductLink.SetActionAsRead()
                Select Case parCommand.Comando
                    Case "EsploraDati_CF"
                        AvviaThread(AddressOf EvadiCatasto_CMD_ESPLORA_DATI_CF, New Object() {parCommand.Parametri(0)})
                    Case "EsploraDati_DEN"
                        AvviaThread(AddressOf EvadiCatasto_CMD_ESPLORA_DATI_DENOMINAZIONE, New Object() {parCommand.Parametri(0), parCommand.Parametri(1)})
                    Case "EsploraDati_IMM"
                        ' The IMM command needs at least four parameters, the DEN command two
                        ' (surname and name); the CF command reads only the first.
                        AvviaThread(AddressOf EvadiCatasto_CATASTO_CMD_ESPLORA_DATI_IDIMMOBB, New Object() {parCommand.Parametri(0), parCommand.Parametri(1), parCommand.Parametri(2), parCommand.Parametri(3)})
                    Case "Apri" 'manda in focus il programma
                        AvviaThread(AddressOf EvadiCatasto_CMD_APRI, Nothing)
                End Select
            End If
        Loop
    End Sub
    Public Sub EvadiCatasto_CATASTO_CMD_ESPLORA_DATI_IDIMMOBB(ByVal par As Object)
        If InvokeRequired Then
            ' The call re-enters this same method on the UI thread, with par wrapped as its single
            ' argument. Invoke blocks the command's thread until the modal dialog closes, which is
            ' why AvviaThread gives every command its own thread.
            Invoke(New System.Threading.ParameterizedThreadStart(AddressOf EvadiCatasto_CATASTO_CMD_ESPLORA_DATI_IDIMMOBB), New Object() {par})
        Else
            ' Any explore window already owned by this form is disposed first, so a new command
            ' replaces it instead of stacking another.
            ChiudiFormFiglio(frmEsploraCatasto)

            Dim f As New frmEsploraCatasto
            ' The IMM parameters fill the last four slots, while the tax-code slot and the two
            ' name slots stay empty.
            f.ShowDialog(Me, "", "", "", par(0), par(1), par(2), par(3))
        End If
    End Sub
    Public Sub EvadiCatasto_CMD_ESPLORA_DATI_CF(ByVal par As Object)
        If InvokeRequired Then
            Invoke(New System.Threading.ParameterizedThreadStart(AddressOf EvadiCatasto_CMD_ESPLORA_DATI_CF), New Object() {par})
        Else
            ChiudiFormFiglio(frmEsploraCatasto)

            Dim f As New frmEsploraCatasto
            ' Only the tax-code slot is filled.
            f.ShowDialog(Me, par(0), "", "", "", "", "", "")
        End If
    End Sub
    Public Sub EvadiCatasto_CMD_ESPLORA_DATI_DENOMINAZIONE(ByVal par As Object)
        If InvokeRequired Then
            Invoke(New System.Threading.ParameterizedThreadStart(AddressOf EvadiCatasto_CMD_ESPLORA_DATI_DENOMINAZIONE), New Object() {par})
        Else
            ChiudiFormFiglio(frmEsploraCatasto)
            Dim f As New frmEsploraCatasto
            f.ShowDialog(Me, "", par(0), par(1), "", "", "", "") 'par(1) indica se variato o meno per approfittarne per la ricerca con variazione
        End If
    End Sub
    Public Sub EvadiCatasto_CMD_APRI(ByVal par As Object)
        If InvokeRequired Then
            Invoke(New System.Threading.ParameterizedThreadStart(AddressOf EvadiCatasto_CMD_APRI), New Object() {par})
        Else
            ' Activate gives the window focus and BringToFront raises it above the other windows
            ' of the application.
            Me.Activate() 'manda in focus il programma
            Me.BringToFront()
        End If
    End Sub
    Public Sub AvviaThread(ByRef del As System.Threading.ParameterizedThreadStart, ByVal par As Object)
        ' A new thread is created for each command, so several commands can be waiting on Invoke
        ' at the same time.
        Dim paramTh As New System.Threading.Thread(del)
        paramTh.Start(par)
    End Sub
    Public Sub ChiudiFormFiglio(ByVal formChiudere As Object)
        Dim frm As Form
        For Each frm In Me.OwnedForms
            ' Forms are matched by full type name, so every owned form of the same class is
            ' disposed, whichever instance was passed in.
            If frm.GetType.ToString = formChiudere.GetType.ToString Then frm.Dispose()
        Next
    End Sub
#End Region

    Private Sub ImportaFlussiPlanimetrieImmobiliToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Click
        Dim fSincCatastoBancheDati As New frmPlanimetrieImport
        fSincCatastoBancheDati.ShowDialog()
    End Sub

    Private Sub CatastoPlanimetrieToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CatastoPlanimetrieToolStripMenuItem.Click
        Dim fSincCatastoBancheDati As New frmSincronizzaCatastoBancheDati
        fSincCatastoBancheDati.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItemConfigurazioneConnession_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemConfigurazioneConnession.Click
        Dim fConfigureConnection As New LicenseManager.frmConfigureConnection
        fConfigureConnection.Icon = My.Resources.legCatasto
        fConfigureConnection.ShowDialog()
        ' Product connections are rebuilt after the dialog closes, whatever result it returns.
        InizializzaConnessioneDatabaseProdotti()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        ' Opens the folder one level above the database's folder. For a database at A\B\db.mdb,
        ' GetDirectoryName gives A\B and GetParent gives A.
        Process.Start(IO.Directory.GetParent(IO.Path.GetDirectoryName(LicenseManager.ProductConfiguration.Current.NomeDatabase)).FullName)
    End Sub

    Private Sub mnuInsertNewSerial_Click(sender As Object, e As EventArgs) Handles mnuInsertNewSerial.Click
        Dim f As New LicenseManager.frmMailSeriale
        ' Any result other than Cancel restarts the application so that the new serial is loaded.
        If f.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            Application.Restart()
        End If
    End Sub

    Private Sub ImportaVersamentiGestionaleICIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuImportVersamenti.Click
        Dim f As New frmGestionaleICIImportaDovutoVersato
        f.ShowDialog()
    End Sub

    Private Sub ImportaVersamentiGestionaleICIToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ImportaVersamentiGestionaleICIToolStripMenuItem1.Click
        Dim f As New frmGestionaleICIImportaDovutoVersato
        f.ShowDialog()
    End Sub

    Private Sub tmrLicenzaSottoscrizione_Tick(sender As Object, e As EventArgs) Handles tmrLicenzaSottoscrizione.Tick
        ' The check runs on a thread-pool task so that a slow licence query never blocks the UI.
        ' Exceptions are swallowed, and the next Tick tries again.
        Task.Factory.StartNew(Sub()
                                  Try
                                      LicenseManager.License.CheckSubscription(Sub(msg As String, notValidLicense As Boolean)
                                                                                   ' An empty or blank message means there is nothing
                                                                                   ' to report. Since the callback may arrive off the
                                                                                   ' UI thread, all window work goes through
                                                                                   ' EseguiThreadForm.
                                                                                   If Not String.IsNullOrWhiteSpace(msg) Then
                                                                                       EseguiThreadForm(Me, Sub()
                                                                                                                ' The subscription window is skipped while another
                                                                                                                ' product type is running. The serial prompt below
                                                                                                                ' still appears when the licence is not valid.
                                                                                                                If Not LicenseManager.ProductLink.IsAnotherTypeRunning() Then
                                                                                                                    Dim fSubscribe As New LicenseManager.frmSubscription
                                                                                                                    fSubscribe.Show(msg, Sub()
                                                                                                                                             ' The action passed to the subscription window runs
                                                                                                                                             ' the same backup as the File menu.
                                                                                                                                             mnuFileBackupDatabase_Click(sender, e)
                                                                                                                                         End Sub, False, Nothing)
                                                                                                                End If
                                                                                                                If notValidLicense Then
                                                                                                                    ' Opens serial entry, which restarts the application
                                                                                                                    ' unless it is cancelled.
                                                                                                                    mnuInsertNewSerial_Click(sender, e)
                                                                                                                End If
                                                                                                            End Sub)
                                                                                   End If
                                                                               End Sub)
                                  Catch ex As Exception

                                  End Try
                              End Sub)

    End Sub

    Private Sub btnManualeOperativo_Click(sender As Object, e As EventArgs) Handles btnManualeOperativo.Click
        ' The manual is resolved against ExePath(), not the working directory.
        Process.Start(IO.Path.Combine(ExePath(), "Documents\Manuale_operativo_LeggiCATASTO.pdf"))
    End Sub

    Private Sub ImportaVersamentiTASIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaVersamentiTASIToolStripMenuItem.Click
        ' This item and ImportaVersamentiTASIToolStripMenuItem1 open the same import window.
        Dim f As New frmEnterpriseTASIImportaVersamenti
        f.ShowDialog()
    End Sub

    Private Sub ImportaVersamentiTASIToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ImportaVersamentiTASIToolStripMenuItem1.Click
        Dim f As New frmEnterpriseTASIImportaVersamenti
        f.ShowDialog()
    End Sub
End Class
