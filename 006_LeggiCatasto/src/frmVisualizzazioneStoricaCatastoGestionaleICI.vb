''' <summary>
''' Shows the history of one cadastral property alongside the matching records from the local
''' tax-management data. A caller invokes CaricaDettagli, which checks the identifier, fills the
''' labels, and loads grdCatasto with the land or building history and grdICI from one of two
''' tax-data sources. After each grid is filled, the matching Setta* method renames and resizes its
''' columns by name. Selecting a row in grdCatasto loads that row's ownership records into
''' grdCatastoTitolarita. Cells in the IncrociaDocfa column holding "S" are turned into buttons
''' after load, formatting and sorting, and clicking one opens frmDocfa for that property.
''' </summary>
Public Class frmVisualizzazioneStoricaCatastoGestionaleICI
    ''' <summary>
    ''' Runs the Docfa button conversion on whatever rows grdCatasto holds when the form loads; with
    ''' no rows the loop does nothing.
    ''' </summary>
    Private Sub frmVisualizzazioneStoricaCatastoGestionaleICI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SettaPulsanteDocfa(grdCatasto)

    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Public Function CaricaDettagli(ByVal sez As String, _
                          ByVal foglio As String, _
                          ByVal numero As String, _
                          ByVal subalt As String, _
                          ByVal tipoImmobile As Catasto.TipoImmobile) As Boolean

        ' An incomplete sheet/number pair stops here with False, before any label or grid is
        ' touched, so the caller can tell the form was not filled.
        If Catasto.IdentificativoValido(foglio, numero) = False Then
            MessageBox.Show("La visualizzazione storica di un immobile avente identificativo parziale/incompleto potrebbe essere non valida. L'operazione verrà annullata.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Blank or whitespace-only parts show as "-", e.g. sez "  " gives "-" while "A" is shown
        ' unchanged; each argument must be non-Nothing because Trim is called on it.
        Me.lblSezione.Text = If(sez.Trim = "", "-", sez)
        Me.lblFoglio.Text = If(foglio.Trim = "", "-", foglio)
        Me.lblNumero.Text = If(numero.Trim = "", "-", numero)
        Me.lblSubalterno.Text = If(subalt.Trim = "", "-", subalt)


        ' Land history is queried without the section, buildings with it; any other property type
        ' leaves grdCatasto as it was and the count below reflects that.
        If tipoImmobile = Catasto.TipoImmobile.Terreno Then
            GrigliaRiempi(Me.grdCatasto, Catasto.TerrenoRiepilogoStorico(foglio, numero, subalt))
            Me.SettaGrigliaCatastoTerreni()
        ElseIf tipoImmobile = Catasto.TipoImmobile.Fabbricato Then
            GrigliaRiempi(Me.grdCatasto, Catasto.FabbricatoRiepilogoStorico(sez, foglio, numero, subalt))
            Me.SettaGrigliaCatastoFabbricati()
        End If

        ' Counts the rows just loaded, so this must follow the fill above.
        Me.lblCatastoNumeroRisultati.Text = Me.grdCatasto.Rows.Count.ToString & " elementi visualizzati"

        ' The configured flow type picks both the query used for grdICI and the column layout
        ' applied to it.
        Dim tp As Catasto.TipoFlussoGestionaleICI = Catasto.OttieniTipoFlussoGestionale()

        ' AnciCNC uses its own record layout; every other flow type reads the proprietary layout.
        If tp = Catasto.TipoFlussoGestionaleICI.AnciCNC Then
            GrigliaRiempi(Me.grdICI, Catasto.GestionaleICI_TracciatoAnciCNCRiepilogoStorico(sez, foglio, numero, subalt))
        Else
            GrigliaRiempi(Me.grdICI, Catasto.GestionaleICI_TracciatoProprietarioRiepilogoStorico(sez, foglio, numero, subalt))
        End If

        ' Formatting must come after the fill because the columns only exist once the data source
        ' is bound.
        Me.SettaGrigliaGestionaleICI(tp)
        Me.lblGestionaleICINumeroRisultati.Text = Me.grdICI.Rows.Count.ToString & " elementi visualizzati"

        Return True

    End Function


    ''' <summary>
    ''' Columns are looked up by name, so every name here must match a column of the bound source;
    ''' flow types other than PiuTipologieFile and AnciCNC keep the grid's default headers and
    ''' widths.
    ''' </summary>
    Public Sub SettaGrigliaGestionaleICI(ByVal tipoFlusso As Catasto.TipoFlussoGestionaleICI)

        With Me.grdICI
            If tipoFlusso = Catasto.TipoFlussoGestionaleICI.PiuTipologieFile Then
                .Columns("AnnoDichiarazione").HeaderText = "AnnoDich."
                .Columns("AnnoDichiarazione").Width = 75
                .Columns("NumeroDichiarazione").HeaderText = "N.Dich."
                .Columns("NumeroDichiarazione").Width = 50
                .Columns("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
                .Columns("CodiceFiscale").Width = 125
                .Columns("Denominazione").HeaderText = "Denominazione"
                .Columns("Denominazione").Width = 230
                .Columns("DataNas").HeaderText = "Data Nas."
                .Columns("DataNas").Width = 70
                .Columns("PercPoss").HeaderText = "Possesso(%)"
                .Columns("PercPoss").Width = 75
                .Columns("CodiceCategoriaCatastale").HeaderText = "Categoria"
                .Columns("CodiceCategoriaCatastale").Width = 60
                .Columns("RenditaDichiarata").HeaderText = "Rendita"
                .Columns("RenditaDichiarata").Width = 70
                .Columns("AbitazionePrincipale").HeaderText = "Abit.Princ."
                .Columns("AbitazionePrincipale").Width = 65
                .Columns("CodiceAgevolazione").HeaderText = "Cod.Agev."
                .Columns("CodiceAgevolazione").Width = 65
                .Columns("DescrizioneAgevolazione").HeaderText = "Descr.Agev."
                .Columns("DescrizioneAgevolazione").Width = 85
                .Columns("FDataInizio").HeaderText = "Data Inizio"
                .Columns("FDataInizio").Width = 85
                .Columns("FDataFine").HeaderText = "Data Fine"
                .Columns("FDataFine").Width = 100
                .Columns("CodiceFiscaleComodatario").HeaderText = "C.F.Comodatario"
                .Columns("CodiceFiscaleComodatario").Width = 135
            ElseIf tipoFlusso = Catasto.TipoFlussoGestionaleICI.AnciCNC Then
                .Columns("Anno").HeaderText = "Anno denunc."
                .Columns("Anno").Width = 100
                .Columns("Protocollo").HeaderText = "N.Prot."
                .Columns("Protocollo").Width = 50
                .Columns("TipoSog").HeaderText = "TipoSogg."
                .Columns("TipoSog").Width = 75
                .Columns("CfPIVA").HeaderText = "C.Fisc/P.IVA"
                .Columns("CfPIVA").Width = 125
                .Columns("Denominazione").HeaderText = "Denominazione"
                .Columns("Denominazione").Width = 225
                .Columns("Possesso").HeaderText = "Possesso(%)"
                .Columns("Possesso").Width = 75
                .Columns("Categoria").HeaderText = "Categoria"
                .Columns("Categoria").Width = 60
                .Columns("FlagAbitazionePrincipale").HeaderText = "Abit.Princ."
                .Columns("FlagAbitazionePrincipale").Width = 65
            End If
        End With

    End Sub

    ''' <summary>
    ''' Identifier columns are hidden rather than removed because grdCatasto_SelectionChanged and
    ''' grdCatasto_CellClick still read fIDImport, IdentificativoImmobile, Foglio, Numero and
    ''' Subalterno from the selected row.
    ''' </summary>
    Public Sub SettaGrigliaCatastoTerreni()

        With Me.grdCatasto
            .Columns("fIDImport").Visible = False
            .Columns("IdentificativoImmobile").Visible = False
            .Columns("DataEstrazione").HeaderText = "Data"
            .Columns("DataEstrazione").Width = 75
            .Columns("Sezione").Visible = False
            .Columns("Foglio").Visible = False
            .Columns("Numero").Visible = False
            .Columns("Subalterno").Visible = False
            .Columns("Qualita").HeaderText = "Qualità"
            .Columns("Qualita").Width = 55
            .Columns("DescrizioneQualita").HeaderText = "Descr.Qualità"
            .Columns("DescrizioneQualita").Width = 70
            .Columns("Classe").HeaderText = "Classe"
            .Columns("Classe").Width = 35
            .Columns("Ettari").HeaderText = "Ettari"
            .Columns("Ettari").Width = 35
            .Columns("Are").HeaderText = "Are"
            .Columns("Are").Width = 35
            .Columns("Centiare").HeaderText = "Centiare"
            .Columns("Centiare").Width = 50
            .Columns("RedditoDominicaleLire").HeaderText = "Dominicale(L)"
            .Columns("RedditoDominicaleLire").Width = 75
            .Columns("RedditoAgrarioLire").HeaderText = "Agrario(L)"
            .Columns("RedditoAgrarioLire").Width = 55
            .Columns("RedditoDominicaleEuro").HeaderText = "Dominicale(€)"
            .Columns("RedditoDominicaleEuro").Width = 70
            .Columns("RedditoAgrarioEuro").HeaderText = "Agrario(€)"
            .Columns("RedditoAgrarioEuro").Width = 65
            .Columns("Annotazione").HeaderText = "Annotazione"
            .Columns("Annotazione").Width = 70

            .Columns("IncrociaPlanimetria").HeaderText = "Planimetria"
            .Columns("IncrociaPlanimetria").Width = 70

            ' This style applies to cells left as text; cells holding "S" are replaced with button
            ' cells by SettaPulsanteDocfa, which sets its own smaller font.
            .Columns("IncrociaDocfa").Width = 40
            .Columns("IncrociaDocfa").HeaderText = "Docfa"
            .Columns("IncrociaDocfa").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaDocfa").DefaultCellStyle.ForeColor = Color.Red
            .Columns("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With

        ' Run last so the button cells are created on the grid as it is finally laid out.
        SettaPulsanteDocfa(grdCatasto)

    End Sub

    ''' <summary>
    ''' Same layout as the land grid except the section column is SezioneUrbana;
    ''' grdCatasto_CellClick uses the presence of that column to decide whether a section is passed
    ''' to frmDocfa.
    ''' </summary>
    Public Sub SettaGrigliaCatastoFabbricati()

        With Me.grdCatasto
            .Columns("fIDImport").Visible = False
            .Columns("IdentificativoImmobile").Visible = False
            .Columns("DataEstrazione").HeaderText = "Data"
            .Columns("DataEstrazione").Width = 75
            .Columns("SezioneUrbana").Visible = False
            .Columns("Foglio").Visible = False
            .Columns("Numero").Visible = False
            .Columns("Subalterno").Visible = False
            .Columns("IndirizImmobile").HeaderText = "Indirizzo"
            .Columns("IndirizImmobile").Width = 160
            .Columns("Categoria").HeaderText = "Categoria"
            .Columns("Categoria").Width = 55
            .Columns("Classe").HeaderText = "Classe"
            .Columns("Classe").Width = 55
            .Columns("Consistenza").HeaderText = "Cons."
            .Columns("Consistenza").Width = 50
            .Columns("Superficie").HeaderText = "Superficie"
            .Columns("Superficie").Width = 65
            .Columns("RenditaLire").HeaderText = "Rendita(L.)"
            .Columns("RenditaLire").Width = 65
            .Columns("RenditaEuro").HeaderText = "Rendita(€)"
            .Columns("RenditaEuro").Width = 65
            .Columns("Annotazione").HeaderText = "Annotazione"
            .Columns("Annotazione").Width = 85

            .Columns("IncrociaPlanimetria").HeaderText = "Planimetria"
            .Columns("IncrociaPlanimetria").Width = 75

            .Columns("IncrociaDocfa").Width = 40
            .Columns("IncrociaDocfa").HeaderText = "Docfa"
            .Columns("IncrociaDocfa").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaDocfa").DefaultCellStyle.ForeColor = Color.Red
            .Columns("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With

        SettaPulsanteDocfa(grdCatasto)

    End Sub

    ''' <summary>
    ''' Only a value that is exactly "S" (case-sensitive) gets a red button cell; every other value
    ''' stays a plain text cell.
    ''' </summary>
    Public Sub SettaPulsanteDocfa(ByVal griglia As DataGridView)
        For Each riga As DataGridViewRow In griglia.Rows
            If riga.Cells("IncrociaDocfa").Value.ToString = "S" Then
                riga.Cells("IncrociaDocfa") = New DataGridViewButtonCell
                With CType(riga.Cells("IncrociaDocfa"), DataGridViewButtonCell)
                    .Style.ForeColor = Color.Red
                    .Style.Font = New Font("Verdana", 6, FontStyle.Bold)
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the Docfa detail for the property of the selected row when its IncrociaDocfa button is
    ''' clicked.
    ''' </summary>
    Private Sub grdCatasto_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCatasto.CellClick

        ' Exits when the grid has no IncrociaDocfa column or the click is on the header row
        ' (RowIndex -1); sender is used late-bound as the grid.
        If sender.Columns("IncrociaDocfa") Is Nothing Or e.RowIndex = -1 Then Exit Sub

        If e.ColumnIndex = sender.Columns("IncrociaDocfa").Index Then
            ' Reads the first selected row rather than the row at e.RowIndex, and proceeds only
            ' when that row's value is "S".
            If sender.SelectedRows(0).Cells("IncrociaDocfa").Value.ToString = "S" Then

                Dim frmD As New frmDocfa
                With frmD
                    ' The section is filled only when a SezioneUrbana column exists, i.e. with the
                    ' building layout; with the land layout it is left empty.
                    .lblSezione.Text = If(Not CType(sender.Columns, DataGridViewColumnCollection).Cast(Of DataGridViewColumn).Where(Function(x) x.Name = "SezioneUrbana").FirstOrDefault Is Nothing, sender.SelectedRows(0).Cells("SezioneUrbana").Value.ToString, "")
                    .lblFoglio.Text = sender.SelectedRows(0).Cells("Foglio").Value.ToString
                    .lblNumero.Text = sender.SelectedRows(0).Cells("Numero").Value.ToString
                    ' No denominator is available in either grid layout, so it is always blank.
                    .lblDenominatore.Text = ""
                    .lblSubalterno.Text = sender.SelectedRows(0).Cells("Subalterno").Value.ToString
                End With
                ' Shown modally, so this handler returns only after frmDocfa is closed.
                frmD.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-applied after every sort so that the rows now holding "S" in IncrociaDocfa show buttons.
    ''' </summary>
    Private Sub grdCatasto_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCatasto.Sorted
        SettaPulsanteDocfa(CType(sender, DataGridView))
    End Sub

    ''' <summary>
    ''' Keeps the ownership grid in step with the selected cadastral row.
    ''' </summary>
    Private Sub grdCatasto_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCatasto.SelectionChanged
        ' With no selected row there are no keys to query, so the ownership grid keeps its
        ' previous content.
        If Me.grdCatasto.SelectedRows.Count = 0 Then Return

        ' Ownership records are found by the import id and the property identifier of the first
        ' selected row, both taken from the hidden columns.
        GrigliaRiempi(Me.grdCatastoTitolarita, Catasto.ImmobileRicercaTitolarita(grdCatasto.SelectedRows(0).Cells("fIDImport").Value.ToString, grdCatasto.SelectedRows(0).Cells("IdentificativoImmobile").Value.ToString))

        Me.lblCatastoTitNumeroRisultati.Text = Me.grdCatastoTitolarita.Rows.Count.ToString & " elementi visualizzati"

        ' Formatting after the fill, because the column names come from the bound result.
        Me.SettaGrigliaTitolarita()

    End Sub

    Public Sub SettaGrigliaTitolarita()
        ' Without a bound source there are no named columns, so formatting is skipped.
        If Me.grdCatastoTitolarita.DataSource Is Nothing Then Return
        With Me.grdCatastoTitolarita
            .Columns("DataReg").HeaderText = "DataReg."
            .Columns("DataReg").Width = 75
            .Columns("NumNota").HeaderText = "N.Nota"
            .Columns("NumNota").Width = 50
            .Columns("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
            .Columns("CodiceFiscale").Width = 120
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 150
            .Columns("DatNas").HeaderText = "DataNasc."
            .Columns("DatNas").Width = 70
            .Columns("Quota").HeaderText = "Possesso(%)"
            .Columns("Quota").Width = 75
            .Columns("DescrizioneDirittto").HeaderText = "Diritto"
            .Columns("DescrizioneDirittto").Width = 255
        End With
    End Sub

End Class
