' Drives two search tabs of the form: one starts from owners (RI controls), the other from
' declarations and properties (RD controls). In each tab a master grid lists results. A change of
' selection clears the detail grids and retitles their tabs according to whether each linked
' product connection is valid, and a double click on a row loads the details. Each detail load
' pairs a download method, which reads a key from the master grid's first selected row and binds
' the returned table, with a layout method that hides key columns and sets headers and widths, so
' the layout has to run after its download. A loading panel is shown around these sequences, and
' the property search checks its date filters before it runs.
Partial Class frmEsploraGestionaleTarsu
    Inherits TaresForm

#Region "Griglia Intestatari"
    ''' <summary>
    ''' Has no empty-grid guard, so it must be called only after grdRIIntestatari is bound to a
    ''' table holding every column named here. CodiceContribuente is hidden but still present,
    ''' because IntestatarioScaricaDatiDenunceImmobili reads it from the selected row.
    ''' </summary>
    Sub IntestatarioSettaGrglia()
        Dim _griglia As DataGridView = grdRIIntestatari
        _griglia.Columns("CodiceContribuente").Visible = False
        _griglia.Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
        _griglia.Columns("CodiceFiscale").Width = 120
        _griglia.Columns("PartitaIVA").HeaderText = "Partita IVA"
        _griglia.Columns("PartitaIVA").Width = 110
        _griglia.Columns("RagioneSocialeCognome").HeaderText = "Rag.Sociale/Cognome"
        _griglia.Columns("RagioneSocialeCognome").Width = 175
        _griglia.Columns("Nome").HeaderText = "Nome"
        _griglia.Columns("Nome").Width = 120
        _griglia.Columns("FDataNascita").HeaderText = "DataNascita"
        _griglia.Columns("FDataNascita").Width = 70
        _griglia.Columns("DescrizioneVia").HeaderText = "Indirizzo residenza"
        _griglia.Columns("DescrizioneVia").Width = 125
        _griglia.Columns("NumeroCivico").HeaderText = "Civico"
        _griglia.Columns("NumeroCivico").Width = 40
        _griglia.Columns("Esponente").HeaderText = "Espon."
        _griglia.Columns("Esponente").Width = 43
        _griglia.Columns("ComuneResidenza").HeaderText = "ComuneResidenza"
        _griglia.Columns("ComuneResidenza").Width = 90
        _griglia.Columns("ProvinciaResidenza").HeaderText = "Prov."
        _griglia.Columns("ProvinciaResidenza").Width = 38
    End Sub

    ''' <summary>
    ''' Resets the owner filters to empty text and each combo to its first entry. Every combo must
    ''' hold at least one item, or setting SelectedIndex to 0 throws. The owner grid is not searched
    ''' again here.
    ''' </summary>
    Private Sub btnRISvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRISvuotaFiltri.Click
        txtRIFiltroCodFiscale.Clear()
        txtRIFiltroPIVA.Clear()
        txtRIFiltroDenominazione.Clear()
        txtRIFiltroNome.Clear()
        txtRIFiltroDataNascita.Text = ""
        txtRIFiltroComuneNascita.Clear()
        txtRIFiltroIndirizzoResidenza.Clear()
        txtRIFiltroComuneResidenza.Clear()
        cmbRIFiltroTipoPersona.SelectedIndex = 0
        cmbRIIncrocioDatiMetrici.SelectedIndex = 0
        cmbRIIncrocioCatasto.SelectedIndex = 0
        cmbRIIncrocioDocfa.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Hands the owner grid to a modal print form with the heading "Elenco intestatari". Dispose is
    ''' called afterwards because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub btnStampaGrigliaIntestatari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGrigliaIntestatari.Click
        Dim form As New frmStampaGriglia
        form.Griglia = grdRIIntestatari
        form.Intestazione = "Elenco intestatari"
        form.ShowDialog()
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Any change of selection makes the detail grids stale, so all four are unbound and the label
    ''' asks for a double click to load the new owner's data.
    ''' </summary>
    Private Sub grdRIIntestatari_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRIIntestatari.SelectionChanged
        lblRINumeroDenunceImmobili.Text = "Doppio click sulla riga dell'intestatario per scaricare i dati"
        grdRIDenunceImmobili.DataSource = Nothing
        grdRIDocfa.DataSource = Nothing
        grdRICatasto.DataSource = Nothing
        grdRIDatiMetrici.DataSource = Nothing

        ' At this point each detail tab title reports only whether its product connection is
        ' valid. The download methods later overwrite these titles with element counts. The DATI
        ' METRICI tab is tied to the Tares product type.
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Docfa) Then
            tabRIDocfa.Text = "DOCFA"
        Else
            tabRIDocfa.Text = "DOCFA - non connesso"
        End If
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.SIT) Then
            tabRICatasto.Text = "CATASTO"
        Else
            tabRICatasto.Text = "CATASTO - non connesso"
        End If
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Tares) Then
            tabRIDatiMetrici.Text = "DATI METRICI"
        Else
            tabRIDatiMetrici.Text = "DATI METRICI - non connesso"
        End If
    End Sub

    ''' <summary>
    ''' Each download runs before its layout method, because the layout names columns that exist
    ''' only once the returned table is bound. Each layout exits early when its grid has no columns.
    ''' There is no Try block here, so CaricamentoNascondi is reached only when every call returns
    ''' normally.
    ''' </summary>
    Private Sub grdRIIntestatari_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRIIntestatari.CellDoubleClick
        CaricamentoMostra()
        IntestatarioScaricaDatiDenunceImmobili()
        IntestatarioDenunceImmobiliSettaGriglia()
        IntestatarioScaricaDatiDocfa()
        IntestatarioDatiDocfaSettaGriglia()
        IntestatarioScaricaDatiDatiMetrici()
        IntestatarioDatiMetriciSettaGriglia()
        IntestatarioScaricaDatiCatasto()
        IntestatarioCatastoSettaGriglia()
        CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' Loads DOCFA rows for the first selected owner into grdRIDocfa and writes their count into
    ''' the tab title.
    ''' </summary>
    Sub IntestatarioScaricaDatiDocfa()
        ' With no owner selected, the grid is emptied and the tab shows 0 elements.
        ' IntestatarioDatiDocfaSettaGriglia then finds no columns and returns.
        If grdRIIntestatari.SelectedRows.Count = 0 Then
            tabRIDocfa.Text = "DOCFA - 0 elementi"
            grdRIDocfa.DataSource = Nothing
            Exit Sub
        End If

        Dim d As New DocfaEsplora

        ' Column list passed to DocfaEsplora.Ricerca as its first argument. Its aliases (FabMD,
        ' Provenienza, CF) and the plain names become the grid column names that
        ' IntestatarioDatiDocfaSettaGriglia looks up, so renaming one here means renaming it there
        ' too. Provenienza is the constant 'D' on every row. CF repeats IntestatariCF from
        ' DocfaIndicizzazione under another name.
        Dim sqlSelect As String = "          fIDImport, fIDImportIDDocfa " & _
                                  ",IDUnitaImmobiliari " & _
                                   ",FMD AS FabMD  ,'D' AS Provenienza, Sezione " & _
                                  ",Foglio " & _
                                  ", Numero " & _
                                  ", Denominatore " & _
                                  ", Subalterno " & _
                                  ", TipoVariazione.DescrizioneVariazione " & _
                                  ", Planimetria " & _
                                  ",PeriodoRiferimento " & _
                                  ",fIDDocfa " & _
                                  ",AnnoCostruzione " & _
                                  ",AnnoRistrutturazione " & _
                                  ", Categoria " & _
                                  ", Piano " & _
                                  ", Classe " & _
                                  ",SuperficieCatastale " & _
                                  ",Rendita " & _
                                  ", SupTotMod2NB " & _
                                  ", SupLordaA " & _
                                  ", SupNettaA " & _
                                  ",SupNettaMagg80 " & _
                                  ",AccIndBC " & _
                                  ",DipEsclusiveDE " & _
                                  ",PertinenzeEsclusiveFH " & _
                                  ",Altezza " & _
                                  ",AreeScoperte " & _
                                  ",Indirizzo " & _
                                  ", Civico " & _
                                  ", DataRealizzazione " & _
                                  ", DichiaranteCognome " & _
                                  ", DichiaranteNome " & _
                                  ",IntestatariCF " & _
                                  ",IntestatariDenominazione " & _
                                  ",fIDFMDImmobile,DocfaIndicizzazione.IntestatariCF AS CF"

        ' Only the selected owner's fiscal code (or, when it has none, its VAT number: both stand in
        ' IntestatariCF) is passed; the empty strings leave the other filters unset. A DBNull cell
        ' becomes an empty string through ToString.
        Dim cfPiva As String = grdRIIntestatari.SelectedRows(0).Cells("CodiceFiscale").Value.ToString()
        ' Example: a company row whose CodiceFiscale is blank or all spaces falls back to its
        ' PartitaIVA. A row with a fiscal code never sends its VAT number.
        If cfPiva.Trim = "" Then cfPiva = grdRIIntestatari.SelectedRows(0).Cells("PartitaIVA").Value.ToString
        ' Apart from cfPiva, every filter argument is an empty string and the two trailing numbers
        ' are zero.
        Dim dat As DataTable = d.Ricerca(sqlSelect, "", cfPiva, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", 0, 0)
        Fn.GrigliaRiempi(grdRIDocfa, dat)
        ' The count is taken from the grid's rows after binding; for example, 3 rows give "DOCFA -
        ' 3 elementi visualizzati".
        tabRIDocfa.Text = "DOCFA - " & grdRIDocfa.Rows.Count.ToString & " elementi visualizzati"

        ' Selects the first row so the grid has a highlighted row after each load. On an empty
        ' result this is skipped, since Rows(0) would not exist.
        If grdRIDocfa.Rows.Count > 0 Then grdRIDocfa.Rows(0).Selected = True

    End Sub

    ''' <summary>
    ''' Hides the key columns and the CF alias, and sets headers and widths. The FMD column is drawn
    ''' in bold blue Verdana at size 7.
    ''' </summary>
    Sub IntestatarioDatiDocfaSettaGriglia()
        ' When the download left the grid without columns, the lookups below would find no column
        ' to set, so the method stops here.
        If grdRIDocfa.Columns.Count = 0 Then Exit Sub
        Dim _griglia As DataGridView = grdRIDocfa
        _griglia.Columns("fIDImport").Visible = False
        _griglia.Columns("fIDImportIDDocfa").Visible = False
        _griglia.Columns("IDUnitaImmobiliari").Visible = False
        _griglia.Columns("FabMD").HeaderText = "FMD"
        _griglia.Columns("FabMD").DefaultCellStyle.ForeColor = Color.Blue
        _griglia.Columns("FabMD").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
        _griglia.Columns("FabMD").Width = 33
        _griglia.Columns("Provenienza").HeaderText = "P"
        _griglia.Columns("Provenienza").Width = 25
        _griglia.Columns("Sezione").HeaderText = "Sez."
        _griglia.Columns("Sezione").Width = 28
        _griglia.Columns("Foglio").HeaderText = "Foglio"
        _griglia.Columns("Foglio").Width = 34
        _griglia.Columns("Numero").HeaderText = "Num. Part."
        _griglia.Columns("Numero").Width = 32
        _griglia.Columns("Denominatore").HeaderText = "Den."
        _griglia.Columns("Denominatore").Width = 32
        _griglia.Columns("Subalterno").HeaderText = "Sub."
        _griglia.Columns("Subalterno").Width = 32
        _griglia.Columns("DescrizioneVariazione").HeaderText = "Tip.Var."
        _griglia.Columns("DescrizioneVariazione").Width = 72
        _griglia.Columns("Planimetria").HeaderText = "Planimetria"
        _griglia.Columns("Planimetria").Width = 87
        _griglia.Columns("PeriodoRiferimento").HeaderText = "P.Rif"
        _griglia.Columns("PeriodoRiferimento").Width = 50
        _griglia.Columns("fIDDocfa").HeaderText = "Docfa"
        _griglia.Columns("fIDDocfa").Width = 66
        _griglia.Columns("AnnoCostruzione").HeaderText = "Ann. Costr."
        _griglia.Columns("AnnoCostruzione").Width = 35
        _griglia.Columns("AnnoRistrutturazione").HeaderText = "Ann. Ristr."
        _griglia.Columns("AnnoRistrutturazione").Width = 35
        _griglia.Columns("Categoria").HeaderText = "Cat."
        _griglia.Columns("Categoria").Width = 35
        _griglia.Columns("Piano").HeaderText = "Piano"
        _griglia.Columns("Piano").Width = 36
        _griglia.Columns("Classe").HeaderText = "Clas."
        _griglia.Columns("Classe").Width = 35
        _griglia.Columns("SuperficieCatastale").HeaderText = "Sup.Cat"
        _griglia.Columns("SuperficieCatastale").Width = 50
        _griglia.Columns("Rendita").HeaderText = "Rendita"
        _griglia.Columns("Rendita").Width = 50
        _griglia.Columns("SupLordaA").HeaderText = "Sup.Lor. (A)"
        _griglia.Columns("SupLordaA").Width = 50
        _griglia.Columns("SupNettaA").HeaderText = "Sup.Net. (A)"
        _griglia.Columns("SupNettaA").Width = 50
        _griglia.Columns("SupTotMod2NB").HeaderText = "Sup.Tot. Mod.2NB"
        _griglia.Columns("SupTotMod2NB").Width = 55
        _griglia.Columns("SupNettaMagg80").HeaderText = "Sup.Net. >80%"
        _griglia.Columns("SupNettaMagg80").Width = 48
        _griglia.Columns("AccIndBC").HeaderText = "Acc.Ind. (B-C)"
        _griglia.Columns("AccIndBC").Width = 47
        _griglia.Columns("DipEsclusiveDE").HeaderText = "Dip.Esc. (D-E)"
        _griglia.Columns("DipEsclusiveDE").Width = 45
        _griglia.Columns("PertinenzeEsclusiveFH").HeaderText = "Pert.Esc. (F-H)"
        _griglia.Columns("PertinenzeEsclusiveFH").Width = 48
        _griglia.Columns("AreeScoperte").HeaderText = "Aree Scoperte"
        _griglia.Columns("AreeScoperte").Width = 51
        _griglia.Columns("Altezza").HeaderText = "Altezza"
        _griglia.Columns("Altezza").Width = 55
        _griglia.Columns("Indirizzo").HeaderText = "Indirizzo"
        _griglia.Columns("Indirizzo").Width = 120
        _griglia.Columns("Civico").HeaderText = "Civico"
        _griglia.Columns("Civico").Width = 65
        _griglia.Columns("DataRealizzazione").HeaderText = "Data.Realiz."
        _griglia.Columns("DataRealizzazione").Width = 70
        _griglia.Columns("DichiaranteCognome").HeaderText = "Cognome Dich."
        _griglia.Columns("DichiaranteCognome").Width = 120
        _griglia.Columns("DichiaranteNome").HeaderText = "Nome Dich."
        _griglia.Columns("DichiaranteNome").Width = 120
        _griglia.Columns("IntestatariCF").HeaderText = "Cod.Fisc.Intestatari"
        _griglia.Columns("IntestatariCF").Width = 150
        _griglia.Columns("IntestatariDenominazione").HeaderText = "Denominazione Intestatari"
        _griglia.Columns("IntestatariDenominazione").Width = 160
        _griglia.Columns("fIDFMDImmobile").Visible = False
        _griglia.Columns("CF").Visible = False
    End Sub

    ''' <summary>
    ''' Loads the metric data for the first selected owner into grdRIDatiMetrici, with the same
    ''' empty-selection handling as the DOCFA download.
    ''' </summary>
    Sub IntestatarioScaricaDatiDatiMetrici()
        If grdRIIntestatari.SelectedRows.Count = 0 Then
            tabRIDatiMetrici.Text = "DATI METRICI - 0 elementi"
            grdRIDatiMetrici.DataSource = Nothing
            Exit Sub
        End If
        Dim dat As DataTable
        Dim t As New Tarsu
        ' Unlike the DOCFA download, this passes both the fiscal code and the VAT number exactly
        ' as they are, with no blank check. The other filters are empty and the final flag is
        ' True.
        dat = t.FabbricatoRicerca(grdRIIntestatari.SelectedRows(0).Cells("CodiceFiscale").Value.ToString(), grdRIIntestatari.SelectedRows(0).Cells("PartitaIVA").Value.ToString, "", "", "", "", "", True)
        Fn.GrigliaRiempi(grdRIDatiMetrici, dat)
        tabRIDatiMetrici.Text = "DATI METRICI - " & grdRIDatiMetrici.Rows.Count.ToString & " elementi visualizzati"
        ' Same first-row selection as the DOCFA grid, skipped when the result is empty.
        If grdRIDatiMetrici.Rows.Count > 0 Then grdRIDatiMetrici.Rows(0).Selected = True
    End Sub

    ''' <summary>
    ''' Hides Uiu_Id, IDImport and CF, and labels the rest. Every name here must match a column of
    ''' the table returned by Tarsu.FabbricatoRicerca.
    ''' </summary>
    Sub IntestatarioDatiMetriciSettaGriglia()
        If grdRIDatiMetrici.Columns.Count = 0 Then Exit Sub
        Dim _griglia As DataGridView = grdRIDatiMetrici
        _griglia.Columns("Uiu_Id").Visible = False
        _griglia.Columns("Categoria").Width = 30
        _griglia.Columns("Categoria").HeaderText = "Cat."
        _griglia.Columns("DescrizioneCategoria").Width = 160
        _griglia.Columns("DescrizioneCategoria").HeaderText = "Descrizione Cat."
        _griglia.Columns("SezUrb").Width = 48
        _griglia.Columns("SezUrb").HeaderText = "Sezione"
        _griglia.Columns("Foglio").Width = 40
        _griglia.Columns("Foglio").HeaderText = "Foglio"
        _griglia.Columns("Numero").Width = 45
        _griglia.Columns("Numero").HeaderText = "Numero"
        _griglia.Columns("Denominatore").Width = 50
        _griglia.Columns("Denominatore").HeaderText = "Denominatore"
        _griglia.Columns("Sub").Width = 60
        _griglia.Columns("Sub").HeaderText = "Subalterno"
        _griglia.Columns("IDImport").Visible = False
        _griglia.Columns("Superficie").Width = 50
        _griglia.Columns("Superficie").HeaderText = "Sup.Cat."
        _griglia.Columns("TotAmb").Width = 50
        _griglia.Columns("TotAmb").HeaderText = "Tot.Amb."
        _griglia.Columns("TotA").Width = 40
        _griglia.Columns("TotA").HeaderText = "Tot.A"
        _griglia.Columns("TotB").Width = 40
        _griglia.Columns("TotB").HeaderText = "Tot.B"
        _griglia.Columns("TotC").Width = 40
        _griglia.Columns("TotC").HeaderText = "Tot.C"
        _griglia.Columns("TotH").Width = 40
        _griglia.Columns("TotH").HeaderText = "Tot.H"
        _griglia.Columns("IndirizzoFabbricato").Width = 125
        _griglia.Columns("IndirizzoFabbricato").HeaderText = "Indirizzo"
        _griglia.Columns("Localita").Width = 90
        _griglia.Columns("Localita").HeaderText = "Località"
        _griglia.Columns("Piano").Width = 50
        _griglia.Columns("Piano").HeaderText = "Piano"
        _griglia.Columns("Interno").Width = 50
        _griglia.Columns("Interno").HeaderText = "Interno"
        _griglia.Columns("Scala").Width = 45
        _griglia.Columns("Scala").HeaderText = "Scala"
        _griglia.Columns("CF").Visible = False

    End Sub

    ''' <summary>
    ''' Loads cadastral data for the first selected owner into grdRICatasto, again with an empty
    ''' grid and a 0-element title when nothing is selected.
    ''' </summary>
    Sub IntestatarioScaricaDatiCatasto()
        If grdRIIntestatari.SelectedRows.Count = 0 Then
            tabRICatasto.Text = "CATASTO - 0 elementi"
            grdRICatasto.DataSource = Nothing
            Exit Sub
        End If
        Dim dat As DataTable
        ' FabbricatoRicerca is called directly on Catasto, without creating an instance. It
        ' receives the fiscal code and the VAT number unchanged, plus four empty filters.
        dat = Catasto.FabbricatoRicerca(grdRIIntestatari.SelectedRows(0).Cells("CodiceFiscale").Value.ToString(), grdRIIntestatari.SelectedRows(0).Cells("PartitaIVA").Value.ToString, "", "", "", "")
        Fn.GrigliaRiempi(grdRICatasto, dat)
        tabRICatasto.Text = "CATASTO - " & grdRICatasto.Rows.Count.ToString & " elementi visualizzati"
        If grdRICatasto.Rows.Count > 0 Then grdRICatasto.Rows(0).Selected = True
    End Sub

    ''' <summary>
    ''' Hides fIDImport, IdentificativoImmobile and CF, and shows the rent in two columns, lire and
    ''' euro, each with its own header.
    ''' </summary>
    Sub IntestatarioCatastoSettaGriglia()
        If grdRICatasto.Columns.Count = 0 Then Exit Sub
        Dim _griglia As DataGridView = grdRICatasto
        _griglia.Columns("fIDImport").Visible = False
        _griglia.Columns("IdentificativoImmobile").Visible = False
        _griglia.Columns("SezioneUrbana").HeaderText = "Sezione"
        _griglia.Columns("SezioneUrbana").Width = 65
        _griglia.Columns("Foglio").HeaderText = "Foglio"
        _griglia.Columns("Foglio").Width = 65
        _griglia.Columns("Numero").HeaderText = "Numero"
        _griglia.Columns("Numero").Width = 65
        _griglia.Columns("Subalterno").HeaderText = "Subalt."
        _griglia.Columns("Subalterno").Width = 65
        _griglia.Columns("IndirizImmobile").HeaderText = "Indirizzo"
        _griglia.Columns("IndirizImmobile").Width = 175
        _griglia.Columns("Categoria").HeaderText = "Categoria"
        _griglia.Columns("Categoria").Width = 55
        _griglia.Columns("Classe").HeaderText = "Classe"
        _griglia.Columns("Classe").Width = 55
        _griglia.Columns("Consistenza").HeaderText = "Cons."
        _griglia.Columns("Consistenza").Width = 55
        _griglia.Columns("Superficie").HeaderText = "Superficie"
        _griglia.Columns("Superficie").Width = 65
        _griglia.Columns("RenditaLire").HeaderText = "Rendita(L.)"
        _griglia.Columns("RenditaLire").Width = 70
        _griglia.Columns("RenditaEuro").HeaderText = "Rendita(€)"
        _griglia.Columns("RenditaEuro").Width = 75
        _griglia.Columns("Annotazione").HeaderText = "Annotazione"
        _griglia.Columns("Annotazione").Width = 120
        _griglia.Columns("CF").Visible = False
    End Sub

    ''' <summary>
    ''' Loads the owner's declarations and properties. The count goes to lblRINumeroDenunceImmobili
    ''' rather than a tab title.
    ''' </summary>
    Sub IntestatarioScaricaDatiDenunceImmobili()
        If grdRIIntestatari.SelectedRows.Count = 0 Then
            lblRINumeroDenunceImmobili.Text = "0 elementi visualizzati"
            grdRIDenunceImmobili.DataSource = Nothing
            Exit Sub
        End If

        Dim dat As DataTable
        ' The key is the hidden CodiceContribuente column rather than the fiscal code or VAT
        ' number. Unlike the other downloads, no first row is selected afterwards.
        dat = TARSUGestionale.IntestatarioRicercaDenunceImmobili(grdRIIntestatari.SelectedRows(0).Cells("CodiceContribuente").Value.ToString)
        Fn.GrigliaRiempi(grdRIDenunceImmobili, dat)
        lblRINumeroDenunceImmobili.Text = grdRIDenunceImmobili.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Column names match those in ImmobileSettaGriglia, minus CodiceContribuenteTARSU. The only
    ''' difference is the width of the cadastral area column.
    ''' </summary>
    Sub IntestatarioDenunceImmobiliSettaGriglia()
        If grdRIDenunceImmobili.Columns.Count = 0 Then Exit Sub
        Dim _griglia As DataGridView = grdRIDenunceImmobili
        _griglia.Columns("AnnoDenuncia").HeaderText = "AnnoDenuncia"
        _griglia.Columns("AnnoDenuncia").Width = 85
        _griglia.Columns("NumeroDenuncia").HeaderText = "Num.Denuncia"
        _griglia.Columns("NumeroDenuncia").Width = 85
        _griglia.Columns("DataDenuncia").HeaderText = "Data"
        _griglia.Columns("DataDenuncia").Width = 75
        _griglia.Columns("DataFineDenuncia").HeaderText = "DataFine"
        _griglia.Columns("DataFineDenuncia").Width = 75
        _griglia.Columns("SuperficieDichiarata").HeaderText = "Sup.Dichiarata"
        _griglia.Columns("SuperficieDichiarata").Width = 90
        _griglia.Columns("DescrizioneVia").HeaderText = "Indirizzo"
        _griglia.Columns("DescrizioneVia").Width = 160
        _griglia.Columns("NumeroCivico").HeaderText = "Civico"
        _griglia.Columns("NumeroCivico").Width = 43
        _griglia.Columns("Esponente").HeaderText = "Esponente"
        _griglia.Columns("Esponente").Width = 60
        _griglia.Columns("SezioneCatastale").HeaderText = "Sezione"
        _griglia.Columns("SezioneCatastale").Width = 50
        _griglia.Columns("FoglioCatastale").HeaderText = "Foglio"
        _griglia.Columns("FoglioCatastale").Width = 50
        _griglia.Columns("NumeroMappaleCatastale").HeaderText = "Numero"
        _griglia.Columns("NumeroMappaleCatastale").Width = 50
        _griglia.Columns("SubalternoCatastale").HeaderText = "Subalt."
        _griglia.Columns("SubalternoCatastale").Width = 45
        _griglia.Columns("SuperficeCatastale").HeaderText = "Sup.Cat."
        _griglia.Columns("SuperficeCatastale").Width = 65
    End Sub

#End Region

#Region "Caricamento"
    ''' <summary>
    ''' Refresh and Update make the panel paint at once. The work that follows runs on the UI
    ''' thread, so without them the panel might not appear until that work has finished.
    ''' </summary>
    Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    ''' <summary>
    ''' Only hides the panel. Callers must reach it on every path, which is why btnRDCerca_Click
    ''' also calls it from its Catch.
    ''' </summary>
    Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub
#End Region

#Region "Griglia Immobili"

    ''' <summary>
    ''' Returns False on the first invalid date filter, checking the declaration date before the end
    ''' date. It shows a warning and moves focus to the bad field.
    ''' </summary>
    Function ImmobiliValidaDati() As Boolean
        ' And evaluates both operands, so Fn.IsDate runs even on blank text. A blank field still
        ' passes, because its second operand is False; only non-blank text rejected in the
        ' Completo format fails.
        If Not Fn.IsDate(txtRDFiltroDataDenuncia.Text, Fn.FormatoData.Completo) And txtRDFiltroDataDenuncia.Text.Trim <> "" Then
            MessageBox.Show("Filtro data denuncia non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtRDFiltroDataDenuncia.Focus()
            Return False
        End If

        If Not Fn.IsDate(txtRDDataFineDenuncia.Text, Fn.FormatoData.Completo) And txtRDDataFineDenuncia.Text.Trim <> "" Then
            MessageBox.Show("Filtro data fine denuncia non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtRDDataFineDenuncia.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Passes the raw text of every filter, including the displayed text of the three combos rather
    ''' than their indexes, to TARSUGestionale.ImmobiliRicerca. Nothing is parsed here, so date
    ''' filters rely on ImmobiliValidaDati having run first.
    ''' </summary>
    Sub ImmobileCerca()
        Dim dat As DataTable
        dat = TARSUGestionale.ImmobiliRicerca(txtRDFiltroAnno.Text, txtRDFiltroNumDichiarazione.Text, txtRDFiltroDataDenuncia.Text, txtRDDataFineDenuncia.Text, txtRDFiltroIndirizzo.Text, txtRDFiltroCivico.Text, _
                                              txtRDFiltroSezione.Text, txtRDFiltroFoglio.Text, txtRDFiltroNumero.Text, txtRDFiltroSubalterno.Text, txtRDFiltroSupDa.Text, _
                                              txtRDFiltroSupA.Text, cmbRDIncrocioCatasto.Text, cmbRDIncrocioDocfa.Text, cmbRDIncrocioDatiMerici.Text)
        Fn.GrigliaRiempi(grdRDDenunceImmobili, dat)
        ' The result count is shown in the label, taken from the grid's rows after binding.
        lblRDNumeroRisultati.Text = grdRDDenunceImmobili.Rows.Count.ToString & " elementi visualizzati"
    End Sub

    ''' <summary>
    ''' Has no empty-grid guard, so it relies on ImmobileCerca having bound a table that holds every
    ''' column named here. CodiceContribuenteTARSU is hidden, but ImmobileScaricaDatiIntestatari
    ''' still reads it from the selected row.
    ''' </summary>
    Sub ImmobileSettaGriglia()
        Dim _griglia As DataGridView = grdRDDenunceImmobili
        _griglia.Columns("CodiceContribuenteTARSU").Visible = False
        _griglia.Columns("AnnoDenuncia").HeaderText = "AnnoDenuncia"
        _griglia.Columns("AnnoDenuncia").Width = 85
        _griglia.Columns("NumeroDenuncia").HeaderText = "Num.Denuncia"
        _griglia.Columns("NumeroDenuncia").Width = 85
        _griglia.Columns("DataDenuncia").HeaderText = "Data"
        _griglia.Columns("DataDenuncia").Width = 75
        _griglia.Columns("DataFineDenuncia").HeaderText = "DataFine"
        _griglia.Columns("DataFineDenuncia").Width = 75
        _griglia.Columns("SuperficieDichiarata").HeaderText = "Sup.Dichiarata"
        _griglia.Columns("SuperficieDichiarata").Width = 90
        _griglia.Columns("DescrizioneVia").HeaderText = "Indirizzo"
        _griglia.Columns("DescrizioneVia").Width = 160
        _griglia.Columns("NumeroCivico").HeaderText = "Civico"
        _griglia.Columns("NumeroCivico").Width = 43
        _griglia.Columns("Esponente").HeaderText = "Esponente"
        _griglia.Columns("Esponente").Width = 60
        _griglia.Columns("SezioneCatastale").HeaderText = "Sezione"
        _griglia.Columns("SezioneCatastale").Width = 50
        _griglia.Columns("FoglioCatastale").HeaderText = "Foglio"
        _griglia.Columns("FoglioCatastale").Width = 50
        _griglia.Columns("NumeroMappaleCatastale").HeaderText = "Numero"
        _griglia.Columns("NumeroMappaleCatastale").Width = 50
        _griglia.Columns("SubalternoCatastale").HeaderText = "Subalt."
        _griglia.Columns("SubalternoCatastale").Width = 45
        _griglia.Columns("SuperficeCatastale").HeaderText = "Sup.Cat."
        _griglia.Columns("SuperficeCatastale").Width = 63
    End Sub

    ''' <summary>
    ''' Validation runs before the panel is shown, so a rejected filter never shows it. If any step
    ''' throws, the Catch hides the panel before showing the message, so the form does not stay
    ''' covered.
    ''' </summary>
    Private Sub btnRDCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRDCerca.Click
        Try
            If Not ImmobiliValidaDati() Then Exit Sub
            CaricamentoMostra()
            ImmobileCerca()
            ImmobileSettaGriglia()
            CaricamentoNascondi()
        Catch ex As Exception
            CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the property filters and sets the three combos to index 0, which requires each of
    ''' them to have at least one item. No new search is started.
    ''' </summary>
    Private Sub btnRDSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRDSvuotaFiltri.Click
        txtRDFiltroAnno.Clear()
        txtRDFiltroNumDichiarazione.Clear()
        txtRDFiltroDataDenuncia.Text = ""
        txtRDDataFineDenuncia.Text = ""
        txtRDFiltroIndirizzo.Text = ""
        txtRDFiltroCivico.Clear()
        txtRDFiltroSezione.Clear()
        txtRDFiltroFoglio.Clear()
        txtRDFiltroNumero.Clear()
        txtRDFiltroSubalterno.Clear()
        txtRDFiltroSupDa.Clear()
        txtRDFiltroSupA.Clear()
        cmbRDIncrocioDatiMerici.SelectedIndex = 0
        cmbRDIncrocioCatasto.SelectedIndex = 0
        cmbRDIncrocioDocfa.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same modal print flow as the owner grid, with the heading "Denunce/Immobili", followed by
    ''' Dispose.
    ''' </summary>
    Private Sub btnStampaGrigliaImmobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGrigliaImmobile.Click
        Dim form As New frmStampaGriglia
        form.Griglia = grdRDDenunceImmobili
        form.Intestazione = "Denunce/Immobili"
        form.ShowDialog()
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the owners of the first selected declaration or property into grdRDIntestatari and
    ''' writes their count into lblRDNumeroIntestatari.
    ''' </summary>
    Sub ImmobileScaricaDatiIntestatari()
        ' With no row selected, the owner grid is unbound and shows 0 elements, so
        ' ImmobileIntestatariSettaGriglia finds no columns and exits.
        If grdRDDenunceImmobili.SelectedRows.Count = 0 Then
            lblRDNumeroIntestatari.Text = "0 elementi visualizzati"
            grdRDIntestatari.DataSource = Nothing
            Exit Sub
        End If

        Dim dat As DataTable
        ' The key is the hidden contribuente code of the selected property row.
        dat = TARSUGestionale.ImmobiliRicercaContribuente(grdRDDenunceImmobili.SelectedRows(0).Cells("CodiceContribuenteTarsu").Value.ToString)
        Fn.GrigliaRiempi(grdRDIntestatari, dat)
        lblRDNumeroIntestatari.Text = grdRDIntestatari.Rows.Count.ToString & " elementi visualizzati"
        ' Selects the first owner so the grid has a highlighted row. This is skipped when no owner
        ' is returned.
        If grdRDIntestatari.Rows.Count > 0 Then
            grdRDIntestatari.Rows(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Same columns, headers and widths as IntestatarioSettaGrglia, but guarded, because this grid
    ''' may be left unbound when nothing is selected.
    ''' </summary>
    Sub ImmobileIntestatariSettaGriglia()
        If grdRDIntestatari.Columns.Count = 0 Then Exit Sub
        Dim _griglia As DataGridView = grdRDIntestatari
        _griglia.Columns("CodiceContribuente").Visible = False
        _griglia.Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
        _griglia.Columns("CodiceFiscale").Width = 120
        _griglia.Columns("PartitaIVA").HeaderText = "Partita IVA"
        _griglia.Columns("PartitaIVA").Width = 110
        _griglia.Columns("RagioneSocialeCognome").HeaderText = "Rag.Sociale/Cognome"
        _griglia.Columns("RagioneSocialeCognome").Width = 175
        _griglia.Columns("Nome").HeaderText = "Nome"
        _griglia.Columns("Nome").Width = 120
        _griglia.Columns("FDataNascita").HeaderText = "DataNascita"
        _griglia.Columns("FDataNascita").Width = 70
        _griglia.Columns("DescrizioneVia").HeaderText = "Indirizzo residenza"
        _griglia.Columns("DescrizioneVia").Width = 125
        _griglia.Columns("NumeroCivico").HeaderText = "Civico"
        _griglia.Columns("NumeroCivico").Width = 40
        _griglia.Columns("Esponente").HeaderText = "Espon."
        _griglia.Columns("Esponente").Width = 43
        _griglia.Columns("ComuneResidenza").HeaderText = "ComuneResidenza"
        _griglia.Columns("ComuneResidenza").Width = 90
        _griglia.Columns("ProvinciaResidenza").HeaderText = "Prov."
        _griglia.Columns("ProvinciaResidenza").Width = 38
    End Sub

    ''' <summary>
    ''' Mirrors the owner tab's SelectionChanged: it unbinds the four property detail grids so no
    ''' data from the previous row stays visible, and retitles the detail tabs by connection status.
    ''' </summary>
    Private Sub grdRDDenunceImmobili_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRDDenunceImmobili.SelectionChanged
        lblRDNumeroIntestatari.Text = "Doppio click sulla riga della denuncia/immobile per scaricare i dati"
        grdRDIntestatari.DataSource = Nothing
        grdRDDocfa.DataSource = Nothing
        grdRDCatasto.DataSource = Nothing
        grdRDDatiMetrici.DataSource = Nothing

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Docfa) Then
            tabRDDocfa.Text = "DOCFA"
        Else
            tabRDDocfa.Text = "DOCFA - non connesso"
        End If
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.SIT) Then
            tabRDCatasto.Text = "CATASTO"
        Else
            tabRDCatasto.Text = "CATASTO - non connesso"
        End If
        ' As on the owner tab, the DATI METRICI title depends on the Tares product connection.
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Tares) Then
            tabRDDatiMetrici.Text = "DATI METRICI"
        Else
            tabRDDatiMetrici.Text = "DATI METRICI - non connesso"
        End If

    End Sub

    ''' <summary>
    ''' Uses the same download-then-layout order as the owner double click, over the property tab's
    ''' four detail grids. There is no Try block here either, so the loading panel is hidden only
    ''' when every call returns normally.
    ''' </summary>
    Private Sub grdRDDenunceImmobili_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRDDenunceImmobili.CellDoubleClick
        CaricamentoMostra()
        ImmobileScaricaDatiIntestatari()
        ' ImmobileIntestatariSettaGriglia returns early when the owner download left
        ' grdRDIntestatari without columns.
        ImmobileIntestatariSettaGriglia()
        ImmobileScaricaDatiDocfa()
        ImmobileDatiDocfaSettaGriglia()
        ImmobileScaricaDatiDatiMetrici()
        ImmobileDatiMetriciSettaGriglia()
        ImmobileScaricaDatiCatasto()
        ImmobileCatastoSettaGriglia()
        CaricamentoNascondi()
    End Sub

#End Region

End Class
