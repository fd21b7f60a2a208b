' Implements the owner and building search tabs of the cadastral explorer form, plus the check for
' the land search. Loading fills every filter and extraction-flow combo, then shows which of the
' two licensed connections are active. Each Cerca button runs the same sequence: validate the
' filters, show the loading panel, fill the grid from a query helper, format its columns, then
' hide the panel. The flow combos filled at load supply the import IDs that every search reads, so
' RiempiCombo must run before any search. The ShowDialog overload pre-fills one tab's filters and
' selects that tab before the form opens.
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksums

Imports System.IO.Compression

Imports LeggiCatasto.Catasto

Partial Public Class frmEsploraCatasto
    Inherits LeggiCatasto.LeggiCatastoForm

    Private Sub frmEsploraCatasto_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Fills the combos before the status labels are set, so the flow selections exist as soon
        ' as the form is shown.
        RiempiCombo()
        SettaStatoConnessioni()
    End Sub

    ''' <summary>
    ''' Each licence check toggles a pair of labels, so exactly one label of each
    ''' connected/not-connected pair is visible.
    ''' </summary>
    Public Sub SettaStatoConnessioni()

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.SISTER_DOCFA) = True Then
            lblDocfaConnesso.Visible = True
            lblDocfaNonConnesso.Visible = False
        Else
            lblDocfaConnesso.Visible = False
            lblDocfaNonConnesso.Visible = True
        End If

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DWH_TARES) = True Then
            lblTaresConnesso.Visible = True
            lblTaresNonConnesso.Visible = False
        Else
            lblTaresConnesso.Visible = False
            lblTaresNonConnesso.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' Arguments must not be Nothing, because Trim is called on each one. Owner data takes
    ''' priority: any non-blank tax code, surname or name opens tab 0. Otherwise the
    ''' section/sheet/number/subordinate filters are filled and tab 1 opens.
    ''' </summary>
    Public Overloads Function ShowDialog(own As Form, cfPiva As String, cognome As String, nome As String, filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String) As DialogResult

        If cfPiva.Trim() <> "" Or cognome.Trim() <> "" Or nome.Trim() <> "" Then
            txtRIFiltroCodFiscalePIVA.Text = cfPiva
            ' The denomination joins surname and name with a space, so cognome "Rossi" with an
            ' empty nome gives "Rossi " with a trailing space.
            txtRIFiltroDenominazione.Text = cognome + " " + nome
            tabcntEsploraDati.SelectedIndex = 0
        Else
            txtRFFiltroSezione.Text = filtroSez
            txtRFFiltroFoglio.Text = filtroFog
            txtRFFiltroNumero.Text = filtroNum
            txtRFFiltroSubaltreno.Text = filtroSub
            tabcntEsploraDati.SelectedIndex = 1
        End If

        ' Brings the owner window forward before the modal dialog opens over it.
        own.Activate()
        own.BringToFront()
        Return MyBase.ShowDialog(own)
    End Function


    Public Sub RiempiCombo()
        ' Builds an SQL expression for the combo text. It gives TipologiaEstrazione plus " del "
        ' and DataElaborazione when DataSelezione is NULL, otherwise " al " and DataSelezione,
        ' followed by " (N record)". IDImport becomes the value that the searches read. The last
        ' argument, "fabb" here and "terr" below, is the only difference between the two flow
        ' lists.
        Fn.ComboRiempi(Me.cmbFlussoFabbricati, RicercaRiepilogoFlussi("IDImport," & DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' Selects the first flow only when the list has items, because setting SelectedIndex 0 on
        ' an empty combo throws.
        If cmbFlussoFabbricati.Items.Count > 0 Then cmbFlussoFabbricati.SelectedIndex = 0

        Fn.ComboRiempi(Me.cmbFlussoTerreni, RicercaRiepilogoFlussi("IDImport," & DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "terr"), "Descrizione", "IDImport", False, True)
        If cmbFlussoTerreni.Items.Count > 0 Then cmbFlussoTerreni.SelectedIndex = 0

        Fn.ComboRiempi(Me.cmbRTFiltroQualita, OttieniTerreniQualità(), "DescQualita", "CodQualita", True, True)
        Fn.ComboRiempi(Me.cmbRFFiltroCategoria, OttieniFabbricatiCategorie(), "DescCategoria", "ID", True, True)

        ' The leading empty item means "no filter" for these SI/NO combos. The SvuotaFiltri method
        ' resets them to index 0, which is this blank entry.
        cmbRFFiltroDocfa.Items.Add("")
        cmbRFFiltroDocfa.Items.Add("SI")
        cmbRFFiltroDocfa.Items.Add("NO")


        cmbRFFiltroPlanimetria.Items.Add("")
        cmbRFFiltroPlanimetria.Items.Add("SI")
        cmbRFFiltroPlanimetria.Items.Add("NO")

        cmbRFFiltroDatiMetriciTares.Items.Add("")
        cmbRFFiltroDatiMetriciTares.Items.Add("SI")
        cmbRFFiltroDatiMetriciTares.Items.Add("NO")

        cmbRTFiltroDocfa.Items.Add("")
        cmbRTFiltroDocfa.Items.Add("SI")
        cmbRTFiltroDocfa.Items.Add("NO")

        cmbRTFiltroPlanimetria.Items.Add("")
        cmbRTFiltroPlanimetria.Items.Add("SI")
        cmbRTFiltroPlanimetria.Items.Add("NO")


    End Sub


    ''' <summary>
    ''' Refresh and Update force the panel to paint at once, because the search that follows runs on
    ''' the UI thread and would otherwise block the repaint.
    ''' </summary>
    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()

    End Sub


    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False

    End Sub


    'RICERCA INTESTATARIO
    Private Sub btnRICerca_Click(sender As System.Object, e As System.EventArgs) Handles btnRICerca.Click
        ' The loading panel is hidden on both the success path and the error path, so a failed
        ' query never leaves it covering the form.
        Try


            ' A failed validation exits before the panel is shown, so nothing needs hiding.
            If Me.IntestatarioValidaDatiRicerca() = False Then Exit Sub

            CaricamentoMostra()
            Me.IntestatarioCerca()
            Me.IntestatarioSettaGrglia()
            CaricamentoNascondi()

        Catch ex As Exception
            CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A blank birth date is allowed. Only non-blank text that Fn.isDate rejects stops the search,
    ''' and focus then returns to that field.
    ''' </summary>
    Public Function IntestatarioValidaDatiRicerca() As Boolean

        If Fn.isDate(txtRIFiltroDataNascita.Text) = False And txtRIFiltroDataNascita.Text.Trim() <> "" Then
            MessageBox.Show("Filtro data nascita non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtRIFiltroDataNascita.Focus()
            IntestatarioValidaDatiRicerca = False
            Exit Function
        End If

        IntestatarioValidaDatiRicerca = True
    End Function


    Public Sub IntestatarioCerca()
        ' Passes both flow IDs, so the owner search covers land and buildings at once. The person
        ' type is passed as the combo index rather than its text, and the last argument is always
        ' empty here.
        Fn.GrigliaRiempi(grdRIIntestatari, IntestarioRicerca(Fn.ComboOttieniValore(cmbFlussoTerreni), Fn.ComboOttieniValore(cmbFlussoFabbricati), txtRIFiltroCodFiscalePIVA.Text, txtRIFiltroDenominazione.Text, txtRIFiltroNome.Text, cmbRIFiltroTipoPersona.SelectedIndex, txtRIFiltroDataNascita.Text, txtRIFiltroComuneNascitaSede.Text, txtRIFiltroIndicazioniSupplementari.Text, ""))
        ' The count comes from the grid rows after filling, not from the query.
        lblRINumeroRisultati.Text = grdRIIntestatari.Rows.Count.ToString() + " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' The column names used here must match those returned by IntestarioRicerca. The identifier
    ''' column is hidden but stays in the grid data.
    ''' </summary>
    Public Sub IntestatarioSettaGrglia()
        With Me.grdRIIntestatari
            .Columns("IdentificativoSoggetto").Visible = False

            .Columns("Tipo").HeaderText = "Tipo"
            .Columns("Tipo").Width = 95

            .Columns("CodiceFiscale").HeaderText = "Cod.Fisc./P.IVA"
            .Columns("CodiceFiscale").Width = 125

            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 280

            .Columns("DataNas").HeaderText = "DataNascita"
            .Columns("DataNas").Width = 75

            .Columns("ComuneNascitaSede").HeaderText = "Comune Nascita/Sede"
            .Columns("ComuneNascitaSede").Width = 145

            .Columns("provincia").HeaderText = "Prov."
            .Columns("provincia").Width = 40

            .Columns("IndicazioniSupplementari").HeaderText = "Indicazioni suppl."
            .Columns("IndicazioniSupplementari").Width = 170

        End With
    End Sub

    Private Sub btnRISvuotaFiltri_Click(sender As System.Object, e As System.EventArgs) Handles btnRISvuotaFiltri.Click
        RISvuotaFiltri()
    End Sub


    Public Sub RISvuotaFiltri()
        txtRIFiltroCodFiscalePIVA.Clear()
        txtRIFiltroComuneNascitaSede.Clear()
        txtRIFiltroDataNascita.Text = ""
        txtRIFiltroDenominazione.Clear()
        txtRIFiltroNome.Clear()
        ' Sets the person type back to index 0 instead of clearing it.
        cmbRIFiltroTipoPersona.SelectedIndex = 0
        txtRIFiltroIndicazioniSupplementari.Clear()

    End Sub

    'RICERCA FABBRICATI
    Public Function FabbricatoValidaDatiRicerca() As Boolean

        ' Controllo lista estrazioni
        If Fn.ComboOttieniValore(cmbFlussoFabbricati) = "" Then
            ' Treats an empty value from ComboOttieniValore as "no flow selected". This happens
            ' when the flow list loaded with no rows.
            MessageBox.Show("Selezionare un flusso di estrazione fabbricati", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True
    End Function

    Private Sub btnRFCerca_Click(sender As System.Object, e As System.EventArgs) Handles btnRFCerca.Click

        Try
            ' Same order as the owner search: validate, show the panel, fill, format, hide.
            If Me.FabbricatoValidaDatiRicerca() = False Then Exit Sub

            CaricamentoMostra()
            Me.FabbricatoCerca()
            Me.FabbricatoSettaGriglia()
            CaricamentoNascondi()

        Catch ex As Exception
            CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub FabbricatoCerca()
        ' The category is passed as its combo value (ID), but the planimetry, Docfa and Tares
        ' filters are passed as display text: "", "SI" or "NO".
        Fn.GrigliaRiempi(grdRFFabbricati, FabbricatoRicerca(Fn.ComboOttieniValore(cmbFlussoFabbricati), txtRFFiltroSezione.Text, txtRFFiltroFoglio.Text, txtRFFiltroNumero.Text, txtRFFiltroSubaltreno.Text, txtRFFiltroIndirizzo.Text, Fn.ComboOttieniValore(cmbRFFiltroCategoria), chkRFFiltroUnitàAbitative.Checked, txtRFFiltroAnnotazioni.Text, cmbRFFiltroPlanimetria.Text, cmbRFFiltroDocfa.Text, cmbRFFiltroDatiMetriciTares.Text))
        lblRFNumeroRisultati.Text = grdRFFabbricati.Rows.Count.ToString() + " elementi visualizzati"
    End Sub

    Public Sub FabbricatoSettaGriglia()
        With Me.grdRFFabbricati
            ' The import and property identifiers are hidden but kept in the row data, as with the
            ' owner grid.
            .Columns("fIDImport").Visible = False
            .Columns("IdentificativoImmobile").Visible = False

            .Columns("SezioneUrbana").HeaderText = "Sez."
            .Columns("SezioneUrbana").Width = 35

            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 40

            .Columns("Numero").HeaderText = "Numero"
            .Columns("Numero").Width = 40

            .Columns("Subalterno").HeaderText = "Subalt."
            .Columns("Subalterno").Width = 40

            .Columns("IndirizImmobile").HeaderText = "Indirizzo"
            .Columns("IndirizImmobile").Width = 165

            .Columns("Categoria").HeaderText = "Categoria"
            .Columns("Categoria").Width = 55

            .Columns("Classe").HeaderText = "Classe"
            .Columns("Classe").Width = 55

            .Columns("Consistenza").HeaderText = "Cons."
            .Columns("Consistenza").Width = 50

            .Columns("IncrocioTaresSupCalpestabile").HeaderText = "Sup.Calpestabile"
            .Columns("IncrocioTaresSupCalpestabile").Width = 80

            .Columns("IncrocioTaresTotAmbienti").HeaderText = "Tot.Ambienti"
            .Columns("IncrocioTaresTotAmbienti").Width = 75

            .Columns("RenditaLire").HeaderText = "Rendita(L.)"
            .Columns("RenditaLire").Width = 65

            .Columns("RenditaEuro").HeaderText = "Rendita(€)"
            .Columns("RenditaEuro").Width = 65

            .Columns("Annotazione").HeaderText = "Annotazione"
            .Columns("Annotazione").Width = 85

            .Columns("IncrociaPlanimetria").HeaderText = "Planimetria"
            .Columns("IncrociaPlanimetria").Width = 60
            ' The three cross-check columns share a small bold centred style, so their short flags
            ' stay readable in narrow 40–60 pixel columns.
            .Columns("IncrociaPlanimetria").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaPlanimetria").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns("IncrociaDocfa").Width = 40
            .Columns("IncrociaDocfa").HeaderText = "Docfa"
            .Columns("IncrociaDocfa").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaTares").Width = 40
            .Columns("IncrociaTares").HeaderText = "Tares"
            .Columns("IncrociaTares").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaTares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Called last, after all columns exist and are styled, so the colouring applies to the
            ' final grid.
            SettaPulsanteColoriIncroci(Me.grdRFFabbricati)


        End With
    End Sub

    Private Sub btnRFScuotaFiltri_Click(sender As System.Object, e As System.EventArgs) Handles btnRFScuotaFiltri.Click
        RFSvuotaFiltri()
    End Sub

    Public Sub RFSvuotaFiltri()
        txtRFFiltroSezione.Clear()
        txtRFFiltroFoglio.Clear()
        txtRFFiltroNumero.Clear()
        txtRFFiltroSubaltreno.Clear()
        txtRFFiltroIndirizzo.Clear()

        ' Index 0 is the first entry that Fn.ComboRiempi put in the category list. For the SI/NO
        ' combos below, index 0 is the blank entry meaning "no filter".
        cmbRFFiltroCategoria.SelectedIndex = 0

        chkRFFiltroUnitàAbitative.Checked = False

        txtRFFiltroAnnotazioni.Clear()

        cmbRFFiltroDocfa.SelectedIndex = 0
        cmbRFFiltroPlanimetria.SelectedIndex = 0

        cmbRFFiltroDatiMetriciTares.SelectedIndex = 0
    End Sub

    'RICERCA TERRENI
    Public Function TerrenoValidaDatiRicerca() As Boolean

        ' Controllo lista estrazioni
        If Fn.ComboOttieniValore(cmbFlussoTerreni) = "" Then
            ' Mirrors the building check: a land search needs a selected land flow, taken from
            ' cmbFlussoTerreni.
            MessageBox.Show("Selezionare un flusso di estrazione terreni", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True
    End Function


End Class
