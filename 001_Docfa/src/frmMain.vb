Imports LicenseManager
Imports LicenseManager.ProductConfiguration

Public Class frmMain

    Dim Disconnetti As Boolean = False

    ''' <summary>
    ''' Version updates run before anything else reads the data. The subscription timer is ticked
    ''' by hand once so the first check does not wait 10 minutes; the command listener starts last.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EseguiAggiornamentiVersione()
        InizializzaLicenzeComuni()
        InizializzaInformazioniVersioneLicenzaUtente()
        tmrLicenzaSottoscrizione.Start()
        tmrLicenzaSottoscrizione_Tick(sender, e)
        bckComandi.RunWorkerAsync()
    End Sub

    Public Sub EseguiAggiornamentiVersione()
        Try
            AggiornamentiVersione.Applica()
        Catch ex As Exception
            ' After a failed update the program closes, because the data may not match this version.
            MessageBox.Show("La procedura di applicazione degli aggiornamenti non è riuscita, il software verrà chiuso, dettagli:" & ex.Message)
            Application.Exit()
        End Try
    End Sub

    Public Sub InizializzaInformazioniVersioneLicenzaUtente()
        lblDescrizioneLogIn.Text = "Utente attualmente connesso:" & Sicurezza.Username & " in data " & Date.Now.ToString
        Me.Text = License.CurrentProductInfo.Name & " v. " & RisorseGlobali.RELEASE & "." & RisorseGlobali.VERSIONE & " Build " & RisorseGlobali.BUILD
        lblInfoLicenza.Text = "Prodotto concesso in licenza all'ente: " & License.CurrentSerialInfo.Comune
        ' Left empty when the serial has no expiry date.
        lblSubscriptionInformation.Text = If(License.CurrentSerialInfo.ExpireDate.HasValue, $"Servizio valido fino al {License.CurrentSerialInfo.ExpireDate.Value.ToShortDateString}", String.Empty)
    End Sub

    Public Sub InizializzaLicenzeComuni()
        ' With no municipality licences the menu and label are hidden.
        tlsiLicenza.Visible = Current.ElencoLicenzeComune.Count > 0
        lblLicenzaSelezionata.Visible = tlsiLicenza.Visible
        For Each licenzaComune In Current.ElencoLicenzeComune
            Dim item As New ToolStripMenuItem With {.Text = licenzaComune.NomeComune, .Tag = licenzaComune}
            If DB.DatabaseName = licenzaComune.NomeDataBase Then
                item.Checked = True
                itemLicenza_Sub_Click(item, New EventArgs())
            End If
            AddHandler item.Click, AddressOf itemLicenza_Sub_Click
            tlsiLicenza.DropDownItems.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' The licence is switched first, then the connection is rebuilt and the updates applied to the
    ''' newly selected municipality's database.
    ''' </summary>
    Private Sub itemLicenza_Sub_Click(sender As Object, e As EventArgs)
        For Each it As ToolStripMenuItem In tlsiLicenza.DropDownItems
            it.Checked = False
        Next
        DirectCast(sender, ToolStripMenuItem).Checked = True
        DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, LicenzaComune).Utilizza()
        InizializzaConnessioneDatabase()
        lblLicenzaSelezionata.Text = If(Current.LicenzaUtilizzata Is Nothing, "", "Licenza Selezionata: " & Current.LicenzaUtilizzata.NomeComune.ToUpper)
        EseguiAggiornamentiVersione()
    End Sub

#Region "Toolbar"

    Private Sub btnImportFlussi_Click(sender As Object, e As EventArgs) Handles btnImportFlussi.Click
        Dim frm As New frmImport
        frm.ShowDialog(Me)
    End Sub

    Private Sub btnRiepilogoFlussi_Click(sender As Object, e As EventArgs) Handles btnRiepilogoFlussi.Click
        Dim frm As New frmRiepilogoFlussi
        frm.ShowDialog(Me)
    End Sub

    Private Sub btnEsploraDati_Click(sender As Object, e As EventArgs) Handles btnEsploraDati.Click
        Dim frm As New frmEsploraDati
        frm.ShowDialog(Me)
    End Sub

    Private Sub btnSincronizza_Click(sender As Object, e As EventArgs) Handles btnSincronizza.Click
        Dim frm As New frmSincronizza
        frm.ShowDialog(Me)
    End Sub

#End Region

#Region "Menu File"

    Private Sub mnuConfigurazioneIniziale_Click(sender As Object, e As EventArgs) Handles mnuConfigurazioneIniziale.Click
        Dim frm As Form = New LicenseManager.frmConfigurazione(False)
        frm.Icon = My.Resources.docfa
        If frm.ShowDialog = DialogResult.OK Then
            ProductConfiguration.Init()
            If ProductConfiguration.CreaDatabaseMancanti() Then
                InizializzaConnessioneDatabase()
                ' A new database also gets the version updates, as a municipality licence's does when it is selected.
                EseguiAggiornamentiVersione()
            End If
        End If
    End Sub

    Private Sub mnuConfigurazioneConnessione_Click(sender As Object, e As EventArgs) Handles mnuConfigurazioneConnessione.Click
        Dim frm As Form = New LicenseManager.frmConfigureConnection
        frm.Icon = My.Resources.docfa
        frm.ShowDialog()
    End Sub

    Private Sub mnuConfigurazioneCollegamento_Click(sender As Object, e As EventArgs) Handles mnuConfigurazioneCollegamento.Click
        Dim frm As Form = New LicenseManager.frmConfigureLink
        frm.Icon = My.Resources.docfa
        frm.ShowDialog()
    End Sub

    Private Sub mnuInsertNewSerial_Click(sender As Object, e As EventArgs) Handles mnuInsertNewSerial.Click
        ' Any result other than Cancel restarts the program so the new serial is read at start-up.
        If New LicenseManager.frmMailSeriale().ShowDialog() <> DialogResult.Cancel Then
            Application.Restart()
        End If
    End Sub

    Private Sub mnuFileBackupDatabase_Click(sender As Object, e As EventArgs) Handles mnuFileBackupDatabase.Click
        Dim frm As New Backup.frmBackup
        frm.Init(ProductInfo.ProductType.Docfa)
        frm.ShowDialog()
    End Sub

    Private Sub mnuCambioPassword_Click(sender As Object, e As EventArgs) Handles mnuCambioPassword.Click
        Dim frm As New frmModificaPassword
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuLogout_Click(sender As Object, e As EventArgs) Handles mnuLogout.Click
        If MessageBox.Show("Si è sicuri di voler disconnettere?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Disconnetti = True
            Me.Close()
        End If
    End Sub

    Private Sub mnuEsci_Click(sender As Object, e As EventArgs) Handles mnuEsci.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a logout brings the login form back; any other close ends the program (a close that
    ''' Application.Exit itself asks for is already ending it).
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Disconnetti Then
            RisorseGlobali.frmLogIn.Visible = True
        ElseIf e.CloseReason <> CloseReason.ApplicationExitCall Then
            Application.Exit()
        End If
    End Sub

#End Region

#Region "Menu ?"

    Private Sub mnuInformazioni_Click(sender As Object, e As EventArgs) Handles mnuInformazioni.Click
        ' The window reads the product, the version and the assistance contacts of this program.
        Dim frm As New UIElement.Forms.frmInfo()
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>The manual is opened with the desktop's handler of PDF documents.</summary>
    Private Sub mnuManualeOperativo_Click(sender As Object, e As EventArgs) Handles mnuManualeOperativo.Click
        Try
            Process.Start(IO.Path.Combine(SharedUtils.Utils.F.ExePath(), RisorseGlobali.MANUALE_OPERATIVO))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Every 10 minutes and once at load: the subscription check runs on a Task; its notice and
    ''' the serial prompt are shown on this form's thread. A failed check is retried on the next tick.
    ''' </summary>
    Private Sub tmrLicenzaSottoscrizione_Tick(sender As Object, e As EventArgs) Handles tmrLicenzaSottoscrizione.Tick
        Task.Factory.StartNew(
            Sub()
                Try
                    License.CheckSubscription(
                        Sub(msg As String, notValidLicense As Boolean)
                            If String.IsNullOrWhiteSpace(msg) Then Return
                            Me.BeginInvoke(
                                Sub()
                                    If Not ProductLink.IsAnotherTypeRunning() Then
                                        Dim frmSub As New LicenseManager.frmSubscription()
                                        frmSub.Show(msg, Sub() Me.mnuFileBackupDatabase_Click(sender, e), False)
                                    End If
                                    If notValidLicense Then Me.mnuInsertNewSerial_Click(sender, e)
                                End Sub)
                        End Sub)
                Catch ex As Exception
                End Try
            End Sub)
    End Sub

#Region "Comandi da altri prodotti (Comandi.dat)"

    ''' <summary>
    ''' Polls every 800 ms while this window exists (a logout closes it, the next login starts a new
    ''' one). A command is marked read before it is dispatched, so unknown commands are consumed and
    ''' ignored; the dispatch runs on this form's thread while polling goes on.
    ''' </summary>
    Private Sub bckComandi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckComandi.DoWork
        Dim comando As New ProductLink.Azione
        While True
            Threading.Thread.Sleep(800)
            If Me.IsDisposed Then Exit While
            ProductLink.GetAction(comando)
            If comando Is Nothing Then Continue While
            ProductLink.SetActionAsRead()
            Dim p As String() = comando.Parametri.ToArray()
            Select Case comando.Comando
                Case "EsploraDati_CF"
                    Me.BeginInvoke(Sub() ApriEsploraDati(p(0), "", "", "", "", ""))
                Case "EsploraDati_DEN"
                    Me.BeginInvoke(Sub() ApriEsploraDati("", p(0), "", "", "", ""))
                Case "EsploraDati_IMM"
                    Me.BeginInvoke(Sub() ApriEsploraDati("", "", p(0), p(1), p(2), p(3)))
                Case "Apri"
                    Me.BeginInvoke(Sub()
                                       Me.Activate()
                                       Me.BringToFront()
                                   End Sub)
            End Select
        End While
    End Sub

    ''' <summary>
    ''' An explorer opened by an earlier command is closed before the new one opens with its filters.
    ''' </summary>
    Private Sub ApriEsploraDati(cf As String, den As String, sez As String, fog As String, num As String, subalterno As String)
        For Each frm In Me.OwnedForms.OfType(Of frmEsploraDati).ToList()
            frm.Dispose()
        Next
        Dim esplora As New frmEsploraDati
        esplora.ShowDialog(Me, cf, den, sez, fog, num, subalterno)
    End Sub

#End Region

End Class
