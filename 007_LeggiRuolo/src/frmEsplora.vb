''' <summary>
''' Lets the user search the taxpayers of a tax roll of L290 or Postel type and browse, for the
''' selected one, the accounting details, co-holders and TARSU building data. A search reads the
''' filters on the UI thread and runs on the bckRicerca worker. The worker first rebuilds the TARSU
''' crossing when it is out of date, then fills a shared table that the completion handler binds to
''' the grid. Selecting a grid row loads the detail grids, except while a search is refilling it.
''' Three flags shared between the UI thread and the worker track a running search, a requested
''' cancel and a fill in progress. A second worker, started on load, only checks whether the TARSU
''' crossing is current and sets the sync labels.
''' </summary>
Public Class frmEsplora

    ''' <summary>
    ''' ricercaCorso is true from the start of a search until its completion handler, and blocks
    ''' closing the form meanwhile. ricercaAnnullata is set by the cancel button and polled by the
    ''' crossing loops on the worker thread. The completion handler also reads it to discard the
    ''' result.
    ''' </summary>
    Dim ricercaCorso As Boolean = False : Dim ricercaAnnullata As Boolean = False
    ''' <summary>
    ''' While true, grid selection changes do not reload the detail grids.
    ''' </summary>
    Dim eventoIndesideratoRicercaIntestatari As Boolean = False
    ''' <summary>
    ''' Written by bckRicerca_DoWork on the worker thread and read only in
    ''' bckRicerca_RunWorkerCompleted, after the worker has finished.
    ''' </summary>
    Dim tblRicercaIntestatari As DataTable

    ''' <summary>
    ''' Prefills the tax code and name filters before the form loads, so callers can open it already
    ''' filtered on a subject; the user still has to start the search. The owner is activated and
    ''' brought to front first, so the modal dialog opens over it.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal own As Form, cfPiva As String, denominazione As String) As DialogResult

        Me.txtFiltroIntestatarioCodiceFiscale.Text = cfPiva
        Me.txtFiltroIntestatarioDenominazione.Text = denominazione

        own.Activate()
        own.BringToFront()

        Return MyBase.ShowDialog(own)

    End Function

    ''' <summary>
    ''' Locks the search button and the intestatari grid and shows the loading panel with its
    ''' progress bar while the worker runs. Refresh and Update force the panel to paint at once,
    ''' before the worker has produced anything. The cancel button is enabled again here because its
    ''' click handler disables it.
    ''' </summary>
    Public Sub CaricamentoMostra()

        Me.btnRicercaIntestatari.Enabled = False
        Me.btnAnnullaRicercaFabbricati.Enabled = True
        Me.grdIntestatari.Enabled = False
        Me.pnlCaricamento.Visible = True
        Me.pnlCaricamento.Refresh()
        Me.pnlCaricamento.Update()

    End Sub

    ''' <summary>
    ''' Resets the progress bar to 0, so the next crossing starts from an empty bar.
    ''' </summary>
    Public Sub CaricamentoNascondi()

        Me.btnRicercaIntestatari.Enabled = True
        Me.pbarFabbricatiRicerca.Value = 0
        Me.grdIntestatari.Enabled = True
        Me.pnlCaricamento.Visible = False

    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills the filter combos from the lookup data and preselects the first role. The role value
    ''' is parsed by position in btnRicercaIntestatari_Click and OttieniTipoRuolo, so the role combo
    ''' needs a selection before a search.
    ''' </summary>
    Public Sub CaricaCombo()

        ComboRiempi(Me.cmbFiltroIntestatarioTipoPersona, Tipologiche.OttieniNaturaGiuridica(), "DescrizioneNaturaGiuridica", "IDNaturaGiuridica", True, True)
        ComboRiempi(Me.cmbFiltroRuolo, Tipologiche.OttieniRuoli(), "DescrizioneRuolo", "CodiceFlussoRuolo", False, True)
        If Me.cmbFiltroRuolo.Items.Count > 0 Then
            Me.cmbFiltroRuolo.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' The sync check runs in the background so the form opens without waiting on the TARSU query;
    ''' its completion handler sets the connection and sync labels.
    ''' </summary>
    Private Sub frmEsplora_Load(sender As Object, e As EventArgs) Handles Me.Load

        CaricaCombo()
        Me.bckControlloSincronizzazione.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Validates the filters, locks the UI, then packs every filter into one positional array for
    ''' the worker, because DoWork cannot read controls from its thread. Any exception before
    ''' RunWorkerAsync, such as a role value without the separator, is caught. The catch then clears
    ''' the flags and unlocks the UI, since no completion handler will run.
    ''' </summary>
    Private Sub btnRicercaIntestatari_Click(sender As Object, e As EventArgs) Handles btnRicercaIntestatari.Click

        Try

            ' Suppressing grid events before the worker starts keeps the later grid refill from
            ' reloading details on every row change.
            If Not Me.ValidaFiltriRicercaIntestatario Then Exit Sub
            Me.ricercaCorso = True
            Me.eventoIndesideratoRicercaIntestatari = True
            Me.ricercaAnnullata = False
            Me.CaricamentoMostra()
            ' The role combo value packs three fields: the first character is the role type ("L"
            ' or "P"), and the rest splits on "ç" into flow code and description. For a value "L"
            ' + "A" + "ç" + "B" this gives tipoRuolo "L", codiceFlusso "A" and descRuolo "B".
            Dim tipoRuolo As String = ComboOttieniValore(Me.cmbFiltroRuolo).ToString.Substring(0, 1)
            Dim codiceFlusso As String = ComboOttieniValore(Me.cmbFiltroRuolo).ToString.Substring(1).Split("ç")(0).ToString
            Dim descRuolo As String = ComboOttieniValore(Me.cmbFiltroRuolo).ToString.Substring(1).Split("ç")(1).ToString
            ' Array positions are fixed and read back by index in bckRicerca_DoWork: 0 role type,
            ' 1 tax code, 2 name, 3 birth date, 4 birth town, 5 person type, 6-8 and 9-11 two
            ' address blocks (street, number, town), 12 flow code, 13 role description, 14
            ' crossing filter index, 15 TARSU category. Reordering here means changing both search
            ' calls.
            Me.bckRicerca.RunWorkerAsync(New Object() {tipoRuolo, Me.txtFiltroIntestatarioCodiceFiscale.Text, Me.txtFiltroIntestatarioDenominazione.Text, _
                                                    Me.txtFiltroIntestatarioDataNascita.Text, Me.txtFiltroIntestatarioComune.Text, _
                                                    ComboOttieniValore(Me.cmbFiltroIntestatarioTipoPersona), _
                                                    Me.txtFiltroIntestatarioRPIndirizzo.Text, Me.txtFiltroIntestatarioRPCivico.Text, Me.txtFiltroIntestatarioRPComune.Text, _
                                                    Me.txtFiltroIntestatarioRSIndirizzo.Text, Me.txtFiltroIntestatarioRSCivico.Text, Me.txtFiltroIntestatarioRSComune.Text, _
                                                    codiceFlusso, descRuolo, Me.cmbFiltroIncrocio.SelectedIndex.ToString(), Me.txtFiltroCategoriaDatiMetriciTARSU.Text})

        Catch ex As Exception

            Me.ricercaCorso = False
            Me.eventoIndesideratoRicercaIntestatari = False
            Me.CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Shows one of three states. A connected Leggi Tarsu shows either the synchronised or the
    ''' not-synchronised label, and without a connection both labels are hidden.
    ''' </summary>
    Public Sub SettaSincronizzazione(ruoloTarsuSincronizzati As Boolean)

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTarsu) Then

            If ruoloTarsuSincronizzati Then

                Me.lblNonSincronizzato.Visible = False
                Me.lblSincronizzato.Visible = True

            Else

                Me.lblNonSincronizzato.Visible = True
                Me.lblSincronizzato.Visible = False

            End If

        Else
            Me.lblNonSincronizzato.Visible = False
            Me.lblSincronizzato.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. e.Result is always a two-element array, an error flag and a
    ''' message, because exceptions are caught here rather than surfacing through e.Error. The
    ''' completion handler casts element 0 without checking e.Error.
    ''' </summary>
    Private Sub bckRicerca_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckRicerca.DoWork

        Try

            ' The crossing columns the search reads and filters on are worked out again first, when
            ' the TARSU data are not the ones last crossed with the roll.
            If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTarsu) AndAlso Not RuoloEsplora.RuoloTarsuSincronizzati() Then
                Me.SincronizzaTarsu()
            End If

            ' Postel search uses only positions 1, 2, 5-8, 12, 14 and 15 of the argument array;
            ' birth data, the second address block and the role description apply to L290 only. A
            ' role type other than "L" or "P" runs no search and leaves the table field as it was.
            Dim obj As New RuoloEsplora
            If e.Argument(0) = "L" Then
                'Ricerca ruolo L290
                Me.tblRicercaIntestatari = _
                    obj.IntestatarioRicercaL290(e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), _
                                                e.Argument(7), e.Argument(8), e.Argument(9), e.Argument(10), e.Argument(11), e.Argument(12), e.Argument(13), e.Argument(14), e.Argument(15))

            ElseIf e.Argument(0) = "P" Then
                'Ricerca ruolo POSTEL
                Me.tblRicercaIntestatari = _
                    obj.IntestatarioRicercaPostel(e.Argument(1), e.Argument(2), e.Argument(5), e.Argument(6), e.Argument(7), e.Argument(8), e.Argument(12), e.Argument(14), e.Argument(15))

            End If

            e.Result = New Object() {False, ""}

        Catch ex As Exception

            e.Result = New Object() {True, ex.Message}

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork, also after a cancel, so the UI is always unlocked here.
    ''' On error a message is shown and the grid keeps its previous rows.
    ''' </summary>
    Private Sub bckRicerca_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckRicerca.RunWorkerCompleted

        Me.ricercaCorso = False

        Me.CaricamentoNascondi()

        If CBool(e.Result(0)) Then

            MessageBox.Show("Errore durante la ricerca:" & e.Result(1), "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Else

            ' A cancel requested at any point before completion discards the result, even if the
            ' search itself finished.
            If Me.ricercaAnnullata Then
                Me.eventoIndesideratoRicercaIntestatari = False
                Exit Sub
            End If

            ' The grid is filled while the suppress flag is still set, so the selection changes
            ' raised by binding do not each query the details.
            GrigliaRiempi(Me.grdIntestatari, Me.tblRicercaIntestatari)
            Me.lblNumeroIntestatari.Text = Me.tblRicercaIntestatari.Rows.Count.ToString & " intestatari visualizzati"
            ' SettaGrigliaIntestatari picks its column layout from the role combo, not from the
            ' grid columns.
            If Me.grdIntestatari.DataSource IsNot Nothing Then
                Me.SettaGrigliaIntestatari()
            End If
            Me.ScaricaDati()

            ' A tax code of 11 or 16 characters is taken as a complete VAT number or tax code.
            ' With no row selected (for example no match in the roll), its TARSU data are still
            ' loaded directly from the typed code.
            If (Me.txtFiltroIntestatarioCodiceFiscale.Text.Length = 11 Or Me.txtFiltroIntestatarioCodiceFiscale.Text.Length = 16) And Me.grdIntestatari.SelectedRows.Count = 0 Then
                Me.ScaricaDatiTarsu(Me.txtFiltroIntestatarioCodiceFiscale.Text.Trim())
            End If

        End If

        ' This flag is set before the search so that refilling the grid does not fire ScaricaDati
        ' once per selection change. ScaricaDati runs once, explicitly, after the fill. The
        ' cancelled-search branch above clears it before returning.
        Me.eventoIndesideratoRicercaIntestatari = False

    End Sub

    ''' <summary>
    ''' Reads the role type from the current combo selection, so it reflects what the user picked
    ''' now, not what the grid was filled with.
    ''' </summary>
    Public Function OttieniTipoRuolo() As String

        Return (ComboOttieniValore(Me.cmbFiltroRuolo)).ToString.Substring(0, 1)

    End Function

    ''' <summary>
    ''' Detects the role type from the columns of the bound grid, so detail loading, printing and
    ''' the context menu follow the data actually shown even if the combo has changed since the
    ''' search. Returns "" for an empty grid.
    ''' </summary>
    Private Function TipoRuoloGriglia() As String

        If Me.grdIntestatari.Columns.Contains("CodicePartita") Then Return "L"
        If Me.grdIntestatari.Columns.Contains("IDRigaPoste") Then Return "P"
        Return ""

    End Function

    ''' <summary>
    ''' Crossing of the whole roll, L290 and Postel taxpayers, with the Leggi Tarsu subjects. It runs
    ''' on the search worker with the search's progress bar and cancel. A cancelled crossing writes
    ''' nothing, so the data stay not synchronised; a finished one is written with the TARSU counts
    ''' and the label turns to synchronised.
    ''' </summary>
    Public Sub SincronizzaTarsu()

        ' Both queries add an IncrocioTarsu column as an empty string; the two crossing methods
        ' set it to "SI" on a match, and unmatched rows keep the empty value when saved.
        Dim tblL290 As DataTable = Nothing
        Dim tblPostel As DataTable = Nothing
        DB.ExecQry("SELECT IDIntestatario,CFIntestatarioRuolo,'' AS IncrocioTarsu FROM Intestatario", tblL290)
        DB.ExecQry("SELECT IDRigaPoste,CODFISC,'' AS IncrocioTarsu FROM PosteDati", tblPostel)
        Me.SettaIncrocioTarsuL290(tblL290)
        Me.SettaIncrocioTarsuPostel(tblPostel)
        ' Checked only after both passes: a cancel during the L290 pass also stops the Postel pass
        ' at its first inner check, and neither table is saved.
        If Me.ricercaAnnullata Then Exit Sub
        RuoloEsplora.SalvaIncrocioTarsu(tblL290, tblPostel)
        ' Invoke is needed because this method runs on the search worker thread and the labels
        ' belong to the UI thread.
        Me.Invoke(Sub() Me.SettaSincronizzazione(True))

    End Sub

    ''' <summary>
    ''' Marks each roll taxpayer whose tax code appears among the TARSU subjects. The comparison is
    ''' case-insensitive and ignores blank codes on either side, so "abc" matches "ABC" but two
    ''' empty codes never match. The inner loop stops at the first match, making the cost up to rows
    ''' times subjects comparisons. Rows are changed in place; the caller's table is the result.
    ''' </summary>
    Public Sub SettaIncrocioTarsuL290(ByRef tblDatiIntestatari As DataTable)

        Dim obj As New Tarsu
        Dim tblSoggettiTARSU As DataTable = obj.SoggettiOttieniCodiceFiscalePIVA()

        For i As Integer = 0 To tblDatiIntestatari.Rows.Count - 1

            ' Reports progress once per roll row; the bar's maximum is the row count, so a table
            ' of 500 rows moves the bar from 0 to 499.
            CaricamentoSettaProgress(i, tblDatiIntestatari.Rows.Count)

            For s As Integer = 0 To tblSoggettiTARSU.Rows.Count - 1

                ' Checked in the inner loop so a cancel takes effect within one comparison. The
                ' table is left partly marked, but SincronizzaTarsu then skips the save.
                If Me.ricercaAnnullata Then Exit Sub

                If tblDatiIntestatari.Rows(i)("CFIntestatarioRuolo").ToString.ToUpper = tblSoggettiTARSU.Rows(s)("CF").ToString.ToUpper And _
                    tblDatiIntestatari.Rows(i)("CFIntestatarioRuolo").ToString.Trim <> "" And tblSoggettiTARSU.Rows(s)("CF").ToString.Trim <> "" Then

                    tblDatiIntestatari.Rows(i)("IncrocioTarsu") = "SI"
                    Exit For

                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Same crossing as SettaIncrocioTarsuL290, on Postel rows keyed by CODFISC: case-insensitive,
    ''' blank codes never match, first match wins, rows are marked in place.
    ''' </summary>
    Public Sub SettaIncrocioTarsuPostel(ByRef tblDatiIntestatari As DataTable)

        Dim obj As New Tarsu
        Dim tblSoggettiTARSU As DataTable = obj.SoggettiOttieniCodiceFiscalePIVA()

        For i As Integer = 0 To tblDatiIntestatari.Rows.Count - 1

            ' The progress bar restarts for this pass, with its maximum set to the Postel row
            ' count.
            CaricamentoSettaProgress(i, tblDatiIntestatari.Rows.Count)

            For s As Integer = 0 To tblSoggettiTARSU.Rows.Count - 1

                If Me.ricercaAnnullata Then Exit Sub

                If tblDatiIntestatari.Rows(i)("CODFISC").ToString.ToUpper = tblSoggettiTARSU.Rows(s)("CF").ToString.ToUpper And _
                    tblDatiIntestatari.Rows(i)("CODFISC").ToString.Trim <> "" And tblSoggettiTARSU.Rows(s)("CF").ToString.Trim <> "" Then

                    tblDatiIntestatari.Rows(i)("IncrocioTarsu") = "SI"
                    Exit For

                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Delegate used to marshal progress updates from the worker thread back to the UI thread.
    ''' </summary>
    Public Delegate Sub CaricamentoSettaProgressDelegato(ByVal corr As Integer, ByVal mass As Integer)

    ''' <summary>
    ''' Safe to call from either thread: from the worker it re-invokes itself on the UI thread and
    ''' returns, and from the UI thread it updates the bar directly. It is never called with a count
    ''' of 0, because the loops do not run on empty tables.
    ''' </summary>
    Public Sub CaricamentoSettaProgress(ByVal corr As Integer, ByVal mass As Integer)

        If Me.InvokeRequired Then
            Me.Invoke(New CaricamentoSettaProgressDelegato(AddressOf CaricamentoSettaProgress), corr, mass)
            Exit Sub
        End If

        ' Maximum is set before Value so each value is checked against the current table's row
        ' count.
        Me.pbarFabbricatiRicerca.Maximum = mass
        Me.pbarFabbricatiRicerca.Value = corr

    End Sub

    ''' <summary>
    ''' Lays out the intestatari grid for the role type selected in the combo. Optional crossing
    ''' columns are tested for Nothing first, because the name lookup returns Nothing when the
    ''' search result lacks them. The other columns are accessed directly and must be present in the
    ''' result.
    ''' </summary>
    Public Sub SettaGrigliaIntestatari()

        Dim gr As DataGridView

        If Me.OttieniTipoRuolo() = "L" Then

            gr = Me.grdIntestatari
            gr.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

            gr.Columns("CodicePartita").Visible = False
            gr.Columns("fIDImport").Visible = False
            If gr.Columns("INCROCIOCF") IsNot Nothing Then
                gr.Columns("INCROCIOCF").Width = 55
                gr.Columns("INCROCIOCF").HeaderText = "TARSU"
                gr.Columns("INCROCIOCF").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                gr.Columns("INCROCIOCF").DefaultCellStyle.ForeColor = Color.Red
            End If
            ' The address crossing column is styled but kept hidden.
            If gr.Columns("INCROCIOINDIRIZZO") IsNot Nothing Then
                gr.Columns("INCROCIOINDIRIZZO").Visible = False
                gr.Columns("INCROCIOINDIRIZZO").Width = 72
                gr.Columns("INCROCIOINDIRIZZO").HeaderText = "TARSU(Ind.)"
                gr.Columns("INCROCIOINDIRIZZO").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                gr.Columns("INCROCIOINDIRIZZO").DefaultCellStyle.ForeColor = Color.Red
            End If
            If gr.Columns("IncUnImmobile") IsNot Nothing Then
                gr.Columns("IncUnImmobile").Width = 85
                gr.Columns("IncUnImmobile").HeaderText = "TARSU 1 imm."
            End If

            gr.Columns("CFIntestatarioRuolo").HeaderText = "Cod.Fisc/P.Iva"
            gr.Columns("CFIntestatarioRuolo").Width = 120

            gr.Columns("Denominazione").HeaderText = "Cognome/Denominazione"
            gr.Columns("Denominazione").Width = 192

            gr.Columns("Sesso").HeaderText = "Sesso"
            gr.Columns("Sesso").Width = 45

            gr.Columns("DataNascita").HeaderText = "Data nasc."
            gr.Columns("DataNascita").Width = 87

            gr.Columns("comuneNascita").HeaderText = "Luogo nasc."
            gr.Columns("comuneNascita").Width = 105

            gr.Columns("Indirizzo").HeaderText = "Rec.Indirizzo"
            gr.Columns("Indirizzo").Width = 90

            gr.Columns("Civico").HeaderText = "Civico"
            gr.Columns("Civico").Width = 50

            gr.Columns("CAP").HeaderText = "CAP"
            gr.Columns("CAP").Width = 45

            gr.Columns("RecapitoComune").HeaderText = "Rec.Comune"
            gr.Columns("RecapitoComune").Width = 75

            gr.Columns("Localita").Visible = False
            gr.Columns("Localita").HeaderText = "Rec.Località"
            gr.Columns("Localita").Width = 80

            gr.Columns("AltroRecapitoIndirizzo").Visible = False
            gr.Columns("AltroRecapitoIndirizzo").HeaderText = "Altr.Rec.Indirizzo"
            gr.Columns("AltroRecapitoIndirizzo").Width = 90

            gr.Columns("AltroRecapitoCivico").Visible = False
            gr.Columns("AltroRecapitoCivico").HeaderText = "Altr.Rec.Civico"
            gr.Columns("AltroRecapitoCivico").Width = 85

            gr.Columns("AltroRecapitoCAP").Visible = False
            gr.Columns("AltroRecapitoCAP").HeaderText = "Altr.Rec.CAP"
            gr.Columns("AltroRecapitoCAP").Width = 80

            gr.Columns("AltroRecapitoComune").Visible = False
            gr.Columns("AltroRecapitoComune").HeaderText = "Altr.Rec.Comune"
            gr.Columns("AltroRecapitoComune").Width = 90

            gr.Columns("AltroRecapitoLocalita").Visible = False
            gr.Columns("AltroRecapitoLocalita").HeaderText = "Altr.Rec.Località"
            gr.Columns("AltroRecapitoLocalita").Width = 90

            gr = Nothing

        Else

            gr = Me.grdIntestatari
            gr.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

            gr.Columns("IDRigaPoste").Visible = False
            gr.Columns("fIDImport").Visible = False
            If gr.Columns("INCROCIOCF") IsNot Nothing Then
                gr.Columns("INCROCIOCF").Width = 55
                gr.Columns("INCROCIOCF").HeaderText = "TARSU"
                gr.Columns("INCROCIOCF").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                gr.Columns("INCROCIOCF").DefaultCellStyle.ForeColor = Color.Red
            End If
            If gr.Columns("INCROCIOINDIRIZZO") IsNot Nothing Then
                gr.Columns("INCROCIOINDIRIZZO").Visible = False
                gr.Columns("INCROCIOINDIRIZZO").Width = 72
                gr.Columns("INCROCIOINDIRIZZO").HeaderText = "TARSU(Ind.)"
                gr.Columns("INCROCIOINDIRIZZO").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
                gr.Columns("INCROCIOINDIRIZZO").DefaultCellStyle.ForeColor = Color.Red
            End If
            If gr.Columns("IncUnImmobile") IsNot Nothing Then
                gr.Columns("IncUnImmobile").Width = 85
                gr.Columns("IncUnImmobile").HeaderText = "TARSU 1 imm."
            End If

            gr.Columns("CODFISC").HeaderText = "Cod.Fisc/P.Iva"
            gr.Columns("CODFISC").Width = 120

            gr.Columns("NOME1").HeaderText = "Cognome/Denominazione"
            gr.Columns("NOME1").Width = 230

            gr.Columns("IndirizzoDenominazione").HeaderText = "Indirizzo"
            gr.Columns("IndirizzoDenominazione").Width = 150

            gr.Columns("IndirizzoCivico").HeaderText = "Civico"
            gr.Columns("IndirizzoCivico").Width = 50

            gr.Columns("CAP").HeaderText = "CAP"
            gr.Columns("CAP").Width = 60

            gr.Columns("DEST").HeaderText = "Comune"
            gr.Columns("DEST").Width = 140

            gr.Columns("PROV").HeaderText = "Provincia"
            gr.Columns("PROV").Width = 60

            gr = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Requires a role and, when the birth date field holds more than its mask, a complete valid
    ''' date. An empty masked date passes, so birth date stays an optional filter.
    ''' </summary>
    Public Function ValidaFiltriRicercaIntestatario() As Boolean

        If ComboOttieniValore(Me.cmbFiltroRuolo) = "" Then

            MessageBox.Show("Filtro ruolo è un campo obbligatorio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        ElseIf Fn.MaskDataRimuovi(Me.txtFiltroIntestatarioDataNascita.Text) <> "" And Not Fn.IsDate(Me.txtFiltroIntestatarioDataNascita.Text, Fn.FormatoData.Completo) Then

            MessageBox.Show("Filtro data nascita non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        Else

            Return True

        End If

    End Function

    ''' <summary>
    ''' Fires for every selection change, including those raised while a search rebinds the grid;
    ''' the flag lets those pass without loading details.
    ''' </summary>
    Private Sub grdIntestatari_SelectionChanged(sender As Object, e As EventArgs) Handles grdIntestatari.SelectionChanged

        If Not Me.eventoIndesideratoRicercaIntestatari Then
            Me.ScaricaDati()
        End If

    End Sub

    ''' <summary>
    ''' Clears all three detail grids and labels first, so a row without details, or no selection,
    ''' never shows the previous subject's data. It then reloads them for the first selected row,
    ''' using the key columns of whichever role type the grid holds.
    ''' </summary>
    Public Sub ScaricaDati()

        Me.lblNumeroCointestatari.Text = "Selezionare un intestatario"
        Me.grdCointestatari.DataSource = Nothing
        Me.lblNumeroDatiContabili.Text = "Selezionare un intestatario"
        Me.grdDatiContabili.DataSource = Nothing
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTarsu) Then
            Me.lblNumeroDatiMetriciTarsu.Text = "Selezionare un intestatario"
        Else
            Me.lblNumeroDatiMetriciTarsu.Text = "Leggi Tarsu non connesso"
        End If
        Me.grdDatiMetriciTarsu.DataSource = Nothing

        If Me.grdIntestatari.SelectedRows.Count > 0 Then

            If TipoRuoloGriglia() = "L" Then

                'Ricerca ruolo L290

                Dim obj As New RuoloEsplora()
                ' L290 details are keyed by import id and partita code together; both queries
                ' below use the same pair.
                Dim tbl As DataTable = obj.DatiContabiliRicercaL290(Me.grdIntestatari.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                                                                  Me.grdIntestatari.SelectedRows(0).Cells("CodicePartita").Value.ToString)
                GrigliaRiempi(Me.grdDatiContabili, tbl)
                Me.lblNumeroDatiContabili.Text = tbl.Rows.Count.ToString & " dettagli contabili visualizzati"
                SettaGrigliaDatiContabili()

                tbl = obj.CointestatariRicercaL290(Me.grdIntestatari.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                                                   Me.grdIntestatari.SelectedRows(0).Cells("CodicePartita").Value.ToString)
                GrigliaRiempi(Me.grdCointestatari, tbl)
                Me.lblNumeroCointestatari.Text = tbl.Rows.Count.ToString & " cointestatari visualizzati"
                SettaGrigliaCointestatari()

                ScaricaDatiTarsu(Me.grdIntestatari.SelectedRows(0).Cells("CFIntestatarioRuolo").Value.ToString.Trim)

            ElseIf TipoRuoloGriglia() = "P" Then

                'Ricerca ruolo POSTEL

                Dim obj As New RuoloEsplora()
                Dim tbl As DataTable = obj.DatiContabiliRicercaPostel(Me.grdIntestatari.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                                                                  Me.grdIntestatari.SelectedRows(0).Cells("IDRigaPoste").Value.ToString)
                GrigliaRiempi(Me.grdDatiContabili, tbl)

                Me.lblNumeroDatiContabili.Text = tbl.Rows.Count.ToString & " dettagli contabili visualizzati"
                SettaGrigliaDatiContabili()

                ' Postel rolls have no co-holders, so only the label changes and the co-holder
                ' grid stays empty from the reset above.
                Me.lblNumeroCointestatari.Text = "Cointestatari inesistenti nel ruolo POSTEL"

                ScaricaDatiTarsu(Me.grdIntestatari.SelectedRows(0).Cells("CODFISC").Value.ToString.Trim)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Loads the TARSU buildings of one tax code, or sets an explanatory label when Leggi Tarsu is
    ''' not connected or the code is empty. Callers trim the code first, so a code of only spaces
    ''' counts as empty.
    ''' </summary>
    Public Sub ScaricaDatiTarsu(ByVal codfisc As String)

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTarsu) Then

            If codfisc = "" Then
                Me.lblNumeroDatiMetriciTarsu.Text = "Codice fiscale o Partita IVA non presente per il soggetto selezionato"
            Else
                Dim obj As New Tarsu()
                Dim tbl As DataTable = obj.SoggettiFabbricatiRicerca(codfisc)
                GrigliaRiempi(Me.grdDatiMetriciTarsu, tbl)
                Me.lblNumeroDatiMetriciTarsu.Text = tbl.Rows.Count.ToString & " dati metrici"
                SettaGrigliaDatiMetrici()
            End If

        Else
            Me.lblNumeroDatiMetriciTarsu.Text = "Leggi Tarsu non connesso"
        End If

    End Sub

    ''' <summary>
    ''' Chooses the layout from the grid's columns, matching how ScaricaDati chose which accounting
    ''' query to run.
    ''' </summary>
    Public Sub SettaGrigliaDatiContabili()

        If TipoRuoloGriglia() = "L" Then

            Me.grdDatiContabili.Columns("fIDImport").Visible = False
            Me.grdDatiContabili.Columns("IDDatiContabili").Visible = False
            Me.grdDatiContabili.Columns("AnnoRiferimento").HeaderText = "Anno"
            Me.grdDatiContabili.Columns("AnnoRiferimento").Width = 50
            Me.grdDatiContabili.Columns("CodiceTributo").HeaderText = "Cod.Tributo"
            Me.grdDatiContabili.Columns("CodiceTributo").Width = 75
            Me.grdDatiContabili.Columns("DescrizioneTributo").HeaderText = "Desc.Tributo"
            Me.grdDatiContabili.Columns("DescrizioneTributo").Width = 125
            Me.grdDatiContabili.Columns("Imponibile").HeaderText = "Imponibile"
            Me.grdDatiContabili.Columns("Imponibile").Width = 70
            Me.grdDatiContabili.Columns("Imposta").HeaderText = "Imposta"
            Me.grdDatiContabili.Columns("Imposta").Width = 70
            Me.grdDatiContabili.Columns("NumeroSemestriCalcoloInteressi").Visible = False
            Me.grdDatiContabili.Columns("NumeroSemestriCalcoloInteressi").HeaderText = "Num.Semestri Calc.Interessi"
            Me.grdDatiContabili.Columns("NumeroSemestriCalcoloInteressi").Width = 165
            Me.grdDatiContabili.Columns("DataDecorrenzaInteressi").Visible = False
            Me.grdDatiContabili.Columns("DataDecorrenzaInteressi").HeaderText = "Data Decorr.Interessi"
            Me.grdDatiContabili.Columns("DataDecorrenzaInteressi").Width = 130
            Me.grdDatiContabili.Columns("CodiceReparto").HeaderText = "Cod.Reparto"
            Me.grdDatiContabili.Columns("CodiceReparto").Width = 70
            Me.grdDatiContabili.Columns("InformazioniCartella").HeaderText = "Info Cartella"
            Me.grdDatiContabili.Columns("InformazioniCartella").Width = 487

        ElseIf TipoRuoloGriglia() = "P" Then

            Me.grdDatiContabili.Columns("fIDImport").Visible = False
            Me.grdDatiContabili.Columns("IDDettaglio").Visible = False
            Me.grdDatiContabili.Columns("Anno").HeaderText = "Anno"
            Me.grdDatiContabili.Columns("Anno").Width = 50
            Me.grdDatiContabili.Columns("Importo").HeaderText = "Importo"
            Me.grdDatiContabili.Columns("Importo").Width = 75
            Me.grdDatiContabili.Columns("CAUSALE").HeaderText = "Causale"
            Me.grdDatiContabili.Columns("CAUSALE").Width = 299
            Me.grdDatiContabili.Columns("UBIC").HeaderText = "Ubicazione"
            Me.grdDatiContabili.Columns("UBIC").Width = 240
            Me.grdDatiContabili.Columns("CAT").HeaderText = "Cat"
            Me.grdDatiContabili.Columns("CAT").Width = 240
            Me.grdDatiContabili.Columns("MQ").HeaderText = "MQ"
            Me.grdDatiContabili.Columns("MQ").Width = 40

        End If


    End Sub

    ''' <summary>
    ''' Uses only L290 column names and is called only from the L290 branch of ScaricaDati.
    ''' </summary>
    Public Sub SettaGrigliaCointestatari()

        'Ruolo L290

        Me.grdCointestatari.Columns("fIDImport").Visible = False
        Me.grdCointestatari.Columns("IDCointestatario").Visible = False
        Me.grdCointestatari.Columns("CodiceFiscaleDebitore").HeaderText = "Cod.Fiscale"
        Me.grdCointestatari.Columns("CodiceFiscaleDebitore").Width = 125
        Me.grdCointestatari.Columns("Cognome").HeaderText = "Cognome/Denominazione"
        Me.grdCointestatari.Columns("Cognome").Width = 182
        Me.grdCointestatari.Columns("Nome").HeaderText = "Nome"
        Me.grdCointestatari.Columns("Nome").Width = 119
        Me.grdCointestatari.Columns("Sesso").HeaderText = "Sesso"
        Me.grdCointestatari.Columns("Sesso").Width = 45
        Me.grdCointestatari.Columns("DataNascita").HeaderText = "Data nasc."
        Me.grdCointestatari.Columns("DataNascita").Width = 87
        Me.grdCointestatari.Columns("comuneNascita").HeaderText = "Luogo nasc"
        Me.grdCointestatari.Columns("comuneNascita").Width = 105
        Me.grdCointestatari.Columns("Indirizzo").HeaderText = "Rec.Indirizzo"
        Me.grdCointestatari.Columns("Indirizzo").Width = 110
        Me.grdCointestatari.Columns("Civico").HeaderText = "Civico"
        Me.grdCointestatari.Columns("Civico").Width = 50
        Me.grdCointestatari.Columns("CAP").HeaderText = "CAP"
        Me.grdCointestatari.Columns("CAP").Width = 45
        Me.grdCointestatari.Columns("RecapitoComune").HeaderText = "Rec.Comune"
        Me.grdCointestatari.Columns("RecapitoComune").Width = 75

        Me.grdCointestatari.Columns("Localita").Visible = False
        Me.grdCointestatari.Columns("Localita").HeaderText = "Rec.Località"
        Me.grdCointestatari.Columns("Localita").Width = 90

        Me.grdCointestatari.Columns("AltroRecapitoIndirizzo").Visible = False
        Me.grdCointestatari.Columns("AltroRecapitoIndirizzo").HeaderText = "Altr.Rec.Indirizzo"
        Me.grdCointestatari.Columns("AltroRecapitoIndirizzo").Width = 90

        Me.grdCointestatari.Columns("AltroRecapitoCivico").Visible = False
        Me.grdCointestatari.Columns("AltroRecapitoCivico").HeaderText = "Altr.Rec.Civico"
        Me.grdCointestatari.Columns("AltroRecapitoCivico").Width = 85

        Me.grdCointestatari.Columns("AltroRecapitoCAP").Visible = False
        Me.grdCointestatari.Columns("AltroRecapitoCAP").HeaderText = "Altr.Rec.CAP"
        Me.grdCointestatari.Columns("AltroRecapitoCAP").Width = 80

        Me.grdCointestatari.Columns("AltroRecapitoComune").Visible = False
        Me.grdCointestatari.Columns("AltroRecapitoComune").HeaderText = "Altr.Rec.Comune"
        Me.grdCointestatari.Columns("AltroRecapitoComune").Width = 90

        Me.grdCointestatari.Columns("AltroRecapitoLocalita").Visible = False
        Me.grdCointestatari.Columns("AltroRecapitoLocalita").HeaderText = "Altr.Rec.Località"
        Me.grdCointestatari.Columns("AltroRecapitoLocalita").Width = 90

    End Sub

    ''' <summary>
    ''' Hides the id columns and sets headers and widths for the TARSU building data; the cadastral
    ''' columns here are the ones the context menu reads from the selected row.
    ''' </summary>
    Public Sub SettaGrigliaDatiMetrici()

        With Me.grdDatiMetriciTarsu


            .Columns("Uiu_Id").Visible = False
            .Columns("IDImport").Visible = False
            .Columns("Categoria").Width = 30
            .Columns("Categoria").HeaderText = "Cat."
            .Columns("DescrizioneCategoria").Width = 160
            .Columns("DescrizioneCategoria").HeaderText = "Descrizione Cat."
            .Columns("SezUrb").Width = 48
            .Columns("SezUrb").HeaderText = "Sezione"
            .Columns("Foglio").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Numero").Width = 45
            .Columns("Numero").HeaderText = "Numero"
            .Columns("Denominatore").Width = 60
            .Columns("Denominatore").HeaderText = "Denominatore"
            .Columns("Sub").Width = 60
            .Columns("Sub").HeaderText = "Subalterno"
            .Columns("Superficie").Width = 50
            .Columns("Superficie").HeaderText = "Superficie"
            .Columns("TotAmb").Width = 50
            .Columns("TotAmb").HeaderText = "Tot.Amb."
            .Columns("TotA").Width = 40
            .Columns("TotA").HeaderText = "Tot.A"
            .Columns("TotB").Width = 40
            .Columns("TotB").HeaderText = "Tot.B"
            .Columns("TotC").Width = 40
            .Columns("TotC").HeaderText = "Tot.C"
            .Columns("TotH").Width = 40
            .Columns("TotH").HeaderText = "Tot.H"
            .Columns("IndirizzoFabbricato").Width = 125
            .Columns("IndirizzoFabbricato").HeaderText = "Indirizzo"
            .Columns("Localita").Width = 90
            .Columns("Localita").HeaderText = "Località"
            .Columns("Piano").Width = 50
            .Columns("Piano").HeaderText = "Piano"
            .Columns("Interno").Width = 50
            .Columns("Interno").HeaderText = "Interno"
            .Columns("Scala").Width = 45
            .Columns("Scala").HeaderText = "Scala"

        End With

    End Sub

    ''' <summary>
    ''' Only sets the flag: a running crossing stops at its next check, while a search query already
    ''' executing completes and its result is discarded. The button stays disabled until
    ''' CaricamentoMostra re-enables it at the next search.
    ''' </summary>
    Private Sub btnAnnullaRicercaFabbricati_Click(sender As Object, e As EventArgs) Handles btnAnnullaRicercaFabbricati.Click

        Me.ricercaAnnullata = True
        Me.btnAnnullaRicercaFabbricati.Enabled = False

    End Sub

    ''' <summary>
    ''' Closing is refused while a search runs, so the worker cannot complete on a closed form.
    ''' </summary>
    Private Sub frmEsplora_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Me.ricercaCorso Then
            MessageBox.Show("E' in corso una ricerca, annullare l'operazione prima di uscire", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Builds a print file for the selected subject with the keys of the role type shown in the
    ''' grid, then shows it in a modal viewer. The viewer is disposed once the dialog closes.
    ''' </summary>
    Private Sub btnRiepilogoSoggetto_Click(sender As Object, e As EventArgs) Handles btnRiepilogoSoggetto.Click

        If Me.grdIntestatari.SelectedRows.Count > 0 Then
            Dim frmSt As New frmStampaGriglie
            Dim obj As New RuoloEsplora()
            If TipoRuoloGriglia() = "L" Then
                frmSt.NomeFile = obj.SoggettoStampaDettaglioL290(Me.grdIntestatari.SelectedRows(0).Cells("CFIntestatarioRuolo").Value.ToString, _
                                                                 Me.grdIntestatari.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                                                                 Me.grdIntestatari.SelectedRows(0).Cells("CodicePartita").Value.ToString)
            ElseIf TipoRuoloGriglia() = "P" Then
                frmSt.NomeFile = obj.SoggettoStampaDettaglioPostel(Me.grdIntestatari.SelectedRows(0).Cells("CODFISC").Value.ToString, _
                                                                  Me.grdIntestatari.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                                                                  Me.grdIntestatari.SelectedRows(0).Cells("IDRigaPoste").Value.ToString)
            End If
            frmSt.VisualizzaDocumento()
            frmSt.ShowDialog()
            frmSt.Dispose()
        Else
            MessageBox.Show("Selezionare il soggetto per cui si desidera ottenere il riepilogo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub btnSvuotaFiltri_Click(sender As Object, e As EventArgs) Handles btnSvuotaFiltri.Click

        Me.SvuotaFiltri()

    End Sub

    ''' <summary>
    ''' Resets the filters to their defaults: first role, first crossing option, first person type
    ''' and empty text fields. It does not start a search.
    ''' </summary>
    Public Sub SvuotaFiltri()

        If Me.cmbFiltroRuolo.Items.Count > 0 Then
            Me.cmbFiltroRuolo.SelectedIndex = 0
        End If
        Me.cmbFiltroIncrocio.SelectedIndex = 0
        Me.txtFiltroIntestatarioCodiceFiscale.Clear()
        Me.txtFiltroIntestatarioDenominazione.Clear()
        Me.txtFiltroIntestatarioDataNascita.Clear()
        Me.txtFiltroIntestatarioComune.Clear()
        Me.cmbFiltroIntestatarioTipoPersona.SelectedIndex = 0
        Me.txtFiltroIntestatarioRPIndirizzo.Clear()
        Me.txtFiltroIntestatarioRPCivico.Clear()
        Me.txtFiltroIntestatarioRPComune.Clear()
        Me.txtFiltroIntestatarioRSIndirizzo.Clear()
        Me.txtFiltroIntestatarioRSCivico.Clear()
        Me.txtFiltroIntestatarioRSComune.Clear()

    End Sub

    ''' <summary>
    ''' Cancels the menu when right-clicking a header, the row-header column or empty space (index
    ''' -1). Otherwise it stores the row under the mouse in the menu's Tag, because the clicked row
    ''' need not be the selected one.
    ''' </summary>
    Private Sub ctxMenuIntestatari_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuIntestatari.Opening

        Dim mousePos As Point = Me.grdIntestatari.PointToClient(MousePosition)
        Dim ht As DataGridView.HitTestInfo = Me.grdIntestatari.HitTest(mousePos.X, mousePos.Y)
        If ht.ColumnIndex = -1 Or ht.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
        Me.ctxMenuIntestatari.Tag = Me.grdIntestatari.Rows(ht.RowIndex)

    End Sub

    ''' <summary>
    ''' Sends an action to GALLAREX for the row stored in the menu Tag, with the logged-in
    ''' credentials. Tag is typed Object, so its Cells access is late-bound. Any failure, including
    ''' a missing column or a refused send, is shown as a warning after hiding the menu.
    ''' </summary>
    Private Sub ctxMenuIntestatari_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuIntestatari.ItemClicked

        Try

            Dim azione As New LicenseManager.ProductLink.Azione()
            Dim tsbItemName As String = e.ClickedItem.Name

            ' Cross search needs only the tax code, read from the column that matches the role
            ' type shown.
            If tsbItemName = Me.btnGALLAREXRicercaIncrociata.Name Then

                azione.Comando = "RicercaIncrociata_CF"
                If TipoRuoloGriglia() = "L" Then
                    azione.Parametri.Add(Me.ctxMenuIntestatari.Tag.Cells("CFIntestatarioRuolo").Value.ToString)
                Else
                    azione.Parametri.Add(Me.ctxMenuIntestatari.Tag.Cells("CODFISC").Value.ToString)
                End If

            ElseIf tsbItemName = Me.btnGALLAREXCruscottoAccertamenti.Name Then

                ' Setto tutti i parametri chiave al fine di aprire correttamente Ge.Da.T.
                ' Carico, di seguito, tutte le variabili della tabella. Non tutti i cambi di nome sono previsti nel caso
                ' in cui la tabella sia cambiata e non lo sia stato anche il suo codice

                Dim parCodiceFiscale As String = String.Empty
                Dim parSezioneUrbana As String = String.Empty
                Dim parFoglio As String = String.Empty
                Dim parNumero As String = String.Empty
                Dim parDenominatore As String = String.Empty
                Dim parSubalterno As String = String.Empty
                Dim parIndirizzo As String = String.Empty
                Dim parCategoria As String = String.Empty
                Dim parDenominazione As String = String.Empty


                If TipoRuoloGriglia() = "L" Then
                    parCodiceFiscale = Me.ctxMenuIntestatari.Tag.Cells("CFIntestatarioRuolo").Value.ToString
                    parDenominazione = Me.ctxMenuIntestatari.Tag.Cells("Denominazione").Value.ToString
                Else
                    parCodiceFiscale = Me.ctxMenuIntestatari.Tag.Cells("CODFISC").Value.ToString
                    parDenominazione = Me.ctxMenuIntestatari.Tag.Cells("NOME1").Value.ToString
                End If

                ' Cadastral parameters come from the selected TARSU building row when there is
                ' one; otherwise they are sent as empty strings.
                If Not Me.grdDatiMetriciTarsu.DataSource Is Nothing AndAlso Me.grdDatiMetriciTarsu.SelectedRows.Count > 0 Then
                    parSezioneUrbana = Me.grdDatiMetriciTarsu.SelectedRows(0).Cells("SezUrb").Value.ToString
                    parFoglio = Me.grdDatiMetriciTarsu.SelectedRows(0).Cells("Foglio").Value.ToString
                    parNumero = Me.grdDatiMetriciTarsu.SelectedRows(0).Cells("Numero").Value.ToString
                    parDenominatore = Me.grdDatiMetriciTarsu.SelectedRows(0).Cells("Denominatore").Value.ToString
                    parSubalterno = Me.grdDatiMetriciTarsu.SelectedRows(0).Cells("Sub").Value.ToString
                    parIndirizzo = Me.grdDatiMetriciTarsu.SelectedRows(0).Cells("IndirizzoFabbricato").Value.ToString
                    parCategoria = Me.grdDatiMetriciTarsu.SelectedRows(0).Cells("Categoria").Value.ToString
                End If

                ' Parameters are positional: the fixed first value, then tax code, name, two empty
                ' fields, cadastral section, sheet, parcel, denominator, sub-unit, address, one
                ' empty field, category and an empty last field. Their order must not change.
                azione.Comando = "Accertamento"
                azione.Parametri.Add("7") ' Immobiliare

                ' Da angorare al listino tributi dovuti per tali categorie.. Per il momento non abbiamo modo di effettuare tale ricerca..
                azione.Parametri.Add(parCodiceFiscale) ' Codice fiscale
                azione.Parametri.Add(parDenominazione) ' Denominazione
                azione.Parametri.Add("") ' Sede operativa
                azione.Parametri.Add("") ' Protocollo Ciruclare
                azione.Parametri.Add(parSezioneUrbana) ' Sezione Urbana
                azione.Parametri.Add(parFoglio) ' Foglio
                azione.Parametri.Add(parNumero) ' Particella
                azione.Parametri.Add(parDenominatore) ' Denominatore
                azione.Parametri.Add(parSubalterno) ' Subalterno
                azione.Parametri.Add(parIndirizzo) ' Ubicazione
                azione.Parametri.Add("") ' Flagfg???
                azione.Parametri.Add(parCategoria) ' Categoria
                azione.Parametri.Add("") ' Rendita.

            End If

            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.GALLAREX, azione, Sicurezza.Username, Sicurezza.Password)


        Catch ex As Exception

            Me.ctxMenuIntestatari.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try

    End Sub

    ''' <summary>
    ''' Runs on a worker thread at form load. The result defaults to False, so a disconnected Leggi
    ''' Tarsu reads as not synchronised without querying the roll.
    ''' </summary>
    Private Sub bckControlloSincronizzazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckControlloSincronizzazione.DoWork

        e.Result = False

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTarsu) Then
            e.Result = RuoloEsplora.RuoloTarsuSincronizzati()
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. AndAlso matters: reading e.Result after the worker threw would raise
    ''' a new exception, so an error counts as not synchronised.
    ''' </summary>
    Private Sub bckControlloSincronizzazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckControlloSincronizzazione.RunWorkerCompleted

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTarsu) Then
            Me.lblTarsuConnesso.Visible = True
            Me.lblTarsuNonConnesso.Visible = False
            Me.lblNumeroDatiMetriciTarsu.Text = "Selezionare un intestatario"
        Else
            Me.lblTarsuConnesso.Visible = False
            Me.lblTarsuNonConnesso.Visible = True
            Me.lblNumeroDatiMetriciTarsu.Text = "Leggi Tarsu non connesso"
        End If

        Me.SettaSincronizzazione(e.Error Is Nothing AndAlso CBool(e.Result))

        ' Hides the check-in-progress label however the check ended.
        Me.lblSincronizzazioneControlloInCorso.Visible = False

    End Sub
End Class
