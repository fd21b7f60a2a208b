' Runs the search tabs of the frmRicerca form for intestatari, terreni and fabbricati. Each search
' reads the tab's filter text boxes and combos, queries mngEsploraRicerca for a DataTable and
' hands it to Fn.GrigliaRiempi with the tab's grid. A SettaGriglia method then hides the key
' columns and sets headers and widths, and a label shows the grid's row count. Detail searches
' (notes, the owners of a terreno, the assets of an owner) take their keys from the first selected
' row of a master grid, so that grid needs a selection first. The FiltroFlusso functions merge a
' typed flow code and a period combo into one filter value.
Imports ICI.AppLogic
Imports ICI.Constants
Partial Public Class frmRicerca
    Inherits ICIForm

#Region "Form"

    ''' <summary>
    ''' Fills the owner filters from the caller and switches to the first tab before opening modally
    ''' over own. No search runs here; the filters only wait for the user.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal own As Form, ByVal cfPiva As String, ByVal cognome As String, ByVal nome As String) As DialogResult
        txtIntestatarioFiltroCodiceFiscale.Text = cfPiva
        txtIntestatarioFiltroNome.Text = nome
        txtIntestatarioFiltroCognome.Text = cognome

        TabControl1.SelectedIndex = 0

        ' Activates and raises the owner first so the modal dialog opens above the calling window.
        own.Activate()
        own.BringToFront()
        Return MyBase.ShowDialog(own)

    End Function

    ''' <summary>
    ''' Each of the five period combos gets its own call to Esplora.OttieniPeriodiFlussi. One Try
    ''' covers every call, so if one call throws, the combos after it stay as they were and only the
    ''' message is shown.
    ''' </summary>
    Public Sub CaricaCombo()
        Try

            Fn.ComboRiempi(Me.cmbTerrenoFiltroQualita, Tipologiche.QualitaTerreni, "Descrizione", "Qualita", True, True)
            Fn.ComboRiempi(Me.cmbTerrenoFiltroTipologia, Tipologiche.TipologieTerreni, "Descrizione", "Tipologia", True, True)
            Fn.ComboRiempi(Me.cmbFabbricatoFiltroCategoria, Tipologiche.CategorieFabbricati, "Descrizione", "ID", True, True)
            Fn.ComboRiempi(Me.cmbNotaEsito, Tipologiche.EsitoNota, "Descrizione", "ID", True, True)
            Fn.ComboRiempi(Me.cmbFiltroIntestatarioPeriodoFlusso, Esplora.OttieniPeriodiFlussi, "Periodo", "IDImport", True, True)
            Fn.ComboRiempi(Me.cmbFiltroFabbricatoPeriodoFlusso, Esplora.OttieniPeriodiFlussi, "Periodo", "IDImport", True, True)
            Fn.ComboRiempi(Me.cmbFiltroTerrenoPeriodoFlusso, Esplora.OttieniPeriodiFlussi, "Periodo", "IDImport", True, True)
            Fn.ComboRiempi(Me.cmbFiltroRogantePeriodoFlusso, Esplora.OttieniPeriodiFlussi, "Periodo", "IDImport", True, True)
            Fn.ComboRiempi(Me.cmbFiltroNotaPeriodoFlusso, Esplora.OttieniPeriodiFlussi, "Periodo", "IDImport", True, True)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region

#Region "Intestatario"

    ''' <summary>
    ''' All filters go through as raw text, including the birth date and year, so any parsing or
    ''' validation happens inside mngEsploraRicerca.IntestatarioRicerca. The flow filter comes from
    ''' IntestatarioFiltroFlusso.
    ''' </summary>
    Public Sub CercaIntestatario()
        Dim dt As DataTable
        dt = mngEsploraRicerca.IntestatarioRicerca(txtIntestatarioFiltroCodiceFiscale.Text, txtIntestatarioFiltroCognome.Text, txtIntestatarioFiltroNome.Text, txtIntestatarioFiltroDataNascita.Text, txtIntestatarioFiltroComune.Text, txtIntestatarioAnnoFlusso.Text, IntestatarioFiltroFlusso)
        Fn.GrigliaRiempi(grdIntestatario, dt)
        lblIntestatarioNumero.Text = grdIntestatario.Rows.Count.ToString & " intestatari visualizzati"
    End Sub

    ''' <summary>
    ''' Reconciles the typed flow code with the period combo. Equal values win first, so when both
    ''' are empty the result is the empty text. A code with an empty combo returns the trimmed code,
    ''' e.g. "12" and "" give "12". An empty code with a chosen combo returns the combo value, e.g.
    ''' "" and "7" give "7". Two different non-empty values, e.g. "12" and "7", fall through to
    ''' "-1".
    ''' </summary>
    Public Function IntestatarioFiltroFlusso() As String
        If txtIntestatarioCodiceFlusso.Text.Trim = Fn.ComboOttieniValore(cmbFiltroIntestatarioPeriodoFlusso) Then
            ' This branch returns the untrimmed text, so "  " against an empty combo yields "  ".
            IntestatarioFiltroFlusso = txtIntestatarioCodiceFlusso.Text
        Else
            If txtIntestatarioCodiceFlusso.Text.Trim <> "" And Fn.ComboOttieniValore(cmbFiltroIntestatarioPeriodoFlusso) = "" Then
                IntestatarioFiltroFlusso = txtIntestatarioCodiceFlusso.Text.Trim
            Else
                If txtIntestatarioCodiceFlusso.Text.Trim = "" And Fn.ComboOttieniValore(cmbFiltroIntestatarioPeriodoFlusso) <> "" Then
                    IntestatarioFiltroFlusso = Fn.ComboOttieniValore(cmbFiltroIntestatarioPeriodoFlusso)
                Else
                    ' Reached only when both values are non-empty and different after trimming.
                    IntestatarioFiltroFlusso = "-1"
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Passes only the year text and the same flow filter used by the owner search. The grid setup
    ''' runs after the data is loaded because it looks up columns by name.
    ''' </summary>
    Public Sub IntestatarioNoteRicerca()
        Dim dt As DataTable
        dt = mngEsploraRicerca.IntestatarioNoteRicerca(txtIntestatarioAnnoFlusso.Text, IntestatarioFiltroFlusso)
        Fn.GrigliaRiempi(grdIntestatarioNote, dt)
        SettaGrigliaIntestatarioNote()
        lblIntestatarioNoteNumero.Text = grdIntestatarioNote.Rows.Count.ToString & " note visualizzate"
    End Sub

    ''' <summary>
    ''' DataGridView.Columns(name) returns Nothing for a missing name, so each line throws if the
    ''' query's result lacks that column. Keep these names in step with the query.
    ''' </summary>
    Public Sub SettaGrigliaIntestatarioNote()
        grdIntestatarioNote.Columns("IDImport").Visible = False
        grdIntestatarioNote.Columns("TipoNota").HeaderText = "Tipo"
        grdIntestatarioNote.Columns("TipoNota").Width = 40
        grdIntestatarioNote.Columns("NumeroNota").HeaderText = "Numero"
        grdIntestatarioNote.Columns("NumeroNota").Width = 100
        grdIntestatarioNote.Columns("ProgressivoNota").HeaderText = "Progressivo"
        grdIntestatarioNote.Columns("ProgressivoNota").Width = 100
        grdIntestatarioNote.Columns("Anno").Width = 70
        grdIntestatarioNote.Columns("DataAtto").HeaderText = "Data Atto"
        grdIntestatarioNote.Columns("DataAtto").Width = 75
        grdIntestatarioNote.Columns("Descrizione").HeaderText = "Esito"
        grdIntestatarioNote.Columns("Descrizione").Width = 460
    End Sub

    ''' <summary>
    ''' Sends the identifying fields of the first selected owner row, plus the year text, to
    ''' mngEsploraRicerca. SelectedRows(0) throws when nothing is selected.
    ''' IntestatarioFabbricatiRicerca and IntestatarioTerreniRicerca pass no arguments of their own,
    ''' so run this after the selection changes and before them.
    ''' </summary>
    Public Sub IntestatarioInizializzaChiavi()
        mngEsploraRicerca.IntestatarioInizializzaChiavi(grdIntestatario.SelectedRows(0).Cells("TipoPersona").Value.ToString, grdIntestatario.SelectedRows(0).Cells("CodiceFiscale").Value.ToString, grdIntestatario.SelectedRows(0).Cells("Cognome").Value.ToString, grdIntestatario.SelectedRows(0).Cells("Nome").Value.ToString, grdIntestatario.SelectedRows(0).Cells("Sesso").Value.ToString, grdIntestatario.SelectedRows(0).Cells("DataNascita").Value.ToString, grdIntestatario.SelectedRows(0).Cells("LuogoNascita").Value.ToString, txtIntestatarioAnnoFlusso.Text)
    End Sub

    ''' <summary>
    ''' Uses no filter arguments. The result rests on what was last passed to mngEsploraRicerca,
    ''' normally through IntestatarioInizializzaChiavi.
    ''' </summary>
    Public Sub IntestatarioFabbricatiRicerca()
        Fn.GrigliaRiempi(grdIntestatarioFabbricati, mngEsploraRicerca.IntestatarioFabbricatiRicerca)
        SettaGrigliaIntestatarioFabbricati()
        lblIntestatarioFabbricatiNumero.Text = grdIntestatarioFabbricati.Rows.Count.ToString & " fabbricati visualizzati"
    End Sub

    ''' <summary>
    ''' Hides the identifier and code columns so the grid shows only category, location and
    ''' ownership data. Each name must exist in the result or the line throws.
    ''' </summary>
    Public Sub SettaGrigliaIntestatarioFabbricati()
        grdIntestatarioFabbricati.Columns("IDref_immobile").Visible = False
        grdIntestatarioFabbricati.Columns("IDImport").Visible = False
        grdIntestatarioFabbricati.Columns("ref_immobile").Visible = False
        grdIntestatarioFabbricati.Columns("tipologiaImmobile").Visible = False
        grdIntestatarioFabbricati.Columns("flagGraffato").Visible = False
        grdIntestatarioFabbricati.Columns("IdCatastaleImmobile").Visible = False
        grdIntestatarioFabbricati.Columns("CodiceEsito").Visible = False
        grdIntestatarioFabbricati.Columns("Fabbricato_Id").Visible = False
        grdIntestatarioFabbricati.Columns("immobili_id").Visible = False
        grdIntestatarioFabbricati.Columns("Categoria").Width = 55
        grdIntestatarioFabbricati.Columns("sezioneUrbana").HeaderText = "Sezione"
        grdIntestatarioFabbricati.Columns("sezioneUrbana").Width = 50
        grdIntestatarioFabbricati.Columns("Foglio").Width = 50
        grdIntestatarioFabbricati.Columns("Numero").Width = 50
        grdIntestatarioFabbricati.Columns("Titolarita").Width = 98
    End Sub

    ''' <summary>
    ''' Works like IntestatarioFabbricatiRicerca for land: no arguments, so it relies on the keys
    ''' already given to mngEsploraRicerca.
    ''' </summary>
    Public Sub IntestatarioTerreniRicerca()
        Fn.GrigliaRiempi(grdIntestatarioTerreni, mngEsploraRicerca.IntestatarioTerreniRicerca)
        SettaGrigliaIntestatarioTerreni()
        lblIntestatarioTerreniNumero.Text = grdIntestatarioTerreni.Rows.Count.ToString & " terreni visualizzati"
    End Sub

    ''' <summary>
    ''' Names are looked up one by one, so a column renamed in the terreni query breaks here at run
    ''' time.
    ''' </summary>
    Public Sub SettaGrigliaIntestatarioTerreni()
        grdIntestatarioTerreni.Columns("IDref_immobile").Visible = False
        grdIntestatarioTerreni.Columns("IDImport").Visible = False
        grdIntestatarioTerreni.Columns("ref_immobile").Visible = False
        grdIntestatarioTerreni.Columns("partita").Visible = False
        grdIntestatarioTerreni.Columns("IdCatastaleImmobile").Visible = False
        grdIntestatarioTerreni.Columns("CodiceEsito").Visible = False
        grdIntestatarioTerreni.Columns("terreno_Id").Visible = False
        grdIntestatarioTerreni.Columns("immobili_id").Visible = False
        grdIntestatarioTerreni.Columns("sezioneCensuaria").HeaderText = "Sezione"
        grdIntestatarioTerreni.Columns("tipologiaImmobile").HeaderText = "Tipologia"
        grdIntestatarioTerreni.Columns("subalterno").HeaderText = "Subalterno"
        grdIntestatarioTerreni.Columns("tipologiaImmobile").Width = 70
        grdIntestatarioTerreni.Columns("sezioneCensuaria").Width = 50
        grdIntestatarioTerreni.Columns("Foglio").Width = 50
        grdIntestatarioTerreni.Columns("Numero").Width = 50
        grdIntestatarioTerreni.Columns("subalterno").Width = 85
        grdIntestatarioTerreni.Columns("Titolarita").Width = 98
    End Sub

    ''' <summary>
    ''' Uses positions instead of names, so this depends on the column order returned by
    ''' IntestatarioRicerca. The first four columns are hidden, and index 11 requires at least
    ''' twelve columns.
    ''' </summary>
    Public Sub SettaGrigliaIntestatario()
        grdIntestatario.Columns(0).Visible = False
        grdIntestatario.Columns(1).Visible = False
        grdIntestatario.Columns(2).Visible = False
        grdIntestatario.Columns(3).Visible = False
        grdIntestatario.Columns(4).Width = 93
        grdIntestatario.Columns(5).HeaderText = "C.F. o P.IVA"
        grdIntestatario.Columns(5).Width = 120
        grdIntestatario.Columns(6).HeaderText = "Cognome o Denominazione"
        grdIntestatario.Columns(6).Width = 210
        grdIntestatario.Columns(7).Width = 100
        grdIntestatario.Columns(8).HeaderText = "Sesso"
        grdIntestatario.Columns(8).Width = 40
        grdIntestatario.Columns(9).HeaderText = "Nato il"
        grdIntestatario.Columns(9).Width = 70
        grdIntestatario.Columns(10).HeaderText = "Comune Nascita o Luogo"
        grdIntestatario.Columns(10).Width = 155
        grdIntestatario.Columns(11).HeaderText = "Prov."
        grdIntestatario.Columns(11).Width = 45
    End Sub

#End Region

#Region "Terreni"

    ''' <summary>
    ''' Builds the select list as SQL text and passes it, with the order clause and the filters, to
    ''' TerrenoRicerca. The aliases chosen here are the names SettaGrigliaTerreno later looks up.
    ''' </summary>
    Private Sub CercaTerreno()

        Dim dt As DataTable
        ' IDref_immobile joins IDImport and ref_immobile with a dash, e.g. 5 and 120 give "5-120".
        ' Periodo is DatiGenerali.DataIniziale passed through Dichiarazioni.DB.FormatDateMMYYYY.
        ' The last two arguments are the multiple-notes checkbox and an empty string.
        dt = mngEsploraRicerca.TerrenoRicerca("DISTINCT Terreno.IDImport, Terreno.ref_immobile,Terreno.IDImport & '-' & Terreno.ref_immobile AS IDref_immobile," & _
                                              Dichiarazioni.DB.FormatDateMMYYYY("DatiGenerali.DataIniziale") & " AS Periodo, Terreno.TipologiaImmobile, TipTipologieTerreni.Descrizione AS DescrizioneTipologia, Identificativo.sezioneCensuaria, Identificativo.Foglio, Identificativo.Numero,Identificativo.denominatore, Identificativo.subalterno, Classamento.Qualita, TipQualitaTerreni.Descrizione AS DescrizioneQualita,Terreno.immobili_id ", _
                                              "Identificativo.sezioneCensuaria, Identificativo.Foglio, Identificativo.Numero, Identificativo.subalterno", txtTerrenoFiltroSezione.Text, txtTerrenoFiltroFoglio.Text, txtTerrenoFiltroNumero.Text, _
                                              txtTerrenoFiltroSubalterno.Text, Fn.ComboOttieniValore(cmbTerrenoFiltroTipologia), Fn.ComboOttieniValore(cmbTerrenoFiltroQualita), txtTerrenoAnnoFlusso.Text, TerrenoFiltroFlusso, chkTerrenoFiltroNoteMultiple.Checked, "")

        Fn.GrigliaRiempi(grdTerreni, dt)

        ' Runs after the data is loaded so the aliased columns such as DescrizioneTipologia exist
        ' when they are formatted.
        SettaGrigliaTerreno()
        lblTerrenoNumero.Text = grdTerreni.Rows.Count.ToString & " terreni visualizzati"
    End Sub

    ''' <summary>
    ''' Same rules as IntestatarioFiltroFlusso, but every accepted text value is trimmed.
    ''' Conflicting non-empty values give "-1", and two empty values give "".
    ''' </summary>
    Public Function TerrenoFiltroFlusso() As String
        If txtTerrenoCodiceFlusso.Text.Trim = Fn.ComboOttieniValore(cmbFiltroTerrenoPeriodoFlusso) Then
            TerrenoFiltroFlusso = txtTerrenoCodiceFlusso.Text.Trim
        Else
            If txtTerrenoCodiceFlusso.Text.Trim <> "" And Fn.ComboOttieniValore(cmbFiltroTerrenoPeriodoFlusso) = "" Then
                TerrenoFiltroFlusso = txtTerrenoCodiceFlusso.Text.Trim
            Else
                If txtTerrenoCodiceFlusso.Text.Trim = "" And Fn.ComboOttieniValore(cmbFiltroTerrenoPeriodoFlusso) <> "" Then
                    TerrenoFiltroFlusso = Fn.ComboOttieniValore(cmbFiltroTerrenoPeriodoFlusso)
                Else
                    TerrenoFiltroFlusso = "-1"
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Hides the raw keys and codes but keeps their descriptive aliases visible. qualita and
    ''' tipologiaImmobile stay hidden because DescrizioneQualita and DescrizioneTipologia are shown
    ''' instead.
    ''' </summary>
    Public Sub SettaGrigliaTerreno()
        grdTerreni.Columns("IDImport").Visible = False
        grdTerreni.Columns("ref_immobile").Visible = False
        grdTerreni.Columns("IDref_immobile").Visible = False
        grdTerreni.Columns("tipologiaImmobile").Visible = False
        grdTerreni.Columns("immobili_id").Visible = False
        grdTerreni.Columns("qualita").Visible = False
        grdTerreni.Columns("Periodo").Width = 55
        grdTerreni.Columns("DescrizioneTipologia").HeaderText = "Tipologia"
        grdTerreni.Columns("DescrizioneQualita").HeaderText = "Qualita"
        grdTerreni.Columns("sezioneCensuaria").HeaderText = "Sezione"
        grdTerreni.Columns("denominatore").HeaderText = "Den."
        grdTerreni.Columns("denominatore").Width = 40
        grdTerreni.Columns("subalterno").HeaderText = "Subalterno"
        grdTerreni.Columns("DescrizioneTipologia").Width = 145
        grdTerreni.Columns("DescrizioneQualita").Width = 225
    End Sub

    ''' <summary>
    ''' Keyed by the selected terreno's IDImport and immobili_id plus the current flow filter. It
    ''' therefore needs a selected row in grdTerreni, and a change to the flow fields alters the
    ''' result.
    ''' </summary>
    Private Sub TerrenoNoteRicerca()
        Dim dt As DataTable
        dt = mngEsploraRicerca.ImmobileNoteRicerca(grdTerreni.SelectedRows(0).Cells("IDImport").Value.ToString, _
                                                   grdTerreni.SelectedRows(0).Cells("immobili_id").Value.ToString, _
                                                   TerrenoFiltroFlusso)
        Fn.GrigliaRiempi(grdTerrenoNote, dt)
        SettaGrigliaTerreniNote()
        lblTerrenoNoteNumero.Text = grdTerrenoNote.Rows.Count.ToString & " note visualizzate"
    End Sub

    ''' <summary>
    ''' EsitoNota is hidden while Descrizione is titled Esito, so the user sees the text and not the
    ''' code.
    ''' </summary>
    Public Sub SettaGrigliaTerreniNote()
        grdTerrenoNote.Columns("EsitoNota").Visible = False
        grdTerrenoNote.Columns("IDImport").Visible = False
        grdTerrenoNote.Columns("TipoNota").HeaderText = "Tipo"
        grdTerrenoNote.Columns("TipoNota").Width = 40
        grdTerrenoNote.Columns("NumeroNota").HeaderText = "Numero"
        grdTerrenoNote.Columns("NumeroNota").Width = 100
        grdTerrenoNote.Columns("ProgressivoNota").HeaderText = "Progressivo"
        grdTerrenoNote.Columns("ProgressivoNota").Width = 100
        grdTerrenoNote.Columns("Anno").Width = 70
        grdTerrenoNote.Columns("DataAtto").HeaderText = "Data Atto"
        grdTerrenoNote.Columns("DataAtto").Width = 100
        grdTerrenoNote.Columns("Descrizione").HeaderText = "Esito"
        grdTerrenoNote.Columns("Descrizione").Width = 435
    End Sub

    ''' <summary>
    ''' Uses three keys from the selected terreno row, including ref_immobile, and no flow filter.
    ''' It throws if grdTerreni has no selection.
    ''' </summary>
    Private Sub TerrenoIntestatarioRicerca()
        Dim dt As DataTable
        dt = mngEsploraRicerca.ImmobileIntestatariRicerca(grdTerreni.SelectedRows(0).Cells("IDImport").Value.ToString, _
                                                           grdTerreni.SelectedRows(0).Cells("immobili_id").Value.ToString, _
                                                           grdTerreni.SelectedRows(0).Cells("ref_immobile").Value.ToString)
        Fn.GrigliaRiempi(grdTerrenoIntestatari, dt)
        SettaGrigiliaTerrenoIntestatari()
        lblTerrenoIntestatariNumero.Text = grdTerrenoIntestatari.Rows.Count.ToString & " intestatari visualizzati"
    End Sub

    ''' <summary>
    ''' Column lookups by name again, so these names must match what ImmobileIntestatariRicerca
    ''' returns.
    ''' </summary>
    Public Sub SettaGrigiliaTerrenoIntestatari()
        grdTerrenoIntestatari.Columns("IDImport").Visible = False
        grdTerrenoIntestatari.Columns("soggetto_id").Visible = False
        grdTerrenoIntestatari.Columns("DataNascita").HeaderText = "Data Nascita"
        grdTerrenoIntestatari.Columns("DataNascita").Width = 95
        grdTerrenoIntestatari.Columns("comune").HeaderText = "Comune"
        grdTerrenoIntestatari.Columns("comune").Width = 120
        grdTerrenoIntestatari.Columns("provincia").HeaderText = "Provincia"
        grdTerrenoIntestatari.Columns("provincia").Width = 55
        grdTerrenoIntestatari.Columns("Sesso").Width = 50
        grdTerrenoIntestatari.Columns("CodiceFiscale").HeaderText = "C.F. o P.IVA"
        grdTerrenoIntestatari.Columns("CodiceFiscale").Width = 120
        grdTerrenoIntestatari.Columns("Cognome").Width = 200
    End Sub

#End Region

#Region "Fabbricati"


    ''' <summary>
    ''' Arguments are positional and go in the order FabbricatoRicerca expects. The category goes
    ''' through Fn.ComboOttieniValore like the terreni combos, and the flow filter comes from
    ''' FabbricatoFiltroFlusso.
    ''' </summary>
    Private Sub CercaFabbricato()
        Dim dt As DataTable
        dt = mngEsploraRicerca.FabbricatoRicerca(txtFabbricatoFiltroSezione.Text, _
                                                 txtFabbricatoFiltroFoglio.Text, _
                                                 txtFabbricatoFiltroNumero.Text, _
                                                 txtFabbricatoFiltroSubalterno.Text, _
                                                 Fn.ComboOttieniValore(cmbFabbricatoFiltroCategoria), _
                                                 txtFabbricatoFiltroIndirizzo.Text, _
                                                 txtFabbricatoAnnoFlusso.Text, _
                                                 FabbricatoFiltroFlusso, _
                                                 chkFabbricatiNoteMultiple.Checked)
        ' The table is handed to Fn.GrigliaRiempi before SettaGrigliaFabbricato, so the column
        ' setup sees the loaded columns, and the count label reflects the new rows.
        Fn.GrigliaRiempi(grdFabbricati, dt)
        SettaGrigliaFabbricato()
        lblFabbricatoNumero.Text = grdFabbricati.Rows.Count.ToString & " fabbricati visualizzati"
    End Sub

#End Region

End Class
'***********************************   END MODULO   ***********************************
