' A search form for electricity supply records. On load it sets up the database connection and
' fills the utility-type filter combo. A search passes the filter texts and the selected combo
' value to UtenzeElettriche.Ricerca, shows the result table in grdUtenze, then relabels its
' columns. Opening the second tab loads the selected row's full record through
' UtenzeElettriche.OttieniDettaglio, using the hidden IDUtenzaElettrica column. The grid's context
' menu saves the right-clicked row in ctxUtenze.Tag when it opens, and its item handler reads that
' row back. Other buttons export, print, summarise or cross-search based on the current filters or
' the selected row's holder tax code.
Imports GALLAREX.Dichiarazioni

Public Class frmUtenzeElettricheRicerca

    ''' <summary>
    ''' Both close buttons share this handler.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the type filter from UtenzeElettriche.OttieniUtenzeTipi, with Descrizione as the
    ''' display column and IDTipo as the key column. btnSvuotaFiltri_Click later sets SelectedIndex
    ''' to 0, so the combo needs at least one entry.
    ''' </summary>
    Public Sub CaricaCombo()
        Fn.ComboRiempi(cmbFiltroTipoUtenza, UtenzeElettriche.OttieniUtenzeTipi, "Descrizione", "IDTipo", True, True)
    End Sub

    Private Sub frmUtenzeElettricheRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection is set up before CaricaCombo so that it exists when the type list is
        ' fetched.
        InizializzaConnessioneDatabase()
        CaricaCombo()
    End Sub

    ''' <summary>
    ''' Accepts every filter combination, so btnRicerca_Click always goes on to the search.
    ''' </summary>
    Public Function ControllaFiltri() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Must run after the grid is bound, because the columns come from the result table. Columns
    ''' are found by name, so a result missing any of these names fails here, inside the Try in
    ''' btnRicerca_Click.
    ''' </summary>
    Public Sub SettaGriglia()
        With grdUtenze
            ' The column stays in the grid even though it is hidden, because CaricaDettaglio and
            ' the context menu read the record ID from it.
            .Columns("IDUtenzaElettrica").Visible = False

            .Columns("AnnoRiferimento").HeaderText = "Anno rif."
            .Columns("AnnoRiferimento").Width = 40
            .Columns("IndirizzoSede").HeaderText = "Indirizzo"
            .Columns("IndirizzoSede").Width = 150
            .Columns("KWhFatturati").HeaderText = "KWh fatt."
            .Columns("KWhFatturati").Width = 60
            .Columns("KWhFatturati").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("NumeroMesiFatturazione").HeaderText = "Mesi fatt."
            .Columns("NumeroMesiFatturazione").Width = 45
            .Columns("NumeroMesiFatturazione").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("SpesaConsumo").HeaderText = "Spesa"
            .Columns("SpesaConsumo").Width = 60
            ' Always shows two decimals with no group separator, for example 1234.5 shows as
            ' 1234.50 and 0.5 shows as 0.50.
            .Columns("SpesaConsumo").DefaultCellStyle.Format = "############0.00"
            .Columns("SpesaConsumo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("Descrizione").HeaderText = "Tipo utenza"
            .Columns("Descrizione").Width = 160
            .Columns("CodiceMerceologico").HeaderText = "Cod. Merceol."
            .Columns("CodiceMerceologico").Width = 50
            .Columns("CodiceFiscaleErogante").HeaderText = "Cod. Fisc. erogante"
            .Columns("CodiceFiscaleErogante").Width = 120
            .Columns("CodiceFiscaleTitolare").HeaderText = "Cod. Fisc. titolare"
            .Columns("CodiceFiscaleTitolare").Width = 120

            .Columns("Denominazione").HeaderText = "Denominazione titolare"
            .Columns("Denominazione").Width = 170
            .Columns("DatNas").HeaderText = "Data nas."
            .Columns("DatNas").Width = 85
            .Columns("ComuneNascita").HeaderText = "Comune nas."
            .Columns("ComuneNascita").Width = 100
            .Columns("ProvinciaNascita").HeaderText = "Prov. nas."
            .Columns("ProvinciaNascita").Width = 50
        End With
    End Sub

    ''' <summary>
    ''' The filter texts are passed exactly as typed, with empty boxes included. The same argument
    ''' order is repeated in btnEsportaCSV_Click.
    ''' </summary>
    Public Sub Cerca()
        Dim table As DataTable
        table = UtenzeElettriche.Ricerca(txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, _
                                         txtFiltroIndirizzo.Text, txtFiltroAnno.Text, _
                                         Fn.ComboOttieniValore(cmbFiltroTipoUtenza), _
                                         txtFiltroCodiceFiscaleErogante.Text, txtFiltroCodFlusso.Text)
        Fn.GrigliaRiempi(grdUtenze, table)
        SettaGriglia()
        lblNumeroElementiVisualizzati.Text = grdUtenze.Rows.Count.ToString
    End Sub

    ''' <summary>
    ''' Uses the first selected row, so the caller must make sure a row is selected, as
    ''' TabControl1_Selecting does. The fields are cleared first so no value from a previous record
    ''' is left behind.
    ''' </summary>
    Public Sub CaricaDettaglio()
        SvuotaDettaglio()
        Dim table As DataTable
        table = UtenzeElettriche.OttieniDettaglio(grdUtenze.SelectedRows(0).Cells("IDUtenzaElettrica").Value.ToString)
        ' Only the first returned row is shown. With no rows the fields stay empty and a message
        ' is shown, but the tab switch is not cancelled.
        If table.Rows.Count > 0 Then
            txtDettaglioAnnoRiferimento.Text = table.Rows(0)("AnnoRiferimento").ToString
            txtDettaglioCFErogante.Text = table.Rows(0)("CodiceFiscaleErogante").ToString
            txtDettaglioCFTitolare.Text = table.Rows(0)("CodiceFiscaleTitolare").ToString
            txtDettaglioCodIdent.Text = table.Rows(0)("CodiceIdentificativo").ToString
            txtDettaglioCodMerc.Text = table.Rows(0)("CodiceMerceologico").ToString
            txtDettaglioComuneNascita.Text = table.Rows(0)("ComuneNascita").ToString
            txtDettaglioComuneSede.Text = table.Rows(0)("SedeComune").ToString
            txtDettaglioDataNascita.Text = table.Rows(0)("DataNascita").ToString
            txtDettaglioDenominazione.Text = table.Rows(0)("Denominazione").ToString
            txtDettaglioIndirizzoSede.Text = table.Rows(0)("IndirizzoSede").ToString
            txtDettaglioKwH.Text = table.Rows(0)("KWhFatturati").ToString
            txtDettaglioNumMesiFatt.Text = table.Rows(0)("NumeroMesiFatturazione").ToString
            txtDettaglioProvinciaNascita.Text = table.Rows(0)("ProvinciaNascita").ToString
            txtDettaglioProvinciaSede.Text = table.Rows(0)("SedeProvincia").ToString
            txtDettaglioSesso.Text = table.Rows(0)("Sesso").ToString
            txtDettaglioSpesaConsumo.Text = table.Rows(0)("SpesaConsumo").ToString
            txtDettaglioTipoSoggetto.Text = table.Rows(0)("TipoSoggetto").ToString
            txtDettaglioTipoUtenza.Text = table.Rows(0)("TipoUtenza").ToString
            txtDettaglioUbicazioneUtenza.Text = table.Rows(0)("UbicazioneComune").ToString
            txtDettaglioUbicazioneUtenzaProv.Text = table.Rows(0)("UbicazioneProvincia").ToString
        Else
            MessageBox.Show("Impossibile caricare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The loading panel is hidden after the Try, so it also disappears when Cerca throws. The
    ''' error text is then shown to the user.
    ''' </summary>
    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        If ControllaFiltri() Then
            CaricamentoMostra()
            Try
                Cerca()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            CaricamentoNascondi()
        End If
    End Sub

    ''' <summary>
    ''' Selecting fires before the tab changes, so cancelling keeps the user on the result list.
    ''' Index 1 is the detail tab, and the detail is reloaded on each entry so it matches the
    ''' current selection.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        If e.TabPageIndex = 1 Then
            If grdUtenze.SelectedRows.Count = 0 Then
                e.Cancel = True
                MessageBox.Show("Selezionare l'utenza di cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CaricaDettaglio()
        End If
    End Sub

    Public Sub SvuotaDettaglio()
        txtDettaglioAnnoRiferimento.Clear()
        txtDettaglioCFErogante.Clear()
        txtDettaglioCFTitolare.Clear()
        txtDettaglioCodIdent.Clear()
        txtDettaglioCodMerc.Clear()
        txtDettaglioComuneNascita.Clear()
        txtDettaglioComuneSede.Clear()
        txtDettaglioDataNascita.Clear()
        txtDettaglioDenominazione.Clear()
        txtDettaglioIndirizzoSede.Clear()
        txtDettaglioKwH.Clear()
        txtDettaglioNumMesiFatt.Clear()
        txtDettaglioProvinciaNascita.Clear()
        txtDettaglioProvinciaSede.Clear()
        txtDettaglioSesso.Clear()
        txtDettaglioSpesaConsumo.Clear()
        txtDettaglioTipoSoggetto.Clear()
        txtDettaglioTipoUtenza.Clear()
        txtDettaglioUbicazioneUtenza.Clear()
        txtDettaglioUbicazioneUtenzaProv.Clear()
    End Sub

    ''' <summary>
    ''' Changing SelectedIndex raises TabControl1_Selecting, so the selection check and detail
    ''' loading run from here too.
    ''' </summary>
    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        TabControl1.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Refresh and Update make the panel paint at once, because the search that follows runs on the
    ''' UI thread and would otherwise block the repaint until it ends.
    ''' </summary>
    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub

    ''' <summary>
    ''' Runs its own query with the filters as they stand now, through RicercaCsv, so the export can
    ''' differ from the grid if the filters changed after the last search.
    ''' </summary>
    Private Sub btnEsportaCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportaCSV.Click
        Dim table As DataTable

        table = UtenzeElettriche.RicercaCsv(txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, txtFiltroIndirizzo.Text, txtFiltroAnno.Text, Fn.ComboOttieniValore(cmbFiltroTipoUtenza), txtFiltroCodiceFiscaleErogante.Text, txtFiltroCodFlusso.Text)

        ' An empty result stops here, before the export form is created.
        If table.Rows.Count = 0 Then
            MessageBox.Show("Non sono presenti utenze elettriche da esportare in base ai filtri immessi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim f As New frmUtenzeElettricheEsportCSV
        f.DatiExport = table
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' The print form gets the live grid, so it prints the current rows and column settings. The
    ''' form is disposed once its dialog closes.
    ''' </summary>
    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        Dim f As New frmStampaGriglia
        f.Griglia = grdUtenze
        f.Intestazione = "Utenze elettriche"
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnRiepilogoDatiSoggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoDatiSoggetto.Click
        If grdUtenze.SelectedRows.Count > 0 Then
            Dim f As New frmStampaHtml
            ' UtenzeElettriche.SoggettoStampaDettaglio builds the summary from the selected row's
            ' holder tax code and returns the file name that frmStampaHtml then displays.
            f.NomeFile = UtenzeElettriche.SoggettoStampaDettaglio(grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString)
            f.VisualizzaDocumento()
            f.ShowDialog()
        Else
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        If grdUtenze.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare l'utenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Both cross-search filter boxes are pre-filled with the same holder tax code.
        Dim f As New frmRicercaIncrociata
        f.txtRCFFiltroCodiceFiscalePIVA.Text = grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString
        f.txtRDIFiltroCodiceFiscalePIVA.Text = grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString
        f.ShowDialog()
    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroAnno.Clear()
        txtFiltroCodiceFiscale.Clear()
        txtFiltroCodiceFiscaleErogante.Clear()
        txtFiltroDenominazione.Clear()
        txtFiltroIndirizzo.Clear()
        txtFiltroCodFlusso.Clear()
        ' Resets the type filter to the combo's first entry.
        cmbFiltroTipoUtenza.SelectedIndex = 0
    End Sub

    Private Sub ctxUtenze_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxUtenze.Opening
        ' Control.MousePosition is in screen coordinates, so it is converted to grid coordinates
        ' before the hit test.
        Dim p As Point = grdUtenze.PointToClient(Control.MousePosition)
        Dim info As DataGridView.HitTestInfo = grdUtenze.HitTest(p.X, p.Y)

        ' A click on a header or on empty space gives an index of -1, and the menu is then
        ' cancelled.
        If info.ColumnIndex = -1 Or info.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ' The clicked row is saved here because it may not be the selected row.
        ' ctxUtenze_ItemClicked reads it back from Tag.
        ctxUtenze.Tag = grdUtenze.Rows(info.RowIndex)

    End Sub
    ''' <summary>
    ''' Tag is typed Object, so the Cells calls below are late-bound. Any error, including a missing
    ''' column, ends in the Catch.
    ''' </summary>
    Private Sub ctxUtenze_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxUtenze.ItemClicked

        Try
            Select Case e.ClickedItem.Name
                Case mnuRicercaIncrociataGALLAREX.Name
                    Dim frm As New frmRicercaIncrociata
                    frm.txtRCFFiltroCodiceFiscalePIVA.Text = ctxUtenze.Tag.Cells("CodiceFiscaleTitolare").Value.ToString()
                    frm.txtRDIFiltroCodiceFiscalePIVA.Text = ctxUtenze.Tag.Cells("CodiceFiscaleTitolare").Value.ToString()
                    frm.ShowDialog()
                Case mnuCruscottoAccertamenti.Name
                    ' The record is reloaded by ID. If no row comes back, Rows(0) throws and the
                    ' Catch reports it.
                    Dim table As DataTable = UtenzeElettriche.OttieniDettaglio(ctxUtenze.Tag.Cells("IDUtenzaElettrica").Value.ToString)

                    Dim frm As New GALLAREX.Forms.Moduli.Accertamenti.frmCruscotto(False)

                    Dim CodiceFiscale As String = table.Rows(0)("CodiceFiscaleTitolare").ToString
                    Dim Denominazione As String = table.Rows(0)("Denominazione").ToString
                    Dim Indirizzo As String = table.Rows(0)("IndirizzoSede").ToString

                    ' Passes the holder's tax code, name and site address. The other text
                    ' arguments are empty.
                    frm.Comando("2", CodiceFiscale, Denominazione, _
                                "", "", "", "", "", "", "", Indirizzo, "", "", "")
                    frm.ShowDialog()

            End Select
        Catch ex As Exception
            ' The menu is hidden first so it does not stay open behind the message box.
            ctxUtenze.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class
