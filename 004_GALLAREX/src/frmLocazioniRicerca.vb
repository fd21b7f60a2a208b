' Searches lease records from three import kinds and shows them in a single result grid, with a
' detail tab for the selected record. On load the form opens the database connection and fills the
' filter combos. The search button validates the filters, shows a loading panel and calls Ricerca.
' Ricerca passes one select list per import kind, plus every filter value, to Locazioni.Ricerca,
' fills grdLocazioni and then formats its columns by name. Moving to the second tab calls
' ScaricaDati, which reads the hidden TipoFlusso and IDDati cells of the selected row to choose a
' detail panel and run its detail queries. The export, print and cross-search buttons all work
' from the same grid selection or the same filter controls.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.Common
Imports Orm.Data
Imports System.Linq
Imports SharedUtils
Imports DataExporter
Imports GallarexDB
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The form declares no fields of its own; shared state lives in the filter controls, the selected
''' row of grdLocazioni and the two detail panels that ScaricaDati fills.
''' </summary>
Public Class frmLocazioniRicerca

    ''' <summary>
    ''' One handler serves both the search tab's close button and the telematic detail panel's close
    ''' button, so either one closes the whole form.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnLTChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called just before a search that runs on the UI thread, so the panel is made visible and
    ''' repainted while the thread is blocked.
    ''' </summary>
    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        ' Refresh and Update force the panel to paint now; without them the panel would only
        ' appear once the query had finished and the thread was free again.
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    ''' <summary>
    ''' Called after the search whether or not it failed, because the Catch in btnRicerca_Click does
    ''' not rethrow.
    ''' </summary>
    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub

    ''' <summary>
    ''' Returns False only when the contract number box holds non-blank text that Fn.isLong rejects,
    ''' after warning the user; an empty or blank box passes, so "" and "  " are accepted while
    ''' "12a" is refused.
    ''' </summary>
    Public Function ControllaFiltri() As Boolean
        ' VB's And evaluates both sides here; the Trim check means a box that holds only spaces is
        ' treated as empty and is not validated as a number.
        If Not Fn.isLong(txtFiltroNumeroContratto.Text, False) And txtFiltroNumeroContratto.Text.Trim <> "" Then
            MessageBox.Show("Il filtro numero contratto deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ControllaFiltri = False
            Exit Function
        End If
        ' The function's result is set by assigning to its own name; reaching this line means
        ' every check above was passed.
        ControllaFiltri = True
    End Function

    ''' <summary>
    ''' Nothing is queried when validation fails; ControllaFiltri has already shown its own message
    ''' in that case.
    ''' </summary>
    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        If ControllaFiltri() Then
            CaricamentoMostra()

            ' Any exception from Ricerca, including one thrown while SettaGriglia formats the
            ' grid, ends up as a critical message box instead of closing the form, and the loading
            ' panel is still hidden afterwards.
            Try
                Ricerca()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Errore")
            End Try
            CaricamentoNascondi()
        End If
    End Sub

    ''' <summary>
    ''' Builds three SELECT column lists, one for each import kind, and hands them with the current
    ''' filter values to Locazioni.Ricerca, which returns the table shown in grdLocazioni.
    ''' </summary>
    Public Sub Ricerca()
        ' Each table name is resolved through Sincronizzazione.MappaTabella for the Locazioni data
        ' bank, and every column in the select lists is qualified with the resolved name rather
        ' than a literal one.
        Dim _tabellaLoc As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaLocTipiSoggetti As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaLocSoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaLTTipiCanone As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaLocOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaVarLoc As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaVarLocSogg As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaLocImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaLocImmobili As String = Sincronizzazione.MappaTabella("locazionicontrattitelematiciimmobili", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaLocNegozi As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", Sincronizzazione.BancaDati.Locazioni)
        'dati aggiunti per gli atti di locazione
        Dim _tabellaALDati As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaALSoggetti As String = Sincronizzazione.MappaTabella("locazioniattimanualisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabellaALNegozi As String = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", Sincronizzazione.BancaDati.Locazioni)

        ' Each of the three lists starts with DISTINCT and the same 21 columns in the same order.
        ' TipoFlusso holds the TipoImport value as text and DescFlusso holds LT, LTI or AL. Any
        ' column a source lacks is filled with ''. The canone is divided by 100.00, so a stored
        ' 123450 is shown as 1234.50. Only the LT list works out Variazione: it shows '' when both
        ' variation joins are NULL and 'Con variazione' when either one matched. The filter values
        ' follow in a fixed order that btnEsportaCSV repeats exactly.
        Fn.GrigliaRiempi(grdLocazioni, Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & _
                                                                                                    _tabellaLoc & ".IDDati," & _
                                                                                                    _tabellaLoc & ".Anno, " & _
                                                                                                    _tabellaLocOggetti & ".DescrizioneOggetto, " & _
                                                                                                    _tabellaLoc & ".Numero, " & _
                                                                                                    _tabellaLocSoggetti & ".CodiceFiscale, " & _
                                                                                                     _tabellaLocTipiSoggetti & ".DescrizioneTipoSoggetto,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Subalterno, " & _
                                                                                                     _tabellaComuni & ".comune, " & _
                                                                                                    _tabellaComuni & ".provincia, " & _
                                                                                                    _tabellaLoc & ".Indirizzo, " & _
                                                                                                   DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                                                                                                    _tabellaLTTipiCanone & ".Descrizione, " & _
                                                                                                    DB.fDateR(_tabellaLoc & ".DataInizio") & " AS FDataInizio, " & _
                                                                                                     DB.fDateR(_tabellaLoc & ".DataFine") & " AS FDataFine,'' AS Negozio," & _
                                                                                                    DB.IIf(_tabellaVarLoc & ".IDDati" & " IS NULL AND " & _tabellaVarLocSogg & ".IDSoggetto" & " IS NULL", _
                                                                                                         "''", _
                                                                                                         "'Con variazione'") & _
                                                                                                         " AS Variazione ",
                                                             " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & _
                                                                                                    _tabellaLoc & ".IDDati," & _
                                                                                                    _tabellaLoc & ".Anno, " & _
                                                                                                    _tabellaLocOggetti & ".DescrizioneOggetto, " & _
                                                                                                    _tabellaLoc & ".Numero, " & _
                                                                                                    _tabellaLocSoggetti & ".CodiceFiscale, " & _
                                                                                                     _tabellaLocTipiSoggetti & ".DescrizioneTipoSoggetto," & _tabellaLocImmobili & ".SezioneUrbana," & _tabellaLocImmobili & ".Foglio," & _
                                                                                                     _tabellaLocImmobili & ".Particella," & _
                                                                                                     _tabellaLocImmobili & ".Subalterno, " & _
                                                                                                     _tabellaComuni & ".comune, " & _
                                                                                                    _tabellaComuni & ".provincia, " & _
                                                                                                    _tabellaLoc & ".Indirizzo, " & _
                                                                                                   DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                                                                                                    _tabellaLTTipiCanone & ".Descrizione, " & _
                                                                                                    DB.fDateR(_tabellaLoc & ".DataInizio") & " AS FDataInizio, " & _
                                                                                                     DB.fDateR(_tabellaLoc & ".DataFine") & " AS FDataFine, " & _
                                                                                                    _tabellaLocNegozi & ".DescrizioneNegozio," & _
                                                                                                    "'' AS Variazione ",
                                                                                                    " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & _
                                                                                                    "' AS TipoFlusso,'AL' AS DescFlusso," & _
                                                                                                    _tabellaALDati & ".IDDati, " & _
                                                                                                    _tabellaALDati & ".Anno, " & _
                                                                                                    "'' AS DescrizioneOggetto, " & _
                                                                                                    _tabellaALDati & ".Numero, " & _
                                                                                                    _tabellaALSoggetti & ".CodiceFiscale, " & _
                                                                                                     _tabellaLocTipiSoggetti & ".DescrizioneTipoSoggetto," & _
                                                                                                    "'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Subalterno, " & _
                                                                                                    "'' AS Comune, " & _
                                                                                                    "'' AS Provincia, " & _
                                                                                                    "'' AS Indirizzo, " & _
                                                                                                    DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                                                                                                    "'' AS TipoCanone, " & _
                                                                                                    DB.fDateR(_tabellaALDati & _
                                                                                                    ".DataInizio") & " AS FDataInizio, " & _
                                                                                                    DB.fDateR(_tabellaALDati & ".DataFine") & " AS FDataFine," & _
                                                                                                    _tabellaALNegozi & ".DescrizioneNegozio, '' AS Variazione",
                                                                                                    txtFiltroCodiceFlusso.Text, txtFiltroCodiceFiscale.Text, _
                                                                                                   txtFiltroIndirizzo.Text, txtFiltroNumeroContratto.Text, _
                                                                                                   Fn.ComboOttieniValore(cmbFiltroOggetto), txtFiltroAnno.Text, _
                                                                                                   cbxFiltroVariazioni.Checked, cbxRimuoviDuplicati.Checked, Fn.ComboOttieniValore(cmbFiltroFlusso), Fn.ComboOttieniValore(cmbFiltroNegozio), _
                                                                                                   txtFiltroIdentificativoSezione.Text, txtFiltroIdentificativoFoglio.Text, txtFiltroIdentificativoNumero.Text, txtFiltroIdentificativoSubalterno.Text, Nothing))

        ' The count shown is the number of grid rows just after the fill.
        lblNumeroElementiVisualizzati.Text = grdLocazioni.RowCount.ToString
        ' Must run after the fill, because SettaGriglia looks up columns by the names the select
        ' lists give them; a missing name makes the property set fail, and that failure lands in
        ' the Catch of btnRicerca_Click.
        SettaGriglia()
    End Sub

    ''' <summary>
    ''' Sets widths, headers and alignment on the result grid, looking up every column by the alias
    ''' it gets in Ricerca.
    ''' </summary>
    Public Sub SettaGriglia()
        With grdLocazioni
            ' IDDati and TipoFlusso are hidden but kept in the grid, because ScaricaDati,
            ' btnRiepilogoDatiSoggetto and the detail tab read them from the selected row.
            .Columns("IDDati").Visible = False
            .Columns("TipoFlusso").Visible = False
            .Columns("DescFlusso").Width = 40
            .Columns("DescFlusso").HeaderText = "Flusso"
            .Columns("Anno").Width = 40
            .Columns("Anno").HeaderText = "Anno"
            .Columns("DescrizioneOggetto").Width = 90
            .Columns("DescrizioneOggetto").HeaderText = "Oggetto"
            .Columns("Numero").Width = 46
            .Columns("Numero").HeaderText = "Numero"
            .Columns("CodiceFiscale").Width = 110
            .Columns("CodiceFiscale").HeaderText = "Cod.fiscale"
            .Columns("DescrizioneTipoSoggetto").Width = 60
            .Columns("DescrizioneTipoSoggetto").HeaderText = "Soggetto"
            .Columns("comune").Width = 100
            .Columns("comune").HeaderText = "Comune"
            .Columns("provincia").Width = 30
            .Columns("provincia").HeaderText = "Pr."
            .Columns("Indirizzo").Width = 126
            .Columns("Indirizzo").HeaderText = "Indirizzo"
            .Columns("ImpCanone").Width = 60
            .Columns("ImpCanone").HeaderText = "Canone(€)"
            ' Amounts are right-aligned so the decimal places line up down the column.
            .Columns("ImpCanone").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ImpCanone").DefaultCellStyle.Format = "{0:C}"
            .Columns("Descrizione").Width = 110
            .Columns("Descrizione").HeaderText = "Tipo canone"
            .Columns("FDataInizio").Width = 60
            .Columns("FDataInizio").HeaderText = "DataInizio"
            .Columns("FDataFine").Width = 60
            .Columns("FDataFine").HeaderText = "DataFine"
            .Columns("Variazione").Width = 75
            .Columns("Variazione").HeaderText = "Variazione"
            .Columns("SezioneUrbana").Width = 40
            .Columns("SezioneUrbana").HeaderText = "Sez."
            .Columns("Foglio").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Particella").Width = 40
            .Columns("Particella").HeaderText = "Num."
            .Columns("Subalterno").Width = 40
            .Columns("Subalterno").HeaderText = "Sub."
        End With
    End Sub

    ''' <summary>
    ''' Fills the detail tab from the first selected row of grdLocazioni. TipoFlusso chooses which
    ''' panel is shown and which Locazioni detail queries run, and IDDati is the key passed to each
    ''' of those queries.
    ''' </summary>
    Public Sub ScaricaDati()
        If grdLocazioni.SelectedRows.Count > 0 Then
            Dim tipoFlusso As String
            ' The cell holds the TipoImport value as text, as written into the select lists by
            ' Ricerca, so the Case values below are built in the same way and compared as strings.
            tipoFlusso = grdLocazioni.SelectedRows.Item(0).Cells("TipoFlusso").Value.ToString
            Select Case tipoFlusso
                ' LT and LTI rows share one panel and one set of detail queries; the two differ
                ' only in the columns that Ricerca selected.
                Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString
                    'locazioni telematiche
                    pnlLocazioniTelematiche.Visible = True
                    pnlAttiLocazione.Visible = False

                    'dettaglio locazione
                    Dim dtDetLoc As DataTable = Locazioni.LocazioneTelematicaDettaglio(grdLocazioni.SelectedRows.Item(0).Cells("IDDati").Value.ToString)
                    txtLTUfficio.Text = dtDetLoc.Rows(0).Item("Ufficio").ToString
                    txtLTAnno.Text = dtDetLoc.Rows(0).Item("Anno").ToString
                    txtLTSerie.Text = dtDetLoc.Rows(0).Item("Serie").ToString
                    txtLTNumero.Text = dtDetLoc.Rows(0).Item("Numero").ToString
                    txtLTDataRegistrazione.Text = dtDetLoc.Rows(0).Item("FDataRegistrazione").ToString
                    txtLTDataStipula.Text = dtDetLoc.Rows(0).Item("FDataStipula").ToString
                    txtLTDescrizioneOggetto.Text = dtDetLoc.Rows(0).Item("DescrizioneOggetto").ToString
                    txtLTImportoCanone.Text = dtDetLoc.Rows(0).Item("ImpCanone").ToString
                    txtLTTipoCanone.Text = dtDetLoc.Rows(0).Item("Descrizione").ToString
                    txtLTDataInizio.Text = dtDetLoc.Rows(0).Item("FDataInizio").ToString
                    txtLTDataFine.Text = dtDetLoc.Rows(0).Item("FDataFine").ToString
                    txtLTComune.Text = dtDetLoc.Rows(0).Item("Comune").ToString
                    txtLTProvincia.Text = dtDetLoc.Rows(0).Item("Provincia").ToString
                    txtLTIndirizzo.Text = dtDetLoc.Rows(0).Item("Indirizzo").ToString
                    txtLTNegozio.Text = dtDetLoc.Rows(0).Item("DescrizioneNegozio").ToString

                    'dettaglio soggetti
                    Fn.GrigliaRiempi(grdLTSoggetti, Locazioni.LocazioneTelematicaDettaglioSoggetto(grdLocazioni.SelectedRows.Item(0).Cells("IDDati").Value.ToString))
                    'dettaglio immobile
                    Fn.GrigliaRiempi(grdLTImmobileLocazione, Locazioni.LocazioneTelematicaDettaglioImmobili(grdLocazioni.SelectedRows.Item(0).Cells("IDDati").Value.ToString))

                    SettaGrigliaLTSoggetti()
                    SettaGrigliaLTImmobili()
                ' Manual lease acts use their own panel, their own detail query and a single
                ' soggetti grid.
                Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString
                    'atti di locazione manuali
                    pnlLocazioniTelematiche.Visible = False
                    pnlAttiLocazione.Visible = True

                    'dettaglio atto di locazione
                    Dim dtDetLoc As DataTable = Locazioni.AttiLocazioneDettaglio(grdLocazioni.SelectedRows.Item(0).Cells("IDDati").Value.ToString)
                    txtALUfficio.Text = dtDetLoc.Rows(0).Item("Ufficio").ToString
                    txtALAnno.Text = dtDetLoc.Rows(0).Item("Anno").ToString
                    txtALSerie.Text = dtDetLoc.Rows(0).Item("Serie").ToString
                    txtALNumero.Text = dtDetLoc.Rows(0).Item("Numero").ToString
                    ' Here DataRegistrazione is read unformatted, while the telematic branch reads
                    ' FDataRegistrazione; the field names must match the columns that
                    ' AttiLocazioneDettaglio returns.
                    txtALDataRegistrazione.Text = dtDetLoc.Rows(0).Item("DataRegistrazione").ToString
                    txtALDataStipula.Text = dtDetLoc.Rows(0).Item("FDataStipula").ToString
                    txtALImportoCanone.Text = dtDetLoc.Rows(0).Item("ImpCanone").ToString
                    txtALDataInizio.Text = dtDetLoc.Rows(0).Item("FDataInizio").ToString
                    txtALDataFine.Text = dtDetLoc.Rows(0).Item("FDataFine").ToString
                    txtALNegozio.Text = dtDetLoc.Rows(0).Item("DescrizioneNegozio").ToString

                    'dettaglio soggetti associati all'atto di locazione
                    Fn.GrigliaRiempi(grdALSoggetti, Locazioni.AttiLocazioneSoggetto(grdLocazioni.SelectedRows.Item(0).Cells("IDDati").Value.ToString))

                    SettaGrigliaALSoggetti()

                ' Sends the user back to the search tab, so the detail tab never shows a row whose
                ' kind has no matching panel.
                Case Else 'gestione di un tipo di riga non riconosciuta: errore bloccante
                    MessageBox.Show("Impossibile scaricare i dati: tipo di riga non riconosciuta", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    tabcLocazioni.SelectedIndex = 0
            End Select
        Else
            ' With no row selected there is nothing to load, so the first tab is selected again.
            tabcLocazioni.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Column names here must match the columns returned by LocazioneTelematicaDettaglioImmobili.
    ''' </summary>
    Public Sub SettaGrigliaLTImmobili()
        With grdLTImmobileLocazione
            .Columns("SezioneUrbana").Width = 75
            .Columns("SezioneUrbana").HeaderText = "Sezione"
            .Columns("Foglio").Width = 75
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Particella").Width = 75
            .Columns("Particella").HeaderText = "Particella"
            .Columns("Subalterno").Width = 75
            .Columns("Subalterno").HeaderText = "Subalterno"
            .Columns("Indirizzo").Width = 315
            .Columns("Indirizzo").HeaderText = "Indirizzo"
        End With
    End Sub

    ''' <summary>
    ''' Formats the lease act subject grid; it expects the columns ProgressivoSoggetto,
    ''' DescrizioneTipoSoggetto, CodiceFiscale, FDataSubentro and FDataCessione.
    ''' </summary>
    Public Sub SettaGrigliaALSoggetti()
        With grdALSoggetti

            .Columns("ProgressivoSoggetto").Width = 150
            .Columns("ProgressivoSoggetto").HeaderText = "Prog.sogg"
            .Columns("DescrizioneTipoSoggetto").Width = 200
            .Columns("DescrizioneTipoSoggetto").HeaderText = "Soggetto"
            .Columns("CodiceFiscale").Width = 300
            .Columns("CodiceFiscale").HeaderText = "Cod.fiscale"
            .Columns("FDataSubentro").Width = 100
            .Columns("FDataSubentro").HeaderText = "Data subentro"
            .Columns("FDataCessione").Width = 100
            .Columns("FDataCessione").HeaderText = "Data cessione"

        End With
    End Sub

    ''' <summary>
    ''' Formats the telematic subject grid; each name must be a column returned by
    ''' LocazioneTelematicaDettaglioSoggetto.
    ''' </summary>
    Public Sub SettaGrigliaLTSoggetti()
        With grdLTSoggetti
            .Columns("ProgressivoSoggetto").Width = 50
            .Columns("ProgressivoSoggetto").HeaderText = "Prog.sogg"
            .Columns("DescrizioneTipoSoggetto").Width = 60
            .Columns("DescrizioneTipoSoggetto").HeaderText = "Soggetto"
            .Columns("CodiceFiscale").Width = 120
            .Columns("CodiceFiscale").HeaderText = "Cod.fiscale"
            .Columns("Sesso").Width = 45
            .Columns("Sesso").HeaderText = "Sesso"
            .Columns("CittaNascita").Width = 130
            .Columns("CittaNascita").HeaderText = "Città nascita"
            .Columns("ProvinciaNascita").Width = 50
            .Columns("ProvinciaNascita").HeaderText = "Pr.Nascita"
            .Columns("FDataNascita").Width = 60
            .Columns("FDataNascita").HeaderText = "DataNascita"
            .Columns("CittaResidenza").Width = 105
            .Columns("CittaResidenza").HeaderText = "CittàResid."
            .Columns("ProvinciaResidenza").Width = 50
            .Columns("ProvinciaResidenza").HeaderText = "Pr.Resid."
            .Columns("IndirizzoResidenza").Width = 120
            .Columns("IndirizzoResidenza").HeaderText = "IndirizzoResid."
            .Columns("Civico").Width = 45
            .Columns("Civico").HeaderText = "Civico"
            .Columns("FDataSubentro").Width = 60
            .Columns("FDataSubentro").HeaderText = "DataSubentro"
            .Columns("FDataCessione").Width = 60
            .Columns("FDataCessione").HeaderText = "DataCessione"
        End With
    End Sub

    ''' <summary>
    ''' The connection has to be set up before the combo fills below, because each one gets its
    ''' items from a Locazioni query.
    ''' </summary>
    Private Sub frmLocazioniRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)

        ' Each combo shows the description column and carries the code or ID column as its value;
        ' Fn.ComboOttieniValore later reads that value back as a search filter.
        Fn.ComboRiempi(cmbFiltroOggetto, Locazioni.OttieniTipologicaOggetti(), "DescrizioneOggetto", "CodiceOggetto", True, True)
        Fn.ComboRiempi(cmbFiltroFlusso, Locazioni.OttieniTipologicaTipoImport(True), "DescrizioneTipoImport", "IDLocazioniTipoImport", True, True)
        Fn.ComboRiempi(cmbFiltroNegozio, Locazioni.OttieniTipologicaNegozi(), "DescrizioneNegozio", "CodiceNegozio", True, True)
    End Sub

    ''' <summary>
    ''' Runs the same search as Ricerca with the same filters, but each list selects only
    ''' DescFlusso, TipoFlusso and IDDati, which is what the export form gets as its data. The
    ''' filters are read from the controls at click time, so they can differ from the search
    ''' currently shown in the grid.
    ''' </summary>
    Private Sub btnEsportaCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportaCSV.Click
        Dim _tabTelematici As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim _tabAttiLoc As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
        Dim dtLocazioniTelematiche As New DataTable
        dtLocazioniTelematiche = Locazioni.Ricerca(" DISTINCT 'LT' AS DescFlusso,'" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso," & _
                                                    _tabTelematici & ".IDDati ", " DISTINCT 'LTI' AS DescFlusso,'" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso," & _
                                                                                                    _tabTelematici & ".IDDati  ", " DISTINCT 'AL' AS DescFlusso,'" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso," & _tabAttiLoc & ".IDDati ", txtFiltroCodiceFlusso.Text, txtFiltroCodiceFiscale.Text, _
                                                                                                   txtFiltroIndirizzo.Text, txtFiltroNumeroContratto.Text, _
                                                                                                   Fn.ComboOttieniValore(cmbFiltroOggetto), txtFiltroAnno.Text, _
                                                                                                   cbxFiltroVariazioni.Checked, cbxRimuoviDuplicati.Checked, Fn.ComboOttieniValore(cmbFiltroFlusso), Fn.ComboOttieniValore(cmbFiltroNegozio), _
                                                                                                   txtFiltroIdentificativoSezione.Text, txtFiltroIdentificativoFoglio.Text, txtFiltroIdentificativoNumero.Text, txtFiltroIdentificativoSubalterno.Text, Nothing)

        ' The export dialog opens only when at least one row matched; otherwise the user gets an
        ' information message instead.
        If dtLocazioniTelematiche.Rows.Count > 0 Then
            Dim esportCSV As New frmLocazioniEsportCSV
            esportCSV.DatiExport = dtLocazioniTelematiche
            ' A form shown with ShowDialog is not disposed when it closes, so Dispose is called
            ' explicitly once the dialog returns.
            esportCSV.ShowDialog()
            esportCSV.Dispose()
        Else
            MessageBox.Show("Non sono state trovate locazioni telematiche da esportare in base ai filtri inseriti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    ''' <summary>
    ''' Writes the result grid to an HTML file through Fn.EsportaGrigliaHtml and then shows whatever
    ''' file name it returns in frmStampaHtml.
    ''' </summary>
    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        Dim fileName As [String] = "locaztele.html"
        Dim frm As New frmStampaHtml()
        frm.NomeFile = Fn.EsportaGrigliaHtml(grdLocazioni, fileName, "Locazioni telematiche", 8)
        ' The document is loaded into the viewer before the modal dialog opens, so it is already
        ' visible when the dialog appears.
        frm.VisualizzaDocumento()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Selecting the second tab raises tabcLocazioni.Selecting, which checks the selection and
    ''' loads the detail; this button does not repeat either step.
    ''' </summary>
    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        tabcLocazioni.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Only the detail tab, index 1, is guarded; any other tab can be selected freely.
    ''' </summary>
    Private Sub tabcLocazioni_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabcLocazioni.Selecting
        Select Case e.TabPageIndex()
            Case 1 '2° tab: dettaglio locazione
                'controlla se c'è la riga selezionata
                If grdLocazioni.SelectedRows.Count = 0 Then
                    'impedisce di accedere a questa tab
                    e.Cancel = True
                    ' e.Cancel is set before the message, so the tab change is refused whether or
                    ' not the message is dismissed.
                    MessageBox.Show("Selezionare la locazione di cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    'scarica i dettagli della locazione
                    ScaricaDati()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds an HTML summary for the CodiceFiscale of the first selected grid row and shows it in
    ''' frmStampaHtml.
    ''' </summary>
    Private Sub btnRiepilogoDatiSoggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoDatiSoggetto.Click
        If (grdLocazioni.SelectedRows.Count = 0) Then
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Rows from manual lease acts are refused, so only LT and LTI rows reach
        ' SoggettoStampaDettaglio.
        If (grdLocazioni.SelectedRows.Item(0).Cells("TipoFlusso").Value.ToString = Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali)) Then
            MessageBox.Show("Il riepilogo dati è disponibile solo per i contratti di locazione telematici", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim h As New frmStampaHtml()
        ' SoggettoStampaDettaglio returns the file name that the viewer loads.
        h.NomeFile = Locazioni.SoggettoStampaDettaglio(grdLocazioni.SelectedRows.Item(0).Cells("CodiceFiscale").Value.ToString)
        h.VisualizzaDocumento()
        h.ShowDialog()
        h.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the cross-search form with the selected row's CodiceFiscale already entered in both of
    ''' its fiscal code filter boxes.
    ''' </summary>
    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        If (grdLocazioni.SelectedRows.Count = 0) Then
            MessageBox.Show("Selezionare la locazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim f As New frmRicercaIncrociata
        f.txtRCFFiltroCodiceFiscalePIVA.Text = grdLocazioni.SelectedRows.Item(0).Cells("CodiceFiscale").Value.ToString
        f.txtRDIFiltroCodiceFiscalePIVA.Text = grdLocazioni.SelectedRows.Item(0).Cells("CodiceFiscale").Value.ToString
        f.ShowDialog()
        f.Dispose()
    End Sub


    ''' <summary>
    ''' Puts the filters back to their defaults: text boxes emptied, duplicate removal on,
    ''' variations filter off, and each combo on the first entry loaded in frmLocazioniRicerca_Load.
    ''' The search itself is not rerun.
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroCodiceFlusso.Clear()
        txtFiltroAnno.Clear()
        txtFiltroCodiceFiscale.Clear()
        txtFiltroIndirizzo.Clear()
        txtFiltroNumeroContratto.Clear()
        cbxRimuoviDuplicati.Checked = True
        cbxFiltroVariazioni.Checked = False
        cmbFiltroOggetto.SelectedIndex = 0
        cmbFiltroFlusso.SelectedIndex = 0
        cmbFiltroNegozio.SelectedIndex = 0
        txtFiltroIdentificativoSezione.Clear()
        txtFiltroIdentificativoFoglio.Clear()
        txtFiltroIdentificativoNumero.Clear()
        txtFiltroIdentificativoSubalterno.Clear()
    End Sub

    ''' <summary>
    ''' Works from the subject grid on the telematic detail panel, and pre-fills only one of the
    ''' cross-search form's fiscal code boxes.
    ''' </summary>
    Private Sub btnRicercaIncrociataDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLTRicercaIncrociataDettaglio.Click
        If (grdLTSoggetti.SelectedRows.Count = 0) Then
            MessageBox.Show("Selezionare un soggetto per cui avviare la ricerca incrociata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim f As New frmRicercaIncrociata
        f.txtRCFFiltroCodiceFiscalePIVA.Text = grdLTSoggetti.SelectedRows.Item(0).Cells("CodiceFiscale").Value.ToString
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Close button on the lease act panel; like btnChiudi, it closes the whole form.
    ''' </summary>
    Private Sub btnALChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same as the telematic detail cross-search, but it takes the subject from the lease act
    ''' subject grid.
    ''' </summary>
    Private Sub btnALRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALRicercaIncrociata.Click
        If (grdALSoggetti.SelectedRows.Count = 0) Then
            MessageBox.Show("Selezionare un soggetto per cui avviare la ricerca incrociata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim f As New frmRicercaIncrociata
        f.txtRCFFiltroCodiceFiscalePIVA.Text = grdALSoggetti.SelectedRows.Item(0).Cells("CodiceFiscale").Value.ToString
        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
