' Searches several sources for a taxpayer by the fiscal code or VAT number text, together with the
' year text, and shows the hits in three master grids (ICI declarations, TARSU reports, resident
' registry), each with a detail grid. A click on Cerca first checks the filter and shows a loading
' panel. Cerca then clears the ICI and TARSU grids and runs the TARSU, ICI and registry searches
' in that order. Each search runs its query first, then passes the binding and column layout to
' Fn.EseguiThreadForm along with the form stored in FormProprietarioThread. Selecting a master row
' loads its detail grid from key values kept in hidden columns.
Imports Orm.Data

Partial Public Class frmEnterpriseRicercaIncrociata

    Inherits GallarexForm

    ''' <summary>
    ''' Returns False when the fiscal code box is empty or holds only spaces, after telling the user
    ''' and moving focus back to that box. The year box is not checked, so its text reaches the
    ''' searches whatever it holds.
    ''' </summary>
    Public Function ControllaFiltri() As Boolean

        If txtFiltroCodiceFiscale.Text.Trim = "" Then
            MessageBox.Show("Per poter effettuare la ricerca incrociata è obbligatorio il Codice Fiscale o la Partita IVA o parte di essi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroCodiceFiscale.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Refresh and Update make the panel paint at once. Without them it would not appear, because
    ''' btnCerca_Click runs the whole search inside the same handler and no paint is processed until
    ''' that handler returns.
    ''' </summary>
    Public Sub CaricamentoMostra()

        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()

    End Sub

    Public Sub CaricamentoNascondi()

        pnlCaricamento.Visible = False


    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click

        If ControllaFiltri() = True Then
            CaricamentoMostra()
            ' Any exception from Cerca is shown as a message and then swallowed, so
            ' CaricamentoNascondi runs whether or not the search failed. A failure in one search
            ' skips the searches after it, and their grids stay as Cerca left them.
            Try
                Cerca(Me)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            CaricamentoNascondi()
        End If

    End Sub

#Region "Thread form"

    ''' <summary>
    ''' Form that every search method passes to Fn.EseguiThreadForm. Only Cerca sets it, so
    ''' CercaGestionaleTarsu, CercaGestionaleICI and CercaAnagrafe rely on Cerca having run first;
    ''' before that it is Nothing.
    ''' </summary>
    Public Property FormProprietarioThread As Form


#End Region

    ''' <summary>
    ''' Stores the calling form, sets up both database connections, empties the ICI and TARSU grids,
    ''' then runs the three searches in a fixed order. The registry grids are not emptied here:
    ''' grdAnagrafeDati changes only when CercaAnagrafe rebinds it, and the household grid changes
    ''' only through its selection handler.
    ''' </summary>
    Public Sub Cerca(ByVal frmChiamante As Form)

        Me.FormProprietarioThread = frmChiamante

        Dichiarazioni.InizializzaConnessioneDatabase()
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti()

        ' The detail grids are cleared along with the master grids so that objects from a previous
        ' search do not stay beside the new results.
        Fn.EseguiThreadForm(frmChiamante, Sub()
                                              grdICIGestionaleDichiarazioni.DataSource = Nothing
                                              grdICIGestionaleOggetti.DataSource = Nothing
                                              grdTarsuGestionaleDenunce.DataSource = Nothing
                                              grdTarsuGestionaleOggetti.DataSource = Nothing
                                          End Sub)

        CercaGestionaleTarsu()

        CercaGestionaleICI()

        CercaAnagrafe()

    End Sub

#Region "GestionaleICI"

    ''' <summary>
    ''' The query runs in the calling code with the untrimmed text of both filter boxes, unlike the
    ''' trimmed check in ControllaFiltri. Only the binding and the column layout go into the lambda.
    ''' </summary>
    Public Sub CercaGestionaleICI()

        Dim vIciGestionaleImportPiuTipologie = ICIGestionaleImportPiuTipologie.RicercaCodiceFiscale(txtFiltroCodiceFiscale.Text, txtFiltroAnno.Text)

        Fn.EseguiThreadForm(Me.FormProprietarioThread, Sub()
                                                           Fn.GrigliaRiempi(grdICIGestionaleDichiarazioni, vIciGestionaleImportPiuTipologie)
                                                           ' The layout must follow the rebinding, because the
                                                           ' columns it addresses by name come from the newly
                                                           ' bound result.
                                                           SettaGrigliaGestionaleICIDichiarazioni()
                                                       End Sub)

    End Sub

    ''' <summary>
    ''' Hides the contributor code but keeps its column in the grid, because
    ''' grdICIGestionaleDichiarazioni_SelectionChanged reads it from the selected row. Each name
    ''' used must be a column of the bound result: Columns(name) returns Nothing for an unknown
    ''' name, and setting a property on it then fails.
    ''' </summary>
    Public Sub SettaGrigliaGestionaleICIDichiarazioni()

        With Me.grdICIGestionaleDichiarazioni

            .Columns("CodiceContribuenteICI").Visible = False

            .Columns("AnnoDichiarazione").HeaderText = "Anno"
            .Columns("AnnoDichiarazione").Width = 40

            .Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
            .Columns("CodiceFiscale").Width = 120

            .Columns("Cognome").HeaderText = "Cognome"
            .Columns("Cognome").Width = 200

            .Columns("Nome").HeaderText = "Nome"
            .Columns("Nome").Width = 115

            .Columns("DescrizioneViaResidenza").HeaderText = "Resid.Indirizzo"
            .Columns("DescrizioneViaResidenza").Width = 200

            .Columns("NumeroCivicoResidenza").HeaderText = "Resid.Civico"
            .Columns("NumeroCivicoResidenza").Width = 75

            .Columns("NumeroDichiarazione").HeaderText = "N°Dichiarazione"
            .Columns("NumeroDichiarazione").Width = 95

            .Columns("FDataDichiarazione").HeaderText = "Data dichiarazione"
            .Columns("FDataDichiarazione").Width = 110

        End With

    End Sub

    ''' <summary>
    ''' Loads the objects and reliefs of the first selected declaration, keyed by year, declaration
    ''' number and contributor code in that order. The cell values are passed as raw objects. When
    ''' no row is selected, the detail grid is emptied instead.
    ''' </summary>
    Private Sub grdICIGestionaleDichiarazioni_SelectionChanged(sender As Object, e As EventArgs) Handles grdICIGestionaleDichiarazioni.SelectionChanged

        If Me.grdICIGestionaleDichiarazioni.SelectedRows.Count > 0 Then
            Fn.GrigliaRiempi(grdICIGestionaleOggetti, ICIGestionaleImportPiuTipologie.RicercaOggettiAgevolazioni(Me.grdICIGestionaleDichiarazioni.SelectedRows(0).Cells("AnnoDichiarazione").Value, Me.grdICIGestionaleDichiarazioni.SelectedRows(0).Cells("NumeroDichiarazione").Value, Me.grdICIGestionaleDichiarazioni.SelectedRows(0).Cells("CodiceContribuenteICI").Value))
            SettaGrigliaICIOggetti()
        Else
            grdICIGestionaleOggetti.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' AnnoDichiarazione, NumeroDichiarazione and CodiceOggetto are hidden but remain in each row.
    ''' The widths are fixed in pixels for the detail panel.
    ''' </summary>
    Public Sub SettaGrigliaICIOggetti()

        With Me.grdICIGestionaleOggetti

            .Columns("AnnoDichiarazione").Visible = False
            .Columns("NumeroDichiarazione").Visible = False
            .Columns("CodiceOggetto").Visible = False

            .Columns("DenominazioneVia").HeaderText = "Indirizzo"
            .Columns("DenominazioneVia").Width = 145

            .Columns("NumeroCivico").HeaderText = "Civico"
            .Columns("NumeroCivico").Width = 45

            .Columns("SezioneCatastale").HeaderText = "Sezione"
            .Columns("SezioneCatastale").Width = 46

            .Columns("FoglioCatastale").HeaderText = "Foglio"
            .Columns("FoglioCatastale").Width = 43

            .Columns("Mappale").HeaderText = "Numero"
            .Columns("Mappale").Width = 45

            .Columns("Subalterno").HeaderText = "Subal."
            .Columns("Subalterno").Width = 45

            .Columns("CodiceCategoriaCatastale").HeaderText = "Categoria"
            .Columns("CodiceCategoriaCatastale").Width = 55

            .Columns("PercentualeDiPossesso").HeaderText = "Possesso(%)"
            .Columns("PercentualeDiPossesso").Width = 70

            .Columns("FRenditaDichiarata").HeaderText = "Rendita"
            .Columns("FRenditaDichiarata").Width = 55

            .Columns("CodiceAgevolazione").HeaderText = "Cod.Agev."
            .Columns("CodiceAgevolazione").Width = 55

            .Columns("DescrizioneAgevolazione").HeaderText = "Descrizione Agev."
            .Columns("DescrizioneAgevolazione").Width = 100

            .Columns("AbitazionePrincipale").HeaderText = "Abit.Princ."
            .Columns("AbitazionePrincipale").Width = 65

            .Columns("FDataInizio").HeaderText = "Data Inizio Agev."
            .Columns("FDataInizio").Width = 75

            .Columns("FDataFine").HeaderText = "Data Fine Agev."
            .Columns("FDataFine").Width = 75

            .Columns("CodiceFiscaleComodatario").HeaderText = "Cod.Fiscale comodatario"
            .Columns("CodiceFiscaleComodatario").Width = 120

        End With

    End Sub

#End Region

#Region "GestionaleTarsu"

    ''' <summary>
    ''' Follows the same pattern as CercaGestionaleICI, using the TARSU query that takes the fiscal
    ''' code or VAT number. Cerca runs this search first.
    ''' </summary>
    Public Sub CercaGestionaleTarsu()

        Dim vDgTarsu = TARSUGestionaleImportPiuTipologie.RicercaCodiceFiscalePIva(txtFiltroCodiceFiscale.Text, txtFiltroAnno.Text)

        Fn.EseguiThreadForm(Me.FormProprietarioThread, Sub()
                                                           Fn.GrigliaRiempi(grdTarsuGestionaleDenunce, vDgTarsu)
                                                           SettaGrigliaGestionaleTarsuDenunce()
                                                       End Sub)

    End Sub

    ''' <summary>
    ''' CodiceContribuenteTARSU stays as a hidden column because
    ''' grdTarsuGestionaleDenunce_SelectionChanged uses it, together with AnnoDenuncia and
    ''' NumeroDenuncia, as the key for the detail lookup. Columns given only a header keep the width
    ''' the grid assigns.
    ''' </summary>
    Public Sub SettaGrigliaGestionaleTarsuDenunce()

        With Me.grdTarsuGestionaleDenunce

            .Columns("CodiceContribuenteTARSU").Visible = False

            .Columns("AnnoDenuncia").HeaderText = "Anno"
            .Columns("AnnoDenuncia").Width = 40

            .Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
            .Columns("CodiceFiscale").Width = 120

            .Columns("RagioneSociale").HeaderText = "Rag.Sociale"
            .Columns("RagioneSociale").Width = 120

            .Columns("Cognome").HeaderText = "Cognome"

            .Columns("Nome").HeaderText = "Nome"

            .Columns("DescrizioneVia").HeaderText = "Indirizzo"

            .Columns("NumeroCivico").HeaderText = "Civico"
            .Columns("NumeroCivico").Width = 45

            .Columns("NumeroDenuncia").HeaderText = "N°Denuncia"

            .Columns("FDataDenuncia").HeaderText = "Data denuncia"
            .Columns("FDataDenuncia").Width = 80

            .Columns("FDataFineDenuncia").HeaderText = "Data fine denuncia"
            .Columns("FDataFineDenuncia").Width = 70

            .Columns("DescrizioneEsenzioneRiduzione").HeaderText = "Esenzione"

            .Columns("NumeroOccupanti").HeaderText = "N°Occupanti"

        End With

    End Sub

    Private Sub grdTarsuGestionaleDenunce_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTarsuGestionaleDenunce.SelectionChanged

        If Me.grdTarsuGestionaleDenunce.SelectedRows.Count > 0 Then

            ' The three cell values must follow the order that RicercaOggetti takes them in: year,
            ' report number, contributor code.
            Fn.GrigliaRiempi(grdTarsuGestionaleOggetti, TARSUGestionaleImportPiuTipologie.RicercaOggetti(Me.grdTarsuGestionaleDenunce.SelectedRows(0).Cells("AnnoDenuncia").Value, _
                                                                                                          Me.grdTarsuGestionaleDenunce.SelectedRows(0).Cells("NumeroDenuncia").Value, _
                                                                                                          Me.grdTarsuGestionaleDenunce.SelectedRows(0).Cells("CodiceContribuenteTARSU").Value))

            SettaGrigliaTarsuOggetti()

        Else
            grdTarsuGestionaleOggetti.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The detail rows carry their own year, number, contributor and object codes, and these are
    ''' hidden here. Several column names differ from the ICI detail grid; for example
    ''' NumeroMappaleCatastale here matches Mappale there, so the two layouts cannot be shared.
    ''' </summary>
    Public Sub SettaGrigliaTarsuOggetti()

        With Me.grdTarsuGestionaleOggetti

            .Columns("AnnoDichiarazione").Visible = False
            .Columns("NumeroDichiarazione").Visible = False
            .Columns("CodiceContribuente").Visible = False
            .Columns("CodiceOggetto").Visible = False

            .Columns("DescrizioneVia").HeaderText = "Indirizzo"
            .Columns("DescrizioneVia").Width = 250

            .Columns("NumeroCivico").HeaderText = "Civico"
            .Columns("NumeroCivico").Width = 60

            .Columns("SezioneCatastale").HeaderText = "Sezione"
            .Columns("SezioneCatastale").Width = 55

            .Columns("FoglioCatastale").HeaderText = "Foglio"
            .Columns("FoglioCatastale").Width = 55

            .Columns("NumeroMappaleCatastale").HeaderText = "Numero"
            .Columns("NumeroMappaleCatastale").Width = 55

            .Columns("SubalternoCatastale").HeaderText = "Subalterno"
            .Columns("SubalternoCatastale").Width = 70

            .Columns("CodiceCategoriaCatastale").HeaderText = "Categoria"
            .Columns("CodiceCategoriaCatastale").Width = 65

            .Columns("RenditaCatastale").HeaderText = "Rendita"
            .Columns("RenditaCatastale").Width = 60

            .Columns("SuperficeCatastale").HeaderText = "Sup.catastale"
            .Columns("SuperficeCatastale").Width = 55

            .Columns("SuperficieDichiarata").HeaderText = "Sup.dichiarata"
            .Columns("SuperficieDichiarata").Width = 65

        End With

    End Sub

#End Region

#Region "Anagrafe"

    ''' <summary>
    ''' Follows the same pattern again. The registry result uses ANA_ prefixed names and F prefixed
    ''' columns, which SettaGrigliaAnagrafe must match exactly.
    ''' </summary>
    Public Sub CercaAnagrafe()

        Dim vDgAnagrafe = AnagrafeResidentiFilesAnnuali.RicercaCodiceFiscale(txtFiltroCodiceFiscale.Text, txtFiltroAnno.Text)

        Fn.EseguiThreadForm(Me.FormProprietarioThread, Sub()
                                                           Fn.GrigliaRiempi(grdAnagrafeDati, vDgAnagrafe)
                                                           SettaGrigliaAnagrafe()
                                                       End Sub)

    End Sub

    ''' <summary>
    ''' ANA_NUM_FAM and ANA_ANNO_ANAGRAFICA must stay in this result, because
    ''' grdAnagrafeDati_SelectionChanged reads both to find the household.
    ''' </summary>
    Public Sub SettaGrigliaAnagrafe()
        With Me.grdAnagrafeDati

            .Columns("ANA_ANNO_ANAGRAFICA").HeaderText = "Anno"
            .Columns("ANA_ANNO_ANAGRAFICA").Width = 40

            .Columns("ANA_COD_FIS").HeaderText = "Cod.Fiscale"
            .Columns("ANA_COD_FIS").Width = 120

            .Columns("ANA_COGNOME").HeaderText = "Cognome"

            .Columns("ANA_NOME").HeaderText = "Nome"

            .Columns("ANA_DES_COM_NAS").HeaderText = "Comune nascita"

            .Columns("FANA_DATA_NAS").HeaderText = "Data nascita"

            .Columns("FANA_DATA_MOR").HeaderText = "Data morte"

            .Columns("ANA_INDIRIZZO").HeaderText = "Indirizzo"

            .Columns("ANA_NUM_CIVICO").HeaderText = "N°Civico"

            .Columns("ANA_NUM_COMP_FAM").HeaderText = "N°Comp.Famiglia"

            .Columns("ANA_NUM_FAM").HeaderText = "N°Famiglia"

        End With
    End Sub

    ''' <summary>
    ''' Shows the household of the selected resident. The family number and year of the first
    ''' selected row go to RicercaNucleoFamiliare, and the result fills grdAnagrafeNucleoFamiliare.
    ''' With no selection, the household grid is emptied.
    ''' </summary>
    Private Sub grdAnagrafeDati_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAnagrafeDati.SelectionChanged

        If Me.grdAnagrafeDati.SelectedRows.Count > 0 AndAlso Not IsDBNull(Me.grdAnagrafeDati.SelectedRows(0).Cells("ANA_NUM_FAM").Value) Then

            ' Select list for the household query. The aliases ANA_DES_COM_NAS, FANA_DATA_NAS and
            ' FANA_DATA_MOR are the names SettaGrigliaNuceloFamiliare addresses, so renaming an
            ' alias means renaming it there too. The two date expressions come from
            ' Dichiarazioni.DB.fDateR applied to the raw column names.
            Dim vNF As String = "ANA_COD_FIS,ANA_COGNOME,ANA_NOME,GDT_comuni.comune ANA_DES_COM_NAS," & Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " FANA_DATA_NAS," & Dichiarazioni.DB.fDateR("ANA_DATA_MOR") & " FANA_DATA_MOR,ANA_INDIRIZZO,ANA_NUM_COMP_FAM,ANA_NUM_FAM "
            Dim vNE As String = "ANA_COD_FIS,ANA_COGNOME,ANA_NOME"

            ' This is an implicit conversion from the cell value. A DBNull family number takes the Else
            ' branch instead (a blank one would list the whole year); the imports always set the year.
            Dim vNUM_FAM As String = Me.grdAnagrafeDati.SelectedRows(0).Cells("ANA_NUM_FAM").Value
            Dim vANA_ANNO_ANAGRAFICA As String = Me.grdAnagrafeDati.SelectedRows(0).Cells("ANA_ANNO_ANAGRAFICA").Value
            ' The remaining arguments are fixed: an empty extra filter, both flags False and vN at
            ' 0.
            Dim vFiltriAggiuntivi As String = ""
            Dim vOrdinaPerEtà As Boolean = False
            Dim VNumeroFamiglia As Boolean = False
            Dim vN As Integer = 0
            Fn.GrigliaRiempi(grdAnagrafeNucleoFamiliare, AnagrafeResidentiFilesAnnuali.RicercaNucleoFamiliare(vNF, vNE, vNUM_FAM, vANA_ANNO_ANAGRAFICA, vFiltriAggiuntivi, vOrdinaPerEtà, VNumeroFamiglia, vN))

            SettaGrigliaNuceloFamiliare()
        Else
            grdAnagrafeNucleoFamiliare.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Layout for the household grid. Unlike SettaGrigliaAnagrafe it has no year or house number
    ''' column, because the select list built in grdAnagrafeDati_SelectionChanged does not include
    ''' them.
    ''' </summary>
    Public Sub SettaGrigliaNuceloFamiliare()

        With Me.grdAnagrafeNucleoFamiliare

            .Columns("ANA_COD_FIS").HeaderText = "Cod.Fiscale"
            .Columns("ANA_COD_FIS").Width = 120

            .Columns("ANA_COGNOME").HeaderText = "Cognome"

            .Columns("ANA_NOME").HeaderText = "Nome"

            .Columns("ANA_DES_COM_NAS").HeaderText = "Comune nascita"

            .Columns("FANA_DATA_NAS").HeaderText = "Data nascita"

            .Columns("FANA_DATA_MOR").HeaderText = "Data morte"

            .Columns("ANA_INDIRIZZO").HeaderText = "Indirizzo"

            .Columns("ANA_NUM_COMP_FAM").HeaderText = "N°Comp.Famiglia"

            .Columns("ANA_NUM_FAM").HeaderText = "N°Famiglia"

        End With

    End Sub

#End Region

    Private Sub frmEnterpriseRicercaIncrociata_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A user close only hides the form, so the same instance and its last results survive for the
        ' next time it is shown. A user close never disposes it, and closing it from code also only
        ' hides it.
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            ' Other close reasons, such as the application exiting or Windows shutting down, are
            ' not cancelled, so the form closes normally in those cases.
            e.Cancel = True
            Me.Visible = False
        End If
    End Sub

End Class
