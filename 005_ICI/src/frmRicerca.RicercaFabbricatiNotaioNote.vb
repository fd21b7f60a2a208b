' Runs the building, notary and note searches of this search form and opens detail windows for the
' selected rows. Each search button follows the same pattern. It shows the loading panel and turns
' off the scattaEventi flag. It creates a fresh Esplora in mngEsploraRicerca and clears the
' dependent grids. Then it runs a search that binds a DataTable through Fn.GrigliaRiempi, formats
' the columns and writes a row count into a label. Selecting a row clears the dependent grids. The
' follow-up searches and the "Visualizza" buttons read key values from hidden columns of the
' selected row, so those columns must stay in the bound tables.
Imports System.Windows.Forms.ComboBox
Imports System.Data

Partial Public Class frmRicerca
    Inherits ICIForm

    ''' <summary>
    ''' Merges the flow code typed in the text box with the value chosen in the period combo into
    ''' one filter string. Text and combo equal returns that shared value, which is an empty string
    ''' when both are blank. Only text returns the text, and only combo returns the combo value.
    ''' Both set to different values returns "-1". For example, text "A1" with combo "A1" gives
    ''' "A1", text "A1" with an empty combo gives "A1", and text "A1" with combo "B2" gives "-1".
    ''' </summary>
    Public Function FabbricatoFiltroFlusso() As String
        If txtFabbricatoCodiceFlusso.Text.Trim = Fn.ComboOttieniValore(cmbFiltroFabbricatoPeriodoFlusso) Then
            Return txtFabbricatoCodiceFlusso.Text.Trim
        ElseIf txtFabbricatoCodiceFlusso.Text.Trim <> "" And Fn.ComboOttieniValore(cmbFiltroFabbricatoPeriodoFlusso) = "" Then
            Return txtFabbricatoCodiceFlusso.Text.Trim
        ElseIf txtFabbricatoCodiceFlusso.Text.Trim = "" And Fn.ComboOttieniValore(cmbFiltroFabbricatoPeriodoFlusso) <> "" Then
            Return CStr(Fn.ComboOttieniValore(cmbFiltroFabbricatoPeriodoFlusso))
        Else
            Return "-1"
        End If
    End Function

    ''' <summary>
    ''' Hides the key columns instead of removing them, because FabbricatiNoteRicerca,
    ''' FabbricatiIntestatariRicerca and btnFabbricatiVisualizza_Click read IDImport, immobili_id,
    ''' ref_immobile and IDref_immobile from the selected row. Every column named here must exist in
    ''' the bound table, or the indexer returns Nothing and the property assignment throws.
    ''' </summary>
    Public Sub SettaGrigliaFabbricato()
        grdFabbricati.Columns("IDImport").Visible = False
        grdFabbricati.Columns("ref_immobile").Visible = False
        grdFabbricati.Columns("IDref_immobile").Visible = False
        grdFabbricati.Columns("immobili_id").Visible = False
        grdFabbricati.Columns("Periodo").Width = 55
        grdFabbricati.Columns("Categoria").Width = 60
        grdFabbricati.Columns("Descrizione").Width = 195
        grdFabbricati.Columns("sezioneUrbana").HeaderText = "Sezione"
        grdFabbricati.Columns("sezioneUrbana").Width = 50
        grdFabbricati.Columns("Foglio").Width = 50
        grdFabbricati.Columns("Numero").Width = 50
        grdFabbricati.Columns("Subalterno").Width = 65
        grdFabbricati.Columns("Indirizzo").Width = 250
        grdFabbricati.Columns("RenditaEuro").HeaderText = "Rendita(€)"
        grdFabbricati.Columns("RenditaEuro").Width = 57

    End Sub

    ''' <summary>
    ''' Loads the notes of the building selected in grdFabbricati, so at least one row must be
    ''' selected or SelectedRows(0) throws. The flow filter is read from the controls at call time,
    ''' not from the values used by the building search.
    ''' </summary>
    Private Sub FabbricatiNoteRicerca()

        Dim objDT As DataTable
        objDT = mngEsploraRicerca.ImmobileNoteRicerca(grdFabbricati.SelectedRows(0).Cells("IDImport").Value.ToString, grdFabbricati.SelectedRows(0).Cells("immobili_id").Value.ToString, Me.FabbricatoFiltroFlusso)

        Fn.GrigliaRiempi(grdFabbricatoNote, objDT)
        ' Formatting has to follow the binding, because the columns it names only exist once the
        ' DataTable is bound.
        SettaGrigiliaFabbricatiNote()
        lblFabbricatoNoteNumero.Text = grdFabbricatoNote.Rows.Count.ToString + " note visualizzate"
    End Sub

    ''' <summary>
    ''' Hides EsitoNota and IDImport but keeps them in the grid, because
    ''' btnFabbricatoVisualizzaNote_Click reads IDImport from the selected note row.
    ''' </summary>
    Public Sub SettaGrigiliaFabbricatiNote()
        grdFabbricatoNote.Columns("EsitoNota").Visible = False
        grdFabbricatoNote.Columns("IDImport").Visible = False
        grdFabbricatoNote.Columns("TipoNota").HeaderText = "Tipo"
        grdFabbricatoNote.Columns("TipoNota").Width = 40
        grdFabbricatoNote.Columns("NumeroNota").HeaderText = "Numero"
        grdFabbricatoNote.Columns("NumeroNota").Width = 100
        grdFabbricatoNote.Columns("ProgressivoNota").HeaderText = "Progressivo"
        grdFabbricatoNote.Columns("ProgressivoNota").Width = 100
        grdFabbricatoNote.Columns("Anno").Width = 70
        grdFabbricatoNote.Columns("DataAtto").HeaderText = "Data Atto"
        grdFabbricatoNote.Columns("DataAtto").Width = 100
        grdFabbricatoNote.Columns("Descrizione").HeaderText = "Esito"
        grdFabbricatoNote.Columns("Descrizione").Width = 435

    End Sub

    ''' <summary>
    ''' Loads the holders of the selected building using its IDImport, immobili_id and ref_immobile.
    ''' Those are hidden columns of grdFabbricati, and the call needs a selected row.
    ''' </summary>
    Private Sub FabbricatiIntestatariRicerca()

        Dim dt As DataTable = mngEsploraRicerca.ImmobileIntestatariRicerca(grdFabbricati.SelectedRows(0).Cells("IDImport").Value.ToString, grdFabbricati.SelectedRows(0).Cells("immobili_id").Value.ToString, grdFabbricati.SelectedRows(0).Cells("ref_immobile").Value.ToString)
        Fn.GrigliaRiempi(grdFabbricatoIntestatari, dt)
        SettaGrigiliaFabbricatIntestatari()
        lblFabbricatoIntestatariNumero.Text = grdFabbricatoIntestatari.Rows.Count.ToString + " intestatari visualizzati"

    End Sub

    ''' <summary>
    ''' Keeps soggetto_id and IDImport hidden but present, because
    ''' btnFabbricatoVisualizzaIntestatari_Click passes them to the detail forms. That handler also
    ''' reads the Tipo column, which is left visible here.
    ''' </summary>
    Public Sub SettaGrigiliaFabbricatIntestatari()
        grdFabbricatoIntestatari.Columns("IDImport").Visible = False
        grdFabbricatoIntestatari.Columns("soggetto_id").Visible = False
        grdFabbricatoIntestatari.Columns("DataNascita").HeaderText = "Data Nascita"
        grdFabbricatoIntestatari.Columns("DataNascita").Width = 95
        grdFabbricatoIntestatari.Columns("comune").HeaderText = "Comune"
        grdFabbricatoIntestatari.Columns("comune").Width = 120
        grdFabbricatoIntestatari.Columns("provincia").HeaderText = "Provincia"
        grdFabbricatoIntestatari.Columns("provincia").Width = 55
        grdFabbricatoIntestatari.Columns("Sesso").Width = 50
        grdFabbricatoIntestatari.Columns("CodiceFiscale").HeaderText = "C.F. o P.IVA"
        grdFabbricatoIntestatari.Columns("CodiceFiscale").Width = 120
        grdFabbricatoIntestatari.Columns("Cognome").Width = 200

    End Sub

    ''' <summary>
    ''' Passes the name, tax code and office filters exactly as typed, without trimming. The year
    ''' and the merged flow filter are passed along with them. Empty boxes reach NotaioRicerca as
    ''' empty strings.
    ''' </summary>
    Private Sub NotaioRicerca()
        Dim objDT As DataTable
        objDT = mngEsploraRicerca.NotaioRicerca(txtNotaioFiltroDenominazione.Text, txtNotaioFiltroCodiceFiscale.Text, txtNotaioFiltroSede.Text, txtRoganteAnnoFlusso.Text, Me.NotaioFiltroFlusso)

        Fn.GrigliaRiempi(grdNotaio, objDT)
        SettaGrigiliaNotaio()
        lblRogantiNumero.Text = grdNotaio.Rows.Count.ToString + " roganti visualizzati"
    End Sub

    ''' <summary>
    ''' Applies the same merge rule as FabbricatoFiltroFlusso to the notary tab's text box and
    ''' combo. Blank and blank gives an empty string, one side set gives that side, and two
    ''' differing values give "-1".
    ''' </summary>
    Public Function NotaioFiltroFlusso() As String

        If txtRoganteCodiceFlusso.Text.Trim = Fn.ComboOttieniValore(cmbFiltroRogantePeriodoFlusso) Then
            Return txtRoganteCodiceFlusso.Text.Trim
        ElseIf txtRoganteCodiceFlusso.Text.Trim <> "" And Fn.ComboOttieniValore(cmbFiltroRogantePeriodoFlusso) = "" Then
            Return txtRoganteCodiceFlusso.Text.Trim
        ElseIf txtRoganteCodiceFlusso.Text.Trim = "" And Fn.ComboOttieniValore(cmbFiltroRogantePeriodoFlusso) <> "" Then
            Return CStr(Fn.ComboOttieniValore(cmbFiltroRogantePeriodoFlusso))
        Else
            Return "-1"
        End If

    End Function

    ''' <summary>
    ''' Sede is hidden but kept, because NotaioRicercaNote sends the selected row's Sede value to
    ''' the notes search.
    ''' </summary>
    Public Sub SettaGrigiliaNotaio()
        grdNotaio.Columns("CodiceFiscale").HeaderText = "Codice Fiscale"
        grdNotaio.Columns("CodiceFiscale").Width = 150

        grdNotaio.Columns("CognomeNome").HeaderText = "Denominazione rogante"
        grdNotaio.Columns("CognomeNome").Width = 300

        grdNotaio.Columns("Sede").Visible = False

        grdNotaio.Columns("comune").HeaderText = "Comune"
        grdNotaio.Columns("comune").Width = 215

        grdNotaio.Columns("provincia").HeaderText = "Provincia"
        grdNotaio.Columns("provincia").Width = 80

        grdNotaio.Columns("cap").HeaderText = "CAP"
        grdNotaio.Columns("cap").Width = 80
    End Sub

    ''' <summary>
    ''' Identifies the selected notary by name, tax code and office read from the grid. It rereads
    ''' the year box and the flow filter at call time, so edits made after the notary search change
    ''' which notes come back. The result is cast to DataTable with CType, which throws if another
    ''' type is returned.
    ''' </summary>
    Private Sub NotaioRicercaNote()
        Dim objDT As DataTable
        objDT = CType(mngEsploraRicerca.NotaioRicercaNote(grdNotaio.SelectedRows(0).Cells("CognomeNome").Value.ToString, grdNotaio.SelectedRows(0).Cells("CodiceFiscale").Value.ToString, grdNotaio.SelectedRows(0).Cells("Sede").Value.ToString, txtRoganteAnnoFlusso.Text, Me.NotaioFiltroFlusso), DataTable)
        Fn.GrigliaRiempi(grdNotaioNote, objDT)
        SettaGrigiliaNotaioNote()
        lblRoganteNoteNumero.Text = grdNotaioNote.Rows.Count.ToString + " note visualizzate"
    End Sub

    ''' <summary>
    ''' Hides IDImport but keeps it, because btnRoganteVisualizzaNote_Click opens frmAtto with the
    ''' selected row's IDImport and NumeroNota.
    ''' </summary>
    Public Sub SettaGrigiliaNotaioNote()
        grdNotaioNote.Columns("EsitoNota").Visible = False
        grdNotaioNote.Columns("IDImport").Visible = False
        grdNotaioNote.Columns("TipoNota").HeaderText = "Tipo"
        grdNotaioNote.Columns("TipoNota").Width = 40
        grdNotaioNote.Columns("Periodo").Width = 55
        grdNotaioNote.Columns("NumeroNota").HeaderText = "Numero"
        grdNotaioNote.Columns("NumeroNota").Width = 100
        grdNotaioNote.Columns("ProgressivoNota").HeaderText = "Progressivo"
        grdNotaioNote.Columns("ProgressivoNota").Width = 100

        grdNotaioNote.Columns("AnnoNota").HeaderText = "Anno"
        grdNotaioNote.Columns("AnnoNota").Width = 70
        grdNotaioNote.Columns("DataValiditaAtto").HeaderText = "Data Atto"
        grdNotaioNote.Columns("DataValiditaAtto").Width = 100
        grdNotaioNote.Columns("Descrizione").HeaderText = "Esito"
        grdNotaioNote.Columns("Descrizione").Width = 377
    End Sub

    ''' <summary>
    ''' Combines the year, act date, outcome combo value, note number, notary name and merged flow
    ''' filter into one note search. CStr turns the combo value into the string the search expects.
    ''' </summary>
    Public Sub NotaRicerca()
        Dim objDT As DataTable
        objDT = mngEsploraRicerca.NotaRicerca(txtNotaAnnoFlusso.Text, txtNotaDataAtto.Text, CStr(Fn.ComboOttieniValore(cmbNotaEsito)), txtNotaNumero.Text, txtNotaNomeRogante.Text, Me.NotaFiltroFlusso)
        Fn.GrigliaRiempi(grdNote, objDT)
        NotaSettaGriglie()
        lblNoteNumero.Text = grdNote.Rows.Count.ToString + " note visualizzate"
    End Sub

    ''' <summary>
    ''' Applies the same merge rule as the other flow filters to the notes tab. A differing text and
    ''' combo value gives "-1", and two blanks give an empty string.
    ''' </summary>
    Public Function NotaFiltroFlusso() As String

        If txtNotaCodiceFlusso.Text.Trim = Fn.ComboOttieniValore(cmbFiltroNotaPeriodoFlusso) Then
            Return txtNotaCodiceFlusso.Text.Trim
        ElseIf txtNotaCodiceFlusso.Text.Trim <> "" And Fn.ComboOttieniValore(cmbFiltroNotaPeriodoFlusso) = "" Then
            Return txtNotaCodiceFlusso.Text.Trim
        ElseIf txtNotaCodiceFlusso.Text.Trim = "" And Fn.ComboOttieniValore(cmbFiltroNotaPeriodoFlusso) <> "" Then
            Return CStr(Fn.ComboOttieniValore(cmbFiltroNotaPeriodoFlusso))
        Else
            Return "-1"
        End If

    End Function

    ''' <summary>
    ''' Sets TipoNota visible explicitly while hiding IDImport and EsitoNota. IDImport and
    ''' NumeroNota stay readable for NotaRicercaImmobili and NotaRicercaSoggetti.
    ''' </summary>
    Public Sub NotaSettaGriglie()

        grdNote.Columns("IDImport").Visible = False
        grdNote.Columns("TipoNota").Visible = True
        grdNote.Columns("TipoNota").HeaderText = "Tipo"
        grdNote.Columns("TipoNota").Width = 30
        grdNote.Columns("PeriodoFlusso").Width = 55
        grdNote.Columns("PeriodoFlusso").HeaderText = "Periodo"

        grdNote.Columns("NumeroNota").HeaderText = "Numero"
        grdNote.Columns("NumeroNota").Width = 60
        grdNote.Columns("ProgressivoNota").Width = 65
        grdNote.Columns("ProgressivoNota").HeaderText = "Progressivo"
        grdNote.Columns("DataValiditaAtto").HeaderText = "Data atto"
        grdNote.Columns("DataValiditaAtto").Width = 80
        grdNote.Columns("DescrizioneEsitoNota").HeaderText = "Esito"
        grdNote.Columns("CognomeNome").HeaderText = "Rogante"
        grdNote.Columns("Anno").Width = 50
        grdNote.Columns("CognomeNome").Width = 215
        grdNote.Columns("DescrizioneEsitoNota").Width = 270
        grdNote.Columns("EsitoNota").Visible = False

    End Sub

    ''' <summary>
    ''' Loads the properties of the note selected in grdNote, keyed by IDImport and NumeroNota. It
    ''' also passes listImm, the list returned by NotaRicercaSoggetti, to NotaOttieniImmobili. A
    ''' selected note row is required.
    ''' </summary>
    Public Sub NotaRicercaImmobili(ByVal listImm As List(Of ImmobiliSoggettiTitolari))
        Dim objDT As DataTable = mngEsploraRicerca.NotaOttieniImmobili(grdNote.SelectedRows(0).Cells("IDImport").Value.ToString, grdNote.SelectedRows(0).Cells("NumeroNota").Value.ToString, listImm)
        Fn.GrigliaRiempi(grdNoteImmobili, objDT)

        SettaGrigliaNotaImmobili()
        lblNoteNumeroImmobili.Text = grdNoteImmobili.Rows.Count.ToString + " immobili visualizzati"
    End Sub

    ''' <summary>
    ''' Widths are set after the headers, and the sezioneCensuaria and subalterno columns are
    ''' renamed before sizing. Each named column must be present in the table returned by
    ''' NotaOttieniImmobili.
    ''' </summary>
    Public Sub SettaGrigliaNotaImmobili()

        grdNoteImmobili.Columns("IDImport").Visible = False
        grdNoteImmobili.Columns("ref_immobile").Visible = False
        grdNoteImmobili.Columns("CodiceEsito").Visible = False
        grdNoteImmobili.Columns("sezioneCensuaria").HeaderText = "Sezione"
        grdNoteImmobili.Columns("subalterno").HeaderText = "Subalterno"
        grdNoteImmobili.Columns("Immobile").Width = 75
        grdNoteImmobili.Columns("Categoria").Width = 60
        grdNoteImmobili.Columns("sezioneCensuaria").Width = 60
        grdNoteImmobili.Columns("Foglio").Width = 60
        grdNoteImmobili.Columns("Numero").Width = 60
        grdNoteImmobili.Columns("subalterno").Width = 60
        grdNoteImmobili.Columns("Esito").Width = 120
        grdNoteImmobili.Columns("Descrizione").Width = 350

    End Sub

    ''' <summary>
    ''' Loads the parties of the selected note and returns objList. objList starts as Nothing and
    ''' stays Nothing unless NotaOttieniIntestatari assigns it through a ByRef parameter. Callers
    ''' passing the result to NotaRicercaImmobili must accept that it can be Nothing.
    ''' </summary>
    Public Function NotaRicercaSoggetti() As List(Of ImmobiliSoggettiTitolari)
        Dim objDT As New DataTable
        Dim objList As List(Of ImmobiliSoggettiTitolari) = Nothing
        objDT = mngEsploraRicerca.NotaOttieniIntestatari(grdNote.SelectedRows(0).Cells("IDImport").Value.ToString, grdNote.SelectedRows(0).Cells("NumeroNota").Value.ToString, objList)
        Fn.GrigliaRiempi(grdNoteSoggetti, objDT)

        SettaGrigliaNotaSoggetti()
        lblNoteNumeroSoggetti.Text = grdNoteSoggetti.Rows.Count.ToString + " soggetti visualizzati"

        Return objList
    End Function

    ''' <summary>
    ''' Possesso is shown under the header "Quota". soggetto_id and IDImport stay hidden but bound.
    ''' </summary>
    Public Sub SettaGrigliaNotaSoggetti()

        grdNoteSoggetti.Columns("IDImport").Visible = False
        grdNoteSoggetti.Columns("soggetto_id").Visible = False
        grdNoteSoggetti.Columns("CodiceFiscale").HeaderText = "Codice Fiscale"
        grdNoteSoggetti.Columns("CodiceFiscale").Width = 120
        grdNoteSoggetti.Columns("Denominazione").Width = 200
        grdNoteSoggetti.Columns("Regime").Width = 160
        grdNoteSoggetti.Columns("Possesso").HeaderText = "Quota"
        grdNoteSoggetti.Columns("Possesso").Width = 60

    End Sub

    ''' <summary>
    ''' The searches run on the UI thread, so the panel would not paint until the handler returns.
    ''' Refresh and Update force it to paint before the slow work starts.
    ''' </summary>
    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    ''' <summary>
    ''' Only hides the panel. The area is repainted when the message loop runs again after the
    ''' handler finishes.
    ''' </summary>
    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub


    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns off scattaEventi so that grdIntestatario_SelectionChanged ignores the selection
    ''' changes raised while the grid is rebound. The flag is set back to True after the Try as
    ''' well, so an exception shown by MsgBox does not leave the selection handler off.
    ''' </summary>
    Private Sub btnCercaIntestatario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCercaIntestatario.Click
        Me.CaricamentoMostra()
        scattaEventi = False
        Try
            ' Each search gets a new Esplora, so the later detail queries go through the object
            ' created by this search.
            mngEsploraRicerca = New Esplora
            grdIntestatarioNote.DataSource = Nothing
            grdIntestatarioFabbricati.DataSource = Nothing
            grdIntestatarioTerreni.DataSource = Nothing
            lblIntestatarioNoteNumero.Text = "Selezionare l'intestatario"
            lblIntestatarioFabbricatiNumero.Text = "Selezionare l'intestatario"
            lblIntestatarioTerreniNumero.Text = "Selezionare l'intestatario"

            Me.CercaIntestatario()
            ' Column formatting runs only when the search left a DataSource on grdIntestatario,
            ' because otherwise the columns it names would not exist.
            If grdIntestatario.DataSource IsNot Nothing Then
                SettaGrigliaIntestatario()
            End If
            scattaEventi = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        scattaEventi = True
        Me.CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Clears the notes, buildings and land grids of the previous holder only when scattaEventi is
    ''' True, so rebinding during a search does not trigger it.
    ''' </summary>
    Private Sub grdIntestatario_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIntestatario.SelectionChanged
        If scattaEventi Then
            grdIntestatarioNote.DataSource = Nothing
            grdIntestatarioFabbricati.DataSource = Nothing
            grdIntestatarioTerreni.DataSource = Nothing
            lblIntestatarioNoteNumero.Text = "Selezionare l'intestatario"
            lblIntestatarioFabbricatiNumero.Text = "Selezionare l'intestatario"
            lblIntestatarioTerreniNumero.Text = "Selezionare l'intestatario"
        End If
    End Sub

    ''' <summary>
    ''' The combos must be filled before any search, because every flow filter reads a combo value.
    ''' </summary>
    Private Sub frmRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CaricaCombo()
    End Sub

    ''' <summary>
    ''' Uses the same suspend, clear and search sequence as btnCercaIntestatario_Click for the land
    ''' tab. scattaEventi is restored after the Try, including after an error.
    ''' </summary>
    Private Sub btnCercaTerreno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCercaTerreno.Click
        Me.CaricamentoMostra()
        scattaEventi = False
        Try
            mngEsploraRicerca = New Esplora
            grdTerrenoNote.DataSource = Nothing
            grdTerrenoIntestatari.DataSource = Nothing
            lblTerrenoNoteNumero.Text = "Selezionare il terreno"
            lblTerrenoIntestatariNumero.Text = "Selezionare il terreno"

            Me.CercaTerreno()
            scattaEventi = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        scattaEventi = True
        Me.CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Does not check scattaEventi, so it also clears the detail grids while a land search rebinds
    ''' grdTerreni. btnCercaTerreno_Click clears them anyway.
    ''' </summary>
    Private Sub grdTerreni_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTerreni.SelectionChanged
        grdTerrenoNote.DataSource = Nothing
        grdTerrenoIntestatari.DataSource = Nothing
        lblTerrenoNoteNumero.Text = "Selezionare il terreno"
        lblTerrenoIntestatariNumero.Text = "Selezionare il terreno"
    End Sub

    ''' <summary>
    ''' Clears the building's notes and holders grids before CercaFabbricato, so no details of the
    ''' previous selection stay visible next to the new results.
    ''' </summary>
    Private Sub btnCercaFabbricato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCercaFabbricato.Click
        Me.CaricamentoMostra()
        scattaEventi = False
        Try
            mngEsploraRicerca = New Esplora
            grdFabbricatoNote.DataSource = Nothing
            grdFabbricatoIntestatari.DataSource = Nothing
            lblFabbricatoNoteNumero.Text = "Selezionare il fabbricato"
            lblFabbricatoIntestatariNumero.Text = "Selezionare il fabbricato"
            Me.CercaFabbricato()
            scattaEventi = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        scattaEventi = True
        Me.CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Like the land handler, it clears without checking scattaEventi. A new selection then shows
    ''' the prompt until the details are loaded again.
    ''' </summary>
    Private Sub grdFabbricati_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdFabbricati.SelectionChanged
        grdFabbricatoNote.DataSource = Nothing
        grdFabbricatoIntestatari.DataSource = Nothing
        lblFabbricatoNoteNumero.Text = "Selezionare il fabbricato"
        lblFabbricatoIntestatariNumero.Text = "Selezionare il fabbricato"
    End Sub

    ''' <summary>
    ''' Clears only the notary notes grid. NotaioRicerca then replaces grdNotaio's content and its
    ''' count label.
    ''' </summary>
    Private Sub btnCercaRogante_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCercaRogante.Click
        Me.CaricamentoMostra()
        scattaEventi = False
        Try
            mngEsploraRicerca = New Esplora
            grdNotaioNote.DataSource = Nothing
            lblRoganteNoteNumero.Text = "Selezionare il rogante"
            Me.NotaioRicerca()
            scattaEventi = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        scattaEventi = True
        Me.CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Creates a new Esplora on every selection change as well as clearing the notes. This replaces
    ''' the object created by btnCercaRogante_Click.
    ''' </summary>
    Private Sub grdNotaio_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdNotaio.SelectionChanged
        mngEsploraRicerca = New Esplora
        grdNotaioNote.DataSource = Nothing
        lblRoganteNoteNumero.Text = "Selezionare il rogante"
    End Sub

    ''' <summary>
    ''' Opens the act of the selected note modally. The loading panel covers frmAtto.CaricaAtto and
    ''' is hidden before ShowDialog, so it is not left showing behind the dialog.
    ''' </summary>
    Private Sub btnIntestatarioVisualizzaNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIntestatarioVisualizzaNote.Click
        If grdIntestatarioNote.SelectedRows.Count > 0 Then

            Me.CaricamentoMostra()

            Dim frm As New frmAtto
            frm.IDImport = grdIntestatarioNote.SelectedRows(0).Cells("IDImport").Value.ToString
            frm.NumeroNota = grdIntestatarioNote.SelectedRows(0).Cells("NumeroNota").Value.ToString
            frm.CaricaAtto()
            Me.CaricamentoNascondi()
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the holder notes button, using the land notes grid's IDImport
    ''' and NumeroNota.
    ''' </summary>
    Private Sub btnTerrenoVisualizzaNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTerrenoVisualizzaNote.Click
        If grdTerrenoNote.SelectedRows.Count > 0 Then
            Me.CaricamentoMostra()

            Dim frm As New frmAtto
            frm.IDImport = grdTerrenoNote.SelectedRows(0).Cells("IDImport").Value.ToString
            frm.NumeroNota = grdTerrenoNote.SelectedRows(0).Cells("NumeroNota").Value.ToString
            frm.CaricaAtto()
            Me.CaricamentoNascondi()
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads the hidden IDImport column kept by SettaGrigiliaFabbricatiNote together with
    ''' NumeroNota to load the act.
    ''' </summary>
    Private Sub btnFabbricatoVisualizzaNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFabbricatoVisualizzaNote.Click
        If grdFabbricatoNote.SelectedRows.Count > 0 Then
            Me.CaricamentoMostra()

            Dim frm As New frmAtto
            frm.IDImport = grdFabbricatoNote.SelectedRows(0).Cells("IDImport").Value.ToString
            frm.NumeroNota = grdFabbricatoNote.SelectedRows(0).Cells("NumeroNota").Value.ToString
            frm.CaricaAtto()
            Me.CaricamentoNascondi()
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Uses grdNotaioNote, whose IDImport column SettaGrigiliaNotaioNote hides but keeps bound.
    ''' </summary>
    Private Sub btnRoganteVisualizzaNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRoganteVisualizzaNote.Click
        If grdNotaioNote.SelectedRows.Count > 0 Then
            Me.CaricamentoMostra()

            Dim frm As New frmAtto
            frm.IDImport = grdNotaioNote.SelectedRows(0).Cells("IDImport").Value.ToString
            frm.NumeroNota = grdNotaioNote.SelectedRows(0).Cells("NumeroNota").Value.ToString
            frm.CaricaAtto()
            Me.CaricamentoNascondi()
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The Tipo cell picks the detail form. "Persona fisica" opens the natural person form and
    ''' "Persona giuridica" opens the legal entity form. Any other value opens nothing.
    ''' </summary>
    Private Sub btnFabbricatoVisualizzaIntestatari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFabbricatoVisualizzaIntestatari.Click
        If grdFabbricatoIntestatari.SelectedRows.Count > 0 Then
            Select Case grdFabbricatoIntestatari.SelectedRows(0).Cells("Tipo").Value.ToString
                Case "Persona fisica"
                    Dim frm As New frmDettaglioPersonaFisica
                    frm.SoggettoID = grdFabbricatoIntestatari.SelectedRows(0).Cells("soggetto_id").Value.ToString
                    frm.IDImport = grdFabbricatoIntestatari.SelectedRows(0).Cells("IDImport").Value.ToString
                    frm.CaricaPersonaFisica()
                    frm.ShowDialog()
                    Exit Sub
                Case "Persona giuridica"

                    Dim frm As New frmDettaglioPersonaGiuridica
                    frm.SoggettoID = grdFabbricatoIntestatari.SelectedRows(0).Cells("soggetto_id").Value.ToString
                    frm.IDImport = grdFabbricatoIntestatari.SelectedRows(0).Cells("IDImport").Value.ToString
                    frm.CaricaPersonaGiuridica()
                    frm.ShowDialog()
                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Uses the same dispatch on the Tipo cell as the building holders button, reading soggetto_id
    ''' and IDImport from the land holders grid.
    ''' </summary>
    Private Sub btnTerrenoVisualizzaIntestatari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTerrenoVisualizzaIntestatari.Click
        If grdTerrenoIntestatari.SelectedRows.Count > 0 Then
            Select Case grdTerrenoIntestatari.SelectedRows(0).Cells("Tipo").Value.ToString
                Case "Persona fisica"
                    Dim frm As New frmDettaglioPersonaFisica
                    frm.SoggettoID = grdTerrenoIntestatari.SelectedRows(0).Cells("soggetto_id").Value.ToString
                    frm.IDImport = grdTerrenoIntestatari.SelectedRows(0).Cells("IDImport").Value.ToString
                    frm.CaricaPersonaFisica()
                    frm.ShowDialog()
                    Exit Sub
                Case "Persona giuridica"

                    Dim frm As New frmDettaglioPersonaGiuridica
                    frm.SoggettoID = grdTerrenoIntestatari.SelectedRows(0).Cells("soggetto_id").Value.ToString
                    frm.IDImport = grdTerrenoIntestatari.SelectedRows(0).Cells("IDImport").Value.ToString
                    frm.CaricaPersonaGiuridica()
                    frm.ShowDialog()
                    Exit Sub
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Opens the land detail form for the selected row, keyed by IDImport and IDref_immobile.
    ''' Nothing opens when the grid is empty or no row is selected.
    ''' </summary>
    Private Sub btnIntestatarioTerreniVisualizza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIntestatarioTerreniVisualizza.Click

        If grdIntestatarioTerreni.Rows.Count > 0 Then
            If grdIntestatarioTerreni.SelectedRows.Count > 0 Then
                Dim Frm As New frmDettaglioTerreno
                Frm.IDImport = grdIntestatarioTerreni.SelectedRows(0).Cells("IDImport").Value.ToString
                Frm.RefImmobile = grdIntestatarioTerreni.SelectedRows(0).Cells("IDref_immobile").Value.ToString
                Frm.CaricaTerreno()
                Frm.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the same lookup for the main land grid. Its IDref_immobile column must be present in
    ''' the table bound by CercaTerreno.
    ''' </summary>
    Private Sub btnTerrenoVisualizza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTerrenoVisualizza.Click

        If grdTerreni.Rows.Count > 0 Then
            If grdTerreni.SelectedRows.Count > 0 Then
                Dim Frm As New frmDettaglioTerreno
                Frm.IDImport = grdTerreni.SelectedRows(0).Cells("IDImport").Value.ToString
                Frm.RefImmobile = grdTerreni.SelectedRows(0).Cells("IDref_immobile").Value.ToString
                Frm.CaricaTerreno()
                Frm.ShowDialog()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Checks only that a row is selected. That check also covers an empty grid.
    ''' </summary>
    Private Sub btnIntestatarioFabbricatiVisualizza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIntestatarioFabbricatiVisualizza.Click
        If grdIntestatarioFabbricati.SelectedRows.Count > 0 Then
            Dim Frm As New frmDettaglioFabbricato
            Frm.IDImport = grdIntestatarioFabbricati.SelectedRows(0).Cells("IDImport").Value.ToString
            Frm.RefImmobile = grdIntestatarioFabbricati.SelectedRows(0).Cells("IDref_immobile").Value.ToString
            Frm.CaricaFabbricato()
            Frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads IDref_immobile, which SettaGrigliaFabbricato hides but keeps, to load the building
    ''' detail.
    ''' </summary>
    Private Sub btnFabbricatiVisualizza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFabbricatiVisualizza.Click
        If grdFabbricati.Rows.Count > 0 Then
            If grdFabbricati.SelectedRows.Count > 0 Then
                Dim Frm As New frmDettaglioFabbricato
                Frm.IDImport = grdFabbricati.SelectedRows(0).Cells("IDImport").Value.ToString
                Frm.RefImmobile = grdFabbricati.SelectedRows(0).Cells("IDref_immobile").Value.ToString
                Frm.CaricaFabbricato()
                Frm.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the main count to "0 note visualizzate" instead of a prompt. NotaRicerca overwrites it
    ''' when it succeeds, so the zero remains only when the search throws. The property and party
    ''' grids are cleared because they belong to the previously selected note.
    ''' </summary>
    Private Sub btnCercaNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCercaNote.Click
        Me.CaricamentoMostra()
        scattaEventi = False
        Try
            mngEsploraRicerca = New Esplora
            grdNoteImmobili.DataSource = Nothing
            grdNoteSoggetti.DataSource = Nothing
            lblNoteNumero.Text = "0 note visualizzate"
            lblNoteNumeroImmobili.Text = "Selezionare la nota"
            lblNoteNumeroSoggetti.Text = "Selezionare la nota"
            Me.NotaRicerca()
            scattaEventi = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        scattaEventi = True
        Me.CaricamentoNascondi()
    End Sub

End Class
