' Main window of the application. On load it builds the municipality licence menu from the product
' configuration, shows user and licence details, applies the database version updates, starts the
' subscription check, and starts a background worker that polls for commands sent by other
' applications. Choosing a licence, or confirming the configuration dialog when databases are
' created, re-points Dichiarazioni to the new database and reruns the updates. Each polled command
' gets its own thread, and its handler re-enters itself on the UI thread through Invoke. The
' Disconnetti field decides whether closing the window returns to the login window or ends the
' application.
Imports System.Threading
Imports Backup

Public Class frmMain

    ''' <summary>
    ''' Set to True only after the user confirms the logout prompt, and read once when the window
    ''' closes.
    ''' </summary>
    Dim Disconnetti As Boolean = False

#Region "Menu Principale"

    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub btnRicercaDichiarazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaDichiarazioni.Click
        Dim frm As New frmRicerca()
        ' The search window is opened with this form as owner, so ChiudiFormFiglio can later find
        ' and dispose it when an external search command arrives.
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The licences are set up before the version updates because selecting a matching licence
    ''' reconnects the database. When a licence matches the current database, its click handler runs
    ''' the updates, and they run again right after for the same database.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gestione delle licenze
        InizializzaLicenzeComuni()
        InizializzaInformazioniVersioneLicenzaUtente()
        EseguiAggiornamentiVersione()

        ' inizio timer di controllo sottoscrizione
        tmrLicenzaSottoscrizione.Start()
        ' Calling the tick handler directly runs the first subscription check at load instead of
        ' after the first timer interval.
        tmrLicenzaSottoscrizione_Tick(sender, e)

        ' richiamo il bckComandi per iniziare il monitoraggio e l'eventuale esecuzione dei comandi in ingresso dalle altre
        ' applicazioni
        bckComandi.RunWorkerAsync()
    End Sub

    Sub InizializzaLicenzeComuni()

        ' With no licences the menu and label are hidden and no reconnection happens, so the
        ' database already set in Dichiarazioni.DB stays in use.
        If LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune.Count = 0 Then

            ' nessuna licenza comune associata
            Me.tlsiLicenza.Visible = False
            Me.lblLicenzaSelezionata.Visible = False
        Else

            ' menù:licenza con le licenze associate
            Me.tlsiLicenza.Visible = True
            Me.lblLicenzaSelezionata.Visible = True
            For Each itemLicenza As LicenseManager.ProductConfiguration.LicenzaComune In LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune
                Dim sub_itemLicenza As New ToolStripMenuItem
                sub_itemLicenza.Text = itemLicenza.NomeComune
                sub_itemLicenza.Tag = itemLicenza

                ' The matching item is selected by calling the click handler directly, before its
                ' Click handler is attached and before it is added to the menu. If two licences
                ' share the database name, the second call unchecks the first, which is already in
                ' the menu, so only the last match stays checked.
                If Dichiarazioni.DB.DatabaseName = itemLicenza.NomeDataBase Then

                    ' se il nome del database combacia con quello della licenza, spunto la voce
                    sub_itemLicenza.Checked = True
                    itemLicenza_Sub_Click(sub_itemLicenza, New EventArgs)
                End If
                AddHandler sub_itemLicenza.Click, AddressOf itemLicenza_Sub_Click
                tlsiLicenza.DropDownItems.AddRange(New ToolStripItem() {sub_itemLicenza})
            Next
        End If
    End Sub

    Sub InizializzaInformazioniVersioneLicenzaUtente()

        ' The time shown is the moment the window loaded, not the time the user logged in.
        Me.lblDescrizioneLogIn.Text = "Utente attualmente connesso:" & Sicurezza.Username & " in data " & DateTime.Now.ToString()
        ' Example title: "<name> v. 4.1 Build 56".
        Me.Text = LicenseManager.License.CurrentProductInfo.Name & " v. " & RisorseGlobali.RELEASE & "." & RisorseGlobali.VERSIONE & " Build " & RisorseGlobali.BUILD
        Me.lblInfoLicenza.Text = "Prodotto concesso in licenza all'ente: " & LicenseManager.License.CurrentSerialInfo.Comune

        ' gestione della licenza in sottoscrizione 
        Me.lblSubscriptionInformation.Text = If(LicenseManager.License.CurrentSerialInfo.ExpireDate.HasValue, String.Format("Servizio valido fino al {0}", LicenseManager.License.CurrentSerialInfo.ExpireDate.Value.ToShortDateString()), String.Empty)
    End Sub

    ''' <summary>
    ''' Unchecks every item, checks the sender, makes its licence the one in use, then reconnects.
    ''' The reconnection must follow Utilizza so that the connection and the version updates both
    ''' target the newly chosen database.
    ''' </summary>
    Private Sub itemLicenza_Sub_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        For Each menuItem As ToolStripMenuItem In Me.tlsiLicenza.DropDownItems
            menuItem.Checked = False
        Next
        DirectCast(sender, ToolStripMenuItem).Checked = True

        Dim licenza As LicenseManager.ProductConfiguration.LicenzaComune
        ' Tag holds the LicenzaComune stored on the item when the menu was built.
        licenza = (DirectCast(sender, ToolStripMenuItem).Tag)
        licenza.Utilizza()

        ' reinizializzo la connessione ai nuovi dati 
        Dichiarazioni.InizializzaConnessioneDatabase()

        SettaInformazioniLicenzaSelezionata()
        EseguiAggiornamentiVersione()
    End Sub

    Sub SettaInformazioniLicenzaSelezionata()
        ' With no licence in use the label is emptied rather than hidden.
        If LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata Is Nothing Then
            Me.lblLicenzaSelezionata.Text = ""
        Else
            Me.lblLicenzaSelezionata.Text = "Licenza Selezionata: " & LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata.NomeComune.ToUpper()
        End If
    End Sub

    ''' <summary>
    ''' Applica gli aggiornamenti di versione al database, contestualizzati a seconda del database su cui si sta lavorando
    ''' </summary>
    Sub EseguiAggiornamentiVersione()
        ' Any failure is fatal. Application.Exit closes this window with CloseReason
        ' ApplicationExitCall, so frmMain_FormClosing does not call Exit a second time.
        Try
            AggiornamentiVersione.Applica()
        Catch ex As Exception
            MessageBox.Show("La procedura di applicazione degli aggiornamenti non è riuscita, il software verrà chiuso, dettagli:" & ex.Message)
            Application.Exit()
        End Try
    End Sub

#End Region

#Region "Flussi - Import, Riepilogo e Ricerca"

    Private Sub EsguiImportVariazioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsguiImportVariazioniToolStripMenuItem.Click
        Dim frm As New frmImport
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoFlussi.Click
        Dim frm As New frmRiepilogoFlussi
        frm.ShowDialog()
    End Sub

#End Region

#Region "Toolbar - Import e Riepilogo flussi"

    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click

        ' Answering No leaves the window open and Disconnetti unchanged.
        If MessageBox.Show("Si è sicuri di voler disconnettere?", "Attezione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Disconnetti = True
            Me.Close()
        End If
    End Sub

    Private Sub ImportFlussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFlussi.Click
        Dim frm As New frmImport
        frm.ShowDialog()
    End Sub

#End Region

#Region "Sicurezza - Cambio Password"

    Private Sub RiepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RiepToolStripMenuItem.Click
        Dim frm As New frmRiepilogoFlussi
        frm.ShowDialog()
    End Sub

    Private Sub CambioPasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambioPasswordToolStripMenuItem.Click
        Dim frm As New frmModificaPassword
        frm.ShowDialog()
    End Sub

#End Region

#Region "Informazioni sul programma"

    Private Sub InformazioniSulProgrammaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniSulProgrammaToolStripMenuItem.Click
        Dim frm As New frmInfo
        frm.ShowDialog()
    End Sub

#End Region

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Disconnetti is set only by the logout button. Every other close path, including Esci and
        ' a failed update, ends the whole application (a close that Application.Exit itself asks
        ' for is already ending it).
        If (Disconnetti) Then
            ' Only the login window's visibility changes here, and this window goes on closing.
            RisorseGlobali.frmLogIn.Visible = True
        ElseIf e.CloseReason <> CloseReason.ApplicationExitCall Then
            Application.Exit()
        End If

    End Sub

    Private Sub btnStampaDichiarazione_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampaDichiarazione.Click
        Dim frm As New frmDichiarazioneICI()
        frm.ShowDialog()
    End Sub

    Private Sub btnControllaAggiornamenti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnControllaAggiornamenti.Click
        Try
            Dim myUpdater As New Updater.Classi.Aggiornamento
            ' The current build number is passed to the updater. Any exception only shows a
            ' warning, and the application keeps running.
            myUpdater.ControllaAggiornamento(RisorseGlobali.BUILD, True)
        Catch ex As Exception
            MessageBox.Show("Impossibile controllare la presenza di aggiornamenti." & ControlChars.NewLine & "-" & ex.Message & ControlChars.NewLine & ControlChars.NewLine & _
                            "Scaricare il pacchetto 'Live update' sul sito http://www.pellazo.example", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try
    End Sub

    Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsporta.Click
        Dim frm As New frmExportCSVDichiarazioni()
        frm.ShowDialog()
    End Sub

    Private Sub mnuFileBackupDatabase_Click(sender As Object, e As EventArgs) Handles mnuFileBackupDatabase.Click
        Dim frm As frmBackup = New frmBackup
        ' The backup dialog is told the product type before it is shown.
        frm.Init(LicenseManager.ProductInfo.ProductType.ICI)
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim frm As Form = New LicenseManager.frmConfigurazione(False)
        frm.Icon = My.Resources.ICIIcona
        ' Nothing changes unless the dialog returns OK. Even then the connection is rebuilt only
        ' when CreaDatabaseMancanti returns True; otherwise the current connection stays in place.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' note che la possibilità di anullare l'operazione si annulla reinizializzando il databaseName indicato dal file di configurazione
            LicenseManager.ProductConfiguration.Init()

            ' reinizializzo la connessione al database per puntare alla nuova sorgente dati
            If LicenseManager.ProductConfiguration.CreaDatabaseMancanti() Then
                Dichiarazioni.InizializzaConnessioneDatabase()
                ' A new database also gets the version updates, as a municipality licence's does when it is selected.
                EseguiAggiornamentiVersione()
            End If

        End If
    End Sub

    Private Sub btnTracciatoCNC_Click(sender As Object, e As EventArgs) Handles btnTracciatoCNC.Click
        Dim frm As New frmExportTracciatoCNC()
        frm.ShowDialog()
    End Sub

#Region "Thread lettura coda comandi"
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Dim frm As Form = New LicenseManager.frmConfigureLink()
        frm.Icon = My.Resources.ICIIcona
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Every 800 ms it reads at most one pending action, marks it read
    ''' before dispatching it, and hands it to a new thread. The mark comes first, so a command
    ''' whose handler fails is not read again.
    ''' </summary>
    Private Sub bckComandi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckComandi.DoWork

        Dim Azione As New LicenseManager.ProductLink.Azione

        ' in loop: leggo la tabella comandi_esterni e se trovo un'istruzione, la avvio
        While True

            ' reinizializzo l'azione leggendo i dati
            Thread.Sleep(800)
            ' A closed window (after a logout) stops reading: the commands go to the window open now.
            If IsDisposed Then Exit While
            LicenseManager.ProductLink.GetAction(Azione)
            ' When Azione is Nothing, this cycle does nothing and the loop sleeps again.
            If Not (Azione Is Nothing) Then
                ' ho trovato un'azione da eseguire 
                ' segno l'azione letta per evitare di rieseguirla
                LicenseManager.ProductLink.SetActionAsRead()
                ' Command names are matched exactly and are case-sensitive. An unknown command has
                ' already been marked read, so it is dropped silently.
                Select Case Azione.Comando

                    Case "EsploraDati_CF"
                        ' Each handler gets one Object array. Here it holds the first parameter,
                        ' and the next case passes the first two, which the handlers read as
                        ' par(0) and par(1).
                        AvviaThread(AddressOf EvadiICI_CMD_ESPLORA_DATI_CF, New Object() {Azione.Parametri(0)})

                    Case "EsploraDati_DEN"
                        AvviaThread(AddressOf EvadiICI_CMD_ESPLORA_DATI_DENOMINAZIONE, New Object() {Azione.Parametri(0), Azione.Parametri(1)})

                    Case "Apri"
                        AvviaThread(AddressOf Me.EvadiICI_CMD_APRI, Nothing)
                End Select
            End If
        End While
    End Sub

    ''' <summary>
    ''' Called on a command thread, InvokeRequired is True, so the method re-invokes itself on the
    ''' UI thread with the same array. Invoke then blocks that command thread until the modal search
    ''' window closes, while the polling loop keeps running on its own thread.
    ''' </summary>
    Public Sub EvadiICI_CMD_ESPLORA_DATI_CF(ByVal par As Object)

        If Me.InvokeRequired Then
            Invoke(New System.Threading.ParameterizedThreadStart(AddressOf EvadiICI_CMD_ESPLORA_DATI_CF), New Object() {par})
            Exit Sub
        End If
        ' An owned search window that is already open is disposed first, so a new command replaces
        ' the current search instead of stacking another one.
        ChiudiFormFiglio(frmRicerca)
        Dim frm As New frmRicerca
        ' The single parameter fills the first filter argument, and the other two are left empty.
        frm.ShowDialog(Me, par(0), "", "")
    End Sub

    Public Sub EvadiICI_CMD_ESPLORA_DATI_DENOMINAZIONE(ByVal par As Object)

        If Me.InvokeRequired Then
            Invoke(New System.Threading.ParameterizedThreadStart(AddressOf EvadiICI_CMD_ESPLORA_DATI_DENOMINAZIONE), New Object() {par})
            Exit Sub
        End If
        ' Same flow as the previous handler, but the two parameters fill the second and third
        ' filter arguments and the first stays empty.
        ChiudiFormFiglio(frmRicerca)
        Dim frm As New frmRicerca
        frm.ShowDialog(Me, "", par(0), par(1))
    End Sub

    ''' <summary>
    ''' Only brings this window to the front on the UI thread. Its parameter is Nothing and is not
    ''' used.
    ''' </summary>
    Public Sub EvadiICI_CMD_APRI(ByVal par As Object)
        If Me.InvokeRequired Then
            Invoke(New System.Threading.ParameterizedThreadStart(AddressOf EvadiICI_CMD_APRI), New Object() {par})
            Exit Sub
        End If

        Me.Activate()
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' A new thread per command keeps the polling loop from waiting while a handler sits blocked in
    ''' Invoke behind a modal dialog.
    ''' </summary>
    Sub AvviaThread(ByRef del As ParameterizedThreadStart, par As Object)
        Dim th As Thread

        th = New Thread(del)
        th.Start(par)
    End Sub

    ''' <summary>
    ''' Forms are matched by their full type name, so any owned instance of the argument's type is
    ''' disposed, whatever instance is passed. Only forms that have this window as owner are in
    ''' OwnedForms.
    ''' </summary>
    Sub ChiudiFormFiglio(ByVal formChiudere As Object)

        For Each subForm As Form In Me.OwnedForms
            If (subForm.GetType().ToString() = formChiudere.GetType().ToString()) Then
                subForm.Dispose()

            End If
        Next
    End Sub
#End Region

#Region "Suggerimenti"
    Private Sub Suggerimenti_Click(sender As Object, e As EventArgs) Handles Suggerimenti.Click
        ' Opens the suggestions page with the system's default handler for the address.
        Process.Start("http://misanor.example/index.php?option=com_resource&view=article&article=19143&Itemid=353")
    End Sub
#End Region

#Region "Info sulla versione"
    Private Sub tlsInfoSullaVersione_Click(sender As Object, e As EventArgs) Handles tlsInfoSullaVersione.Click
        Dim frm As New frmInfoVersione
        frm.ShowDialog()
    End Sub

#End Region


#Region "Sottomenu File Database"
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' Opens the folder one level above the one holding the database file. For example, a
        ' database at C:\Dati\Db\file.mdb gives C:\Dati\Db, and its parent C:\Dati is opened.
        Process.Start(
            IO.Directory.GetParent(
            IO.Path.GetDirectoryName(LicenseManager.ProductConfiguration.Current.NomeDatabase)).FullName)
    End Sub
#End Region

#Region "Sottomenu File Inserisci nuovo seriale"

    Private Sub mnuInsertNewSerial_Click(sender As Object, e As EventArgs) Handles mnuInsertNewSerial.Click
        ' Any result other than Cancel restarts the whole application.
        Dim frainsertSerialType As Form = New LicenseManager.frmMailSeriale()
        Dim result = frainsertSerialType.ShowDialog()
        If result <> System.Windows.Forms.DialogResult.Cancel Then
            Application.Restart()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Effettua un controllo sulla data di sottoscrizione della licenza
    ''' </summary>
    Private Sub tmrLicenzaSottoscrizione_Tick(sender As System.Object, e As System.EventArgs) Handles tmrLicenzaSottoscrizione.Tick
        ' The check runs on a thread-pool task, so the tick never waits on it. When the callback
        ' brings a non-blank message, the subscription form is shown only if IsAnotherTypeRunning
        ' returns False, with a silent backup as its action. An invalid licence also opens the
        ' new-serial dialog, which restarts the application unless it is cancelled. Any exception
        ' from the check is caught and dropped without a message.
        Task.Factory.StartNew(Sub()
                                  Try
                                      LicenseManager.License.CheckSubscription(Sub(msg, notValidLicense)

                                                                                   If (Not String.IsNullOrWhiteSpace(msg)) Then
                                                                                       Fn.EseguiThreadForm(Me, Sub()

                                                                                                                   If Not LicenseManager.ProductLink.IsAnotherTypeRunning() Then
                                                                                                                       Dim frmSubscription As New LicenseManager.frmSubscription()

                                                                                                                       frmSubscription.Show(msg, Sub() Backup.frmBackup.BackupSilente(), False)
                                                                                                                   End If

                                                                                                                   If notValidLicense Then
                                                                                                                       Me.mnuInsertNewSerial_Click(sender, e)
                                                                                                                   End If
                                                                                                               End Sub)
                                                                                   End If

                                                                               End Sub)

                                  Catch ex As Exception


                                  End Try

                              End Sub)

    End Sub

    Private Sub btnManualeOperativo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnManualeOperativo.Click
        ' The manual is opened with the program associated with PDF files, from the Documents
        ' folder under Fn.ExePath.
        Process.Start(IO.Path.Combine(Fn.ExePath, "Documents\Manuale_operativo_LeggiDatICI.pdf"))
    End Sub
End Class
