''' <summary>
''' A search form for gas utility records. The filter boxes and the type combo are passed to
''' UtenzeGas.Ricerca, and the resulting table fills grdUtenze. The selected row then drives the
''' detail tab, the subject summary, cross search and printing, while CSV export re-queries with the
''' same filters. The Load handler must set up the database connection before CaricaCombo queries
''' the types. Between the two context menu events, ctxUtenze.Tag holds the grid row under the
''' mouse: Opening sets it and ItemClicked reads it.
''' </summary>
Public Class frmUtenzeGasRicerca
    ''' <summary>
    ''' One handler serves both close buttons, btnChiudi and btnChiudi2.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' The combo shows the Descrizione column and keeps IDTipo as its value, which
    ''' Fn.ComboOttieniValore later reads for the search and export filters. btnSvuotaFiltri_Click
    ''' sets SelectedIndex to 0, so the combo needs at least one item.
    ''' </summary>
    Public Sub CaricaCombo()
        Fn.ComboRiempi(cmbFiltroTipoUtenza, UtenzeGas.OttieniUtenzeTipi, "Descrizione", "IDTipo", True, True)
    End Sub
    ''' <summary>
    ''' The connection is initialised before CaricaCombo because the combo fill already queries
    ''' UtenzeGas.
    ''' </summary>
    Private Sub frmUtenzeGasRicercaRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InizializzaConnessioneDatabase()
        CaricaCombo()
    End Sub

    ''' <summary>
    ''' This returns True unconditionally, so the check in btnRicerca_Click always lets the search
    ''' run.
    ''' </summary>
    Public Function ControllaFiltri() As Boolean

        ControllaFiltri = True

    End Function
    ''' <summary>
    ''' Each name must match a column in the table that Cerca binds. A missing name makes
    ''' Columns(name) return Nothing, and the property assignment then throws a
    ''' NullReferenceException, which btnRicerca_Click catches and shows.
    ''' </summary>
    Public Sub SettaGriglia()

        With grdUtenze

            ' The ID stays in the grid although hidden, because CaricaDettaglio and the context
            ' menu read it from the row.
            .Columns("IDUtenzaGas").Visible = False

            .Columns("AnnoRiferimento").HeaderText = "Anno rif."
            .Columns("AnnoRiferimento").Width = 40

            .Columns("IndirizzoSede").HeaderText = "Indirizzo"
            .Columns("IndirizzoSede").Width = 180

            .Columns("NumeroMesiFatturazione").HeaderText = "Mesi fatt."
            .Columns("NumeroMesiFatturazione").Width = 45
            .Columns("NumeroMesiFatturazione").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("SpesaConsumo").HeaderText = "Spesa"
            .Columns("SpesaConsumo").Width = 80
            ' This format gives at least one integer digit, exactly two decimals and no grouping.
            ' For example, 1234.5 shows as 1234.50 and 0.456 as 0.46, using the current culture's
            ' decimal separator.
            .Columns("SpesaConsumo").DefaultCellStyle.Format = "############0.00"
            .Columns("SpesaConsumo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("Descrizione").HeaderText = "Tipo utenza"
            .Columns("Descrizione").Width = 160

            .Columns("CodiceFiscaleErogante").HeaderText = "Cod. Fisc. erogante"
            .Columns("CodiceFiscaleErogante").Width = 120

            .Columns("CodiceFiscaleTitolare").HeaderText = "Cod. Fisc. titolare"
            .Columns("CodiceFiscaleTitolare").Width = 120

            .Columns("Denominazione").HeaderText = "Denominazione titolare"
            .Columns("Denominazione").Width = 230

            .Columns("DatNas").HeaderText = "Data nas."
            .Columns("DatNas").Width = 85

            .Columns("ComuneNascita").HeaderText = "Comune nas."
            .Columns("ComuneNascita").Width = 100

            .Columns("ProvinciaNascita").HeaderText = "Prov. nas."
            .Columns("ProvinciaNascita").Width = 50

        End With

    End Sub

    ''' <summary>
    ''' The filters are passed by position: fiscal code, name, address, year, type value, provider
    ''' fiscal code, flow code. btnEsportaCSV_Click repeats the same order. SettaGriglia runs after
    ''' the fill so it formats the newly bound columns.
    ''' </summary>
    Public Sub Cerca()

        Fn.GrigliaRiempi(grdUtenze, UtenzeGas.Ricerca(txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, txtFiltroIndirizzo.Text, txtFiltroAnno.Text, Fn.ComboOttieniValore(cmbFiltroTipoUtenza), txtFiltroCodiceFiscaleErogante.Text, txtFiltroCodFlusso.Text))
        SettaGriglia()
        lblNumeroElementiVisualizzati.Text = grdUtenze.Rows.Count.ToString()

    End Sub
    ''' <summary>
    ''' The detail boxes are cleared first, so an empty result leaves no values from the previously
    ''' shown record. Only the first returned row is used. The caller must ensure a row is selected.
    ''' </summary>
    Public Sub CaricaDettaglio()

        SvuotaDettaglio()
        ' Only the first entry of SelectedRows is used, and its hidden IDUtenzaGas is sent as
        ' text.
        Dim dt As DataTable = UtenzeGas.OttieniDettaglio(grdUtenze.SelectedRows(0).Cells("IDUtenzaGas").Value.ToString)

        If dt.Rows.Count > 0 Then
            txtDettaglioAnnoRiferimento.Text = dt.Rows(0).Item("AnnoRiferimento").ToString()
            txtDettaglioCFErogante.Text = dt.Rows(0).Item("CodiceFiscaleErogante").ToString()
            txtDettaglioCFTitolare.Text = dt.Rows(0).Item("CodiceFiscaleTitolare").ToString()
            txtDettaglioCodIdent.Text = dt.Rows(0).Item("CodiceIdentificativo").ToString()
            txtDettaglioComuneNascita.Text = dt.Rows(0).Item("ComuneNascita").ToString()
            txtDettaglioComuneSede.Text = dt.Rows(0).Item("SedeComune").ToString()
            txtDettaglioDataNascita.Text = dt.Rows(0).Item("DataNascita").ToString()
            txtDettaglioDenominazione.Text = dt.Rows(0).Item("Denominazione").ToString()
            txtDettaglioIndirizzoSede.Text = dt.Rows(0).Item("IndirizzoSede").ToString()
            txtDettaglioNumMesiFatt.Text = dt.Rows(0).Item("NumeroMesiFatturazione").ToString()
            txtDettaglioProvinciaNascita.Text = dt.Rows(0).Item("ProvinciaNascita").ToString()
            txtDettaglioProvinciaSede.Text = dt.Rows(0).Item("SedeProvincia").ToString()
            txtDettaglioSesso.Text = dt.Rows(0).Item("Sesso").ToString()
            txtDettaglioSpesaConsumo.Text = dt.Rows(0).Item("SpesaConsumo").ToString()
            txtDettaglioTipoSoggetto.Text = dt.Rows(0).Item("TipoSoggetto").ToString()
            txtDettaglioTipoUtenza.Text = dt.Rows(0).Item("TipoUtenza").ToString()
            txtDettaglioUbicazioneUtenza.Text = dt.Rows(0).Item("UbicazioneComune").ToString()
            txtDettaglioUbicazioneUtenzaProv.Text = dt.Rows(0).Item("UbicazioneProvincia").ToString()

        Else
            ' When no row comes back, the boxes stay empty and the user is told.
            MessageBox.Show("Impossibile caricare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The loading panel is shown before the Try and hidden after it. An exception from Cerca is
    ''' reported in a message box, and the panel is still hidden afterwards.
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

    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting

        ' Index 1 is the detail tab. Every switch to it reloads from the data source, so the tab
        ' always matches the current selection. btnVisualizzaDettaglio_Click also goes through
        ' this check.
        If e.TabPageIndex = 1 Then
            If grdUtenze.SelectedRows.Count = 0 Then
                ' Cancelling keeps the user on the list when nothing is selected, which prevents
                ' CaricaDettaglio from reading SelectedRows(0) on an empty collection.
                e.Cancel = True
                MessageBox.Show("Selezionare l'utenza di cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CaricaDettaglio()
            End If
        End If

    End Sub

    Public Sub SvuotaDettaglio()
        txtDettaglioAnnoRiferimento.Clear()
        txtDettaglioCFErogante.Clear()
        txtDettaglioCFTitolare.Clear()
        txtDettaglioCodIdent.Clear()
        txtDettaglioComuneNascita.Clear()
        txtDettaglioComuneSede.Clear()
        txtDettaglioDataNascita.Clear()
        txtDettaglioDenominazione.Clear()
        txtDettaglioIndirizzoSede.Clear()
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

    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click

        ' Setting SelectedIndex raises TabControl1.Selecting, so the button gets the same
        ' selection check and detail load as a tab click.
        TabControl1.SelectedIndex = 1

    End Sub

    Public Sub CaricamentoMostra()

        pnlCaricamento.Visible = True
        ' Refresh and Update force the panel to paint now, because the search that follows runs on
        ' the UI thread and would otherwise block painting until it returns.
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()

    End Sub
    Public Sub CaricamentoNascondi()

        pnlCaricamento.Visible = False

    End Sub

    Private Sub btnEsportaCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportaCSV.Click

        ' The export queries again with whatever is in the filters at click time, so it can differ
        ' from the grid if the filters changed without a new search.
        Dim dt As DataTable = UtenzeGas.RicercaCsv(txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, txtFiltroIndirizzo.Text, txtFiltroAnno.Text, Fn.ComboOttieniValore(cmbFiltroTipoUtenza), txtFiltroCodiceFiscaleErogante.Text, txtFiltroCodFlusso.Text)

        If dt.Rows.Count = 0 Then

            MessageBox.Show("Non sono presenti utenze gas da esportare in base ai filtri immessi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else

            Dim frm As New frmUtenzeGasEsportCSV
            ' DatiExport is set before ShowDialog so the export form has the table when it opens.
            frm.DatiExport = dt
            frm.ShowDialog()

        End If

    End Sub

    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click

        Dim frm As New frmStampaGriglia
        ' The grid control itself is passed, so the printout reflects the current rows and column
        ' layout.
        frm.Griglia = grdUtenze
        frm.Intestazione = "Utenza gas"
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here
        ' explicitly.
        frm.Dispose()

    End Sub

    Private Sub btnRiepilogoDatiSoggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoDatiSoggetto.Click


        If grdUtenze.SelectedRows.Count > 0 Then

            Dim frm As New frmStampaHtml
            ' The selected row's CodiceFiscaleTitolare goes to UtenzeGas.SoggettoStampaDettaglio,
            ' whose return value becomes NomeFile. VisualizzaDocumento is called on it before the
            ' dialog opens.
            frm.NomeFile = UtenzeGas.SoggettoStampaDettaglio(grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString())
            frm.VisualizzaDocumento()
            frm.ShowDialog()
        Else
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click

        If grdUtenze.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare l'utenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frm As New frmRicercaIncrociata
            ' The same titolare fiscal code fills both filter boxes of the cross-search form.
            frm.txtRCFFiltroCodiceFiscalePIVA.Text = grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString()
            frm.txtRDIFiltroCodiceFiscalePIVA.Text = grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString()
            frm.ShowDialog()
        End If

    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click

        txtFiltroAnno.Clear()
        txtFiltroCodiceFiscale.Clear()
        txtFiltroCodiceFiscaleErogante.Clear()
        txtFiltroDenominazione.Clear()
        txtFiltroIndirizzo.Clear()
        txtFiltroCodFlusso.Clear()
        ' This resets the type filter to its first item rather than clearing it.
        cmbFiltroTipoUtenza.SelectedIndex = 0

    End Sub


    Private Sub ctxUtenze_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxUtenze.Opening
        ' Imposto nel tag del menu la riga sotto il cursore
        Dim punto As Point = grdUtenze.PointToClient(MousePosition)
        Dim Cell As DataGridView.HitTestInfo = grdUtenze.HitTest(punto.X, punto.Y)

        ' A RowIndex or ColumnIndex of -1 means a header or empty area, and the menu is cancelled
        ' there. Or evaluates both sides, which is harmless for these comparisons.
        If Cell.ColumnIndex = -1 Or Cell.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ' The whole DataGridViewRow is stored, so the menu acts on the row under the cursor even
        ' if the selection is elsewhere.
        ctxUtenze.Tag = grdUtenze.Rows.Item(Cell.RowIndex)
    End Sub

    Private Sub ctxUtenze_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxUtenze.ItemClicked

        Try
            Dim Name As String = e.ClickedItem.Name

            If Name = mnuRicercaIncrociataGALLAREX.Name Then
                Dim Ricerca As New frmRicercaIncrociata
                ' Tag is typed Object, so .Cells here is resolved by late binding at run time.
                Ricerca.txtRCFFiltroCodiceFiscalePIVA.Text = ctxUtenze.Tag.Cells("CodiceFiscaleTitolare").Value.ToString
                Ricerca.txtRDIFiltroCodiceFiscalePIVA.Text = ctxUtenze.Tag.Cells("CodiceFiscaleTitolare").Value.ToString
                Ricerca.ShowDialog()
            ElseIf Name = mnuCruscottoAccertamenti.Name Then
                ' If OttieniDettaglio returns no rows, dt.Rows(0) below throws. The Catch then
                ' hides the menu and shows the message.
                Dim dt As DataTable = UtenzeGas.OttieniDettaglio(ctxUtenze.Tag.Cells("IDUtenzaGas").Value.ToString)

                Dim cruscotto As New GALLAREX.Forms.Moduli.Accertamenti.frmCruscotto(False)

                ' Only the first argument, the titolare fiscal code, the name and the site address
                ' are filled; all other arguments are empty strings.
                cruscotto.Comando("2", dt.Rows(0).Item("CodiceFiscaleTitolare").ToString, dt.Rows(0).Item("Denominazione").ToString, "", "", "", "", "", "", "", dt.Rows(0).Item("IndirizzoSede").ToString, "", "", "")
                cruscotto.ShowDialog()

            End If

        Catch ex As Exception
            ctxUtenze.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class
