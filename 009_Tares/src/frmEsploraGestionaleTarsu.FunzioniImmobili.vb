' Loads and formats the data panels for a selected property. Three loader methods read the
' cadastral coordinates (sezione, foglio, mappale, subalterno) of the row selected in
' grdRDDenunceImmobili and bind the DOCFA, metric-data and cadastre grids with the query results.
' Each loader has a matching SettaGriglia method that hides key columns and sets headers and
' widths by column name, so it must run after its loader has bound data. The click handlers check
' that the linked product's link file exists, then send the selected row's tax code or coordinates
' to that product through LicenseManager.ProductLink.SendAction. The context-menu Opening handlers
' store the grid row under the mouse in the menu's Tag, and ItemClicked reads it back from there.
Imports System.Data.OleDb

Imports Anagrafica.Database.Functions
Imports Anagrafica.Database.Interface

Partial Public Class frmEsploraGestionaleTarsu
    Inherits TaresForm

    ''' <summary>
    ''' Menu items of ctxMenuSoggetti. ctxMenuSoggetti_ItemClicked compares their Name with the
    ''' clicked item's name to decide whether to send the tax code or the VAT number.
    ''' </summary>
    Friend WithEvents tsitmSoggettiApriRicercaIncrociataBraredexCF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsitmSoggettiApriRicercaIncrociataBraredexPIVA As System.Windows.Forms.ToolStripMenuItem

#Region "Funzioni IMMOBILI"

    ''' <summary>
    ''' Fills grdRDDocfa with the DOCFA records whose coordinates match the selected declared
    ''' property, then updates the tab caption with the row count. With no selection, or with a
    ''' blank foglio, mappale or subalterno, the grid is cleared instead. The sezione may be empty
    ''' and is passed through as it is. Only foglio is trimmed before the test, so a mappale or
    ''' subalterno holding only spaces gets past the guard. DBNull cells turn into empty strings
    ''' through ToString, so they take the clearing path.
    ''' </summary>
    Public Sub ImmobileScaricaDatiDocfa()
        If grdRDDenunceImmobili.SelectedRows.Count = 0 OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("FoglioCatastale").Value.ToString.Trim = "" OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("NumeroMappaleCatastale").Value.ToString = "" OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("SubalternoCatastale").Value.ToString = "" Then
            ' Clears the caption and unbinds the grid so rows from the previous selection are not
            ' left on screen for a property that cannot be searched.
            tabRDDocfa.Text = "DOCFA - 0 elementi"
            grdRDDocfa.DataSource = Nothing
            Exit Sub
        End If

        Dim Docfa As New DocfaEsplora

        ' The aliases FabMD, Provenienza and CF, and the unqualified name DescrizioneVariazione,
        ' become the grid column names that ImmobileDatiDocfaSettaGriglia and
        ' btnRDApriLeggiDocfa_Click look up. If one is renamed or dropped here, those lookups
        ' throw. The padding spaces inside the fragments make no difference to the query. The
        ' constant 'D' gives every row the same Provenienza value.
        Dim FieldsPerLeggere As String = "          fIDImport, fIDImportIDDocfa                   " & _
                                        ",IDUnitaImmobiliari                             " & _
                                        ",FMD AS FabMD  " & _
                                        ",'D' AS Provenienza" & _
                                        ", Sezione                   " & _
                                        ",Foglio                       " & _
                                        ", Numero                    " & _
                                        ", Denominatore       " & _
                                        ", Subalterno                   " & _
                                        ", TipoVariazione.DescrizioneVariazione                                      " & _
                                        ", Planimetria                                 " & _
                                        ",PeriodoRiferimento            " & _
                                        ",fIDDocfa            " & _
                                        ",AnnoCostruzione        " & _
                                        ",AnnoRistrutturazione         " & _
                                        ", Categoria                " & _
                                        ", Piano                          " & _
                                        ", Classe                " & _
                                        ",SuperficieCatastale                              " & _
                                        ",Rendita              " & _
                                        ", SupTotMod2NB        " & _
                                        ", SupLordaA       " & _
                                        ", SupNettaA       " & _
                                        ",SupNettaMagg80        " & _
                                        ",AccIndBC        " & _
                                        ",DipEsclusiveDE        " & _
                                        ",PertinenzeEsclusiveFH        " & _
                                        ",Altezza        " & _
                                        ",AreeScoperte        " & _
                                        ",Indirizzo                                                                                                                                      " & _
                                        ", Civico                          " & _
                                        ", DataRealizzazione       " & _
                                        ", DichiaranteCognome      " & _
                                        ", DichiaranteNome      " & _
                                        ",IntestatariCF      " & _
                                        ",IntestatariDenominazione      " & _
                                        ",fIDFMDImmobile " & _
                                        ",DocfaIndicizzazione.IntestatariCF AS CF"

        ' Ricerca takes positional arguments. Only the sezione, foglio, mappale and subalterno
        ' slots, at argument positions 9, 10, 11 and 13, come from the selected row. The slot
        ' between mappale and subalterno, the other string slots and the two trailing numbers are
        ' passed empty or zero.
        Fn.GrigliaRiempi(grdRDDocfa, Docfa.Ricerca(FieldsPerLeggere, "", "", "", "", "", "", "", grdRDDenunceImmobili.SelectedRows(0).Cells("SezioneCatastale").Value.ToString, grdRDDenunceImmobili.SelectedRows(0).Cells("FoglioCatastale").Value.ToString, grdRDDenunceImmobili.SelectedRows(0).Cells("NumeroMappaleCatastale").Value.ToString, "", grdRDDenunceImmobili.SelectedRows(0).Cells("SubalternoCatastale").Value.ToString, "", "", "", "", "", "", "", "", "", "", "", 0, 0))

        ' The caption counts grid rows after binding. For example, three matching records give
        ' "DOCFA - 3 elementi visualizzati".
        tabRDDocfa.Text = "DOCFA - " & grdRDDocfa.Rows.Count.ToString & " elementi visualizzati"
        ' Preselecting the first row leaves a selection for btnRDApriLeggiDocfa_Click, which
        ' refuses to act when no row is selected.
        If grdRDDocfa.Rows.Count > 0 Then grdRDDocfa.Rows(0).Selected = True

    End Sub

    ''' <summary>
    ''' Hides the key columns of the DOCFA grid and sets short Italian headers and pixel widths. A
    ''' grid with no columns, for example after the loader set DataSource to Nothing, is left alone.
    ''' Every other lookup is by name and throws if the query in ImmobileScaricaDatiDocfa no longer
    ''' returns that column.
    ''' </summary>
    Public Sub ImmobileDatiDocfaSettaGriglia()
        If grdRDDocfa.Columns.Count = 0 Then Exit Sub
        With grdRDDocfa
            ' The import and unit identifiers stay in the bound data but are hidden from the user.
            .Columns("fIDImport").Visible = False
            .Columns("fIDImportIDDocfa").Visible = False
            .Columns("IDUnitaImmobiliari").Visible = False

            ' FabMD is the alias given to the FMD field in the query. It is drawn bold and blue so
            ' it stands out among the other narrow columns.
            .Columns("FabMD").HeaderText = "FMD"
            .Columns("FabMD").DefaultCellStyle.ForeColor = Color.Blue
            .Columns("FabMD").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns("FabMD").Width = 33

            .Columns("Provenienza").HeaderText = "P"
            .Columns("Provenienza").Width = 25

            .Columns("Sezione").HeaderText = "Sez."
            .Columns("Sezione").Width = 28

            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 34

            .Columns("Numero").HeaderText = "Num. Part."
            .Columns("Numero").Width = 32

            .Columns("Denominatore").HeaderText = "Den."
            .Columns("Denominatore").Width = 32

            .Columns("Subalterno").HeaderText = "Sub."
            .Columns("Subalterno").Width = 32

            ' The query selects TipoVariazione.DescrizioneVariazione, but the resulting column is
            ' named without the table prefix, so it is looked up that way here.
            .Columns("DescrizioneVariazione").HeaderText = "Tip.Var."
            .Columns("DescrizioneVariazione").Width = 72

            .Columns("Planimetria").HeaderText = "Planimetria"
            .Columns("Planimetria").Width = 87

            .Columns("PeriodoRiferimento").HeaderText = "P.Rif"
            .Columns("PeriodoRiferimento").Width = 50

            .Columns("fIDDocfa").HeaderText = "Docfa"
            .Columns("fIDDocfa").Width = 66

            .Columns("AnnoCostruzione").HeaderText = "Ann. Costr."
            .Columns("AnnoCostruzione").Width = 35

            .Columns("AnnoRistrutturazione").HeaderText = "Ann. Ristr."
            .Columns("AnnoRistrutturazione").Width = 35

            .Columns("Categoria").HeaderText = "Cat."
            .Columns("Categoria").Width = 35

            .Columns("Piano").HeaderText = "Piano"
            .Columns("Piano").Width = 36

            .Columns("Classe").HeaderText = "Clas."
            .Columns("Classe").Width = 35

            .Columns("SuperficieCatastale").HeaderText = "Sup.Cat"
            .Columns("SuperficieCatastale").Width = 50

            .Columns("Rendita").HeaderText = "Rendita"
            .Columns("Rendita").Width = 50

            .Columns("SupLordaA").HeaderText = "Sup.Lor. (A)"
            .Columns("SupLordaA").Width = 50

            .Columns("SupNettaA").HeaderText = "Sup.Net. (A)"
            .Columns("SupNettaA").Width = 50

            .Columns("SupTotMod2NB").HeaderText = "Sup.Tot. Mod.2NB"
            .Columns("SupTotMod2NB").Width = 55

            .Columns("SupNettaMagg80").HeaderText = "Sup.Net. >80%"
            .Columns("SupNettaMagg80").Width = 48

            .Columns("AccIndBC").HeaderText = "Acc.Ind. (B-C)"
            .Columns("AccIndBC").Width = 47

            .Columns("DipEsclusiveDE").HeaderText = "Dip.Esc. (D-E)"
            .Columns("DipEsclusiveDE").Width = 45

            .Columns("PertinenzeEsclusiveFH").HeaderText = "Pert.Esc. (F-H)"
            .Columns("PertinenzeEsclusiveFH").Width = 48

            .Columns("AreeScoperte").HeaderText = "Aree Scoperte"
            .Columns("AreeScoperte").Width = 51

            .Columns("Altezza").HeaderText = "Altezza"
            .Columns("Altezza").Width = 55

            .Columns("Indirizzo").HeaderText = "Indirizzo"
            .Columns("Indirizzo").Width = 120

            .Columns("Civico").HeaderText = "Civico"
            .Columns("Civico").Width = 65

            .Columns("DataRealizzazione").HeaderText = "Data.Realiz."
            .Columns("DataRealizzazione").Width = 70

            .Columns("DichiaranteCognome").HeaderText = "Cognome Dich."
            .Columns("DichiaranteCognome").Width = 120

            .Columns("DichiaranteNome").HeaderText = "Nome Dich."
            .Columns("DichiaranteNome").Width = 120

            .Columns("IntestatariCF").HeaderText = "Cod.Fisc.Intestatari"
            .Columns("IntestatariCF").Width = 150

            .Columns("IntestatariDenominazione").HeaderText = "Denominazione Intestatari"
            .Columns("IntestatariDenominazione").Width = 160

            ' The FMD property link and the CF alias are hidden here. CF duplicates the tax codes
            ' already shown as IntestatariCF.
            .Columns("fIDFMDImmobile").Visible = False

            .Columns("CF").Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Fills grdRDDatiMetrici from Tarsu.FabbricatoRicerca using the same coordinates and the same
    ''' guard as the DOCFA loader. Unlike ImmobileScaricaDatiCatasto, it creates a Tarsu object to
    ''' call the search.
    ''' </summary>
    Public Sub ImmobileScaricaDatiDatiMetrici()
        If grdRDDenunceImmobili.SelectedRows.Count = 0 OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("FoglioCatastale").Value.ToString.Trim = "" OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("NumeroMappaleCatastale").Value.ToString = "" OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("SubalternoCatastale").Value.ToString = "" Then
            tabRDDatiMetrici.Text = "DATI METRICI - 0 elementi"
            grdRDDatiMetrici.DataSource = Nothing
            Exit Sub
        End If

        Dim Tarsu As New Tarsu
        ' The arguments are two empty strings, then sezione, foglio and mappale, then an empty
        ' slot, then subalterno and a final True flag. The blank slot sits in the same place as in
        ' the DOCFA call.
        Fn.GrigliaRiempi(grdRDDatiMetrici, Tarsu.FabbricatoRicerca("", "", grdRDDenunceImmobili.SelectedRows(0).Cells("SezioneCatastale").Value.ToString, grdRDDenunceImmobili.SelectedRows(0).Cells("FoglioCatastale").Value.ToString, grdRDDenunceImmobili.SelectedRows(0).Cells("NumeroMappaleCatastale").Value.ToString, "", grdRDDenunceImmobili.SelectedRows(0).Cells("SubalternoCatastale").Value.ToString, True))

        tabRDDatiMetrici.Text = "DATI METRICI - " & grdRDDatiMetrici.Rows.Count.ToString & " elementi visualizzati"
        ' Preselecting the first row lets btnRDApriLeggiTarsu_Click read SezUrb, Foglio, Numero
        ' and Sub without the user clicking first.
        If grdRDDatiMetrici.Rows.Count > 0 Then grdRDDatiMetrici.Rows(0).Selected = True

    End Sub

    ''' <summary>
    ''' Formats the metric-data grid. Its coordinate columns are named SezUrb and Sub, not Sezione
    ''' and Subalterno, because they follow what FabbricatoRicerca returns.
    ''' btnRDApriLeggiTarsu_Click depends on these exact names.
    ''' </summary>
    Public Sub ImmobileDatiMetriciSettaGriglia()
        If grdRDDatiMetrici.Columns.Count = 0 Then Exit Sub
        With grdRDDatiMetrici

            ' Uiu_Id, IDImport and CF are hidden. They are still in the bound data, so code can
            ' read them from the row.
            .Columns("Uiu_Id").Visible = False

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

            .Columns("Denominatore").Width = 50
            .Columns("Denominatore").HeaderText = "Denominatore"

            .Columns("Sub").Width = 60
            .Columns("Sub").HeaderText = "Subalterno"

            .Columns("IDImport").Visible = False

            .Columns("Superficie").Width = 50
            .Columns("Superficie").HeaderText = "Sup.Cat."

            ' TotAmb and the TotA to TotH columns are shown next to the catastal surface so the
            ' figures can be compared. The width is narrower where the header is shorter.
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

            .Columns("CF").Visible = False

        End With

    End Sub

    ''' <summary>
    ''' Fills grdRDCatasto from Catasto.FabbricatoRicerca with the same guard as the other two
    ''' loaders. No object is created here; the call goes directly through Catasto.
    ''' </summary>
    Public Sub ImmobileScaricaDatiCatasto()

        If grdRDDenunceImmobili.SelectedRows.Count = 0 OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("FoglioCatastale").Value.ToString.Trim = "" OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("NumeroMappaleCatastale").Value.ToString = "" OrElse grdRDDenunceImmobili.SelectedRows(0).Cells("SubalternoCatastale").Value.ToString = "" Then
            tabRDCatasto.Text = "CATASTO - 0 elementi"
            grdRDCatasto.DataSource = Nothing
            Exit Sub
        End If

        ' This search takes six arguments, two empty strings followed by the four coordinates,
        ' with no blank slot between mappale and subalterno.
        Fn.GrigliaRiempi(grdRDCatasto, Catasto.FabbricatoRicerca("", "", grdRDDenunceImmobili.SelectedRows(0).Cells("SezioneCatastale").Value.ToString, grdRDDenunceImmobili.SelectedRows(0).Cells("FoglioCatastale").Value.ToString, grdRDDenunceImmobili.SelectedRows(0).Cells("NumeroMappaleCatastale").Value.ToString, grdRDDenunceImmobili.SelectedRows(0).Cells("SubalternoCatastale").Value.ToString))

        tabRDCatasto.Text = "CATASTO - " & grdRDCatasto.Rows.Count.ToString & " elementi visualizzati"
        If grdRDCatasto.Rows.Count > 0 Then grdRDCatasto.Rows(0).Selected = True

    End Sub

    ''' <summary>
    ''' Formats the cadastre grid. SezioneUrbana, Foglio, Numero and Subalterno keep their names
    ''' because btnRDApriLeggiCatasto_Click reads them by name to build its request.
    ''' </summary>
    Public Sub ImmobileCatastoSettaGriglia()
        If grdRDCatasto.Columns.Count = 0 Then Exit Sub
        With grdRDCatasto
            .Columns("fIDImport").Visible = False
            .Columns("IdentificativoImmobile").Visible = False

            .Columns("SezioneUrbana").HeaderText = "Sezione"
            .Columns("SezioneUrbana").Width = 65

            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 65

            .Columns("Numero").HeaderText = "Numero"
            .Columns("Numero").Width = 65

            .Columns("Subalterno").HeaderText = "Subalt."
            .Columns("Subalterno").Width = 65

            .Columns("IndirizImmobile").HeaderText = "Indirizzo"
            .Columns("IndirizImmobile").Width = 175

            .Columns("Categoria").HeaderText = "Categoria"
            .Columns("Categoria").Width = 55

            .Columns("Classe").HeaderText = "Classe"
            .Columns("Classe").Width = 55

            .Columns("Consistenza").HeaderText = "Cons."
            .Columns("Consistenza").Width = 55

            .Columns("Superficie").HeaderText = "Superficie"
            .Columns("Superficie").Width = 65

            ' Income is shown in both lire and euro. The two columns are formatted separately and
            ' keep their stored values.
            .Columns("RenditaLire").HeaderText = "Rendita(L.)"
            .Columns("RenditaLire").Width = 70

            .Columns("RenditaEuro").HeaderText = "Rendita(€)"
            .Columns("RenditaEuro").Width = 75

            .Columns("Annotazione").HeaderText = "Annotazione"
            .Columns("Annotazione").Width = 120

            .Columns("CF").Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Sends the tax code of the selected metric-data row to the Leggi Tarsu product as an
    ''' "EsploraDati_CF" command. It stops with a warning if the product link file is missing or no
    ''' row is selected. Any exception, including one raised by SendAction, is shown as a warning
    ''' box and does not propagate.
    ''' </summary>
    Private Sub btnRIApriLeggiTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRIApriLeggiTarsu.Click
        Try
            ' GetProductLink gives a file path. File.Exists also returns False for an empty or
            ' Nothing path, so an unconfigured link takes this branch.
            If System.IO.File.Exists(LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.LeggiTarsu)) = False Then
                MessageBox.Show("Connessione con il prodotto Leggi Tarsu non disponibile:" & ControlChars.NewLine & _
                                " -E probabile che non si disponga di questo prodotto" & ControlChars.NewLine & _
                                " -Se si disponde del prodotto andare in File->Configurazione collegamento prodotti per configurarlo" _
                                , "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' This guard is needed because SelectedRows(0) below would throw on an empty
            ' selection.
            If grdRIDatiMetrici.SelectedRows.Count = 0 Then
                MessageBox.Show("Selezionare una riga da visualizzare in Leggi Tarsu", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The request is a command name plus an ordered list of string parameters. It is sent
            ' together with the current Sicurezza credentials, so the receiving product runs under
            ' the same user.
            Dim Azione As New LicenseManager.ProductLink.Azione
            Azione.Comando = "EsploraDati_CF"
            Azione.Parametri.Add(grdRIDatiMetrici.SelectedRows(0).Cells("CF").Value.ToString)
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiTarsu, Azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as btnRIApriLeggiTarsu_Click, but the tax code comes from the selected row of
    ''' grdRICatasto and is sent to Leggi Catasto.
    ''' </summary>
    Private Sub btnRIApriLeggiCatasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRIApriLeggiCatasto.Click
        Try
            If System.IO.File.Exists(LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.LeggiCatasto)) = False Then
                MessageBox.Show("Connessione con il prodotto Leggi Catasto non disponibile:" & ControlChars.NewLine & _
                                " -E probabile che non si disponga di questo prodotto" & ControlChars.NewLine & _
                                " -Se si disponde del prodotto andare in File->Configurazione collegamento prodotti per configurarlo" _
                                , "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If grdRICatasto.SelectedRows.Count = 0 Then
                MessageBox.Show("Selezionare una riga da visualizzare in Leggi Catasto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim Azione As New LicenseManager.ProductLink.Azione
            Azione.Comando = "EsploraDati_CF"
            Azione.Parametri.Add(grdRICatasto.SelectedRows(0).Cells("CF").Value.ToString)
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiCatasto, Azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Sends an identifier to Leggi Docfa. The identifier is chosen by checking which of the
    ''' selected owner's codes appears in the CF text of the selected DOCFA row.
    ''' </summary>
    Private Sub btnRIApriLeggiDocfa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRIApriLeggiDocfa.Click
        Try
            If System.IO.File.Exists(LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.LeggiDocfa)) = False Then
                MessageBox.Show("Connessione con il prodotto Leggi Docfa non disponibile:" & ControlChars.NewLine & _
                                " -E probabile che non si disponga di questo prodotto" & ControlChars.NewLine & _
                                " -Se si disponde del prodotto andare in File->Configurazione collegamento prodotti per configurarlo" _
                                , "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If grdRIDocfa.SelectedRows.Count = 0 Then
                MessageBox.Show("Selezionare una riga da visualizzare in Leggi Docfa", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim CF As String
            ' The tax code wins if it is non-blank and appears in the DOCFA CF text, compared in
            ' upper case. For example, with CF text "AB12;CD34" and tax code "ab12", "ab12" is
            ' sent with its original casing. If the tax code does not match, the VAT number is
            ' tried. If neither matches, "-1" is sent. An empty VAT number is contained in any
            ' string, so an owner with both codes blank sends an empty string, not "-1".
            If grdRIIntestatari.SelectedRows(0).Cells("CodiceFiscale").Value.ToString.Trim <> "" AndAlso grdRIDocfa.SelectedRows(0).Cells("CF").Value.ToString.ToUpper.Contains(grdRIIntestatari.SelectedRows(0).Cells("CodiceFiscale").Value.ToString.ToUpper) Then
                CF = grdRIIntestatari.SelectedRows(0).Cells("CodiceFiscale").Value.ToString

            ElseIf grdRIDocfa.SelectedRows(0).Cells("CF").Value.ToString.ToUpper.Contains(grdRIIntestatari.SelectedRows(0).Cells("PartitaIVA").Value.ToString.ToUpper) Then
                CF = grdRIIntestatari.SelectedRows(0).Cells("PartitaIVA").Value.ToString

            Else
                CF = "-1"

            End If


            Dim Azione As New LicenseManager.ProductLink.Azione
            Azione.Comando = "EsploraDati_CF"
            Azione.Parametri.Add(CF)
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiDocfa, Azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the four coordinates of the selected metric-data row to Leggi Tarsu as
    ''' "EsploraDati_IMM". The parameters go in the order sezione, foglio, numero, subalterno.
    ''' </summary>
    Private Sub btnRDApriLeggiTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRDApriLeggiTarsu.Click
        Try
            If System.IO.File.Exists(LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.LeggiTarsu)) = False Then
                MessageBox.Show("Connessione con il prodotto Leggi Tarsu non disponibile:" & ControlChars.NewLine & _
                                " -E probabile che non si disponga di questo prodotto" & ControlChars.NewLine & _
                                " -Se si disponde del prodotto andare in File->Configurazione collegamento prodotti per configurarlo" _
                                , "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If grdRDDatiMetrici.SelectedRows.Count = 0 Then
                MessageBox.Show("Selezionare una riga da visualizzare in Leggi Tarsu", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The receiving product reads the parameters by position, so the order of the Add
            ' calls matters. The three RD handlers keep the same order even though their grids
            ' name the columns differently.
            Dim Azione As New LicenseManager.ProductLink.Azione
            Azione.Comando = "EsploraDati_IMM"
            Azione.Parametri.Add(grdRDDatiMetrici.SelectedRows(0).Cells("SezUrb").Value.ToString)
            Azione.Parametri.Add(grdRDDatiMetrici.SelectedRows(0).Cells("Foglio").Value.ToString)
            Azione.Parametri.Add(grdRDDatiMetrici.SelectedRows(0).Cells("Numero").Value.ToString)
            Azione.Parametri.Add(grdRDDatiMetrici.SelectedRows(0).Cells("Sub").Value.ToString)
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiTarsu, Azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Same as btnRDApriLeggiTarsu_Click, but the coordinates come from the cadastre grid's
    ''' SezioneUrbana, Foglio, Numero and Subalterno columns and are sent to Leggi Catasto.
    ''' </summary>
    Private Sub btnRDApriLeggiCatasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRDApriLeggiCatasto.Click
        Try
            If System.IO.File.Exists(LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.LeggiCatasto)) = False Then
                MessageBox.Show("Connessione con il prodotto Leggi Catasto non disponibile:" & ControlChars.NewLine & _
                                " -E probabile che non si disponga di questo prodotto" & ControlChars.NewLine & _
                                " -Se si disponde del prodotto andare in File->Configurazione collegamento prodotti per configurarlo" _
                                , "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If grdRDCatasto.SelectedRows.Count = 0 Then
                MessageBox.Show("Selezionare una riga da visualizzare in Leggi Catasto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim Azione As New LicenseManager.ProductLink.Azione
            Azione.Comando = "EsploraDati_IMM"
            Azione.Parametri.Add(grdRDCatasto.SelectedRows(0).Cells("SezioneUrbana").Value.ToString)
            Azione.Parametri.Add(grdRDCatasto.SelectedRows(0).Cells("Foglio").Value.ToString)
            Azione.Parametri.Add(grdRDCatasto.SelectedRows(0).Cells("Numero").Value.ToString)
            Azione.Parametri.Add(grdRDCatasto.SelectedRows(0).Cells("Subalterno").Value.ToString)
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiCatasto, Azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the other RD handlers, but it reads the DOCFA grid's Sezione, Foglio, Numero and
    ''' Subalterno columns. These names come from the field list in ImmobileScaricaDatiDocfa.
    ''' </summary>
    Private Sub btnRDApriLeggiDocfa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRDApriLeggiDocfa.Click
        Try
            If System.IO.File.Exists(LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.LeggiDocfa)) = False Then
                MessageBox.Show("Connessione con il prodotto Leggi Docfa non disponibile:" & ControlChars.NewLine & _
                                " -E probabile che non si disponga di questo prodotto" & ControlChars.NewLine & _
                                " -Se si disponde del prodotto andare in File->Configurazione collegamento prodotti per configurarlo" _
                                , "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If grdRDDocfa.SelectedRows.Count = 0 Then
                MessageBox.Show("Selezionare una riga da visualizzare in Leggi Docfa", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim Azione As New LicenseManager.ProductLink.Azione
            Azione.Comando = "EsploraDati_IMM"
            Azione.Parametri.Add(grdRDDocfa.SelectedRows(0).Cells("Sezione").Value.ToString)
            Azione.Parametri.Add(grdRDDocfa.SelectedRows(0).Cells("Foglio").Value.ToString)
            Azione.Parametri.Add(grdRDDocfa.SelectedRows(0).Cells("Numero").Value.ToString)
            Azione.Parametri.Add(grdRDDocfa.SelectedRows(0).Cells("Subalterno").Value.ToString)
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiDocfa, Azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Converts the screen mouse position to grid coordinates and hit-tests it. The menu opens only
    ''' over a data cell, and the row under the mouse is remembered for ItemClicked.
    ''' </summary>
    Private Sub ctxMenuSoggetti_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuSoggetti.Opening
        Dim p As Point = grdRIIntestatari.PointToClient(MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdRIIntestatari.HitTest(p.X, p.Y)

        ' HitTest gives -1 for the header row, the row-header column and the empty area below the
        ' rows, so the menu is cancelled there.
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ' The row is stored in the menu's Tag, not taken from the grid's selection, so a
        ' right-click acts on the row under the mouse even if a different row is selected.
        ctxMenuSoggetti.Tag = grdRIIntestatari.Rows(hti.RowIndex)

    End Sub

    ''' <summary>
    ''' Builds a "RicercaIncrociata_CF" request for Leggi Anagrafica. The two menu items use the
    ''' same command and differ only in whether the tax code or the VAT number of the stored row is
    ''' sent.
    ''' </summary>
    Private Sub ctxMenuSoggetti_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuSoggetti.ItemClicked
        Try
            Dim Azione As New LicenseManager.ProductLink.Azione
            Dim VoceMenu As String = e.ClickedItem.Name

            If VoceMenu = tsitmSoggettiApriRicercaIncrociataBraredexCF.Name Then
                Azione.Comando = "RicercaIncrociata_CF"
                ' Tag is typed Object, so Cells is resolved at run time against the
                ' DataGridViewRow stored by ctxMenuSoggetti_Opening.
                Azione.Parametri.Add(ctxMenuSoggetti.Tag.Cells("CodiceFiscale").Value.ToString)

            ElseIf VoceMenu = tsitmSoggettiApriRicercaIncrociataBraredexPIVA.Name Then
                Azione.Comando = "RicercaIncrociata_CF"
                Azione.Parametri.Add(ctxMenuSoggetti.Tag.Cells("PartitaIVA").Value.ToString)

            End If

            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiAnagrafica, Azione, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ' The menu is hidden before the modal warning so it does not stay open behind the
            ' message box.
            ctxMenuSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Same hit-test logic as ctxMenuSoggetti_Opening, applied to grdRDIntestatari. The row under
    ''' the mouse is stored in the Tag of ctxMenuImmobiliSoggetti.
    ''' </summary>
    Private Sub ctxMenuImmobiliSoggetti_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuImmobiliSoggetti.Opening
        Dim p As Point = grdRDIntestatari.PointToClient(MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdRDIntestatari.HitTest(p.X, p.Y)

        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ctxMenuImmobiliSoggetti.Tag = grdRDIntestatari.Rows(hti.RowIndex)

    End Sub


End Class
