' Sets up the main window at startup and routes its menu and toolbar commands. The Load handler
' works in a fixed order: it applies version updates, prepares support folders on disk, builds the
' licence, guideline and permission menus, then starts the background worker, the timers, the
' command-file watcher and query logging, and finally opens the user's start screen. Choosing a
' municipality licence, either at startup or later from its menu, reconnects both databases and
' reapplies the version updates for the database now in use. Most remaining handlers open one
' modal dialog each. The `disconnessione` field decides whether closing this window also ends the
' application.
Imports System.Windows.Forms
Imports GALLAREX.Utility
Imports System.Collections.Generic
Imports GALLAREX.Dichiarazioni
Imports GALLAREX.Model.Moduli.Utenze
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Linq
Imports SmartETL
Imports GALLAREX.Sicurezza
Imports UIElement.Forms
Imports System.Threading.Tasks
Imports GALLAREX.Model.Moduli
Imports GALLAREX.Model.Moduli.Utenze.ArubaDocEngine
Imports System.Drawing

Partial Public Class frmMain
    Inherits GallarexForm

    ''' <summary>
    ''' InitializeComponent builds the designer controls, so every menu item and timer that the Load
    ''' handler touches exists before Load runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Version updates run before any menu is built. The method hides the form while it works
        ' and ends the process if the updates fail, so none of the later steps in Load run against
        ' a database that was not updated.
        EseguiAggiornamentiVersione()
        ' Both extractions run only when their target folder is missing. An existing folder is
        ' left as it is, even if an earlier extraction stopped halfway.
        EstraiConvertitorePDF()
        EstraiFilesBestPractices()
        EliminaFileTemporanei()

        ' This can switch the active licence right away, through itemLicenza_Sub_Click, for the
        ' licence whose database is already in use. When that happens the databases are
        ' reconnected and the version updates run a second time during this Load.
        InizializzaLicenzeComuni()
        InizializzaPermessi()
        InizializzaInformazioniVersioneLicenzaUtente()
        InizializzaBestPractices()
        SettaInterfacciaEnterprise()
        ' This runs after all the steps that add or hide menu items, so it sees the final set of
        ' entries under each top-level menu.
        Fn.MenuStripDisabilitaSeSottomenuVuoti(Me.menuStrip.Items)

        Me.bckInizializer.RunWorkerAsync()

        ' Each timer is started and then its Tick handler is called directly. This gives an
        ' immediate first refresh instead of waiting one full interval.
        tmrRefreshFeed.Start()
        tmrRefreshFeed_Tick(sender, e)

        tmrRefreshEsperto.Start()
        tmrRefreshEsperto_Tick(sender, e)

        tmrLicenzaSottoscrizione.Start()
        tmrLicenzaSottoscrizione_Tick(sender, e)

        ' The watcher looks at the executable's folder. The handler is then called with a
        ' built-by-hand Changed event for Comandi.dat, so a command file that already exists at
        ' startup is handled without waiting for it to change on disk.
        fswComandi.Path = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location)
        fswComandi_Changed(fswComandi, New System.IO.FileSystemEventArgs(System.IO.WatcherChangeTypes.Changed, _
                                                                         Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location), "Comandi.dat"))
        ' The menu check mark and the ORM logging switch both take their value from the same
        ' configuration flag, so they agree at startup. Every logged query is passed to
        ' QueryLogger.Log.
        mnuAbilitaLogQuery.Checked = LicenseManager.ProductConfiguration.Current.AbilitaLogQuery
        Orm.Data.OrmDb.EnableLog = LicenseManager.ProductConfiguration.Current.AbilitaLogQuery
        Orm.Data.OrmDb.LogMethod = AddressOf QueryLogger.Log
        ' The start screen opens last, after permissions, licences and connections are in place.
        ApriMascheraAvvio()

    End Sub

    ''' <summary>
    ''' Adds one submenu entry per guideline row. The row's "Titolo" becomes the text and its "File"
    ''' value is stored in Tag for the click handler. An empty table adds nothing, and duplicate
    ''' rows produce duplicate entries.
    ''' </summary>
    Public Sub InizializzaBestPractices()
        Dim item As ToolStripMenuItem
        For Each rowGuideline In GALLAREX.Model.Moduli.Accertamenti.BestPractices.OttieniBestPractices().Rows
            item = New ToolStripMenuItem
            item.Text = rowGuideline("Titolo").ToString
            item.Tag = rowGuideline("File").ToString
            AddHandler item.Click, AddressOf itemBP_Sub_Click
            Me.mnuAccertamentiTutorial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {item})
        Next

    End Sub
    ''' <summary>
    ''' Tag is joined to the guidelines folder, and the result is opened by the shell with the
    ''' application registered for it. Because Path.Combine returns the second argument unchanged
    ''' when that argument is rooted, a Tag such as "C:\x.pdf" would ignore the folder, while
    ''' "guida.pdf" becomes "&lt;folder&gt;\guida.pdf".
    ''' </summary>
    Private Sub itemBP_Sub_Click(sender As Object, e As System.EventArgs)
        Process.Start(Path.Combine(Model.Moduli.Accertamenti.BestPractices.PathBestPractices(), sender.Tag))
    End Sub

    ''' <summary>
    ''' Administrators skip the whole method, so every item keeps its designer availability. For
    ''' other users, the first block gates each item on TutteLeMaschere. The later blocks then
    ''' assign several of the same items again from narrower functions, and the last assignment to
    ''' an item is the one that holds. For example, mnuUtentiProfili ends up depending only on
    ''' GestioneProfili.
    ''' </summary>
    Public Sub InizializzaPermessi()
        If (Not UtenteInformazioni.Amministratore) Then

            Me.mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuFileConfigurazioneIniziale.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuFileConfigurazioneCollegamentoProdotti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuFileConfigurazioneConnessioneProdotti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuFileBackupDatabase.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuFileContenutiOnline.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniGestisciAttivita.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniRicercaCodiceFiscale.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniUtenzeElettriche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniUtenzeGas.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniUtenzeIdriche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniLocazioni.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniSuccessioni.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniPartiteIva.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniBonificiBancari.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuAzioniAnagrafeResidenti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuUtentiGestioneUtenti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuUtentiProfili.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuUtentiSicurezza.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuUtentiLogUtenti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuStatisticheReportStatistiche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuTipologicheSettori.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuTipologicheTipologieAttivita.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuTipologicheTributiAtti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuGallarexPlusAgevolazioni.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuGallarexPlusBancheDati.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuGallarexPlusReportControllo.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuGallarexPlusSincronizzaBancheDati.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuGallarexPlusStradario.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.mnuGallarexPlusTipologiche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnAttivita.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnRicercaIncrociata.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnUtenzeElettriche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnUtenzeGas.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnUtenzeAcqua.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnLocazioni.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnSuccessioni.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnPartiteIVA.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)
            Me.btnBonificiBancari.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TutteLeMaschere)

            ' Items assigned here and also in the block above take their final availability from
            ' these lines, whatever TutteLeMaschere returned.
            Me.ResetPasswordUtenteToolStripMenuItem.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.ResetPassword)
            Me.mnuUtentiProfili.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.GestioneProfili)
            Me.mnuUtentiSicurezza.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.GestioneUtenti)
            Me.mnuUtentiGestioneUtenti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.GestioneUtenti)
            Me.mnuUtentiSicurezza.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.Sicurezza)
            Me.mnuStatistiche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.Statistiche)
            Me.mnuUtentiLogUtenti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.LogUtenti)
            Me.mnuFileConfigurazioneIniziale.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.Configurazione)
            Me.mnuTipologiche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.Configurazione)

            Me.mnuGallarexPlusAgevolazioni.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.MascheraAgevolazioni)
            ' Both functions must be enabled for the item to be available. VB's `And` does not
            ' short-circuit, so both checks always run.
            Me.mnuGallarexPlusTipologiche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.MascheraAgevolazioni) And _
                ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TipologicheSpeciali)
            Me.btnEnterpriseAgevolazioniEsiti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.MascheraAgevolazioni)
            Me.btnEnterpriseAgevolazioniMotivazioni.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.MascheraAgevolazioni)
            Me.btnEnterpriseAgevolazioniParametriControllo.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.MascheraAgevolazioni)

            ' Hiding the whole Accertamenti menu also hides the guideline entries that
            ' InizializzaBestPractices added under it.
            Me.mnuAccertamenti.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.Accertamenti)
            Me.mnuAccertamentiTipologiche.Available = ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.Accertamenti) And _
                ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.TipologicheSpeciali)
        End If
    End Sub

    ''' <summary>
    ''' Only an Enterprise configuration shows the GALLAREX Plus menu.
    ''' </summary>
    Public Sub SettaInterfacciaEnterprise()
        ' Available = False takes the menu out of the strip's layout entirely. This runs after
        ' InizializzaPermessi and only sets the parent menu, so the permission-based values of its
        ' children stay as they were.
        If LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = True Then
            mnuGallarexPlus.Available = True
        Else
            mnuGallarexPlus.Available = False
        End If


    End Sub

    Public Sub EstraiConvertitorePDF()
        Try
            ' The converter archive is read from the Tools folder next to the executable. Any
            ' exception, such as a missing archive, is reported in a message box, and Load
            ' continues anyway.
            If Not Directory.Exists(Docfa.PathConverterPdf) Then
                Dim fastZip As ICSharpCode.SharpZipLib.Zip.FastZip = New ICSharpCode.SharpZipLib.Zip.FastZip

                fastZip.ExtractZip(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Tools\PDFConverter.zip", _
                                   Docfa.PathConverterPdf, "")

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub EstraiFilesBestPractices()
        Try
            If Not Directory.Exists(Model.Moduli.Accertamenti.BestPractices.PathBestPractices()) Then
                Dim fastZip As ICSharpCode.SharpZipLib.Zip.FastZip = New ICSharpCode.SharpZipLib.Zip.FastZip

                ' The archive is extracted into the parent of the guidelines folder, so the
                ' archive must hold that folder itself. For example, if PathBestPractices is
                ' C:\App\BestPractices, extraction goes into C:\App.
                fastZip.ExtractZip(Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location), "BestPractices.zip"), _
                                   Directory.GetParent(Model.Moduli.Accertamenti.BestPractices.PathBestPractices()).FullName, "")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub EliminaFileTemporanei()
        Try
            ' Deletes the Temp folder next to the executable, including all its contents. The
            ' exceptions are swallowed without any message. If the delete throws, for example
            ' because a file is locked, EliminaPathTemp is skipped for this run.
            If (Directory.Exists(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) + "\" & "Temp")) Then
                Directory.Delete(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) + "\" & "Temp", True)
            End If
            Model.Moduli.Accertamenti.ModelloLettera.EliminaPathTemp()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub InizializzaLicenzeComuni()
        ' With no municipality licences, the menu and the label are hidden and no entries are
        ' built.
        If LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune.Count = 0 Then
            mnuLicenza.Visible = False
            lblLicenzaSelezionata.Visible = False
        Else
            mnuLicenza.Visible = True
            lblLicenzaSelezionata.Visible = True

            Dim item As System.Windows.Forms.ToolStripMenuItem
            For Each licenza In LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune
                item = New ToolStripMenuItem
                item.Text = licenza.NomeComune
                item.Tag = licenza

                ' An entry whose database name equals the current connection's is checked and
                ' activated at once. This happens before its Click handler is attached and before
                ' it is added to the menu. If several licences share that database name, each one
                ' is activated in turn; activating a later one unchecks the earlier ones already
                ' in the menu, so only the last stays checked and in use.
                If Dichiarazioni.DB.DatabaseName = licenza.NomeDataBase Then
                    item.Checked = True

                    Me.itemLicenza_Sub_Click(item, New System.EventArgs)
                End If

                AddHandler item.Click, AddressOf itemLicenza_Sub_Click
                Me.mnuLicenza.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {item})
            Next
        End If

    End Sub
    ''' <summary>
    ''' Each entry in mnuLicenza is cast to ToolStripMenuItem in the loop, so the menu must hold
    ''' only such items. The order matters: the licence is put in use first, then both connections
    ''' are rebuilt, then the label is refreshed, and only then are the updates applied to the
    ''' database that has just been selected.
    ''' </summary>
    Private Sub itemLicenza_Sub_Click(sender As Object, e As System.EventArgs)

        For Each toolStripItem As ToolStripMenuItem In mnuLicenza.DropDownItems
            toolStripItem.Checked = False
        Next

        CType(sender, ToolStripMenuItem).Checked = True

        Dim newLicenza As LicenseManager.ProductConfiguration.LicenzaComune = CType(CType(sender, ToolStripMenuItem).Tag, LicenseManager.ProductConfiguration.LicenzaComune)
        newLicenza.Utilizza()


        InizializzaConnessioneDatabase()
        InizializzaConnessioneDatabaseProdotti()

        SettaInformazioniLicenzaSelezionata()
        EseguiAggiornamentiVersione()
    End Sub

    Public Sub SettaInformazioniLicenzaSelezionata()
        ' The label stays empty until a licence is in use. Otherwise it shows that licence's
        ' municipality in upper case.
        If LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata Is Nothing Then
            lblLicenzaSelezionata.Text = ""
        Else
            lblLicenzaSelezionata.Text = "Licenza Selezionata: " & LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata.NomeComune.ToUpper
        End If
    End Sub

    Public Sub ApriMascheraAvvio()
        ' fIDMascheraAvvio is compared with the enum's integer value turned into text. For
        ' example, if RicercaIncrociata had the value 2, it would match "2". Any other value,
        ' including an empty one, opens nothing. Each case calls the same handler that the
        ' matching button or menu uses.
        Select Case ProfiloInformazioni.fIDMascheraAvvio
            Case Fn.cnInt(MascheraAvvio.Elenco.RicercaIncrociata).ToString
                Me.btnRicercaIncrociata_Click(Me, New EventArgs)
            Case Fn.cnInt(MascheraAvvio.Elenco.MascheraAgevolazione).ToString
                Me.mnuGallarexPlusAgevolazioni_Click(Me, New EventArgs)
        End Select
    End Sub


    Public Sub EseguiAggiornamentiVersione()
        ' The form is hidden for the whole update run and shown again only on success.
        Me.Visible = False
        Try


            Dim aggiornamentoForm As New UIElement.Forms.frmUpdating
            ' The progress bar value is set from a thread-pool task, and the form is closed
            ' through Fn.EseguiThreadForm. Neither call is made directly from this thread.
            Task.Factory.StartNew(Sub() aggiornamentoForm.SetProgressBarValue(1))
            AggiornamentiVersione.Applica()
            AggiornamentiVersione.ApplicaGallarexPlus()
            Fn.EseguiThreadForm(aggiornamentoForm, Sub() aggiornamentoForm.ChiudiFormIfNotClosing())
        Catch ex As Exception
            MessageBox.Show("La procedura di applicazione degli aggiornamenti non è riuscita, il software verrà chiuso, dettagli:" & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Application.Exit only asks the message loops to close and then returns.
            ' Environment.Exit(1) ends the process at once with exit code 1, so Me.Visible = True
            ' and the rest of the caller never run.
            Application.Exit()
            Environment.Exit(1)
        End Try

        Me.Visible = True
    End Sub

    Public Sub InizializzaInformazioniVersioneLicenzaUtente()
        ' The login time is the moment this method runs, formatted with the current culture.
        Me.lblDescrizioneLogIn.Text = String.Format("Utente attualmente connesso:{0} in data {1}", UtenteInformazioni.Username, Date.Now.ToString)

        Me.lblInfoLicenza.Text = "Prodotto concesso in licenza all'ente: " & LicenseManager.License.CurrentSerialInfo.Comune

        ' When the serial has no expiry date, the subscription label is left empty.
        Me.lblSubscriptionInformation.Text = If(LicenseManager.License.CurrentSerialInfo.ExpireDate.HasValue, String.Format("Servizio valido fino al {0}", LicenseManager.License.CurrentSerialInfo.ExpireDate.Value.ToShortDateString), String.Empty)
    End Sub

    ''' <summary>
    ''' Like most handlers below, this blocks on ShowDialog until the dialog closes, and nothing is
    ''' refreshed here afterwards.
    ''' </summary>
    Private Sub btnPratiche_Click(sender As Object, e As EventArgs) Handles btnAttivita.Click
        Dim frm As New frmAttivita
        frm.ShowDialog()
    End Sub

    Private Sub GestioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuUtentiGestioneUtenti.Click
        Dim frm As New frmUtente
        frm.ShowDialog()
    End Sub

    Private Sub TipologieAttivitàToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuTipologicheTipologieAttivita.Click
        Dim frm As New frmAttivitaTipi
        frm.ShowDialog()
    End Sub

    Private Sub TributiEAttiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuTipologicheTributiAtti.Click
        Dim frm As New frmTrbutiAtti
        frm.ShowDialog()
    End Sub

    Private Sub ProfiliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuUtentiProfili.Click
        Dim frm As New frmProfili
        frm.ShowDialog()
    End Sub

    Private Sub StatiAvanzamentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatiAvanzamentoToolStripMenuItem.Click
        Dim frm As New frmStatiAvanzamento
        frm.ShowDialog()
    End Sub

    Private Sub GestioneToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles mnuAzioniGestisciAttivita.Click
        Dim frm As New frmAttivita
        frm.ShowDialog()
    End Sub


    Private Sub EsciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuFileEsci.Click
        ' Application.Exit closes every open form. This form's FormClosing then sees
        ' CloseReason.ApplicationExitCall and does not call Exit again.
        Application.Exit()

    End Sub

    Private Sub frmGePra_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing this window for any other reason, such as the title-bar button, ends the whole
        ' application. When disconnessione is True, only this form closes and the application
        ' keeps running.
        If Not disconnessione AndAlso e.CloseReason <> CloseReason.ApplicationExitCall Then
            Application.Exit()
        End If
    End Sub

    Private Sub ReportEStatisticheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuStatisticheReportStatistiche.Click
        Dim frm As New frmStatistiche
        frm.ShowDialog()
    End Sub

    Private Sub ResetPasswordUtenteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetPasswordUtenteToolStripMenuItem.Click
        Dim frm As New frmResetPassword
        frm.ShowDialog()

    End Sub

    Private Sub CambioPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambioPasswordToolStripMenuItem.Click

        Dim frm As New frmModificaPassword
        frm.ShowDialog()

    End Sub

    Private Sub btnGestioneUtenti_Click(sender As Object, e As EventArgs)
        Dim frm As New frmUtente
        frm.ShowDialog()
    End Sub

    Private Sub LogUtentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuUtentiLogUtenti.Click
        Dim frm As New frmLogModifiche
        frm.ShowDialog()
    End Sub

    Private Sub ConfigurazioneInizialeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuFileConfigurazioneIniziale.Click
        Dim frmConfigurazione = New LicenseManager.frmConfigurazione(False)
        frmConfigurazione.Icon = My.Resources.gallarexIcona
        ' Configuration and connections are reloaded only when the dialog returns OK. Cancel
        ' leaves them untouched.
        If frmConfigurazione.ShowDialog = DialogResult.OK Then
            LicenseManager.ProductConfiguration.Init()
            ' The updates below run only when CreaDatabaseMancanti returns True. Otherwise the
            ' existing connections are kept as they are.
            If LicenseManager.ProductConfiguration.CreaDatabaseMancanti() Then
                InizializzaConnessioneDatabase()
                ' A new database first gets the first-login updates the start runs before login (the version updates need them),
                ' then the version updates, as a municipality licence's does when it is selected.
                AggiornamentiVersione.ApplicaPrimaLogin()
                EseguiAggiornamentiVersione()
            End If
        End If


    End Sub

    Private Sub InformazioniSulProgrammaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuInfoProgramma.Click
        Dim frmInfo As New frmInfo
        frmInfo.ShowDialog()
    End Sub

    Private Sub btnControllaAggiornamenti_Click(sender As Object, e As EventArgs) Handles btnControllaAggiornamenti.Click
        ' The product identifier is passed unchanged to the updater. The True argument is passed
        ' through as well.
        Const IDProdotto = 178

        Try
            Dim software = New Updater.Classi.Aggiornamento
            software.ControllaAggiornamento(IDProdotto, True)
        Catch ex As Exception
            ' Any failure, such as no network, is shown as a warning that includes the exception
            ' text, and the application keeps running.
            MessageBox.Show("Impossibile controllare la presenza di aggiornamenti." & vbCrLf & _
                            "-" & ex.Message & vbCrLf & vbCrLf & _
                            "Scaricare il pacchetto 'Live update' sul sito http://www.pellazo.it", _
                            "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


    End Sub

    Private Sub SettoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuTipologicheSettori.Click
        Dim frm As New frmSettori
        frm.ShowDialog()
    End Sub

    Private Sub ImportaDatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaDatiToolStripMenuItem.Click
        Dim frm As New frmUtenzeElettricheImport
        ' The same import dialog serves both record layouts. The layout chosen here, up to 2011,
        ' must be set before ShowDialog, because the dialog runs to completion inside that call.
        frm.TimpoImportTracciato = UtenzeElettriche.TipoTracciato.Fino2011
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RiepilogoFlussiToolStripMenuItem.Click
        Dim frm As New frmUtenzeElettricheRiepilogoFlussi()
        frm.ShowDialog()
    End Sub

    Private Sub VisualizzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisualizzaToolStripMenuItem.Click
        Dim frm As New frmUtenzeElettricheImport
        ' Same dialog as the import entry above, opened with the layout from 2012 on.
        frm.TimpoImportTracciato = UtenzeElettriche.TipoTracciato.Da2012
        frm.ShowDialog()
    End Sub

    Private Sub btnUtenzeElettriche_Click(sender As Object, e As EventArgs) Handles btnUtenzeElettriche.Click
        Dim frm As New frmUtenzeElettricheRicerca
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles mnuFileConfigurazioneConnessioneProdotti.Click
        ' Only the connection dialog is shown. Its result is not checked, and this form does not
        ' rebuild any connection afterwards.
        Dim frmProdotti = New LicenseManager.frmConfigureConnection()
        frmProdotti.Icon = My.Resources.gallarexIcona
        frmProdotti.ShowDialog()
    End Sub

    Private Sub mnuAzioniRicercaCodiceFiscale_Click(sender As Object, e As EventArgs) Handles mnuAzioniRicercaCodiceFiscale.Click
        ' Reuses the toolbar button's handler, so the menu entry and the button open the same
        ' screen.
        btnRicercaIncrociata_Click(sender, e)
    End Sub

    Private Sub btnSuccessioni_Click(sender As Object, e As EventArgs) Handles btnSuccessioni.Click
        Dim frm As New frmSuccessioniRicerca()
        frm.ShowDialog()
    End Sub

    Private Sub btnLocazioni_Click(sender As Object, e As EventArgs) Handles btnLocazioni.Click
        Dim frm As New frmLocazioniRicerca
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussiToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RiepilogoFlussiToolStripMenuItem1.Click
        Dim frm As New frmLocazioniRiepilogoFlussi
        frm.ShowDialog()
    End Sub

    Private Sub VisualizzaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles VisualizzaToolStripMenuItem1.Click
        ' Opens the same search form as btnLocazioni.
        Dim frm As New frmLocazioniRicerca
        frm.ShowDialog()
    End Sub

    Private Sub ImportaDatiToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ImportaDatiToolStripMenuItem2.Click
        Dim frm As New frmSuccessioniImport()
        frm.ShowDialog()
    End Sub

    Private Sub VisualizzaToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles VisualizzaToolStripMenuItem2.Click
        ' Opens the same search form as btnSuccessioni.
        Dim frm As New frmSuccessioniRicerca()
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussiToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles RiepilogoFlussiToolStripMenuItem2.Click
        Dim frm As New frmSuccessioniRiepilogoFlussi()
        frm.ShowDialog()
    End Sub

    Private Sub btnUtenzeGas_Click(sender As Object, e As EventArgs) Handles btnUtenzeGas.Click
        Dim frm As New frmUtenzeGasRicerca
        frm.ShowDialog()
    End Sub

    Private Sub ImportaDatiToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ImportaDatiToolStripMenuItem3.Click
        Dim frm As New frmUtenzeGasImport()
        frm.ShowDialog()
    End Sub

    Private Sub RiepilogoFlussiToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles RiepilogoFlussiToolStripMenuItem3.Click
        Dim frm As New frmUtenzeGasRiepilogoFlussi
        frm.ShowDialog()
    End Sub

    Private Sub VisualizzaToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles VisualizzaToolStripMenuItem3.Click
        ' Opens the same search form as btnUtenzeGas.
        Dim frm As New frmUtenzeGasRicerca
        frm.ShowDialog()
    End Sub

    Private Sub ContrattiTelematiciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContrattiTelematiciToolStripMenuItem.Click
        Dim frm As New frmLocazioniImport()
        ' The four lease-import entries share one dialog. Each sets ChiamanteTipoImport before
        ' ShowDialog to pick the kind of file to import.
        frm.ChiamanteTipoImport = Locazioni.TipoImport.ContrattiTelematici
        frm.ShowDialog()
    End Sub

    Private Sub VariazioniAiContrattiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VariazioniAiContrattiToolStripMenuItem.Click
        Dim frm As New frmLocazioniImport()
        frm.ChiamanteTipoImport = Locazioni.TipoImport.VariazioniContrattiTelematici
        frm.ShowDialog()
    End Sub

    Private Sub ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem.Click
        Dim frm As New frmLocazioniImport()
        frm.ChiamanteTipoImport = Locazioni.TipoImport.ContrattiLocazioneManuali
        frm.ShowDialog()
    End Sub

    Private Sub AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem.Click
        Dim frm As New frmLocazioniImport()
        frm.ChiamanteTipoImport = Locazioni.TipoImport.AttiLocazioneManuali
        frm.ShowDialog()
    End Sub

    Private Sub mnuFileBackupDatabase_Click(sender As Object, e As EventArgs) Handles mnuFileBackupDatabase.Click
        Dim frm As New Backup.frmBackup
        ' Init tells the backup dialog which product's database to work on, and must come before
        ' ShowDialog.
        frm.Init(LicenseManager.ProductInfo.ProductType.GALLAREX)
        frm.ShowDialog()
    End Sub

#Region "Form Vars"

    '========================================================================================================================================
    '    DICHIARAZIONI VARIABILI
    '========================================================================================================================================

    Public disconnessione As Boolean = False

    '========================================================================================================================================
    '    FINE DEL CODICE DICHIARAZIONI VARIABILI
    '========================================================================================================================================

#End Region
End Class
