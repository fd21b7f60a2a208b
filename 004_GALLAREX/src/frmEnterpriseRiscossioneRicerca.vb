' Runs a two-tab search over the collection state data. Load opens the Enterprise connection and
' fills both event-type combos. The search button checks the filters and then binds grdAvvisi to
' RiscossioneStato.Ricerca. Entering the detail tab fills the three detail grids for the account
' on the selected row. That selected row is the state everything shares: the detail tab, the
' detail label and the cross search all read it by the column aliases Cerca defines, which is why
' Cerca selects the first row after binding.
Imports System.Windows.Forms

''' <summary>
''' Search of the collection state imported from the FR flows (RiscossioneStato): notices and
''' payment slips (FR1) by tax code, kind of subject, events, dates, roll and account; detail of the
''' selected account with its measures (FR2), collected articles (FR3) and transfers (FR4); the
''' other data of the flows (frmEnterpriseRiscossioneAltriDati).
''' </summary>
Public Class frmEnterpriseRiscossioneRicerca

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The connection is opened before OttieniTipiEventi is called. If loading the event types
    ''' fails, a warning is shown but the form stays usable, with the event combos possibly left
    ''' empty.
    ''' </summary>
    Private Sub frmEnterpriseRiscossioneRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        cmbFiltroTipoSoggetto.SelectedIndex = 0
        Try
            Fn.ComboRiempi(cmbFiltroTipoEvento1, RiscossioneStato.OttieniTipiEventi(), "DescrizioneTipoEvento", "CodiceTipoEvento", True)
            Fn.ComboRiempi(cmbFiltroTipoEvento2, RiscossioneStato.OttieniTipiEventi(), "DescrizioneTipoEvento", "CodiceTipoEvento", True)
        Catch ex As Exception
            MessageBox.Show("Impossibile caricare i tipi di evento: " & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Controlla che i filtri rispettino il formato corretto
    ''' </summary>
    Public Function ControllaFiltri() As Boolean
        ' Empty fields pass. Only non-empty text that IsDate rejects stops the search. IsDate
        ' follows the current culture, not strictly the gg/mm/aaaa format named in the message.
        If (txtFiltroDataEventoDal.Text.Trim <> "" AndAlso Not IsDate(txtFiltroDataEventoDal.Text)) Or (txtFiltroDataEventoAl.Text.Trim <> "" AndAlso Not IsDate(txtFiltroDataEventoAl.Text)) Then
            MessageBox.Show("Le date dell'evento devono essere nel formato gg/mm/aaaa", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' Only whether the text is numeric is checked, not its length or range.
        If txtFiltroAnnoRiferimento.Text.Trim <> "" AndAlso Not IsNumeric(txtFiltroAnnoRiferimento.Text) Then
            MessageBox.Show("L'anno di riferimento deve essere numerico", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Esegue la ricerca degli avvisi/cartelle con i filtri impostati
    ''' </summary>
    Public Sub Cerca()
        ' Index 0 of these combos means no event filter and sends an empty string, as does -1 when
        ' nothing is selected. The combo value is read only from index 1 on.
        Dim tipoEvento1 As String = If(cmbFiltroTipoEvento1.SelectedIndex > 0, Fn.ComboOttieniValore(cmbFiltroTipoEvento1), "")
        Dim tipoEvento2 As String = If(cmbFiltroTipoEvento2.SelectedIndex > 0, Fn.ComboOttieniValore(cmbFiltroTipoEvento2), "")
        ' The aliases given in this select list are the column names the rest of the form looks
        ' cells up by (Identificativo partita, Cod.Fisc./P.IVA, IDAvvisiCartelle). Renaming one
        ' breaks the hiding below, CaricaDettaglio and btnRicercaIncrociata_Click. The literal
        ' empty strings fill filters this screen does not offer.
        Call GrigliaRiempi(Me.grdAvvisi, RiscossioneStato.Ricerca("IDAvvisiCartelle,CodiceFiscale AS [Cod.Fisc./P.IVA],IdentifiativoPartita AS [Identificativo partita]," & _
            "AnnoNumeroRuolo AS [Anno/num. ruolo],AnnoRiferimento AS Anno,TipoUfficio AS [Tipo uff.],CodiceUfficio AS [Cod. uff.]," & _
            "IdentificativoAvvisoCartella AS [Avviso/cartella],CodiceEntrata AS [Cod. entrata],TipoEvento AS [Evento]," & _
            DB.fDateR("DataEvento") & " AS [Data evento],ImportoCarico AS [Importo carico],EsitoNotifica AS [Esito notifica]", _
            "CodiceFiscale,DataEvento", txtFiltroCodiceFiscale.Text.Trim, cmbFiltroTipoSoggetto.SelectedIndex, tipoEvento1, tipoEvento2, _
            rdbFiltroOr.Checked, rdbFiltroAnd.Checked, txtFiltroDataEventoDal.Text.Trim, txtFiltroDataEventoAl.Text.Trim, _
            chkFiltroConFR2.Checked, chkFiltroConFR3.Checked, chkFiltroConFR4.Checked, "", "", "", txtFiltroAnnoRiferimento.Text.Trim, _
            txtFiltroAnnoNumeroRuolo.Text.Trim, txtFiltroIdentificativoAvviso.Text.Trim, "", txtFiltroIdentificativoPartita.Text.Trim))
        ' The key column stays in the bound data but is hidden from the user.
        Me.grdAvvisi.Columns("IDAvvisiCartelle").Visible = False
        ' The first row found is the selected one (Mono selects no row when the grid is bound).
        If grdAvvisi.Rows.Count > 0 Then grdAvvisi.Rows(0).Selected = True
        Me.lblNumeroElementiVisualizzati.Text = "Elementi visualizzati: " & grdAvvisi.Rows.Count.ToString()
    End Sub

    ''' <summary>
    ''' The filters are checked first, so a bad filter shows its own message and never reaches the
    ''' query. A query error is shown, and because the Catch does not rethrow, the cursor is
    ''' restored in both cases.
    ''' </summary>
    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        If Me.ControllaFiltri() = True Then
            Me.Cursor = Cursors.WaitCursor
            Try
                Call Cerca()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Carica provvedimenti, riscossioni e riversamenti della partita selezionata
    ''' </summary>
    Public Sub CaricaDettaglio()
        ' A row must be selected, as TabControl1_Selecting ensures, or SelectedRows(0) throws.
        ' Convert.ToString turns a DBNull cell into an empty string.
        Dim partita As String = Convert.ToString(grdAvvisi.SelectedRows(0).Cells("Identificativo partita").Value)
        lblDettaglioPartita.Text = "Partita " & partita & " - " & Convert.ToString(grdAvvisi.SelectedRows(0).Cells("Cod.Fisc./P.IVA").Value)
        ' FR2 and FR3 are looked up by account identifier with "*" as the select list. FR4 gets
        ' the account in the same position but takes no search kind.
        Call GrigliaRiempi(grdProvvedimenti, RiscossioneStato.RicercaFR2("*", "", partita, "", "", RiscossioneStato.TipoRicercaDettagli.IdentificativoPartita))
        Call GrigliaRiempi(grdArticoli, RiscossioneStato.RicercaFR3("*", "", partita, "", "", RiscossioneStato.TipoRicercaDettagli.IdentificativoPartita))
        Call GrigliaRiempi(grdRiversamenti, RiscossioneStato.RicercaFR4("*", "", partita))
    End Sub

    ''' <summary>
    ''' The detail tab opens only with a selected row and is reloaded each time it is entered.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Index 1 is the detail tab. Cancelling here keeps the user on the search tab. The detail
        ' button and the grid double click both pass through this check.
        If e.TabPageIndex = 1 Then
            If Me.grdAvvisi.SelectedRows.Count = 0 Then
                e.Cancel = True
                MessageBox.Show("Selezionare la riga per cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' A loading error does not set e.Cancel, so the tab still opens after the message.
            Try
                Call Me.CaricaDettaglio()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        ' Setting SelectedIndex raises Selecting, where the selection check and the reload happen.
        Me.TabControl1.SelectedIndex = 1
    End Sub

    Private Sub grdAvvisi_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAvvisi.CellDoubleClick
        ' RowIndex -1 is the header row, so double-clicking a header does not open the detail.
        If e.RowIndex >= 0 Then Me.TabControl1.SelectedIndex = 1
    End Sub

    Private Sub btnAltriDati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltriDati.Click
        ' The dialog is modal and does not depend on the current search or selection.
        Dim frm As New frmEnterpriseRiscossioneAltriDati
        frm.ShowDialog()
    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        ' Only direct children of grpFiltri are cleared. The combos and radio buttons are neither
        ' TextBox nor CheckBox, so they are reset separately below.
        For Each c As Control In grpFiltri.Controls
            If TypeOf c Is TextBox Then c.Text = ""
            If TypeOf c Is CheckBox Then CType(c, CheckBox).Checked = False
        Next
        cmbFiltroTipoSoggetto.SelectedIndex = 0
        ' The event combos can be empty if loading them failed at Load, so index 0 (the no-filter
        ' choice Cerca recognises) is set only when an item exists.
        If cmbFiltroTipoEvento1.Items.Count > 0 Then cmbFiltroTipoEvento1.SelectedIndex = 0
        If cmbFiltroTipoEvento2.Items.Count > 0 Then cmbFiltroTipoEvento2.SelectedIndex = 0
        ' Checking Or clears And when both share a container, which restores the default way of
        ' combining the two event filters.
        rdbFiltroOr.Checked = True
    End Sub

    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        ' The exported file name is set before VisualizzaDocumento, which then loads it into the
        ' modal viewer.
        Dim VisualizzatoreHtml As New frmStampaHtml() With {.NomeFile = Fn.EsportaGrigliaHtml(grdAvvisi, "riscossione.html", "Stato della riscossione", 8)}
        VisualizzatoreHtml.VisualizzaDocumento()
        VisualizzatoreHtml.ShowDialog()
    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        ' The tax code of the selected row is copied into both code filters of the cross search
        ' form.
        If grdAvvisi.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim FormRicercaIncrociata As New frmRicercaIncrociata()
        FormRicercaIncrociata.txtRCFFiltroCodiceFiscalePIVA.Text = Convert.ToString(grdAvvisi.SelectedRows(0).Cells("Cod.Fisc./P.IVA").Value)
        FormRicercaIncrociata.txtRDIFiltroCodiceFiscalePIVA.Text = Convert.ToString(grdAvvisi.SelectedRows(0).Cells("Cod.Fisc./P.IVA").Value)
        FormRicercaIncrociata.ShowDialog()
    End Sub
End Class
