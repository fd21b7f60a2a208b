' A search form for succession records. On load it opens the Enterprise database connection and
' fills the right and data-type combos. A search reads every filter control and binds the result
' of Successioni.Ricerca to grdSuccessioni. Moving to the second tab reads the hidden fIDDefunto
' of the selected row and loads the deceased person's details plus three detail grids: properties,
' heirs and devolutions. Other buttons use the selected row's CF or the same filter values to
' print a subject summary, print the grid as HTML, export CSV through a separate query, open the
' cross search, or reset the filters.
Imports Orm.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Convert

Public Class frmSuccessioniRicerca

    ''' <summary>
    ''' The connection is set up first because both combo fills right after it query data through
    ''' Successioni. The combos take display text from the Descrizione columns and values from the
    ''' ID columns, which ComboOttieniValore later returns to the queries.
    ''' </summary>
    Private Sub frmSuccessioniRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        'inizializzo la connessione al db
        '
        Call InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)
        '
        'caricamento combo
        '
        Call ComboRiempi(cmbFiltroDiritto, Successioni.OttieniDiritti(), "DescrizioneDiritto", "IDDiritto", True, True)
        Call ComboRiempi(cmbFiltroTipoDati, Successioni.OttieniTipiDati(), "DescrizioneTipoDatiCatastali", "IDTipoDatiCatastali", True, True)
    End Sub

    ''' <summary>
    ''' Refresh and Update force the panel to paint at once. The search that follows runs on the UI
    ''' thread and would otherwise block painting until it finished, so the panel would never
    ''' appear.
    ''' </summary>
    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    ''' <summary>
    ''' Hides the panel only; it does not repaint, because the search has already returned.
    ''' </summary>
    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub

    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        '
        'avvio caricamento
        '
        Call CaricamentoMostra()

        ' Any exception from the query or from the column setup in SettaGriglia ends up in this
        ' message box. Because it is caught here, the loading panel below is hidden on both
        ' success and failure.
        Try
            Ricerca()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Errore")
        End Try

        'fine caricamento
        Call CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Every text filter is passed as the raw text typed, with no validation. The subject-type
    ''' filter sends the combo's SelectedIndex as a string, not a value member: the first item sends
    ''' "0", the third sends "2". Reordering that combo's items therefore changes what the query
    ''' receives. The data-type and right filters send the ID values bound on Load. The row-count
    ''' label is read after binding, so it counts the rows in the new DataSource. Column setup must
    ''' come after binding, because the columns only exist once the returned table is bound.
    ''' </summary>
    Public Sub Ricerca()
        grdSuccessioni.DataSource = Successioni.Ricerca(txtFiltroAnno.Text, _
                                                        cmbFiltroTipoSoggetto.SelectedIndex.ToString, _
                                                        txtFiltroCodiceFiscale.Text, _
                                                        txtFiltroCognome.Text, _
                                                        txtFiltroNome.Text, _
                                                        txtFiltroNumeroSuccessione.Text, _
                                                        txtFiltroDataApertura.Text, _
                                                        txtFiltroProgressivoImmobile.Text, _
                                                        txtFiltroSezione.Text, _
                                                        txtFiltroFoglio.Text, _
                                                        txtFiltroNumero.Text, _
                                                        txtFiltroSubalterno.Text, _
                                                        ComboOttieniValore(cmbFiltroTipoDati), _
                                                        ComboOttieniValore(cmbFiltroDiritto))
        '
        'numaro componenti vsualizzati
        '
        lblDefuntiNumeroElementiVisualizzati.Text = grdSuccessioni.RowCount.ToString()

        '
        'setto la griglia
        '
        Call SettaGriglia()
    End Sub

    ''' <summary>
    ''' The column names must match the ones the table from Successioni.Ricerca returns. If a name
    ''' is missing, Columns(name) returns nothing, the property set throws, and btnRicerca_Click
    ''' reports the error. Widths are in pixels.
    ''' </summary>
    Public Sub SettaGriglia()
        '
        ' griglia successioni ricerca
        '
        With grdSuccessioni

            ' Hidden rather than removed, because TabControl1_Selecting reads this cell from the
            ' selected row to load the detail.
            .Columns("fIDDefunto").Visible = False
            .Columns("Anno").HeaderText = "Anno"
            .Columns("Anno").Width = 36
            .Columns("TipoSoggetto").HeaderText = "Tipo soggetto"
            .Columns("TipoSoggetto").Width = 95
            .Columns("Numero").HeaderText = "Numero"
            .Columns("Numero").Width = 60
            .Columns("DataApertura").HeaderText = "Data apertura"
            .Columns("DataApertura").Width = 98
            .Columns("CF").HeaderText = "Cod fisc."
            .Columns("CF").Width = 110
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 168
            .Columns("Sezione").HeaderText = "Sezione"
            .Columns("Sezione").Width = 60
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 45
            .Columns("Particella").HeaderText = "Numero"
            .Columns("Particella").Width = 60
            .Columns("Subalterno1").HeaderText = "Subalterno"
            .Columns("Subalterno1").Width = 60
            .Columns("DescrizioneTipoDatiCatastali").HeaderText = "Tipo dati"
            .Columns("DescrizioneTipoDatiCatastali").Width = 75
            .Columns("DescrizioneDiritto").HeaderText = "Diritto"
            .Columns("DescrizioneDiritto").Width = 120

        End With
    End Sub

    ''' <summary>
    ''' A single handler serves both close buttons.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changing SelectedIndex raises TabControl1.Selecting. The selection check and the detail
    ''' loading therefore happen there, and the switch can still be cancelled.
    ''' </summary>
    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        TabControl1.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Selecting fires before the page changes, so cancelling keeps the user on the current tab.
    ''' Only entering page 1 loads data. The detail is reloaded every time that page is entered, so
    ''' it always matches the current grid selection.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        '
        'carioco il dettaglio eventuale
        '
        If e.TabPageIndex = 1 Then
            ' SelectedRows counts only whole selected rows. A selected cell alone leaves the count
            ' at zero, and the switch is refused.
            If grdSuccessioni.SelectedRows.Count = 0 Then
                MessageBox.Show("Selezionare un risultato di ricerca", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
                Exit Sub
            End If
            '
            'carico i dati del dettaglio
            '
            Call CaricaDettaglio(grdSuccessioni.SelectedRows(0).Cells("fIDDefunto").Value.ToString)
        End If
    End Sub

    Public Sub CaricaDettaglio(ByVal iddef As String)
        ' Only the first row of the deceased-detail table is used. An empty table makes Rows(0)
        ' throw, and this call path has no Try. A DBNull field becomes an empty string through
        ' ToString.
        Dim rw As DataRow = Successioni.DettaglioDefunto(iddef).Rows(0)
        txtDettaglioAnnoRiferimento.Text = rw("Anno").ToString
        txtDettaglioNumero.Text = rw("Numero").ToString
        txtDettaglioComune.Text = rw("ComuneDesc").ToString
        txtDettaglioProvincia.Text = rw("ProvDesc").ToString
        txtDettaglioSottonumero.Text = rw("Sottonumero").ToString
        txtDettaglioTipoDichiarazione.Text = rw("DescrizioneTipoDichiarazione").ToString
        txtDettaglioUfficio.Text = rw("Ufficio").ToString
        txtDettaglioVolume.Text = rw("Volume").ToString
        txtDettaglioDataApertura.Text = rw("DataApertura").ToString
        txtDettaglioDefuntoCF.Text = rw("CFDefunto").ToString
        txtDettaglioDefuntoCognome.Text = rw("CognomeDefunto").ToString
        txtDettaglioDefuntoNascitaData.Text = rw("DataNascitaDefunto").ToString
        txtDettaglioDefuntoNascitaLuogo.Text = rw("LuogoNascitaDefunto").ToString
        txtDettaglioDefuntoNascitaProvincia.Text = rw("ProvinciaNascitaDefunto").ToString
        txtDettaglioDefuntoNome.Text = rw("NomeDefunto").ToString
        txtDettaglioDefuntoResidenzaIndirizzo.Text = rw("IndirizzoResidenzaDefunto").ToString
        txtDettaglioDefuntoResidenzaLuogo.Text = rw("CittaResidenzaDefunto").ToString
        txtDettaglioDefuntoResidenzaProvincia.Text = rw("ProvinciaResidenzaDefunto").ToString
        txtDettaglioDefuntoSesso.Text = rw("SessoDefunto").ToString
        '
        'carico imomobili defunto
        '
        grdDettaglioImmobili.DataSource = Successioni.DettaglioImmobili(iddef)
        ' Each detail grid gets its column setup right after its DataSource is set, because the
        ' columns are created by the binding.
        Call SettaGrigliaDettaglioImmobili()
        '
        'carico eredi di successione
        '
        grdDettaglioEredi.DataSource = Successioni.DettaglioEredi(iddef)

        '
        'setto la griglia
        '
        Call SettaGrigliaDettaglioEredi()
        '
        'carico devoluzioni
        '
        grdDettaglioDevoluzioni.DataSource = Successioni.DettaglioDevoluzioni(iddef)
        '
        'setto la griglia
        '
        Call SettaGrigliaDettaglioDevoluzioni()
    End Sub

    ''' <summary>
    ''' Hides the two ID columns and sets headers and widths. The names must match the columns of
    ''' Successioni.DettaglioImmobili, or the first missing one throws.
    ''' </summary>
    Public Sub SettaGrigliaDettaglioImmobili()
        '
        'griglia imobili dettaglio
        '
        With grdDettaglioImmobili
            .Columns("fIDDefunto").Visible = False
            .Columns("IDImmobile").Visible = False
            .Columns("ProgressivoImmobile").Width = 40
            .Columns("ProgressivoImmobile").HeaderText = "Prog."
            .Columns("IndirizzoImmobile").HeaderText = "Indirizzo immobile"
            .Columns("IndirizzoImmobile").Width = 130
            .Columns("comune").HeaderText = "Comune"
            .Columns("comune").Width = 110
            .Columns("provincia").HeaderText = "Pr."
            .Columns("provincia").Width = 25
            .Columns("DescrizioneDiritto").HeaderText = "Diritto"
            .Columns("DescrizioneDiritto").Width = 94
            .Columns("ProgressivoParticella").HeaderText = "Prog.Part."
            .Columns("ProgressivoParticella").Width = 40
            .Columns("Catasto").HeaderText = "Catasto"
            .Columns("Catasto").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 40
            .Columns("Particella1").HeaderText = "Part.1"
            .Columns("Particella1").Width = 40
            .Columns("Particella2").HeaderText = "Part.2"
            .Columns("Particella2").Width = 40
            .Columns("Sezione").HeaderText = "Sez."
            .Columns("Sezione").Width = 30
            .Columns("DescrizioneTipoDatiCatastali").HeaderText = "Tipo dati"
            .Columns("DescrizioneTipoDatiCatastali").Width = 60
            .Columns("Subalterno1").HeaderText = "Sub1"
            .Columns("Subalterno1").Width = 40
            .Columns("Subalterno2").HeaderText = "Sub2"
            .Columns("Subalterno2").Width = 40
            .Columns("Denuncia1").HeaderText = "Denun.1"
            .Columns("Denuncia1").Width = 40
            .Columns("Denuncia2").HeaderText = "Denun.2"
            .Columns("Denuncia2").Width = 40
            .Columns("AnnoDenuncia").HeaderText = "Anno Denun."
            .Columns("AnnoDenuncia").Width = 40
            ' The raw fIDTipoNatura value is shown under the "Natura" header. No description
            ' lookup is done here.
            .Columns("fIDTipoNatura").HeaderText = "Natura"
            .Columns("fIDTipoNatura").Width = 40
            .Columns("SuperficieEttari").HeaderText = "Ettari"
            .Columns("SuperficieEttari").Width = 40
            .Columns("SuperficieMq").HeaderText = "Mq"
            .Columns("SuperficieMq").Width = 40
            .Columns("Vani").HeaderText = "Vani"
            .Columns("Vani").Width = 40
            .Columns("QuotaDefunto").HeaderText = "Quota"
            .Columns("QuotaDefunto").Width = 40
            .Columns("CFDefunto").HeaderText = "Cod.Fisc.Defunto"
            .Columns("CFDefunto").Width = 85
            .Columns("DenominazioneDefunto").HeaderText = "Defunto"
            .Columns("DenominazioneDefunto").Width = 120
        End With
    End Sub

    ''' <summary>
    ''' Same pattern for the heirs grid. The fIDDefunto and IDErede key columns are hidden; the rest
    ''' get headers and widths.
    ''' </summary>
    Public Sub SettaGrigliaDettaglioEredi()
        '
        'gruglia eredi di successione
        '
        With grdDettaglioEredi
            .Columns("fIDDefunto").Visible = False
            .Columns("IDErede").Visible = False
            .Columns("ProgressivoErede").Width = 40
            .Columns("ProgressivoErede").HeaderText = "Prog."
            .Columns("CFErede").HeaderText = "Cod.fisc"
            .Columns("CFErede").Width = 110
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 145
            .Columns("Sesso").HeaderText = "Sesso"
            .Columns("Sesso").Width = 40
            .Columns("CittaNascita").HeaderText = "Citta nascita"
            .Columns("CittaNascita").Width = 94
            .Columns("ProvinciaNascita").HeaderText = "Pr."
            .Columns("ProvinciaNascita").Width = 25
            .Columns("DataNascita").HeaderText = "Data nas."
            .Columns("DataNascita").Width = 80
            .Columns("Indirizzo").HeaderText = "Indirizzo"
            .Columns("Indirizzo").Width = 145
            .Columns("CittaResidenza").HeaderText = "Citta residenza"
            .Columns("CittaResidenza").Width = 100
            .Columns("ProvinciaResidenza").HeaderText = "Pr."
            .Columns("ProvinciaResidenza").Width = 25
            .Columns("CFDefunto").HeaderText = "Cod.Fisc. defunto"
            .Columns("CFDefunto").Width = 120
            .Columns("DenominazioneDefunto").HeaderText = "Denominazione defunto"
            .Columns("DenominazioneDefunto").Width = 130
        End With
    End Sub

    ''' <summary>
    ''' Only four columns are named here, and none is hidden. Their widths add up to 120 + 120 + 200
    ''' + 487 = 927 pixels. Any other column returned by DettaglioDevoluzioni keeps its default
    ''' header and width.
    ''' </summary>
    Public Sub SettaGrigliaDettaglioDevoluzioni()
        '
        'griglia devoluzioni
        '
        With Me.grdDettaglioDevoluzioni
            .Columns("ProgressivoErede").Width = 120
            .Columns("ProgressivoErede").HeaderText = "Prog. erede"
            .Columns("ProgressivoImmobile").Width = 120
            .Columns("ProgressivoImmobile").HeaderText = "Prog. immobile"
            .Columns("QuotaDevoluta").Width = 200
            .Columns("QuotaDevoluta").HeaderText = "Quota devoluta"
            .Columns("AgevolazionePrimaCasa").Width = 487
            .Columns("AgevolazionePrimaCasa").HeaderText = "Agevolazioni prima casa"
        End With
    End Sub

    ''' <summary>
    ''' The summary is keyed on the CF cell of the selected row, not on fIDDefunto.
    ''' SoggettoStampaDettaglio returns a file name. VisualizzaDocumento must be called after
    ''' NomeFile is set and before the modal ShowDialog.
    ''' </summary>
    Private Sub btnRiepilogoDatiSoggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoDatiSoggetto.Click
        If grdSuccessioni.SelectedRows.Count > 0 Then
            Dim oStampa As New frmStampaHtml
            oStampa.NomeFile = Successioni.SoggettoStampaDettaglio(grdSuccessioni.SelectedRows(0).Cells("CF").Value.ToString)
            oStampa.VisualizzaDocumento()
            oStampa.ShowDialog()
        Else
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    Private Sub btnEsportaCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportaCSV.Click
        ' This empty table is replaced at once by the query result.
        Dim dt As New DataTable

        ' The export runs its own query with the current filter values, not with the grid
        ' contents. If the filters were edited after the last search, the export can differ from
        ' what the grid shows.
        dt = Successioni.RicercaIDDefunto(txtFiltroAnno.Text, _
                                          cmbFiltroTipoSoggetto.SelectedIndex.ToString, _
                                          txtFiltroCodiceFiscale.Text, _
                                          txtFiltroCognome.Text, _
                                          txtFiltroNome.Text, _
                                          txtFiltroNumeroSuccessione.Text, _
                                          txtFiltroDataApertura.Text, _
                                          txtFiltroProgressivoImmobile.Text, _
                                          txtFiltroSezione.Text, _
                                          txtFiltroFoglio.Text, _
                                          txtFiltroNumero.Text, _
                                          txtFiltroSubalterno.Text, _
                                          ComboOttieniValore(cmbFiltroTipoDati), _
                                          ComboOttieniValore(cmbFiltroDiritto))

        ' The export form only opens when the query returned at least one row; otherwise a notice
        ' is shown.
        If dt.Rows.Count > 0 Then
            Dim oFrmSuccessioniEsportCSV As New frmSuccessioniEsportCSV
            oFrmSuccessioniEsportCSV.DatiExport = dt
            oFrmSuccessioniEsportCSV.ShowDialog()
        Else
            MessageBox.Show("Non sono state trovate successioni da esportare in base ai filtri inseriti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' The grid itself, not a fresh query, is written to HTML. The printout therefore matches the
    ''' rows and columns on screen, including the column setup from SettaGriglia.
    ''' </summary>
    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        Dim nomeFileHtml As String = "suc.html"

        Dim oStampa As New frmStampaHtml
        oStampa.NomeFile = EsportaGrigliaHtml(grdSuccessioni, nomeFileHtml, "Successioni", 8)
        oStampa.VisualizzaDocumento()
        oStampa.ShowDialog()
    End Sub

    ''' <summary>
    ''' A row must be selected, because the cross search is seeded from that row's CF cell.
    ''' </summary>
    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        '
        'controllo che ci sia una successione selezioneata
        '
        If grdSuccessioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare la successione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        '
        'avvio freontend ricerca incrociata
        '
        Dim oFrmRicercaIncrociata As New frmRicercaIncrociata
        ' The same CF goes into both code-fiscal/VAT filter boxes of the cross-search form. Its
        ' controls are set directly, before the form is shown modally.
        oFrmRicercaIncrociata.txtRCFFiltroCodiceFiscalePIVA.Text = grdSuccessioni.SelectedRows(0).Cells("CF").Value.ToString
        oFrmRicercaIncrociata.txtRDIFiltroCodiceFiscalePIVA.Text = grdSuccessioni.SelectedRows(0).Cells("CF").Value.ToString
        oFrmRicercaIncrociata.ShowDialog()
    End Sub

    ''' <summary>
    ''' Resets every filter to its starting state. Each combo goes back to index 0, so the next
    ''' search sends "0" as the subject type. The grid is neither cleared nor searched again.
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroAnno.Clear()
        cmbFiltroTipoSoggetto.SelectedIndex = 0
        cmbFiltroTipoDati.SelectedIndex = 0
        cmbFiltroDiritto.SelectedIndex = 0
        txtFiltroCodiceFiscale.Clear()
        txtFiltroCognome.Clear()
        txtFiltroDataApertura.Clear()
        txtFiltroFoglio.Clear()
        txtFiltroNome.Clear()
        txtFiltroNumero.Clear()
        txtFiltroNumeroSuccessione.Clear()
        txtFiltroProgressivoImmobile.Clear()
        txtFiltroSezione.Clear()
        txtFiltroSubalterno.Clear()
    End Sub
End Class
