' Handles the cross-search form's context menus, product links and filter controls. A right-click
' on a result grid is hit-tested, and the row under the pointer is stored in the menu's Tag. The
' matching ItemClicked handler then reads named cells from that row. It either sends a search
' command with the subject's tax code or name to another product through
' LicenseManager.ProductLink, or opens a local search form pre-filled with the code. Picture-box
' and link clicks call public Apri methods that send a bare "Apri" command to one product, and
' every ItemClicked handler and Apri method runs the subscription check first. The remaining
' handlers copy, clear or toggle the filter controls.
Imports Anagrafe.Data

Imports LicenseManager
Imports SharedUtils

Partial Public Class frmRicercaIncrociata
    Inherits GallarexForm

    ''' <summary>
    ''' Sends a search for the right-clicked subject to the ICI product. Tag must already hold a
    ''' DataGridViewRow. It is read late-bound, so a wrong column name or a Tag that is not a row
    ''' fails only at run time and lands in the Catch.
    ''' </summary>
    Private Sub ctxICISoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxICISoggetto.ItemClicked
        ' When the check returns True the handler leaves before building an action. The check sits
        ' outside the Try, so an exception from it is not turned into the warning box.
        If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub
        Try
            Dim zz As New LicenseManager.ProductLink.Azione
            ' Items are matched by comparing Name strings with the live menu items, so a designer
            ' rename keeps both sides in step.
            Select Case e.ClickedItem.Name
                Case Me.tlsmnuRicercaSoggettoICICF.Name
                    zz.Comando = "EsploraDati_CF"
                    ' A DBNull cell turns into an empty string through ToString, and an empty code
                    ' is sent. If Value is Nothing the call throws and the Catch shows the
                    ' message.
                    zz.Parametri.Add(ctxICISoggetto.Tag.Cells("CF").Value.ToString)
                Case Me.tlsmnuRicercaSoggettoICIDenominazione.Name
                    zz.Comando = "EsploraDati_DEN"
                    ' The name search passes surname then first name as two separate parameters,
                    ' in that order. The Docfa and Ruolo menus send a single Denominazione value
                    ' instead.
                    zz.Parametri.Add(ctxICISoggetto.Tag.Cells("CognomeRicerca").Value.ToString)
                    zz.Parametri.Add(ctxICISoggetto.Tag.Cells("NomeRicerca").Value.ToString)
            End Select
            ' The product type picks the target, so the same EsploraDati command strings are
            ' reused for every product. The current session's username and password go with each
            ' action.
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.ICI, zz, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ' The menu is hidden first so it does not stay open behind the modal message box.
            ctxICISoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether the menu may open. Control.MousePosition is in screen coordinates, so it is
    ''' converted to grdDocfa's client space before the hit test.
    ''' </summary>
    Private Sub ctxDocfaSoggetto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxDocfaSoggetto.Opening
        Dim p As Point = grdDocfa.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdDocfa.HitTest(p.X, p.Y)
        ' An index of -1 means the pointer is on a header, on the blank area below the rows or
        ' outside any cell. For example, right-clicking a column header gives RowIndex -1 and the
        ' menu is cancelled.
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
        Else
            ' The row under the pointer is kept for ItemClicked. The row is not selected, so the
            ' menu acts on it even when another row is current.
            ctxDocfaSoggetto.Tag = grdDocfa.Rows(hti.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as the ICI menu, but reads the Docfa grid's CodiceFiscale and
    ''' Denominazione columns and targets DocfaVisure.
    ''' </summary>
    Private Sub ctxDocfaSoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxDocfaSoggetto.ItemClicked
        If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub
        Try
            Dim zz As New LicenseManager.ProductLink.Azione
            Select Case e.ClickedItem.Name
                Case Me.tlsmnuRicercaSoggettoDocfaCF.Name
                    zz.Comando = "EsploraDati_CF"
                    zz.Parametri.Add(ctxDocfaSoggetto.Tag.Cells("CodiceFiscale").Value.ToString)
                Case Me.tlsmnuRicercaSoggettoDocfaDenominazione.Name
                    zz.Comando = "EsploraDati_DEN"
                    ' Here the whole denomination is sent as one parameter, not split into surname
                    ' and name.
                    zz.Parametri.Add(ctxDocfaSoggetto.Tag.Cells("Denominazione").Value.ToString)
            End Select
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.DocfaVisure, zz, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ctxDocfaSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same hit test as the Docfa menu, against grdRedditi, so only a right-click on a
    ''' data cell opens the menu.
    ''' </summary>
    Private Sub ctxRedditiSoggetto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxRedditiSoggetto.Opening
        Dim p As Point = grdRedditi.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdRedditi.HitTest(p.X, p.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
        Else
            ctxRedditiSoggetto.Tag = grdRedditi.Rows(hti.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Redditi rows use CodiceFiscaleDichiarante for the code search and the
    ''' CognomeRicerca/NomeRicerca pair for the name search. The target product is RI730.
    ''' </summary>
    Private Sub ctxRedditiSoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxRedditiSoggetto.ItemClicked
        If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub
        Try
            Dim zz As New LicenseManager.ProductLink.Azione
            Select Case e.ClickedItem.Name
                Case Me.tlsmnuRicercaSoggettoDDRCF.Name
                    zz.Comando = "EsploraDati_CF"
                    zz.Parametri.Add(ctxRedditiSoggetto.Tag.Cells("CodiceFiscaleDichiarante").Value.ToString)
                Case Me.tlsmnuRicercaSoggettoDDRDenominazione.Name
                    zz.Comando = "EsploraDati_DEN"
                    zz.Parametri.Add(ctxRedditiSoggetto.Tag.Cells("CognomeRicerca").Value.ToString)
                    zz.Parametri.Add(ctxRedditiSoggetto.Tag.Cells("NomeRicerca").Value.ToString)
            End Select
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.RI730, zz, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ctxRedditiSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same hit test as the other grid menus, storing the grdRuolo row under the
    ''' pointer.
    ''' </summary>
    Private Sub ctxRuolo_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxRuolo.Opening
        Dim p As Point = grdRuolo.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdRuolo.HitTest(p.X, p.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
        Else
            ctxRuolo.Tag = grdRuolo.Rows(hti.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Reads CodiceFiscale or Denominazione from the stored Ruolo row and sends the search to the
    ''' Ruolo product, each as a single parameter.
    ''' </summary>
    Private Sub ctxRuolo_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxRuolo.ItemClicked
        If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub
        Try
            Dim zz As New LicenseManager.ProductLink.Azione
            Select Case e.ClickedItem.Name
                Case Me.tlsmnuRicercaSoggettoRuoloCF.Name
                    zz.Comando = "EsploraDati_CF"
                    zz.Parametri.Add(ctxRuolo.Tag.Cells("CodiceFiscale").Value.ToString)
                Case Me.tlsmnuRicercaSoggettoRuoloDenominazione.Name
                    zz.Comando = "EsploraDati_DEN"
                    zz.Parametri.Add(ctxRuolo.Tag.Cells("Denominazione").Value.ToString)
            End Select
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Ruolo, zz, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ctxRuolo.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The picture box and its link label both call ApriRuolo, so both entry points get the same
    ''' subscription check and error handling.
    ''' </summary>
    Private Sub pbxRuolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxRuolo.Click
        Call ApriRuolo()
    End Sub
    Private Sub lnkRuolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkRuolo.Click
        Call ApriRuolo()
    End Sub
    ''' <summary>
    ''' Public, so other code can open the Ruolo product without a click. The action carries only
    ''' the Apri command and no parameters.
    ''' </summary>
    Public Sub ApriRuolo()
        Try
            ' Unlike in the menu handlers, this check is inside the Try, so an exception from it
            ' appears in the warning box.
            If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub

            Dim ac As New LicenseManager.ProductLink.Azione
            ac.Comando = "Apri"
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Ruolo, ac, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub pbxTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxTarsu.Click
        Call ApriTarsu()
    End Sub
    Private Sub lnkTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkTarsu.Click
        Call ApriTarsu()
    End Sub
    ''' <summary>
    ''' Works like ApriRuolo, but the action goes to the Tarsu product.
    ''' </summary>
    Public Sub ApriTarsu()
        Try
            If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub

            Dim ac As New LicenseManager.ProductLink.Azione
            ac.Comando = "Apri"
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Tarsu, ac, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub pbxDocfa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxDocfa.Click
        Call ApriDocfa()
    End Sub
    Private Sub lnkDocfa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkDocfa.Click
        Call ApriDocfa()
    End Sub
    ''' <summary>
    ''' Works like ApriRuolo, but targets DocfaVisure, the same product the Docfa context menu uses.
    ''' </summary>
    Public Sub ApriDocfa()
        Try
            If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub

            Dim ac As New LicenseManager.ProductLink.Azione
            ac.Comando = "Apri"
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.DocfaVisure, ac, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub pbxIci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxIci.Click
        Call ApriICI()
    End Sub
    Private Sub lnkICI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkICI.Click
        Call ApriICI()
    End Sub
    ''' <summary>
    ''' Works like ApriRuolo, but targets the ICI product.
    ''' </summary>
    Public Sub ApriICI()
        Try
            If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub

            Dim ac As New LicenseManager.ProductLink.Azione
            ac.Comando = "Apri"
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.ICI, ac, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub pbxRedditi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxRedditi.Click
        Call ApriRedditi()
    End Sub
    Private Sub lnkRedditi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkRedditi.Click
        Call ApriRedditi()
    End Sub
    ''' <summary>
    ''' Works like ApriRuolo, but targets RI730, the same product the Redditi context menu uses.
    ''' </summary>
    Public Sub ApriRedditi()
        Try
            If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub

            Dim ac As New LicenseManager.ProductLink.Azione
            ac.Comando = "Apri"
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.RI730, ac, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same hit test as the other grid menus, on grdUtenze.
    ''' </summary>
    Private Sub ctxUtenzeSoggetto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxUtenzeSoggetto.Opening
        Dim p As Point = grdUtenze.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdUtenze.HitTest(p.X, p.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
        Else
            ctxUtenzeSoggetto.Tag = grdUtenze.Rows(hti.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Instead of sending an action, opens one of three local search forms, chosen by the menu
    ''' item, with the holder's code from CodiceFiscaleTitolare.
    ''' </summary>
    Private Sub ctxUtenzeSoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxUtenzeSoggetto.ItemClicked
        If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub
        Try
            Select Case e.ClickedItem.Name
                Case Me.tlsmnuRicercaUtenzeElettricheCF.Name
                    ' The filter box is filled before ShowDialog, so it already holds the code
                    ' when the form appears. The form is disposed once the modal dialog closes.
                    Dim f As New frmUtenzeElettricheRicerca
                    f.txtFiltroCodiceFiscale.Text = ctxUtenzeSoggetto.Tag.Cells("CodiceFiscaleTitolare").Value.ToString
                    f.ShowDialog()
                    f.Dispose()
                Case Me.tlsmnuRicercaUtenzeGasCF.Name
                    Dim f As New frmUtenzeGasRicerca
                    f.txtFiltroCodiceFiscale.Text = ctxUtenzeSoggetto.Tag.Cells("CodiceFiscaleTitolare").Value.ToString
                    f.ShowDialog()
                    f.Dispose()
                Case Me.tlsmnuRicercaUtenzeIdricheCF.Name
                    Dim f As New frmUtenzeAcquaRicerca
                    f.txtFiltroCodiceFiscale.Text = ctxUtenzeSoggetto.Tag.Cells("CodiceFiscaleTitolare").Value.ToString
                    f.ShowDialog()
                    f.Dispose()
            End Select
        Catch ex As Exception
            ctxUtenzeSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same hit test as the other grid menus, on grdLocazioni.
    ''' </summary>
    Private Sub ctxLocazioniSoggetto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxLocazioniSoggetto.Opening
        Dim p As Point = grdLocazioni.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdLocazioni.HitTest(p.X, p.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
        Else
            ctxLocazioniSoggetto.Tag = grdLocazioni.Rows(hti.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Handles a single menu item. It opens the lease search form modally with the row's
    ''' CodiceFiscale in the code filter.
    ''' </summary>
    Private Sub ctxLocazioniSoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxLocazioniSoggetto.ItemClicked
        If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub
        Try
            Select Case e.ClickedItem.Name
                Case Me.tlsmnuRicercaLocazioniCF.Name
                    Dim f As New frmLocazioniRicerca
                    f.txtFiltroCodiceFiscale.Text = ctxLocazioniSoggetto.Tag.Cells("CodiceFiscale").Value.ToString
                    f.ShowDialog()
            End Select
        Catch ex As Exception
            ctxLocazioniSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same hit test as the other grid menus, on grdSuccessioni.
    ''' </summary>
    Private Sub ctxSuccessioniSoggetto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxSuccessioniSoggetto.Opening
        Dim p As Point = grdSuccessioni.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdSuccessioni.HitTest(p.X, p.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
        Else
            ctxSuccessioniSoggetto.Tag = grdSuccessioni.Rows(hti.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Handles a single menu item. It opens the succession search form modally with the row's CF
    ''' value in the code filter.
    ''' </summary>
    Private Sub ctxSuccessioniSoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxSuccessioniSoggetto.ItemClicked
        If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub
        Try
            Select Case e.ClickedItem.Name
                Case Me.tlsmnuRicercaSuccessioniCF.Name
                    Dim f As New frmSuccessioniRicerca
                    f.txtFiltroCodiceFiscale.Text = ctxSuccessioniSoggetto.Tag.Cells("CF").Value.ToString
                    f.ShowDialog()
            End Select
        Catch ex As Exception
            ctxSuccessioniSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current code and year filters to frmERI, including whether the code box is
    ''' editable. It then shows that form modeless, owned by this form. The values are copied once,
    ''' so later edits here are not carried over.
    ''' </summary>
    Private Sub btnEnterpirseRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterpirseRicercaIncrociata.Click
        frmERI.txtFiltroCodiceFiscale.Text = txtRCFFiltroCodiceFiscalePIVA.Text
        frmERI.txtFiltroCodiceFiscale.Enabled = txtRCFFiltroCodiceFiscalePIVA.Enabled
        frmERI.txtFiltroAnno.Text = txtRCFFiltroAnno.Text
        frmERI.Show(Me)
    End Sub

    ''' <summary>
    ''' Serves the link, the picture box and the result label. A visible lblPIVATrovata is the gate,
    ''' and CercaPIVATrovatoCF and CercaPIVAStringaRicerca must describe the same lookup when it is
    ''' shown.
    ''' </summary>
    Private Sub pbxPIVA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkPIVA.Click, pbxPIVA.Click, lblPIVATrovata.Click
        If lblPIVATrovata.Visible = True Then
            Dim P As New frmPartiteIVARicerca
            ' When CercaPIVATrovatoCF is True, the search string fills the tax-code filter.
            ' Otherwise it is treated as a VAT number and fills the P.IVA filter.
            If CercaPIVATrovatoCF = True Then
                P.txtFiltroCodiceFiscale.Text = CercaPIVAStringaRicerca
            Else
                P.txtFiltroPIva.Text = CercaPIVAStringaRicerca
            End If
            ' Shown modally and disposed once the dialog closes.
            P.ShowDialog()
            P.Dispose()
        Else
            MessageBox.Show("Partita IVA/Cod.Fiscale non trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Copies the master box's state onto all eleven section boxes. sender is read late-bound, so
    ''' this handler relies on being wired only to a CheckBox. Each section box raises its own
    ''' CheckedChanged only if its state actually changes.
    ''' </summary>
    Private Sub chkCheckUncheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckUncheck.CheckedChanged
        Dim fStatoCheck As Object = sender.Checked
        chkRCFAnagrafe.Checked = fStatoCheck
        chkRCFCatasto.Checked = fStatoCheck
        chkRCFDocfa.Checked = fStatoCheck
        chkRCFLocazioni.Checked = fStatoCheck
        chkRCFRedditi.Checked = fStatoCheck
        chkRCFRuolo.Checked = fStatoCheck
        chkRCFSuccessioni.Checked = fStatoCheck
        chkRCFTarsu.Checked = fStatoCheck
        chkRCFUtenze.Checked = fStatoCheck
        chkRCFVariazioniICI.Checked = fStatoCheck
        chkRCFBonifici.Checked = fStatoCheck
    End Sub

    ''' <summary>
    ''' Clears the RCF tab's three text filters and the family option. The section check boxes are
    ''' left unchanged.
    ''' </summary>
    Private Sub btnRCFSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRCFSvuotaFiltri.Click
        txtRCFFiltroCodiceFiscalePIVA.Clear()
        txtRCFFiltroAnno.Clear()
        txtRCFFiltroAnnoAnagrafe.Clear()
        chkRCFIncludiMembriNucleoFamiliare.Checked = False
    End Sub
    ''' <summary>
    ''' Clears the RDI tab's nine text filters and unchecks its family option.
    ''' </summary>
    Private Sub btnRDISvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRDISvuotaFiltri.Click
        txtRDIFiltroCodiceFiscalePIVA.Clear()
        txtRDIFiltroDenominatore.Clear()
        txtRDIFiltroDenominazione.Clear()
        txtRDIFiltroFoglio.Clear()
        txtRDIFiltroNumero.Clear()
        txtRDIFiltroSubalterno.Clear()
        txtRDIFiltroSezione.Clear()
        txtRDIFiltroIndirizzo.Clear()
        txtRDIFiltroAnnoAnagrafe.Clear()
        chkRDIIncludiMembriNucleoFamiliare.Checked = False
    End Sub
    ''' <summary>
    ''' When the family option is turned on, moves focus to the registry-year box so the year can be
    ''' typed next. Unchecking, including from the clear button, leaves focus where it is.
    ''' </summary>
    Private Sub chkRCFIncludiMembriNucleoFamiliare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRCFIncludiMembriNucleoFamiliare.CheckedChanged
        If sender.Checked Then txtRCFFiltroAnnoAnagrafe.Focus()
    End Sub
    ''' <summary>
    ''' Behaves like the RCF version, but for the RDI tab's registry-year box.
    ''' </summary>
    Private Sub chkRDIIncludiMembriNucleoFamiliare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRDIIncludiMembriNucleoFamiliare.CheckedChanged
        If sender.Checked Then txtRDIFiltroAnnoAnagrafe.Focus()
    End Sub


    ''' <summary>
    ''' The link and pbxCatasto below both route through ApriCatasto.
    ''' </summary>
    Private Sub lnkCatasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkCatasto.Click
        Call ApriCatasto()
    End Sub
    ''' <summary>
    ''' Works like ApriRuolo, but the action goes to the Catasto product.
    ''' </summary>
    Public Sub ApriCatasto()
        Try
            If License.ShowSubscriptionNotAvailableFunction(Me.LimitaFunzionalitaSubscription) Then Exit Sub

            Dim ac As New LicenseManager.ProductLink.Azione
            ac.Comando = "Apri"
            Call LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Catasto, ac, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Shares ApriCatasto with the link label, so both get the same check and error handling.
    ''' </summary>
    Private Sub pbxCatasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxCatasto.Click
        Call ApriCatasto()
    End Sub


End Class
