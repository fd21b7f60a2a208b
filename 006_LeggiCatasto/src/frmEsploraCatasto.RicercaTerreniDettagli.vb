' Implements the land-parcel search and the drill-down grids of the cadastre explorer form: each
' search fills a master grid, and double-clicking a row loads its detail grids. Each drill-down
' runs in a fixed order: show the loading indicator, fetch a DataTable from Catasto or
' Planimetrie, bind it with Fn.GrigliaRiempi, then a "SettaGriglia" method sets headers and widths
' by column name. A single click (SelectionChanged) never fetches anything. It only empties the
' dependent grids and labels, so a detail grid is never left showing data for a row other than the
' selected one. In the owner section, the field eventoIndesiderato keeps the buildings grid and
' the land grid from both holding a selection, so the ownership lookup has exactly one row to
' read.
Partial Public Class frmEsploraCatasto
    Inherits LeggiCatasto.LeggiCatastoForm

    ''' <summary>
    ''' Runs the land search as one guarded unit: validate, show the loading indicator, query, lay
    ''' out the grid, then hide the indicator.
    ''' </summary>
    Private Sub btnRTCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRTCerca.Click
        Try
            ' If validation fails, nothing is shown or cleared, so the previous results stay in
            ' the grid.
            If Not Me.TerrenoValidaDatiRicerca Then Exit Sub
            Me.CaricamentoMostra()
            Me.TerrenoCerca()
            Me.TerrenoSettaGriglia()
            Me.CaricamentoNascondi()
        Catch ex As Exception
            ' Any exception from the query or the layout lands here, so the indicator is hidden
            ' before the message appears. Otherwise it would stay visible after the failure.
            Me.CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the land filter fields through RTSvuotaFiltri; the result grid is left as it is.
    ''' </summary>
    Private Sub btnRTSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRTSvuotaFiltri.Click
        Me.RTSvuotaFiltri()
    End Sub

    ''' <summary>
    ''' Builds the land query from the filter controls and binds the result to grdRTTerreno. The
    ''' flow and quality combos go through Fn.ComboOttieniValore, while the planimetry and Docfa
    ''' combos contribute their displayed Text, and the last argument is always an empty string.
    ''' </summary>
    Public Sub TerrenoCerca()
        Dim terreni As DataTable
        terreni = Catasto.TerrenoRicerca(Fn.ComboOttieniValore(Me.cmbFlussoTerreni), Me.txtRTFiltroSezione.Text, Me.txtRTFiltroFoglio.Text, Me.txtRTFiltroNumero.Text, Me.txtRTFiltroSubalterno.Text, Fn.ComboOttieniValore(Me.cmbRTFiltroQualita), Me.txtRTFiltroAnnotazioni.Text, Me.cmbRTFiltroPlanimetria.Text, Me.cmbRTFiltroDocfa.Text, "")
        Fn.GrigliaRiempi(Me.grdRTTerreno, terreni)
        ' The count is read back from the grid after binding, not from the DataTable, so it
        ' reports what the grid actually shows.
        Me.lblRTNumeroRisultati.Text = Me.grdRTTerreno.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Lays out grdRTTerreno by column name, so every name here must exist in the table returned by
    ''' Catasto.TerrenoRicerca. A missing column makes the access fail with an exception, which
    ''' btnRTCerca_Click catches. There is no DataSource check here, so the method must only run
    ''' after TerrenoCerca.
    ''' </summary>
    Public Sub TerrenoSettaGriglia()
        With Me.grdRTTerreno
            ' The import key and the property identifier are hidden but kept in the grid, because
            ' TerrenoScaricaDatiTitolarita reads them from the selected row.
            .Columns.Item("fIDImport").Visible = False
            .Columns.Item("IdentificativoImmobile").Visible = False
            .Columns.Item("Sezione").HeaderText = "Sezione"
            .Columns.Item("Sezione").Width = 55
            .Columns.Item("Foglio").HeaderText = "Foglio"
            .Columns.Item("Foglio").Width = 50
            .Columns.Item("Numero").HeaderText = "Numero"
            .Columns.Item("Numero").Width = 55
            .Columns.Item("Subalterno").HeaderText = "Subalt."
            .Columns.Item("Subalterno").Width = 45
            .Columns.Item("Qualita").HeaderText = "Qualità"
            .Columns.Item("Qualita").Width = 55
            .Columns.Item("DescrizioneQualita").HeaderText = "Descr.Qualità"
            .Columns.Item("DescrizioneQualita").Width = 70
            .Columns.Item("Classe").HeaderText = "Classe"
            .Columns.Item("Classe").Width = 35
            .Columns.Item("Ettari").HeaderText = "Ettari"
            .Columns.Item("Ettari").Width = 35
            .Columns.Item("Are").HeaderText = "Are"
            .Columns.Item("Are").Width = 35
            .Columns.Item("Centiare").HeaderText = "Centiare"
            .Columns.Item("Centiare").Width = 50
            .Columns.Item("RedditoDominicaleLire").HeaderText = "Dominicale(L)"
            .Columns.Item("RedditoDominicaleLire").Width = 75
            .Columns.Item("RedditoAgrarioLire").HeaderText = "Agrario(L)"
            .Columns.Item("RedditoAgrarioLire").Width = 60
            .Columns.Item("RedditoDominicaleEuro").HeaderText = "Dominicale(€)"
            .Columns.Item("RedditoDominicaleEuro").Width = 70
            .Columns.Item("RedditoAgrarioEuro").HeaderText = "Agrario(€)"
            .Columns.Item("RedditoAgrarioEuro").Width = 70
            .Columns.Item("Annotazione").HeaderText = "Annotazione"
            .Columns.Item("Annotazione").Width = 70
            .Columns.Item("IncrociaPlanimetria").HeaderText = "Planimetria"
            .Columns.Item("IncrociaPlanimetria").Width = 60
            ' The two Incrocia columns get a small bold centred font, unlike the data columns. The
            ' same styling is repeated in the owner-section grids.
            .Columns.Item("IncrociaPlanimetria").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns.Item("IncrociaPlanimetria").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item("IncrociaDocfa").Width = 40
            .Columns.Item("IncrociaDocfa").HeaderText = "Docfa"
            .Columns.Item("IncrociaDocfa").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns.Item("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        ' Runs after the columns are configured and receives the grid itself. The building and
        ' owner-section grids call it the same way.
        SettaPulsanteColoriIncroci(Me.grdRTTerreno)
    End Sub

    ''' <summary>
    ''' Clears only the text filters and resets quality to its first item. This needs
    ''' cmbRTFiltroQualita to hold at least one item, because setting SelectedIndex 0 on an empty
    ''' combo throws.
    ''' </summary>
    Public Sub RTSvuotaFiltri()
        Me.txtRTFiltroSezione.Clear()
        Me.txtRTFiltroFoglio.Clear()
        Me.txtRTFiltroNumero.Clear()
        Me.txtRTFiltroSubalterno.Clear()
        Me.cmbRTFiltroQualita.SelectedIndex = 0
        Me.txtRTFiltroAnnotazioni.Clear()

    End Sub


    ''' <summary>
    ''' The unit checkbox and the category combo exclude each other. Checking the box resets the
    ''' category to the empty value, and choosing a category clears the box.
    ''' </summary>
    Private Sub chkRFFiltroUnitàAbitative_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRFFiltroUnitàAbitative.CheckedChanged
        Dim temp As Boolean = Me.chkRFFiltroUnitàAbitative.Checked
        ' Selecting the empty category can raise cmbRFFiltroCategoria_SelectedIndexChanged, which
        ' sets the checkbox to False. The state saved in temp just before is what survives that.
        Fn.ComboSelezionaValore(cmbRFFiltroCategoria, "")
        ' Restores the user's choice after the combo change may have cleared it.
        chkRFFiltroUnitàAbitative.Checked = temp
    End Sub

    ''' <summary>
    ''' Any category change clears the unit checkbox, including the reset done by the checkbox
    ''' handler above, which is why that handler restores it.
    ''' </summary>
    Private Sub cmbRFFiltroCategoria_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRFFiltroCategoria.SelectedIndexChanged
        Me.chkRFFiltroUnitàAbitative.Checked = False
    End Sub

    '===================================================================================================================================================================
    ' INTESTATARIO
    '===================================================================================================================================================================

    ' GRIGLIA PERSONE

    Private Sub grdRIIntestatari_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRIIntestatari.CellDoubleClick
        ' Loads both property lists of the double-clicked owner and lays them out. There is no Try
        ' here, so the indicator is hidden only if every step succeeds.
        Me.CaricamentoMostra()
        Me.IntestatarioScaricaDatiImmobili()
        Me.IntestatarioImmobiliSettaGriglia()
        Me.CaricamentoNascondi()

    End Sub

    ''' <summary>
    ''' A plain selection change only empties the two property grids and prompts for a double click,
    ''' so they cannot show another owner's properties.
    ''' </summary>
    Private Sub grdRIIntestatari_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRIIntestatari.SelectionChanged
        Me.lblRINumeroImmobili.Text = "Doppio click sulla riga dell'intestatario per scaricare i dati"
        Me.grdRIElencoImmobiliFabbricati.DataSource = Nothing
        Me.grdRIElencoImmobiliTerreni.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Reads IdentificativoSoggetto from the first selected owner row and runs two queries with it:
    ''' buildings against the buildings flow combo, land against the land flow combo. With no owner
    ''' selected, both grids are emptied and the label reads 0.
    ''' </summary>
    Public Sub IntestatarioScaricaDatiImmobili()
        ' This empty path leaves both DataSource values as Nothing, which
        ' IntestatarioImmobiliSettaGriglia checks before touching columns.
        If Me.grdRIIntestatari.SelectedRows.Count = 0 Then
            Me.lblRINumeroImmobili.Text = "0 elementi visualizzati"
            Me.grdRIElencoImmobiliFabbricati.DataSource = Nothing
            Me.grdRIElencoImmobiliTerreni.DataSource = Nothing
            Exit Sub
        End If

        ' Value.ToString assumes the cell holds a value. A null cell Value would throw here rather
        ' than search with an empty identifier.
        Dim fabbricati As DataTable = Catasto.IntestatarioRicercaImmobiliFabbricati(Fn.ComboOttieniValore(Me.cmbFlussoFabbricati), Me.grdRIIntestatari.SelectedRows(0).Cells("IdentificativoSoggetto").Value.ToString)
        Dim terreni As DataTable = Catasto.IntestatarioRicercaImmobiliTerreni(Fn.ComboOttieniValore(Me.cmbFlussoTerreni), Me.grdRIIntestatari.SelectedRows(0).Cells("IdentificativoSoggetto").Value.ToString)

        Fn.GrigliaRiempi(Me.grdRIElencoImmobiliFabbricati, fabbricati)
        Fn.GrigliaRiempi(Me.grdRIElencoImmobiliTerreni, terreni)

        ' The label sums both grids, for example 3 buildings plus 2 land parcels gives "5 elementi
        ' visualizzati".
        Me.lblRINumeroImmobili.Text = (Me.grdRIElencoImmobiliFabbricati.Rows.Count + Me.grdRIElencoImmobiliTerreni.Rows.Count).ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Lays out each property grid only if it is bound. Both may be unbound after the no-selection
    ''' path, and configuring columns of an unbound grid would fail on the first lookup.
    ''' </summary>
    Public Sub IntestatarioImmobiliSettaGriglia()
        If Me.grdRIElencoImmobiliFabbricati.DataSource IsNot Nothing Then
            With Me.grdRIElencoImmobiliFabbricati
                .Columns.Item("fIDImport").Visible = False
                .Columns.Item("IdentificativoImmobile").Visible = False
                .Columns.Item("SezioneUrbana").HeaderText = "Sezione"
                .Columns.Item("SezioneUrbana").Width = 65
                .Columns.Item("Foglio").HeaderText = "Foglio"
                .Columns.Item("Foglio").Width = 65
                .Columns.Item("Numero").HeaderText = "Numero"
                .Columns.Item("Numero").Width = 65
                .Columns.Item("Subalterno").HeaderText = "Subalt."
                .Columns.Item("Subalterno").Width = 55
                .Columns.Item("IndirizImmobile").HeaderText = "Indirizzo"
                .Columns.Item("IndirizImmobile").Width = 175
                .Columns.Item("Categoria").HeaderText = "Categoria"
                .Columns.Item("Categoria").Width = 55
                .Columns.Item("Classe").HeaderText = "Classe"
                .Columns.Item("Classe").Width = 50
                .Columns.Item("Consistenza").HeaderText = "Cons."
                .Columns.Item("Consistenza").Width = 50
                .Columns.Item("Superficie").HeaderText = "Superficie"
                .Columns.Item("Superficie").Width = 65
                .Columns.Item("RenditaLire").HeaderText = "Rendita(L.)"
                .Columns.Item("RenditaLire").Width = 70
                .Columns.Item("RenditaEuro").HeaderText = "Rendita(€)"
                .Columns.Item("RenditaEuro").Width = 70
                .Columns.Item("Annotazione").HeaderText = "Annotazione"
                .Columns.Item("Annotazione").Width = 110

                .Columns.Item("IncrociaDocfa").Width = 40
                .Columns.Item("IncrociaDocfa").HeaderText = "Docfa"
                .Columns.Item("IncrociaDocfa").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                .Columns.Item("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Item("IncrociaPlanimetria").HeaderText = "Planimetria"
                .Columns.Item("IncrociaPlanimetria").Width = 60
                .Columns.Item("IncrociaPlanimetria").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                .Columns.Item("IncrociaPlanimetria").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The buildings grid shows a TARES cross-check column in the same Incrocia style;
                ' the land grid below hides it.
                .Columns.Item("IncrociaTares").HeaderText = "TARES"
                .Columns.Item("IncrociaTares").Width = 60
                .Columns.Item("IncrociaTares").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                .Columns.Item("IncrociaTares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            SettaPulsanteColoriIncroci(Me.grdRIElencoImmobiliFabbricati)
        End If
        If Me.grdRIElencoImmobiliTerreni.DataSource IsNot Nothing Then
            With Me.grdRIElencoImmobiliTerreni
                .Columns.Item("fIDImport").Visible = False
                .Columns.Item("IdentificativoImmobile").Visible = False
                .Columns.Item("Foglio").HeaderText = "Foglio"
                .Columns.Item("Foglio").Width = 60
                .Columns.Item("Numero").HeaderText = "Numero"
                .Columns.Item("Numero").Width = 60
                .Columns.Item("Subalterno").HeaderText = "Subalt."
                .Columns.Item("Subalterno").Width = 60
                .Columns.Item("Qualita").HeaderText = "Qualità"
                .Columns.Item("Qualita").Width = 60
                .Columns.Item("DescrizioneQualita").HeaderText = "Descr.Qualità"
                .Columns.Item("DescrizioneQualita").Width = 155
                .Columns.Item("Classe").HeaderText = "Classe"
                .Columns.Item("Classe").Width = 55
                .Columns.Item("Ettari").HeaderText = "Ettari"
                .Columns.Item("Ettari").Width = 55
                .Columns.Item("Are").HeaderText = "Are"
                .Columns.Item("Are").Width = 55
                .Columns.Item("Centiare").HeaderText = "Centiare"
                .Columns.Item("Centiare").Width = 55
                .Columns.Item("RedditoDominicaleLire").HeaderText = "Dominicale(L)"
                .Columns.Item("RedditoDominicaleLire").Width = 75
                .Columns.Item("RedditoAgrarioLire").HeaderText = "Agrario(L)"
                .Columns.Item("RedditoAgrarioLire").Width = 65
                .Columns.Item("RedditoDominicaleEuro").HeaderText = "Dominicale(€)"
                .Columns.Item("RedditoDominicaleEuro").Width = 75
                .Columns.Item("RedditoAgrarioEuro").HeaderText = "Agrario(€)"
                .Columns.Item("RedditoAgrarioEuro").Width = 65
                .Columns.Item("IncrociaDocfa").Width = 40
                .Columns.Item("IncrociaDocfa").HeaderText = "Docfa"
                .Columns.Item("IncrociaDocfa").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                .Columns.Item("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns.Item("IncrociaPlanimetria").HeaderText = "Planimetria"
                .Columns.Item("IncrociaPlanimetria").Width = 60
                .Columns.Item("IncrociaPlanimetria").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                .Columns.Item("IncrociaPlanimetria").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' IncrociaTares exists in the land table too (it is hidden, not absent), so
                ' removing it from the query would break this line.
                .Columns.Item("IncrociaTares").Visible = False
            End With
            SettaPulsanteColoriIncroci(Me.grdRIElencoImmobiliTerreni)
        End If
    End Sub

    ''' <summary>
    ''' Both property grids share this handler. The ownership lookup works out which grid holds the
    ''' selection, so the sender is not needed.
    ''' </summary>
    Private Sub grdRIElencoImmobili_CellDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRIElencoImmobiliFabbricati.CellDoubleClick, grdRIElencoImmobiliTerreni.CellDoubleClick
        Me.CaricamentoMostra()
        Me.IntestatarioImmobiliScaricaDatiTitolarita()
        Me.IntestatarioImmobiliDatiTitolaritaSettaGrilia()
        Me.CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Clears the ownership grid and deselects the other property grid, so at most one of the two
    ''' holds a selected row.
    ''' </summary>
    Private Sub grdRIElencoImmobili_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRIElencoImmobiliFabbricati.SelectionChanged, grdRIElencoImmobiliTerreni.SelectionChanged
        ' Deselecting a row in the other grid raises that grid's SelectionChanged, which re-enters
        ' this handler. The flag makes the nested call return at once instead of clearing the
        ' sender's own selection.
        If Me.eventoIndesiderato Then Exit Sub

        ' The flag must be set before any deselection below and reset at the end. If an exception
        ' escaped between the two, it would stay True and block this handler afterwards.
        Me.eventoIndesiderato = True
        Me.lblRINumeroTitolarita.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        Me.grdRIElencoTitolarita.DataSource = Nothing
        ' sender is compared by reference to decide which grid triggered the event; the opposite
        ' grid is the one deselected.
        If sender.Equals(Me.grdRIElencoImmobiliFabbricati) Then
            If Me.grdRIElencoImmobiliTerreni.SelectedRows.Count > 0 Then
                Me.grdRIElencoImmobiliTerreni.SelectedRows(0).Selected = False
            End If
        Else
            If Me.grdRIElencoImmobiliFabbricati.SelectedRows.Count > 0 Then
                Me.grdRIElencoImmobiliFabbricati.SelectedRows(0).Selected = False
            End If
        End If
        ' Re-arms the handler for the next selection change made by the user.
        Me.eventoIndesiderato = False
    End Sub

    ''' <summary>
    ''' Fetches ownership for the single selected property. It reads the import key and property
    ''' identifier from whichever grid has a selection, preferring buildings if both somehow do.
    ''' </summary>
    Public Sub IntestatarioImmobiliScaricaDatiTitolarita()
        ' Plain And evaluates both counts; either way the result is true only when neither grid
        ' has a selected row.
        If Me.grdRIElencoImmobiliFabbricati.SelectedRows.Count = 0 And Me.grdRIElencoImmobiliTerreni.SelectedRows.Count = 0 Then
            Me.lblRINumeroTitolarita.Text = "0 elementi visualizzati"
            Me.grdRIElencoTitolarita.DataSource = Nothing
            Exit Sub
        End If

        Dim fkImport As String
        Dim identificativo As String

        ' Because of the deselection handler, normally only one grid has a selection, so this
        ' branch is unambiguous.
        If Me.grdRIElencoImmobiliFabbricati.SelectedRows.Count > 0 Then
            fkImport = Me.grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("fIDImport").Value.ToString
            identificativo = Me.grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("IdentificativoImmobile").Value.ToString
        Else
            fkImport = Me.grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("fIDImport").Value.ToString
            identificativo = Me.grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("IdentificativoImmobile").Value.ToString
        End If

        ' The import key and identifier are passed to Catasto.ImmobileRicercaTitolarita as
        ' strings, and the result is bound straight to the grid.
        Fn.GrigliaRiempi(Me.grdRIElencoTitolarita, Catasto.ImmobileRicercaTitolarita(fkImport, identificativo))
        Me.lblRINumeroTitolarita.Text = Me.grdRIElencoTitolarita.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Lays out the owner-section ownership grid. It is skipped when the grid was left unbound by
    ''' the empty-selection path; column names must match what ImmobileRicercaTitolarita returns.
    ''' </summary>
    Public Sub IntestatarioImmobiliDatiTitolaritaSettaGrilia()
        If Me.grdRIElencoTitolarita.DataSource IsNot Nothing Then
            With Me.grdRIElencoTitolarita
                .Columns.Item("DataReg").HeaderText = "DataReg."
                .Columns.Item("DataReg").Width = 75
                .Columns.Item("NumNota").HeaderText = "N.Nota"
                .Columns.Item("NumNota").Width = 50
                .Columns.Item("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
                .Columns.Item("CodiceFiscale").Width = 120
                .Columns.Item("Denominazione").HeaderText = "Denominazione"
                .Columns.Item("Denominazione").Width = 235
                .Columns.Item("DatNas").HeaderText = "DataNasc."
                .Columns.Item("DatNas").Width = 70
                .Columns.Item("Quota").HeaderText = "Possesso(%)"
                .Columns.Item("Quota").Width = 75
                .Columns.Item("DescrizioneDirittto").HeaderText = "Diritto"
                .Columns.Item("DescrizioneDirittto").Width = 310
            End With
        End If
    End Sub

    '===================================================================================================================================================================
    ' RICERCA FABBRICATO
    '===================================================================================================================================================================

    ' GRIGLIA FABBRICATI 

    Private Sub grdRFFabbricati_CellDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRFFabbricati.CellDoubleClick
        ' Loads ownership first and floor plans second for the double-clicked building, each
        ' followed by its own layout. Each fetch reads the same selected row independently.
        Me.CaricamentoMostra()
        Me.FabbricatoScaricaDatiTitolarita()
        Me.FabbricatoDatiTitolaritaSettaGrilia()
        Me.FabbricatoScaricaDatiPlanimetrie()
        Me.FabbricatoDatiPlanimetieSettaGriglia()
        Me.CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Looks up floor plans by the building's cadastral coordinates rather than by its import key.
    ''' All four values are read from the first selected row as text.
    ''' </summary>
    Public Sub FabbricatoScaricaDatiPlanimetrie()
        If Me.grdRFFabbricati.SelectedRows.Count = 0 Then
            Me.lblRFPlanimetrieNumeroRisultati.Text = "0 elementi visualizzati"
            Me.grdRFElencoPlanimetrie.DataSource = Nothing
            Exit Sub
        End If

        ' Buildings carry their section in SezioneUrbana; the land version reads Sezione instead,
        ' matching each grid's columns.
        Dim sezione As String = Me.grdRFFabbricati.SelectedRows(0).Cells("SezioneUrbana").Value.ToString
        Dim foglio As String = Me.grdRFFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString
        Dim numero As String = Me.grdRFFabbricati.SelectedRows(0).Cells("Numero").Value.ToString
        Dim subalterno As String = Me.grdRFFabbricati.SelectedRows(0).Cells("Subalterno").Value.ToString
        ' Planimetrie.Ricerca takes section, sheet, number and sub-unit as strings, in that order.
        Dim elencoPlanimetrie As DataTable = Planimetrie.Ricerca(sezione, foglio, numero, subalterno)

        Fn.GrigliaRiempi(Me.grdRFElencoPlanimetrie, elencoPlanimetrie)
        Me.lblRFPlanimetrieNumeroRisultati.Text = Me.grdRFElencoPlanimetrie.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    Public Sub FabbricatoDatiPlanimetieSettaGriglia()
        ' Returns early when no building was selected, since the fetch above then left the grid
        ' unbound.
        If Me.grdRFElencoPlanimetrie.DataSource Is Nothing Then Exit Sub

        With Me.grdRFElencoPlanimetrie
            .Columns.Item("IDPlanimetria").Visible = False
            .Columns.Item("fIDImport").Visible = False
            .Columns.Item("Comune").HeaderText = "Comune"
            .Columns.Item("Comune").Width = 120
            .Columns.Item("Identificativo").HeaderText = "Identificativo"
            .Columns.Item("Identificativo").Width = 100
            .Columns.Item("NomeFile").HeaderText = "Nome planimetria"
            .Columns.Item("NomeFile").Width = 120
            .Columns.Item("PercorsoFile").HeaderText = "Percorso file"
            .Columns.Item("PercorsoFile").Width = 560
        End With
    End Sub

    ''' <summary>
    ''' Empties both the ownership grid and the floor-plan grid and restores their prompts, so
    ''' details appear only after a double click.
    ''' </summary>
    Private Sub grdRFFabbricati_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRFFabbricati.SelectionChanged
        Me.lblRFTitolaritaNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        Me.grdRFElencoTitolarita.DataSource = Nothing
        Me.lblRFPlanimetrieNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        Me.grdRFElencoPlanimetrie.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Same lookup as the owner section, but with the key and identifier taken from
    ''' grdRFFabbricati. With no selection, the grid is emptied and the count reads 0.
    ''' </summary>
    Public Sub FabbricatoScaricaDatiTitolarita()
        If Me.grdRFFabbricati.SelectedRows.Count = 0 Then
            Me.lblRFTitolaritaNumeroRisultati.Text = "0 elementi visualizzati"
            Me.grdRFElencoTitolarita.DataSource = Nothing
            Exit Sub
        End If

        ' Uses the hidden fIDImport and IdentificativoImmobile columns of the building row; the
        ' layout of grdRFFabbricati must keep them in the grid.
        Fn.GrigliaRiempi(Me.grdRFElencoTitolarita, Catasto.ImmobileRicercaTitolarita(Me.grdRFFabbricati.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grdRFFabbricati.SelectedRows(0).Cells("IdentificativoImmobile").Value.ToString))
        Me.lblRFTitolaritaNumeroRisultati.Text = Me.grdRFElencoTitolarita.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Building and land ownership grids also show ComuneNascitaSede, which the owner-section
    ''' ownership grid does not configure; widths differ to make room for it.
    ''' </summary>
    Public Sub FabbricatoDatiTitolaritaSettaGrilia()
        If Me.grdRFElencoTitolarita.DataSource IsNot Nothing Then
            With Me.grdRFElencoTitolarita
                .Columns.Item("DataReg").HeaderText = "DataReg."
                .Columns.Item("DataReg").Width = 75
                .Columns.Item("NumNota").HeaderText = "N.Nota"
                .Columns.Item("NumNota").Width = 50
                .Columns.Item("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
                .Columns.Item("CodiceFiscale").Width = 120
                .Columns.Item("Denominazione").HeaderText = "Denominazione"
                .Columns.Item("Denominazione").Width = 190
                .Columns.Item("DatNas").HeaderText = "DataNasc."
                .Columns.Item("DatNas").Width = 70
                .Columns.Item("ComuneNascitaSede").HeaderText = "Comune nasc./Sede"
                .Columns.Item("ComuneNascitaSede").Width = 130
                .Columns.Item("Quota").HeaderText = "Possesso(%)"
                .Columns.Item("Quota").Width = 75
                .Columns.Item("DescrizioneDirittto").HeaderText = "Diritto"
                .Columns.Item("DescrizioneDirittto").Width = 220
            End With
        End If
    End Sub

    '===================================================================================================================================================================
    ' RICERCA TERRENO
    '===================================================================================================================================================================

    ' GRIGLIA TERRENI 

    Private Sub grdRTTerreno_CellDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRTTerreno.CellDoubleClick
        ' Land counterpart of the building double click: ownership, then floor plans, each
        ' followed by its layout.
        Me.CaricamentoMostra()
        Me.TerrenoScaricaDatiTitolarita()
        Me.TerrenoDatiTitolaritaSettaGrilia()
        Me.TerrenoScaricaDatiPlanimetrie()
        Me.TerrenoDatiPlanimetieSettaGriglia()
        Me.CaricamentoNascondi()
    End Sub


    ''' <summary>
    ''' Uses the same Planimetrie.Ricerca as buildings, fed from the land row's Sezione, Foglio,
    ''' Numero and Subalterno columns.
    ''' </summary>
    Public Sub TerrenoScaricaDatiPlanimetrie()
        If Me.grdRTTerreno.SelectedRows.Count = 0 Then
            Me.lblRTPlanimetrieNumeroRisultati.Text = "0 elementi visualizzati"
            Me.grdRTElencoPlanimetrie.DataSource = Nothing
            Exit Sub
        End If

        ' Sezione here is the land column name; a land row has no SezioneUrbana column.
        Dim sezione As String = Me.grdRTTerreno.SelectedRows(0).Cells("Sezione").Value.ToString
        Dim foglio As String = Me.grdRTTerreno.SelectedRows(0).Cells("Foglio").Value.ToString
        Dim numero As String = Me.grdRTTerreno.SelectedRows(0).Cells("Numero").Value.ToString
        Dim subalterno As String = Me.grdRTTerreno.SelectedRows(0).Cells("Subalterno").Value.ToString
        Dim elencoPlanimetrie As DataTable = Planimetrie.Ricerca(sezione, foglio, numero, subalterno)

        Fn.GrigliaRiempi(Me.grdRTElencoPlanimetrie, elencoPlanimetrie)
        Me.lblRTPlanimetrieNumeroRisultati.Text = Me.grdRTElencoPlanimetrie.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Identical layout to the building floor-plan grid, skipped when the grid is unbound.
    ''' </summary>
    Public Sub TerrenoDatiPlanimetieSettaGriglia()
        If Me.grdRTElencoPlanimetrie.DataSource Is Nothing Then Exit Sub

        With Me.grdRTElencoPlanimetrie
            .Columns.Item("IDPlanimetria").Visible = False
            .Columns.Item("fIDImport").Visible = False
            .Columns.Item("Comune").HeaderText = "Comune"
            .Columns.Item("Comune").Width = 120
            .Columns.Item("Identificativo").HeaderText = "Identificativo"
            .Columns.Item("Identificativo").Width = 100
            .Columns.Item("NomeFile").HeaderText = "Nome planimetria"
            .Columns.Item("NomeFile").Width = 120
            .Columns.Item("PercorsoFile").HeaderText = "Percorso file"
            .Columns.Item("PercorsoFile").Width = 560
        End With
    End Sub

    ''' <summary>
    ''' Clearing both detail grids on every selection change keeps them from showing data for a
    ''' different parcel than the highlighted one.
    ''' </summary>
    Private Sub grdRTTerreno_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRTTerreno.SelectionChanged
        Me.lblRTTitolaritaNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        Me.grdRTElencoTitolarita.DataSource = Nothing
        Me.lblRTPlanimetrieNumeroRisultati.Text = "Doppio click sulla riga dell'immobile per scaricare i dati"
        Me.grdRTElencoPlanimetrie.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Reads the hidden import key and identifier that TerrenoSettaGriglia keeps in the grid, and
    ''' binds the ownership result.
    ''' </summary>
    Public Sub TerrenoScaricaDatiTitolarita()
        If Me.grdRTTerreno.SelectedRows.Count = 0 Then
            Me.lblRTTitolaritaNumeroRisultati.Text = "0 elementi visualizzati"
            Me.grdRTElencoTitolarita.DataSource = Nothing
            Exit Sub
        End If

        Fn.GrigliaRiempi(Me.grdRTElencoTitolarita, Catasto.ImmobileRicercaTitolarita(Me.grdRTTerreno.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grdRTTerreno.SelectedRows(0).Cells("IdentificativoImmobile").Value.ToString))
        Me.lblRTTitolaritaNumeroRisultati.Text = Me.grdRTElencoTitolarita.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Same column set and widths as the building ownership grid.
    ''' </summary>
    Public Sub TerrenoDatiTitolaritaSettaGrilia()
        If Me.grdRTElencoTitolarita.DataSource IsNot Nothing Then
            With Me.grdRTElencoTitolarita
                .Columns.Item("DataReg").HeaderText = "DataReg."
                .Columns.Item("DataReg").Width = 75
                .Columns.Item("NumNota").HeaderText = "N.Nota"
                .Columns.Item("NumNota").Width = 50
                .Columns.Item("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
                .Columns.Item("CodiceFiscale").Width = 120
                .Columns.Item("Denominazione").HeaderText = "Denominazione"
                .Columns.Item("Denominazione").Width = 190
                .Columns.Item("DatNas").HeaderText = "DataNasc."
                .Columns.Item("DatNas").Width = 70
                .Columns.Item("ComuneNascitaSede").HeaderText = "Comune nasc./Sede"
                .Columns.Item("ComuneNascitaSede").Width = 130
                .Columns.Item("Quota").HeaderText = "Possesso(%)"
                .Columns.Item("Quota").Width = 75
                .Columns.Item("DescrizioneDirittto").HeaderText = "Diritto"
                .Columns.Item("DescrizioneDirittto").Width = 220
            End With
        End If
    End Sub

    ''' <summary>
    ''' Hands the grid object itself (not a copy of its rows) and a heading to the print form.
    ''' </summary>
    Private Sub btnStampaGrigliaIntestatari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGrigliaIntestatari.Click
        Dim frm As New frmStampaGriglia
        frm.Griglia = Me.grdRIIntestatari
        frm.Intestazione = "Elenco intestatari"
        ' ShowDialog blocks until the print form closes, so Dispose below runs only afterwards.
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released
        ' explicitly here; the other two print handlers follow the same pattern.
        frm.Dispose()
    End Sub

    Private Sub btnStampaGrigliaFabbricato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGrigliaFabbricato.Click
        Dim frm As New frmStampaGriglia
        frm.Griglia = Me.grdRFFabbricati
        frm.Intestazione = "Elenco fabbricati"
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnStampaGrigliaTerreno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGrigliaTerreno.Click
        Dim frm As New frmStampaGriglia
        frm.Griglia = Me.grdRTTerreno
        frm.Intestazione = "Elenco terreni"
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a summary document for the selected owner, covering both the buildings flow and the
    ''' land flow. The document name returned by Catasto goes to frmStampaHtml for display.
    ''' </summary>
    Private Sub btnRIRiepilogoImmobiliTitolarita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRIRiepilogoImmobiliTitolarita.Click
        ' Without a selected owner, only an information message is shown and nothing is generated.
        If Me.grdRIIntestatari.SelectedRows.Count > 0 Then
            Me.CaricamentoMostra()
            Dim frm As New frmStampaHtml
            frm.NomeFile = Catasto.IntestatarioRiepilogoImmobiliTitolaritaStampa(Fn.ComboOttieniValore(Me.cmbFlussoFabbricati), Fn.ComboOttieniValore(Me.cmbFlussoTerreni), Me.grdRIIntestatari.SelectedRows(0).Cells("IdentificativoSoggetto").Value.ToString)
            frm.VisualizzaDocumento()
            ' The indicator is hidden before ShowDialog, because ShowDialog blocks until the user
            ' closes the preview and the indicator would otherwise stay up the whole time.
            Me.CaricamentoNascondi()
            frm.ShowDialog()
            frm.Dispose()
        Else
            MessageBox.Show("Selezionare un intestatario", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Produces a PDF for the selected building through PrintVisuraCatastale and opens it. Without
    ''' a selected row, only an information message is shown.
    ''' </summary>
    Private Sub btnRFRiepilogoTitolarita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRFRiepilogoTitolarita.Click
        If Me.grdRFFabbricati.SelectedRows.Count > 0 Then
            Dim pdfMaker As New AccertaTu.Data.Catasto.PrintVisuraCatastale()
            ' The raw cell Values are passed as objects, unlike the other lookups in this form,
            ' which convert them with ToString.
            Dim pdfFile = pdfMaker.GetPdfTempFile(Me.grdRFFabbricati.SelectedRows(0).Cells("fIDImport").Value, Me.grdRFFabbricati.SelectedRows(0).Cells("IdentificativoImmobile").Value)
            ' Process.Start with a file path opens it in whatever application the system
            ' associates with PDF files; this form does not wait for it.
            System.Diagnostics.Process.Start(pdfFile)
        Else
            MessageBox.Show("Nessun fabbricato presente in griglia", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
