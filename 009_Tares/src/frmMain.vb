' Main window of the program. On load it applies data version updates, unpacks the PDF conversion
' tools, clears a Temp folder, builds the municipality-licence menu, fills the user and licence
' labels, runs a first subscription check and starts a background worker that polls for commands
' from linked products. Choosing a municipality licence rebuilds both database connections and
' reapplies the version updates. Most menu and toolbar handlers open a modal dialog for import,
' synchronization, backup or configuration. The Disconnetti field, set by a confirmed logout,
' decides in FormClosing whether the login form comes back or the application ends.
Imports Updater
Imports Backup
Imports LicenseManager.ProductLink
Imports System.Threading
Imports System.Threading.Tasks
Imports LicenseManager.ProductConfiguration
Imports Orm.DBOrmEF

Public Class frmMain
    ''' <summary>
    ''' Set to True only by Esci_Click after the user confirms, and read by frmMain_FormClosing.
    ''' </summary>
    Dim Disconnetti As Boolean = False

    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciToolStripMenuItem.Click
        Me.Close()
    End Sub

    Public Sub EstraiConvertitorePDF()
        Try
            ' Extraction happens only when the target folder is missing, so an existing folder is
            ' never refreshed from the archive.
            If Not IO.Directory.Exists(DocfaEsplora.PathConverterPdf) Then
                Dim fastZipNetFramework As New ICSharpCode.SharpZipLib.Zip.FastZip()
                ' The archive is looked up in the Tools subfolder next to the entry assembly, so
                ' it does not depend on the working directory.
                fastZipNetFramework.ExtractZip(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Tools\PDFConverter.zip", DocfaEsplora.PathConverterPdf, "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub EliminaFileTemporanei()
        Try
            ' "Temp" is a relative path, resolved against the current working directory rather
            ' than the executable's folder. Any error is swallowed, so a locked file can leave the
            ' folder partly deleted without notice.
            If IO.Directory.Exists("Temp") Then
                IO.Directory.Delete("Temp", True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The order matters: data is upgraded before anything else reads it, and the licence menu is
    ''' built before the labels are filled. Building the menu can select a licence, which reruns the
    ''' version updates on that licence's database.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Eventuali aggiornamenti di versione
        EseguiAggiornamentiVersione()
        'Estrazione Tools per la conversione pdf
        EstraiConvertitorePDF()
        'Eliminazione file temporanei (di una precedenza sessione)
        EliminaFileTemporanei()
        'Inizializza dati licenza comuni e controlla eventuale scadenza servizio
        InizializzaLicenzeComuni()
        ' Runs after InizializzaLicenzeComuni, so the labels reflect the licence data set up
        ' there.
        InizializzaInformazioniVersioneLicenzaUtente()
        tmrLicenzaSottoscrizione.Start()
        ' The handler is called directly so the first subscription check runs now instead of after
        ' the first timer interval. This Load's sender and e are the ones later passed to the
        ' backup and serial handlers.
        tmrLicenzaSottoscrizione_Tick(sender, e)

        'Avvio azione di comando
        bckComandi.RunWorkerAsync()
    End Sub


    Public Sub EseguiAggiornamentiVersione()
        'Esegue i vari aggiornamenti sui dati a seguito di versionamento (se presente)
        Try
            AggiornamentiVersione.Applica()
        Catch ex As Exception
            ' Application.Exit does not stop the calling method, so a caller such as frmMain_Load
            ' goes on with its next steps after this returns.
            MessageBox.Show("La procedura di applicazione degli aggiornamenti non è riuscita, il software verrà chiuso, dettagli:" & ex.Message)
            'Chiude la procedura in modo forzato
            Application.Exit()
        End Try

    End Sub

    Public Sub InizializzaInformazioniVersioneLicenzaUtente()
        ' The date and time are taken once, when this method runs, and are not refreshed
        ' afterwards.
        lblDescrizioneLogIn.Text = "Utente attualmente connesso:" + Sicurezza.Username + " in data " + Date.Now.ToString
        Me.Text = LicenseManager.License.CurrentProductInfo.Name & " v. " & CStr(RisorseGlobali.RELEASE) & "." & CStr(RisorseGlobali.VERSIONE) & " Build " & CStr(RisorseGlobali.BUILD)
        lblInfoLicenza.Text = "Prodotto concesso in licenza all'ente: " & LicenseManager.License.CurrentSerialInfo.Comune
        ' The label stays empty when the serial has no expiry date.
        lblSubscriptionInformation.Text = If(LicenseManager.License.CurrentSerialInfo.ExpireDate.HasValue, $"Servizio valido fino al {LicenseManager.License.CurrentSerialInfo.ExpireDate.Value.ToShortDateString}", String.Empty)
    End Sub

    ''' <summary>
    ''' Not bound with Handles. InizializzaLicenzeComuni attaches it to each licence item and also
    ''' calls it directly for the item matching the current database.
    ''' </summary>
    Private Sub itemLicenza_Sub_Click(sender As Object, e As EventArgs)
        ' The items behave like radio buttons: every item is cleared and only the clicked one is
        ' checked.
        For Each it As ToolStripMenuItem In tlsiLicenza.DropDownItems
            it.Checked = False
        Next
        DirectCast(sender, ToolStripMenuItem).Checked = True
        ' The item's Tag must hold a LicenzaComune, or DirectCast throws. The licence is put into
        ' use before both connections are rebuilt and before the version updates run.
        DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, LicenzaComune).Utilizza()

        InizializzaConnessioneDatabase()
        InizializzaConnessioneDatabaseProdotti()

        SettaInformazioniLicenzaSelezionata()
        EseguiAggiornamentiVersione()
    End Sub

    Public Sub InizializzaLicenzeComuni()
        ' With no municipality licences, the menu and its label are hidden and no licence is
        ' selected here.
        If Current.ElencoLicenzeComune.Count = 0 Then
            tlsiLicenza.Visible = False
            lblLicenzaSelezionata.Visible = False
            Exit Sub
        Else
            tlsiLicenza.Visible = True
            lblLicenzaSelezionata.Visible = True
        End If
        For Each licenzaComune In Current.ElencoLicenzeComune
            Dim item As New ToolStripMenuItem
            item.Text = licenzaComune.NomeComune
            item.Tag = licenzaComune
            ' A matching item is selected before it is added to the drop-down, so the clearing
            ' loop in itemLicenza_Sub_Click only reaches items added earlier. For example, with
            ' licences A, B and C where B matches: A is added, then B clears A, is checked and the
            ' connections are rebuilt, then C is added unchecked. If several licences match, each
            ' one reselects and the last stays checked.
            If DB.DatabaseName = licenzaComune.NomeDataBase Then
                item.Checked = True
                itemLicenza_Sub_Click(item, New EventArgs())
            End If
            ' The handler is attached after the direct call, so that call is not a click event.
            AddHandler item.Click, AddressOf itemLicenza_Sub_Click
            tlsiLicenza.DropDownItems.AddRange(New ToolStripItem() {item})
        Next
    End Sub

    Public Sub SettaInformazioniLicenzaSelezionata()
        ' With no licence in use, the label is cleared rather than hidden.
        If Current.LicenzaUtilizzata Is Nothing Then
            lblLicenzaSelezionata.Text = ""
        Else
            lblLicenzaSelezionata.Text = "Licenza Selezionata: " & Current.LicenzaUtilizzata.NomeComune.ToUpper
        End If
    End Sub

    Private Sub Esci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        If MessageBox.Show("Si è sicuri di voler disconnettere?", "Attezione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Disconnetti = True
            Me.Close()
        End If
    End Sub

    Private Sub CambioPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambioPasswordToolStripMenuItem.Click
        Dim frm As New frmModificaPassword
        frm.ShowDialog()
    End Sub

    Private Sub InformazioniSulProgrammaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniSulProgrammaToolStripMenuItem.Click
        Dim frm As New frmInfo
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Only a logout brings the login form back. Any other close ends the whole application, not
    ''' just this form (a close that Application.Exit itself asks for is already ending it).
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Disconnetti = True Then
            ' The login form is shown again, and this form goes on closing.
            RisorseGlobali.frmLogIn.Visible = True
        ElseIf e.CloseReason <> CloseReason.ApplicationExitCall Then
            Application.Exit()
        End If
    End Sub

    Private Sub btnControllaAggiornamenti_Click(sender As Object, e As EventArgs) Handles btnControllaAggiornamenti.Click
        Try
            Dim ag As New Classi.Aggiornamento
            ' Any exception from the update check, including network errors, ends in the warning
            ' box below.
            ag.ControllaAggiornamento(RisorseGlobali.BUILD, True)
        Catch ex As Exception
            MessageBox.Show("Impossibile controllare la presenza di aggiornamenti." & vbCrLf & "-" & ex.Message & vbCrLf & vbCrLf & "Scaricare il pacchetto 'Live update' sul sito http://www.software.example", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnRiepilogoFlussi_Click(sender As Object, e As EventArgs) Handles btnRiepilogoFlussi.Click
        Dim frm As New frmRiepilogoFlussi
        frm.ShowDialog()
    End Sub

    Private Sub btnEsploraDati_Click(sender As Object, e As EventArgs) Handles btnEsploraDati.Click
        Dim frm As New frmEsploraGestionaleTarsu
        frm.ShowDialog(Me)
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim f As New frmInfoVersione
        f.ShowDialog()
    End Sub

    Private Sub mnuFileBackupDatabase_Click(sender As Object, e As EventArgs) Handles mnuFileBackupDatabase.Click
        Dim backupForm As New Backup.frmBackup
        ' The backup dialog is set up for the Tares product type before it is shown.
        backupForm.Init(LicenseManager.ProductInfo.ProductType.Tares)
        backupForm.ShowDialog()
    End Sub

    Private Sub ToolStripConfigurazioneIniziale_Click(sender As Object, e As EventArgs) Handles ConfigurazioneIniziale.Click
        Dim frm As Form = New LicenseManager.frmConfigurazione(False)
        frm.Icon = My.Resources.TaresIcona
        ' Configuration is reloaded only when the dialog returns OK. The connection is rebuilt
        ' only when CreaDatabaseMancanti reports True.
        If frm.ShowDialog = DialogResult.OK Then
            LicenseManager.ProductConfiguration.Init()
            If LicenseManager.ProductConfiguration.CreaDatabaseMancanti() Then
                InizializzaConnessioneDatabase()
                ' A new database also gets the version updates, as a municipality licence's does when it is selected.
                EseguiAggiornamentiVersione()
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItemConfigurazioneConnession_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemConfigurazioneConnession.Click
        Dim frm As Form = New LicenseManager.frmConfigureConnection
        frm.Icon = My.Resources.TaresIcona
        frm.ShowDialog()
        ' The windows opened next read the databases just chosen.
        InizializzaConnessioneDatabaseProdotti()
    End Sub

    Private Sub btnEsportaCSV_Click(sender As Object, e As EventArgs) Handles btnEsportaCSV.Click
        Dim frm As New frmReportBonificaBancaDatiDenunceTarsu
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Has no Handles clause. btnImportDatiMetrici_Click and btnMenuImportDatiMetrici_Click call
    ''' it. The import dialog opens only when the DatiMetriciTarsu product connection is valid;
    ''' otherwise the user is told where to configure it.
    ''' </summary>
    Private Sub btnImportFlussiTarsu_Click(sender As Object, e As EventArgs)
        If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DatiMetriciTarsu) Then
            MessageBox.Show("Per poter importare i dati è necessario connettere Leggi Tarsu." & vbNewLine & "Andare nel menù File->Configurazione connessione prodotti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frm As New frmImportDatiMetriciTarsu
            frm.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Dim frm As Form = New LicenseManager.frmConfigureLink
        frm.Icon = My.Resources.TaresIcona
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Polls every 800 ms while this window lives (after a logout the next window polls). It never
    ''' checks CancellationPending.
    ''' </summary>
    Private Sub bckComandi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckComandi.DoWork
        ' The same Azione object is handed to GetAction on every pass of the loop.
        Dim comando As New LicenseManager.ProductLink.Azione
        While Not IsDisposed
            Threading.Thread.Sleep(800)
            LicenseManager.ProductLink.GetAction(comando)
            ' The command is marked read before it is dispatched. Names outside the three cases
            ' below are marked read and otherwise ignored.
            If Not comando Is Nothing Then
                LicenseManager.ProductLink.SetActionAsRead()
                Select Case comando.Comando
                    Case "EsploraDati_CF"
                        Dim d As New Threading.ParameterizedThreadStart(AddressOf EvadiRuolo_CMD_ESPLORA_DATI_CF)
                        ' Each command runs on its own new thread, so the polling loop does not
                        ' wait for the handler. Only the first parameter is passed.
                        AvviaThread(d, comando.Parametri(0))
                    Case "EsploraDati_DEN"
                        Dim d As New Threading.ParameterizedThreadStart(AddressOf EvadiRuolo_CMD_ESPLORA_DATI_DENOMINAZIONE)
                        AvviaThread(d, comando.Parametri(0))
                    Case "Apri"
                        Dim d As New Threading.ParameterizedThreadStart(AddressOf EvadiRuolo_CMD_APRI)
                        AvviaThread(d, Nothing)
                End Select
            End If

        End While
    End Sub

    Public Sub EvadiRuolo_CMD_ESPLORA_DATI_CF(par As Object)

    End Sub

    Public Sub EvadiRuolo_CMD_ESPLORA_DATI_DENOMINAZIONE(par As Object)

    End Sub

    Public Sub EvadiRuolo_CMD_APRI(par As Object)
        ' Command handlers are called from threads started by AvviaThread. The call re-enters
        ' itself on the form's thread through Invoke, which blocks the caller until it finishes,
        ' and the second pass takes the Else branch.
        If Me.InvokeRequired Then 'se questa proprietà è true significa che è un thread differente da quello della form
            Me.Invoke(New Threading.ParameterizedThreadStart(AddressOf EvadiRuolo_CMD_APRI), par)
        Else
            Me.Activate()
            Me.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Each call creates a new Thread, which is a foreground thread by default and can keep the
    ''' process alive until it ends.
    ''' </summary>
    Public Sub AvviaThread(ByRef del As Threading.ParameterizedThreadStart, par As Object)
        Dim th As New Threading.Thread(del)
        th.Start(par)
    End Sub

    ''' <summary>
    ''' The parameter is untyped, so it is late-bound. Matching is by full type name, and every
    ''' owned form with the same type as formChiudere is disposed.
    ''' </summary>
    Public Sub ChiudiFormFiglio(formChiudere)
        For Each frm As Form In Me.OwnedForms()
            If frm.GetType.ToString = formChiudere.GetType.ToString Then
                frm.Dispose()
            End If
        Next
    End Sub

    Private Sub btnSuggerimenti_Click(sender As Object, e As EventArgs) Handles btnSuggerimenti.Click
        ' Opens the page in the default browser through the shell.
        System.Diagnostics.Process.Start("http://associazione.example/index.php?option=com_resource&view=article&article=19143&Itemid=353")
    End Sub

    Private Sub btnImportFlussi_Click(sender As Object, e As EventArgs) Handles btnImportFlussi.Click
        ' The menu opens under the toolbar at an x equal to five icon widths. With 16×16 icons,
        ' the point (80, 16) in toolbar coordinates is converted to screen coordinates.
        ctxImportazioneFile.Show(tlsMenu.PointToScreen(New Point(tlsMenu.ImageScalingSize.Width * 5, tlsMenu.ImageScalingSize.Height)))
    End Sub

    Private Sub btnImportDatiMetrici_Click(sender As Object, e As EventArgs) Handles btnImportDatiMetrici.Click
        btnImportFlussiTarsu_Click(sender, e)
    End Sub

    Private Sub btnImportCatasto_Click(sender As Object, e As EventArgs) Handles btnImportCatasto.Click
        Dim frm As New frmImportCatasto
        frm.ShowDialog()
    End Sub

    Private Sub btnImportaDocfa_Click(sender As Object, e As EventArgs) Handles btnImportaDocfa.Click
        Dim frm As New frmImportDocfa
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The menu captions are refreshed on every click before the menu opens. The Docfa entry shows
    ''' one of three states: not connected, not synchronized, or synchronized.
    ''' </summary>
    Private Sub btnSync_Click(sender As Object, e As EventArgs) Handles btnSync.Click
        'Controllo sincronizzazione Docfa
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Docfa) Then
            If Not DocfaEsplora.DatiSincronizzati Then
                Me.btnSincronizzaDOCFA.Text = "Sincronizzazione DOCFA (dati non sincronizzati)"
            Else
                Me.btnSincronizzaDOCFA.Text = "Sincronizzazione DOCFA (dati sincronizzati)"
            End If
        Else
            Me.btnSincronizzaDOCFA.Text = "Sincronizzazione DOCFA (dati non connessi)"

        End If
        'Controllo sincronizzazione dati Tares
        If Not TARSUGestionale.DatiSincronizzati Then Me.btnSincronizzaBancheDati.Text = "Sincronizza banche dati (dati non sincronizzati)" Else Me.btnSincronizzaBancheDati.Text = "Sincronizza banche dati (dati sincronizzati)"
        ' Same placement rule as the import menu but six icon widths across, for example (96, 16)
        ' with 16×16 icons.
        ctxSincronizzazioneDati.Show(tlsMenu.PointToScreen(New Point(tlsMenu.ImageScalingSize.Width * 6, tlsMenu.ImageScalingSize.Height)))
    End Sub

    Private Sub btnSincronizzaDOCFA_Click(sender As Object, e As EventArgs) Handles btnSincronizzaDOCFA.Click
        'Controllo sincronizzazione Docfa
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Docfa) Then
            ' When the data is out of date the user is asked, and only Yes opens the
            ' synchronization dialog.
            If Not DocfaEsplora.DatiSincronizzati Then
                Select Case MessageBox.Show("La sincronizzazione per i dati Docfa non risulta aggiornata." & vbNewLine & "Avviare la sincronizzazione ora?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        Dim frm As New frmSincronizzaDocfa
                        frm.ShowDialog()
                    Case Else
                        Exit Sub
                End Select
            Else
                MessageBox.Show("La sincronizzazione per i Docfa è aggiornata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Impossibile controllare lo stato della sincronizzazione:" & vbNewLine & "Non è stata trovata una connessione con i dati Docfa o Leggi Docfa", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btnSincronizzaBancheDati_Click(sender As Object, e As EventArgs) Handles btnSincronizzaBancheDati.Click
        'Controllo sincronizzazione Docfa
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Docfa) And Not DocfaEsplora.DatiSincronizzati Then
            MessageBox.Show("Effettuare prima la sincronizzazione dei dati DOCFA", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Controllo sincronizzazione dati Tares
        If Not TARSUGestionale.DatiSincronizzati Then
            ' As with Docfa, out-of-date data prompts the user, and only Yes opens
            ' frmSincronizzaDati.
            Select Case MessageBox.Show("La sincronizzazione per i dati non risulta aggiornata." & vbNewLine & "Avviare la sincronizzazione ora?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Dim frm As New frmSincronizzaDati
                    frm.ShowDialog()
                Case Else
                    Exit Sub
            End Select
        Else
            MessageBox.Show("La sincronizzazione dei dati è aggiornata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub RiepToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RiepToolStripMenuItem.Click
        Dim frm As New frmRiepilogoFlussi
        frm.ShowDialog()
    End Sub

    Private Sub btnImportGestionaleTarsuTracciato1_Click(sender As Object, e As EventArgs) Handles btnImportGestionaleTarsuTracciato1.Click
        Dim frm As New frmImportGestionaleTarsu
        frm.ShowDialog()
    End Sub

    Private Sub btnImportGestionaleTarsuTracciato2_Click(sender As Object, e As EventArgs) Handles btnImportGestionaleTarsuTracciato2.Click
        Dim frm As New frmImportGestionaleTarsu2
        frm.ShowDialog()
    End Sub

    Private Sub btnMenuImportDatiMetrici_Click(sender As Object, e As EventArgs) Handles btnMenuImportDatiMetrici.Click
        btnImportFlussiTarsu_Click(sender, e)
    End Sub

    Private Sub btnMenuImportDocfa_Click(sender As Object, e As EventArgs) Handles btnMenuImportDocfa.Click
        Dim frm As New frmImportDocfa
        frm.ShowDialog()
    End Sub

    Private Sub btnMenuImportCatasto_Click(sender As Object, e As EventArgs) Handles btnMenuImportCatasto.Click
        Dim frm As New frmImportCatasto
        frm.ShowDialog()
    End Sub

    Private Sub btnMenuImportGestionaleTarsuTracciato1_Click(sender As Object, e As EventArgs) Handles btnMenuImportGestionaleTarsuTracciato1.Click
        Dim frm As New frmImportGestionaleTarsu
        frm.ShowDialog()
    End Sub

    Private Sub btnMenuImportGestionaleTarsuTracciato2_Click(sender As Object, e As EventArgs) Handles btnMenuImportGestionaleTarsuTracciato2.Click
        Dim frm As New frmImportGestionaleTarsu2
        frm.ShowDialog()
    End Sub

    Private Sub btnStradario_Click(sender As Object, e As EventArgs) Handles btnStradario.Click
        Dim frm As New frmEnterpriseStradarioBonifica
        frm.ShowDialog()
    End Sub

    Private Sub TracciatoL290ModificatoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TracciatoL290ModificatoToolStripMenuItem.Click
        Dim frm As New frmImportGestionaleTarsu3
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' Opens the parent of the folder that holds the database file. For example, a database
        ' file in C:\Dati\Tares gives GetDirectoryName "C:\Dati\Tares", and its parent "C:\Dati"
        ' is opened in the shell.
        System.Diagnostics.Process.Start(IO.Directory.GetParent(IO.Path.GetDirectoryName(LicenseManager.ProductConfiguration.Current.NomeDatabase)).FullName)
    End Sub

    Private Sub mnuInsertNewSerial_Click(sender As Object, e As EventArgs) Handles mnuInsertNewSerial.Click
        Dim res = New LicenseManager.frmMailSeriale().ShowDialog()
        ' Every result except Cancel restarts the whole application.
        If res <> DialogResult.Cancel Then
            Application.Restart()
        End If
    End Sub

    Private Sub tmrLicenzaSottoscrizione_Tick(sender As Object, e As EventArgs) Handles tmrLicenzaSottoscrizione.Tick
        ' CheckSubscription runs on a task so the UI thread is not blocked. Its exceptions are
        ' swallowed by the Catch below.
        Dim lSub = Task.Factory.StartNew(
            Sub()
                Try
                    LicenseManager.License.CheckSubscription(
                        Sub(msg As String, notValidLicense As Boolean)
                            ' An empty or whitespace message means there is nothing to show, so
                            ' the callback returns without touching the form.
                            If (String.IsNullOrWhiteSpace(msg)) Then
                                Return
                            End If
                            ' All form work for a non-empty message is passed to
                            ' Fn.EseguiThreadForm together with this form.
                            Fn.EseguiThreadForm(Me,
                                Sub()
                                    ' The subscription window appears only when
                                    ' IsAnotherTypeRunning returns False. Its action opens the
                                    ' backup dialog.
                                    If Not LicenseManager.ProductLink.IsAnotherTypeRunning() Then
                                        Dim lSubForm As New LicenseManager.frmSubscription()
                                        lSubForm.Show(msg, New Action(
                                            Sub() Me.mnuFileBackupDatabase_Click(sender, e)
                                            ), False, Nothing)
                                    End If
                                    ' Serial entry opens whenever the licence is reported invalid,
                                    ' whether or not the subscription window was shown.
                                    If notValidLicense Then
                                        Me.mnuInsertNewSerial_Click(sender, e)
                                    End If
                                End Sub)
                        End Sub)
                Catch ex As Exception

                End Try
            End Sub)
    End Sub
End Class
