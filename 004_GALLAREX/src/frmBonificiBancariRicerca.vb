' Load opens the database connection and, when a caller has prefilled any of the three tax-code
' filters, starts the search at once. The search button checks the filters, shows the loading
' panel and runs Cerca, which binds the matching transfers to grdBonifici with the first row
' selected. The grid's selected row is state shared by the detail tab and the cross search: the
' detail tab uses its hidden IDBonificoBancario value as the key, and the cross search uses one of
' its tax-code columns. The grid's column aliases set in Cerca are the names that those two
' handlers look up.
Imports System.Windows.Forms

''' <summary>
''' Search of the bank transfers imported from the flows (BonificiBancari): filters on the three
''' tax codes, the year and the amount, grid of the transfers found, detail of the selected one,
''' grid print and cross search of its tax codes. Callers may fill a tax-code filter before
''' ShowDialog: the search then runs when the window opens.
''' </summary>
Public Class frmBonificiBancariRicerca

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click
        Me.Close()
    End Sub

    Private Sub frmBonificiBancariRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        ' Only the three tax-code filters start the automatic search; a prefilled year or amount
        ' alone leaves the grid empty until the user searches.
        If txtFiltroCodiceFiscaleBeneficiario.Text <> "" Or txtFiltroCodiceFiscaleOrdinante.Text <> "" Or txtFiltroCodiceFiscaleAmministratore.Text <> "" Then
            btnRicerca.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Esegue la ricerca dei bonifici con i filtri impostati
    ''' </summary>
    Public Sub Cerca()
        ' ImportoBonifico is stored in hundredths when the currency is euro, as in the other queries of BonificiBancari.
        Call GrigliaRiempi(Me.grdBonifici, BonificiBancari.Ricerca("IDBonificoBancario,AnnoRiferimento AS Anno,CodiceFiscaleBeneficiario AS [Cod Fisc Beneficiario]," & _
            "CodiceFiscaleOrdinante AS [Cod Fisc Ordinante],CodiceFiscaleAmministratore AS [Cod Fisc Amministratore]," & _
            DB.IIf("Valuta='E'", DB.fImpR("ImportoBonifico / 100"), "ImportoBonifico") & " AS Importo," & _
            "NumeroBonifico AS [Numero bonifico]," & DB.fDateR("DataBonifico") & " AS [Data bonifico],comune AS Comune,EsitoValidazione AS Esito", _
            txtFiltroCodiceFiscaleBeneficiario.Text.Trim, txtFiltroCodiceFiscaleOrdinante.Text.Trim, txtFiltroAnno.Text.Trim, _
            txtFiltroCodiceFiscaleAmministratore.Text.Trim, txtFiltroImportoDa.Text.Trim, txtFiltroImportoA.Text.Trim))
        ' The ID column stays in the bound data only so that CaricaDettaglio can read it from the
        ' selected row as the transfer's key.
        Me.grdBonifici.Columns("IDBonificoBancario").Visible = False
        ' The first transfer found is the selected one (Mono selects no row when the grid is bound).
        If grdBonifici.Rows.Count > 0 Then grdBonifici.Rows(0).Selected = True
        Me.lblNumeroElementiVisualizzati.Text = grdBonifici.Rows.Count.ToString()
    End Sub

    ''' <summary>
    ''' Controlla che i filtri rispettino il formato corretto
    ''' </summary>
    Public Function ControllaFiltri() As Boolean
        ' A blank or all-space year counts as no filter. Text such as "20x3" is rejected before
        ' any query runs.
        If txtFiltroAnno.Text.Trim <> "" AndAlso Not IsNumeric(txtFiltroAnno.Text) Then
            MessageBox.Show("L'anno di riferimento deve essere numerico", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' Each amount is checked on its own, so one valid bound and one invalid bound still fail.
        ' The AndAlso guards keep IsNumeric from judging empty boxes.
        If (txtFiltroImportoDa.Text.Trim <> "" AndAlso Not IsNumeric(txtFiltroImportoDa.Text)) Or (txtFiltroImportoA.Text.Trim <> "" AndAlso Not IsNumeric(txtFiltroImportoA.Text)) Then
            MessageBox.Show("Gli importi devono essere numerici", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        If Me.ControllaFiltri() = True Then
            Me.CaricamentoMostra()
            Try
                Call Cerca()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Reached both after a successful search and after the Catch, so an error still hides
            ' the loading panel.
            Me.CaricamentoNascondi()
        End If
    End Sub

    ''' <summary>
    ''' Esegue il caricamento del dettaglio del bonifico selezionato
    ''' </summary>
    Public Sub CaricaDettaglio()
        ' Cleared first so that a failed lookup leaves the fields empty instead of showing the
        ' previous transfer.
        Call SvuotaDettaglio()
        ' This needs a selected row. The tab's Selecting handler checks this before calling here.
        Dim dt As DataTable = BonificiBancari.OttieniDettaglio(Me.grdBonifici.SelectedRows(0).Cells("IDBonificoBancario").Value.ToString)
        If dt.Rows.Count > 0 Then
            With dt.Rows(0)
                txtDettaglioAnno.Text = .Item("AnnoRiferimento").ToString
                txtDettaglioComune.Text = .Item("comune").ToString
                txtDettaglioProvincia.Text = .Item("provincia").ToString
                txtDettaglioCodiceFiscaleBeneficiario.Text = .Item("CodiceFiscaleBeneficiario").ToString
                txtDettaglioEsito.Text = .Item("EsitoValidazione").ToString
                txtDettaglioABI.Text = .Item("ABIBanca").ToString
                txtDettaglioCAB.Text = .Item("CABBanca").ToString
                txtDettaglioNumeroBonifico.Text = .Item("NumeroBonifico").ToString
                ' Shown as dd/MM/yyyy only when the value parses as a date. Otherwise the raw
                ' value is shown as text, and a DBNull becomes an empty string.
                txtDettaglioDataBonifico.Text = If(IsDate(.Item("DataBonifico")), CDate(.Item("DataBonifico")).ToString("dd/MM/yyyy"), .Item("DataBonifico").ToString)
                txtDettaglioNumeroSoggettiOrdinanti.Text = .Item("NumeroSoggettiOrdinanti").ToString
                txtDettaglioCodiceFiscaleOrdinante.Text = .Item("CodiceFiscaleOrdinante").ToString
                txtDettaglioCodiceFiscaleAmministratore.Text = .Item("CodiceFiscaleAmministratore").ToString
                txtDettaglioValuta.Text = .Item("Valuta").ToString
                txtDettaglioImporto.Text = .Item("Importo").ToString
                txtDettaglioNormativa.Text = .Item("NormativaRiferimento").ToString
            End With
        Else
            MessageBox.Show("Impossibile caricare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Svuota i dati del dettaglio
    ''' </summary>
    Public Sub SvuotaDettaglio()
        ' Only TextBoxes that sit directly in grpDettaglio are cleared. A TextBox inside a nested
        ' panel keeps its text.
        For Each c As Control In grpDettaglio.Controls
            If TypeOf c Is TextBox Then c.Text = ""
        Next
    End Sub

    ''' <summary>
    ''' The detail tab opens only with a selected row and is reloaded each time it is entered.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Index 1 is the detail tab. Cancelling keeps the user on the current tab.
        If e.TabPageIndex = 1 Then
            If Me.grdBonifici.SelectedRows.Count = 0 Then
                e.Cancel = True
                MessageBox.Show("Selezionare la riga per cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Call Me.CaricaDettaglio()
        End If
    End Sub

    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        ' Changing SelectedIndex raises Selecting, so the selection check and the detail reload
        ' also apply to this button and to the double-click.
        Me.TabControl1.SelectedIndex = 1
    End Sub

    Private Sub grdBonifici_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdBonifici.CellDoubleClick
        ' RowIndex is -1 on the column header, so double-clicking a header does not open the
        ' detail.
        If e.RowIndex >= 0 Then Me.TabControl1.SelectedIndex = 1
    End Sub

    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.BringToFront()
        ' Refresh and Update paint the panel now, because the query that follows runs on the UI
        ' thread and blocks painting until it finishes.
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroCodiceFiscaleBeneficiario.Clear()
        txtFiltroCodiceFiscaleOrdinante.Clear()
        txtFiltroCodiceFiscaleAmministratore.Clear()
        txtFiltroAnno.Clear()
        txtFiltroImportoDa.Clear()
        txtFiltroImportoA.Clear()
    End Sub

    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        ' The export reads grdBonifici itself, so it contains the rows of the last search as the
        ' grid currently shows them.
        Dim VisualizzatoreHtml As New frmStampaHtml() With {.NomeFile = Fn.EsportaGrigliaHtml(grdBonifici, "bonifici.html", "Bonifici bancari", 8)}
        VisualizzatoreHtml.VisualizzaDocumento()
        VisualizzatoreHtml.ShowDialog()
    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        ' PointToScreen turns the button's top-right corner into screen coordinates, so the menu
        ' opens just to the right of the button.
        ctxRicercaIncrociata.Show(btnRicercaIncrociata.PointToScreen(New Point(0 + btnRicercaIncrociata.Width, 0)))
    End Sub

    ''' <summary>
    ''' Opens the cross search on the beneficiary, payer or administrator code of the selected transfer.
    ''' </summary>
    Private Sub ctxRicercaIncrociata_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxRicercaIncrociata.ItemClicked
        If grdBonifici.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Beneficiary is the default, so any menu item other than the two tested below searches on
        ' the beneficiary. These strings must match the aliases used in Cerca.
        Dim colonna As String = "Cod Fisc Beneficiario"
        If e.ClickedItem Is RicercaOrdinanteToolStripMenuItem Then colonna = "Cod Fisc Ordinante"
        If e.ClickedItem Is RicercaAmministratoreToolStripMenuItem Then colonna = "Cod Fisc Amministratore"
        ' Convert.ToString gives an empty string for DBNull or Nothing, so the Trim check below
        ' works for missing codes.
        Dim codice As String = Convert.ToString(Me.grdBonifici.SelectedRows(0).Cells(colonna).Value)
        If codice.Trim = "" Then
            MessageBox.Show("Il bonifico selezionato non riporta questo codice fiscale", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' The menu is hidden before the modal dialog opens, so that it does not stay on screen
        ' behind it.
        ctxRicercaIncrociata.Hide()
        Dim FormRicercaIncrociata As New frmRicercaIncrociata()
        ' The same code goes into both filter boxes of the cross-search form.
        FormRicercaIncrociata.txtRCFFiltroCodiceFiscalePIVA.Text = codice
        FormRicercaIncrociata.txtRDIFiltroCodiceFiscalePIVA.Text = codice
        FormRicercaIncrociata.ShowDialog()
    End Sub
End Class
