''' <summary>
''' Lets the user filter and browse Docfa declaration rows and FMD rows in one grid, show the plans
''' (planimetrie) of the selected row, open the related PDFs, export the grid and send the selected
''' intestatario to another product. A search runs ControllaFiltri, then Ricerca: the Docfa query
''' always runs, and the FMD query runs only when FiltriEscludonoFMD allows it. Ricerca merges the
''' two results by column name, sorts them and binds them to grdDichiarazioni, and SettaGriglia then
''' formats the columns. Each selection change runs ScaricaDati, which fills grdPlanimetrie for that
''' row. Every handler reads grid cells by the column aliases built in Ricerca, and the combos must
''' be filled in Load before SvuotaFiltri can reset them to index 0.
''' </summary>
Public Class frmEsploraDati

#Region "Metodi Mostra"

    ''' <summary>
    ''' Fills six filter boxes before calling the base ShowDialog, so the values are already in
    ''' place when Load runs; Load only fills the combos and leaves these boxes alone. It does not
    ''' start a search, so the user still has to press the search button. The owner is activated and
    ''' brought to the front first, so the modal dialog opens over a visible parent.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal own As Form, ByVal cfPiva As String, ByVal denominazione As String, ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String) As System.Windows.Forms.DialogResult
        txtFiltroCodiceFiscaleIntestatario.Text = cfPiva
        txtFiltroDenominazioneIntestatario.Text = denominazione
        txtFiltroSezione.Text = filtroSez
        txtFiltroFoglio.Text = filtroFog
        txtFiltroNumero.Text = filtroNum
        txtFiltroSubalterno.Text = filtroSub
        own.Activate()
        own.BringToFront()
        Return MyBase.ShowDialog(own)
    End Function

#End Region

#Region "Metodi di Set/Get"

    ''' <summary>
    ''' Refresh and Update make the panel paint at once. Ricerca runs on the UI thread and blocks
    ''' message processing, so without them the panel would not appear until the search had already
    ''' finished.
    ''' </summary>
    Public Sub CaricamentoMostra()
        Me.pnlCaricamento.Visible = True
        Me.pnlCaricamento.Refresh()
        Me.pnlCaricamento.Update()
    End Sub

    Public Sub CaricamentoNascondi()
        Me.pnlCaricamento.Visible = False
    End Sub

#End Region

#Region "Eventi"

    ''' <summary>
    ''' The loading panel is hidden on success and on error, so a failed query never leaves it
    ''' covering the form. Any exception from the queries is shown as a message instead of reaching
    ''' the caller.
    ''' </summary>
    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCercaDocfa.Click
        Try
            If Not Me.ControllaFiltri Then Exit Sub
            CaricamentoMostra()
            Ricerca()
            CaricamentoNascondi()
        Catch ex As Exception
            CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the mappale number is checked. An empty or blank value passes, "125" passes, and "12a"
    ''' fails the GridFiller.isLong test, so the user is warned and no search runs.
    ''' </summary>
    Public Function ControllaFiltri() As Boolean
        If txtFiltroNumeroMappale.Text.Trim <> "" And Not SharedUtils.Utils.GridFiller.isLong(txtFiltroNumeroMappale.Text) Then
            MessageBox.Show("Il numero mappale deve essere un numerico", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ControllaFiltri = False
            Exit Function
        End If
        ControllaFiltri = True
    End Function

    ''' <summary>
    ''' Builds two column lists that use the same output names, runs the Docfa and FMD queries,
    ''' merges the results, sorts them and binds them. The two row counters are updated from the
    ''' final table.
    ''' </summary>
    Sub Ricerca()
        Dim de As New DocfaEsplora
        Dim dtDati As DataTable
        Dim dtDatiFMD As DataTable
        Dim dvDati As DataView
        Dim dvDatiFMD As DataView
        Dim campiTotali As String
        Dim campiTotaliFMD As String

        ' Docfa column list. Each row is tagged with Provenienza 'D', and FabMD comes from the FMD
        ' column. The names here must match the aliases in campiTotaliFMD, because Merge pairs
        ' columns by name, and they must match the names used by SettaGriglia and the click
        ' handlers.
        campiTotali = _
            "          fIDImport, fIDImportIDDocfa                   " & _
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
            ",fIDFMDImmobile"

        ' The FMD location filters are copied into locals so they can be passed to FMDRicerca.
        Dim txtFiltroSezioneFMD As String = txtFiltroFMDSezione.Text
        Dim txtFiltroFoglioFMD As String = txtFiltroFMDFoglio.Text
        Dim txtFiltroNumeroFMD As String = txtFiltroFMDNumero.Text

        ' FMD column list, aliased to the Docfa names. Fields with no FMD counterpart are NULL,
        ' and dichiarante and intestatari fields are empty strings. Provenienza is 'F' and FabMD
        ' is the literal 'FMD'. Indirizzo puts Toponimo and a space before the address when
        ' Toponimo is present, so Toponimo "VIA" with Indirizzo "ROMA" gives "VIA ROMA", and a
        ' missing Toponimo gives just "ROMA".
        campiTotaliFMD = _
                        "FMDImmobili.fIDImport,        FMDImmobili.fIDImportIDDocfa," & _
                        "FMDImmobili.IDFMDImmobile AS IDUnitaImmobiliari,'FMD' AS FabMD,'F' AS Provenienza," & _
                        "FMDImmobili.FSez AS Sezione,FMDImmobili.FFoglio AS Foglio,FMDImmobili.FPart AS Numero,NULL AS Denominatore,FMDImmobili.FSub AS Subalterno," & _
                        "IIF(BeneNonCensibile='S','Bene non censibile','') AS DescrizioneVariazione, " & _
                        "FMDSchede.NomeFilePlanimetrico AS Planimetria,ImportDocfa.PeriodoRiferimento,FMDImmobili.fIDDocfa,NULL AS AnnoCostruzione, " & _
                        "NULL AS AnnoRistrutturazione, FMDDatiCensuari.Categoria, FMDDatiCensuari.Piano1 AS Piano, FMDDatiCensuari.Classe," & _
                        "FMDDatiCensuari.Superficie AS SuperficieCatastale,RenditaEuro AS Rendita,NULL AS SupTotMod2NB,NULL AS SupLordaA,NULL AS SupNettaA,NULL AS SupNettaMagg80,NULL AS AccIndBC," & _
                        "NULL AS DipEsclusiveDE,NULL AS PertinenzeEsclusiveFH,NULL AS Altezza,NULL AS AreeScoperte," & _
                        "IIF(FMDDatiCensuari.Toponimo IS NULL OR FMDDatiCensuari.Toponimo='','',FMDDatiCensuari.Toponimo & ' ') & FMDDatiCensuari.Indirizzo AS Indirizzo," & _
                        "FMDDatiCensuari.Civico1 AS Civico,NULL AS DataRealizzazione, '' AS DichiaranteCognome, '' AS DichiaranteNome," & _
                        "'' AS IntestatariCF,'' AS IntestatariDenominazione,IDFMDImmobile AS fIDFMDImmobile "


        'Load iniziale Ricerca Docfa NB: Questa query deve includere sempre ogni colonna della condizione principale, in modo da poter filtrare i dati ottenuti
        'per evitare di chiamare due volte la query.
        dtDati = de.Ricerca(campiTotali, " ", txtFiltroCodiceFiscaleIntestatario.Text.Trim, txtFiltroDenominazioneIntestatario.Text.Trim, _
                            txtFiltroDenominazioneDichiarante.Text.Trim, txtFiltroNote.Text, SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroTipoVariazione), _
                            SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroCausaleDocfa), txtFiltroSezione.Text, txtFiltroFoglio.Text, txtFiltroNumero.Text, txtFiltroDenominatore.Text, _
                            txtFiltroSubalterno.Text, txtFiltroIndirizzo.Text, _
                            txtFiltroProtocolloDocfa.Text, txtFiltroDestinazione.Text, SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroCategoriaImmobile), SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroPeriodoRiferimento), SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroTipoDichiarazione), txtFiltroNumeroMappale.Text, SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroFMDPeriodoRif), _
                            txtFiltroFMDSezione.Text, txtFiltroFMDFoglio.Text, txtFiltroFMDNumero.Text, cmbFiltroFMDIncludi.SelectedIndex, _
                            cmbFiltroProvenienza.SelectedIndex)
        ' FMD rows carry no dichiarante, intestatario, note or Docfa-only codes. Any filter on
        ' those fields therefore skips the FMD query, and the result holds Docfa rows only. The
        ' FMD query receives only the period, location, protocol, address, category and provenance
        ' filters.
        If Not FiltriEscludonoFMD() Then
            'Load FMD se i filtri applicati lo permettono.
            dtDatiFMD = de.FMDRicerca(campiTotaliFMD, "", SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroFMDPeriodoRif), txtFiltroSezione.Text, txtFiltroFoglio.Text, txtFiltroNumero.Text, txtFiltroDenominatore.Text, txtFiltroSubalterno.Text, txtFiltroSezioneFMD, txtFiltroFoglioFMD, txtFiltroNumeroFMD, cmbFiltroFMDIncludi.SelectedIndex.ToString, txtFiltroProtocolloDocfa.Text, txtFiltroIndirizzo.Text, SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroCategoriaImmobile), True, cmbFiltroProvenienza.SelectedIndex, "")
            ' ToTable(True) keeps only distinct FMD rows. MissingSchemaAction.Ignore drops any FMD
            ' column that has no same-named column in dtDati, so only aliases that match the Docfa
            ' list survive the merge.
            dvDatiFMD = New DataView(dtDatiFMD)
            dtDati.Merge(dvDatiFMD.ToTable(True), False, MissingSchemaAction.Ignore)
        End If

        'Ordinamento per Sezione,Foglio,Numero,Subalterno
        dvDati = New DataView(dtDati)
        ' Sorting by location mixes Docfa and FMD rows for the same parcel.
        dvDati.Sort = "Sezione, Foglio, Numero, Subalterno "
        ' The grid is bound to a sorted copy, so the grid order is the sort order.
        SharedUtils.Utils.GridFiller.GrigliaRiempi(grdDichiarazioni, dvDati.ToTable())
        Me.lblNumeroRighe.Text = grdDichiarazioni.RowCount.ToString
        ' Counts distinct declarations rather than rows. For example, five unit rows from two
        ' Docfa give "2".
        lblNumeroDocfa.Text = dvDati.ToTable(True, "fIDDocfa").Rows.Count
        ' Runs after binding, because the columns it formats exist only once the grid has
        ' generated them from the table.
        SettaGriglia()
    End Sub

    ''' <summary>
    ''' Returns True as soon as any filter that exists only for Docfa data has a value: dichiarante,
    ''' intestatario name or fiscal code, note, destinazione, the three Docfa code combos, or the
    ''' mappale number. It has no declared return type, so it returns an Object that holds a
    ''' Boolean, and Ricerca negates it.
    ''' </summary>
    Function FiltriEscludonoFMD()

        If txtFiltroDenominazioneDichiarante.Text.Trim <> "" Then
            Return True
        ElseIf txtFiltroDenominazioneIntestatario.Text.Trim <> "" Then
            Return True
        ElseIf txtFiltroCodiceFiscaleIntestatario.Text.Trim <> "" Then
            Return True
        ElseIf txtFiltroNote.Text.Trim <> "" Then
            Return True
        ElseIf txtFiltroDestinazione.Text.Trim <> "" Then
            Return True
        ElseIf SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroTipoVariazione) <> "" Then
            Return True
        ElseIf SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroCausaleDocfa) <> "" Then
            Return True
        ElseIf SharedUtils.Utils.GridFiller.ComboOttieniValore(cmbFiltroTipoDichiarazione) <> "" Then
            Return True
        ElseIf txtFiltroNumeroMappale.Text.Trim <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each lookup is by column name, so every name here must be an output alias of both field
    ''' lists. The ID columns are hidden but still hold values, and the button and menu handlers
    ''' read fIDImport, fIDImportIDDocfa and fIDFMDImmobile from them.
    ''' </summary>
    Sub SettaGriglia()
        Dim t As DataGridView = grdDichiarazioni
        t.Columns("fIDImport").Visible = False
        t.Columns("fIDImportIDDocfa").Visible = False
        t.Columns("IDUnitaImmobiliari").Visible = False
        t.Columns("FabMD").HeaderText = "FMD"
        ' The FMD column is bold blue so FMD rows stand out in the merged grid.
        t.Columns("FabMD").DefaultCellStyle.ForeColor = Color.Blue
        t.Columns("FabMD").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
        t.Columns("FabMD").Width = 33
        t.Columns("Provenienza").HeaderText = "P"
        t.Columns("Provenienza").Width = 25
        t.Columns("Sezione").HeaderText = "Sez."
        t.Columns("Sezione").Width = 28
        t.Columns("Foglio").HeaderText = "Foglio"
        t.Columns("Foglio").Width = 34
        t.Columns("Numero").HeaderText = "Num. Part."
        t.Columns("Numero").Width = 32
        t.Columns("Denominatore").HeaderText = "Den."
        t.Columns("Denominatore").Width = 32
        t.Columns("Subalterno").HeaderText = "Sub."
        t.Columns("Subalterno").Width = 32
        t.Columns("DescrizioneVariazione").HeaderText = "Tip.Var."
        t.Columns("DescrizioneVariazione").Width = 72
        t.Columns("Planimetria").HeaderText = "Planimetria"
        t.Columns("Planimetria").Width = 87
        t.Columns("PeriodoRiferimento").HeaderText = "P.Rif"
        t.Columns("PeriodoRiferimento").Width = 50
        t.Columns("fIDDocfa").HeaderText = "Docfa"
        t.Columns("fIDDocfa").Width = 66
        t.Columns("AnnoCostruzione").HeaderText = "Ann. Costr."
        t.Columns("AnnoCostruzione").Width = 35
        t.Columns("AnnoRistrutturazione").HeaderText = "Ann. Ristr."
        t.Columns("AnnoRistrutturazione").Width = 35
        t.Columns("Categoria").HeaderText = "Cat."
        t.Columns("Categoria").Width = 35
        t.Columns("Piano").HeaderText = "Piano"
        t.Columns("Piano").Width = 36
        t.Columns("Classe").HeaderText = "Clas."
        t.Columns("Classe").Width = 35
        t.Columns("SuperficieCatastale").HeaderText = "Sup.Cat"
        t.Columns("SuperficieCatastale").Width = 50
        t.Columns("Rendita").HeaderText = "Rendita"
        t.Columns("Rendita").Width = 50
        t.Columns("SupLordaA").HeaderText = "Sup.Lor. (A)"
        t.Columns("SupLordaA").Width = 50
        t.Columns("SupNettaA").HeaderText = "Sup.Net. (A)"
        t.Columns("SupNettaA").Width = 50
        t.Columns("SupTotMod2NB").HeaderText = "Sup.Tot. Mod.2NB"
        t.Columns("SupTotMod2NB").Width = 55
        t.Columns("SupNettaMagg80").HeaderText = "Sup.Net. >80%"
        t.Columns("SupNettaMagg80").Width = 48
        t.Columns("AccIndBC").HeaderText = "Acc.Ind. (B-C)"
        t.Columns("AccIndBC").Width = 47
        t.Columns("DipEsclusiveDE").HeaderText = "Dip.Esc. (D-E)"
        t.Columns("DipEsclusiveDE").Width = 45
        t.Columns("PertinenzeEsclusiveFH").HeaderText = "Pert.Esc. (F-H)"
        t.Columns("PertinenzeEsclusiveFH").Width = 48
        t.Columns("AreeScoperte").HeaderText = "Aree Scoperte"
        t.Columns("AreeScoperte").Width = 51
        t.Columns("Altezza").HeaderText = "Altezza"
        t.Columns("Altezza").Width = 55
        t.Columns("Indirizzo").HeaderText = "Indirizzo"
        t.Columns("Indirizzo").Width = 120
        t.Columns("Civico").HeaderText = "Civico"
        t.Columns("Civico").Width = 65
        t.Columns("DataRealizzazione").HeaderText = "Data.Realiz."
        t.Columns("DataRealizzazione").Width = 70
        t.Columns("DichiaranteCognome").HeaderText = "Cognome Dich."
        t.Columns("DichiaranteCognome").Width = 120
        t.Columns("DichiaranteNome").HeaderText = "Nome Dich."
        t.Columns("DichiaranteNome").Width = 120
        t.Columns("IntestatariCF").HeaderText = "Cod.Fisc.Intestatari"
        t.Columns("IntestatariCF").Width = 150
        t.Columns("IntestatariDenominazione").HeaderText = "Denominazione Intestatari"
        t.Columns("IntestatariDenominazione").Width = 160
        t.Columns("fIDFMDImmobile").Visible = False
    End Sub


    ''' <summary>
    ''' Fills the combos first, so they have items before any search or SvuotaFiltri. It then reads
    ''' the shared DocfaEsplora.DatiSincronizzati flag to pick which of the two status labels is
    ''' shown and to warn when the data is out of date.
    ''' </summary>
    Private Sub frmEsploraDati_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'RIEMPIMENTO COMBO DI RICERCA
        CaricaComboFiltri()

        If DocfaEsplora.DatiSincronizzati Then
            lblNonSincronizzato.Visible = False
            lblSincronizzato.Visible = True
        Else
            lblNonSincronizzato.Visible = True
            lblSincronizzato.Visible = False
            MessageBox.Show("La sincronizzazione dei dati risulta non essere aggiornata:" & vbCrLf & " - Se non si sincronizzano i dati, le informazioni provenienti dai nuovi flussi potrebbero essere non disponibili oppure visualizzate in maniera errata." & vbCrLf & " - Procedere subito con la sincronizzazione utilizzando l'apposito pulsante presente sulla maschera principale.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


    End Sub

    ''' <summary>
    ''' Binds each combo to a display field and a value field. Ricerca and FiltriEscludonoFMD read
    ''' the value field later through ComboOttieniValore. The reference periods are loaded twice,
    ''' with argument 0 for the Docfa combo and 2 for the FMD combo.
    ''' </summary>
    Sub CaricaComboFiltri()

        Dim de As New DocfaEsplora

        'COMBO VARIAZIONE DICHIARAZIONE
        SharedUtils.Utils.GridFiller.ComboRiempi(cmbFiltroCausaleDocfa, de.OttieniCausaliPresentazione, "DescrizioneCausalePresentazione", "CodiceCausalePresentazione", True, True)

        'COMBO TIPO VARIAZIONE
        SharedUtils.Utils.GridFiller.ComboRiempi(cmbFiltroTipoVariazione, de.OttieniTipiVariazione, "DescrizioneVariazione", "CodiceVariazione", True, True)

        'COMBO CATEGORIA IMMOBILE
        SharedUtils.Utils.GridFiller.ComboRiempi(cmbFiltroCategoriaImmobile, de.OttieniCategorie, "DescrizioneFiltroCat", "CodCat", True, True)

        'COMBO PERIODO DI RIFERIMENTO
        SharedUtils.Utils.GridFiller.ComboRiempi(cmbFiltroPeriodoRiferimento, de.OttieniPeriodiRiferimento(0), "PeriodoRiferimento", "PeriodoRiferimento", True, True)

        'COMBO TIPI DICHIARAZIONE
        SharedUtils.Utils.GridFiller.ComboRiempi(cmbFiltroTipoDichiarazione, de.OttieniCausaliTipoDichiarazione, "Descrizione", "Codice", True, True)

        'COMBO PERIODO DI RIFERIMENTO FMD
        SharedUtils.Utils.GridFiller.ComboRiempi(cmbFiltroFMDPeriodoRif, de.OttieniPeriodiRiferimento(2), "PeriodoRiferimento", "PeriodoRiferimento", True, True)


    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clause below can wire its Tick event. It re-enables
    ''' btnGeneraDocfa after the PDF request.
    ''' </summary>
    Private WithEvents tmrRiabilitaGeneraDocfa As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Stops the timer first, so each Start gives a single tick.
    ''' </summary>
    Private Sub tmrRiabilitaGeneraDocfa_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRiabilitaGeneraDocfa.Tick
        tmrRiabilitaGeneraDocfa.Stop()
        btnGeneraDocfa.Enabled = True
    End Sub

    ''' <summary>
    ''' Needs a selected row that does not come from FMD alone. Provenienza "F" marks rows from the
    ''' FMD query, which have no Docfa PDF. The button is disabled before the request to block
    ''' repeated clicks while the PDF opens.
    ''' </summary>
    Private Sub btnGeneraDocfa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeneraDocfa.Click
        If grdDichiarazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga corrispondente al DOCFA da visualizzare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            If grdDichiarazioni.SelectedRows(0).Cells("Provenienza").Value.ToString() = "F" Then
                MessageBox.Show("La riga selezionata corrisponde ad un FMD non associato ad un DOCFA", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        DirectCast(sender, Button).Enabled = False

        Try
            Dim de As New DocfaEsplora
            ' Uses the hidden fIDImport column and the fIDDocfa column of the first selected row.
            de.MostraPDFDocfa(grdDichiarazioni.SelectedRows(0).Cells("fIDImport").Value.ToString, grdDichiarazioni.SelectedRows(0).Cells("fIDDocfa").Value.ToString)
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Keeps the button disabled for two seconds without blocking the UI thread. This runs after
        ' the Try, so the button is re-enabled even when opening the PDF fails.
        tmrRiabilitaGeneraDocfa.Interval = 2000
        tmrRiabilitaGeneraDocfa.Start()
    End Sub

    ''' <summary>
    ''' Reads three cells of the selected plan row. fIDImport is hidden by SettaGrigliaPlanimetrie
    ''' but still holds the value, taken from Schede or FMDSchede according to the row's source.
    ''' </summary>
    Private Sub btnMostraPlanimetria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMostraPlanimetria.Click
        If grdPlanimetrie.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga corrispondente alla planimetria da visualizzare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Dim de As New DocfaEsplora
            de.MostraPlanimetria(grdPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString, grdPlanimetrie.SelectedRows(0).Cells("NomeFilePlanimetrico").Value.ToString, grdPlanimetrie.SelectedRows(0).Cells("NumeroScheda").Value.ToString)
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the four FMD detail labels to "-". Without this, a row with no FMD would still show
    ''' the previous row's values.
    ''' </summary>
    Public Sub SvuotaDati()
        Me.lblFMDSezione.Text = "-"
        Me.lblFMDFoglio.Text = "-"
        Me.lblFMDNumero.Text = "-"
        Me.lblFMDAnnoPresentazione.Text = "-"
    End Sub

    ''' <summary>
    ''' Each change of selection reloads the plans, so the lower grid always follows the first
    ''' selected row.
    ''' </summary>
    Private Sub grdDichiarazioni_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDichiarazioni.SelectionChanged
        ScaricaDati()
    End Sub

    ''' <summary>
    ''' Loads the plans of the selected row's Docfa by fIDImportIDDocfa. When the row also has an
    ''' FMD immobile, it adds that immobile's FMD plans and shows its FMD header data. The result is
    ''' sorted by location and bound to grdPlanimetrie.
    ''' </summary>
    Sub ScaricaDati()

        Dim de As New DocfaEsplora
        Dim dtPlanimetrie As DataTable
        Dim dtPlanimetrieFMD As DataTable
        Dim dvDati As DataView

        SvuotaDati()
        ' With no selection, the plan grid is unbound and the label explains why. The FMD labels
        ' were already reset above.
        If grdDichiarazioni.SelectedRows.Count = 0 Then
            grdPlanimetrie.DataSource = Nothing
            lblPlanimetrieDocfa.Text = " Nessuna riga selezionata"
            Exit Sub
        End If
        ' The Docfa plan columns are aliased to the same names as the FMD ones below, with
        ' Provenienza 'D', so both can share one table and one formatting routine.
        dtPlanimetrie = de.RicercaPlanimetrie("'D' AS Provenienza,DatiCensuari.SezioneUrbana,DatiCensuari.Foglio,DatiCensuari.Numero,DatiCensuari.Subalterno,Schede.NomeFilePlanimetrico,Schede.NumeroScheda,Schede.Scala,Schede.fIDImport", "", grdDichiarazioni.SelectedRows(0).Cells("fIDImportIDDocfa").Value.ToString)

        ' A Docfa row with no FMD holds DBNull here, and DBNull.ToString gives "", so the FMD part
        ' is skipped.
        If grdDichiarazioni.SelectedRows(0).Cells("fIDFMDImmobile").Value.ToString <> "" Then
            dtPlanimetrieFMD = de.FMDRicercaPlanimetrie("'F' AS Provenienza,FMDDatiCensuari.SezioneUrbana,FMDDatiCensuari.Foglio,FMDDatiCensuari.Numero,FMDDatiCensuari.Subalterno,FMDSchede.NomeFilePlanimetrico,FMDSchede.NumeroScheda,FMDSchede.Scala,FMDSchede.fIDImport", "", grdDichiarazioni.SelectedRows(0).Cells("fIDFMDImmobile").Value.ToString)
            ' Appends the FMD plans to the Docfa plans. Columns are paired by name, and any extra
            ' ones are ignored.
            dtPlanimetrie.Merge(dtPlanimetrieFMD, False, MissingSchemaAction.Ignore)
            Dim dtTemp As DataTable
            ' Reuses FMDRicerca with every filter empty, 0 or False, so that only the immobile ID
            ' in the last argument selects rows. Only the first returned row fills the labels.
            dtTemp = CType(de.FMDRicerca("TSez,TFoglio,TPart,AnnoDocfa", "", "", "", "", "", "", "", "", "", "", 0, "", "", "", False, 0, grdDichiarazioni.SelectedRows(0).Cells("fIDFMDImmobile").Value.ToString), DataTable)
            If dtTemp.Rows.Count > 0 Then
                lblFMDSezione.Text = dtTemp.Rows(0)("TSez").ToString
                lblFMDFoglio.Text = dtTemp.Rows(0)("TFoglio").ToString
                lblFMDNumero.Text = dtTemp.Rows(0)("TPart").ToString
                lblFMDAnnoPresentazione.Text = dtTemp.Rows(0)("AnnoDocfa").ToString
            End If

        End If

        dvDati = New DataView(dtPlanimetrie)
        ' Both the Docfa and the FMD plans are ordered by parcel location.
        dvDati.Sort = "SezioneUrbana,Foglio,Numero,Subalterno"
        SharedUtils.Utils.GridFiller.GrigliaRiempi(grdPlanimetrie, dvDati.ToTable())
        ' Formats the columns after binding, because they are created by the binding.
        SettaGrigliaPlanimetrie()

        ' The header shows the fIDDocfa value of the selected row.
        lblPlanimetrieDocfa.Text = " Docfa n° " & grdDichiarazioni.SelectedRows(0).Cells("fIDDocfa").Value.ToString
    End Sub

    ''' <summary>
    ''' The names must match the aliases in the two plan queries above. fIDImport is hidden but
    ''' stays readable for btnMostraPlanimetria_Click.
    ''' </summary>
    Sub SettaGrigliaPlanimetrie()
        Dim t As DataGridView = grdPlanimetrie
        t.Columns("Provenienza").HeaderText = "P"
        t.Columns("Provenienza").Width = 25
        t.Columns("SezioneUrbana").HeaderText = "Sezione"
        t.Columns("SezioneUrbana").Width = 100
        t.Columns("Foglio").HeaderText = "Foglio"
        t.Columns("Foglio").Width = 100
        t.Columns("Numero").HeaderText = "Numero"
        t.Columns("Numero").Width = 100
        t.Columns("Subalterno").HeaderText = "Subalterno"
        t.Columns("Subalterno").Width = 100
        t.Columns("NomeFilePlanimetrico").HeaderText = "Planimetria"
        t.Columns("NomeFilePlanimetrico").Width = 400
        t.Columns("NumeroScheda").HeaderText = "Nr.Scheda"
        t.Columns("NumeroScheda").Width = 90
        t.Columns("Scala").HeaderText = "Scala"
        t.Columns("Scala").Width = 60
        t.Columns("fIDImport").Visible = False
    End Sub

    ''' <summary>
    ''' The export form receives the grid control itself, not a copy of its data.
    ''' </summary>
    Private Sub btnEsportaCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportaCSV.Click
        Dim frmExport As New frmExportCSV
        frmExport.DatiExport = grdDichiarazioni
        frmExport.ShowDialog()
    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        SvuotaFiltri()
    End Sub
    ''' <summary>
    ''' Resets every filter but does not run a new search, so the grid keeps its last results.
    ''' SelectedIndex = 0 needs each combo to hold at least one item, which CaricaComboFiltri
    ''' provides on Load.
    ''' </summary>
    Public Sub SvuotaFiltri()
        txtFiltroProtocolloDocfa.Clear()
        txtFiltroDenominazioneDichiarante.Clear()
        txtFiltroCodiceFiscaleIntestatario.Clear()

        txtFiltroDenominazioneIntestatario.Clear()

        cmbFiltroPeriodoRiferimento.SelectedIndex = 0
        txtFiltroNote.Clear()
        txtFiltroDestinazione.Clear()
        cmbFiltroTipoVariazione.SelectedIndex = 0
        cmbFiltroCausaleDocfa.SelectedIndex = 0
        txtFiltroSezione.Clear()

        txtFiltroFoglio.Clear()
        txtFiltroNumero.Clear()
        txtFiltroDenominatore.Clear()
        txtFiltroSubalterno.Clear()
        txtFiltroIndirizzo.Clear()
        cmbFiltroCategoriaImmobile.SelectedIndex = 0
        cmbFiltroTipoDichiarazione.SelectedIndex = 0
        txtFiltroNumeroMappale.Clear()
        cmbFiltroFMDPeriodoRif.SelectedIndex = 0
        txtFiltroFMDSezione.Text = ""
        txtFiltroFMDFoglio.Text = ""
        txtFiltroFMDNumero.Text = ""
        cmbFiltroFMDIncludi.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Works on the row under the mouse, not the selected row. The screen position is converted to
    ''' grid coordinates and hit-tested, and the menu is cancelled over headers or empty space,
    ''' where an index is -1. The clicked row is kept in Tag for ItemClicked.
    ''' </summary>
    Private Sub ctxMenuIntestatari_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuIntestatari.Opening
        Dim cursorPosition As Point
        Dim cursorInfo As DataGridView.HitTestInfo

        'Trova la riga su cui è stato premuto il menu contestuale
        cursorPosition = grdDichiarazioni.PointToClient(MousePosition)
        cursorInfo = grdDichiarazioni.HitTest(cursorPosition.X, cursorPosition.Y)

        'Nasconde il menu contestuale se non si era sopra una riga
        If cursorInfo.ColumnIndex = -1 Or cursorInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        'Memorizza la riga cliccata
        ctxMenuIntestatari.Tag = grdDichiarazioni.Rows(cursorInfo.RowIndex)
    End Sub

    ''' <summary>
    ''' Tag is read late-bound as the row stored by Opening. Both commands need a non-empty
    ''' IntestatariCF. FMD rows alias that column to '', so any FMD row stops at the warning. After
    ''' the user confirms a subject in frmSelezionaSoggetto, the filled Azione is sent with the
    ''' Sicurezza credentials.
    ''' </summary>
    Private Sub ctxMenuIntestatari_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuIntestatari.ItemClicked
        Try
            Dim azione As New LicenseManager.ProductLink.Azione
            With azione
                Select Case e.ClickedItem.Name
                    ' Sends a single parameter, the fiscal code chosen in the selection dialog,
                    ' not the raw cell text.
                    Case tsitmIntestatariApriRicercaIncrociataGepra.Name

                        If ctxMenuIntestatari.Tag.Cells("IntestatariCF").Value.ToString.Trim = "" Then
                            ' The menu is hidden before the message box, so it is not left open
                            ' behind the dialog.
                            Me.ctxMenuIntestatari.Hide()
                            MessageBox.Show("Nessun soggetto intestatario da ricercare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        Dim frmSoggetto As New frmSelezionaSoggetto

                        If frmSoggetto.ShowDialog(ctxMenuIntestatari.Tag.Cells("IntestatariCF").Value.ToString, ctxMenuIntestatari.Tag.Cells("IntestatariDenominazione").Value.ToString) = DialogResult.OK Then
                            .Comando = "RicercaIncrociata_CF"
                            .Parametri.Add(frmSoggetto.CFSelezionato)
                            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.GallaRex, azione, Sicurezza.Username, Sicurezza.Password)
                        End If

                    ' Parameters are positional, so the receiver depends on this order: "6",
                    ' chosen CF, "", chosen name, "", then sezione, foglio, numero, denominatore,
                    ' subalterno, indirizzo, civico, categoria and rendita from the clicked row.
                    ' That makes fourteen parameters in all.
                    Case tsitmInviaCruscottoAccertamento.Name

                        If ctxMenuIntestatari.Tag.Cells("IntestatariCF").Value.ToString.Trim = "" Then
                            Me.ctxMenuIntestatari.Hide()
                            MessageBox.Show("Nessun soggetto intestatario da accertare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        Dim frmSoggetto As New frmSelezionaSoggetto

                        If frmSoggetto.ShowDialog(ctxMenuIntestatari.Tag.Cells("IntestatariCF").Value.ToString, ctxMenuIntestatari.Tag.Cells("IntestatariDenominazione").Value.ToString) = DialogResult.OK Then
                            .Comando = "Accertamento"
                            .Parametri.Add("6")
                            .Parametri.Add(frmSoggetto.CFSelezionato)
                            .Parametri.Add("")
                            .Parametri.Add(frmSoggetto.DenominazioneSelezionata)
                            .Parametri.Add("")
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Sezione").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Foglio").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Numero").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Denominatore").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Subalterno").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Indirizzo").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Civico").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Categoria").Value.ToString)
                            .Parametri.Add(ctxMenuIntestatari.Tag.Cells("Rendita").Value.ToString)

                            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.GallaRex, azione, Sicurezza.Username, Sicurezza.Password)
                        End If

                End Select
            End With
        Catch ex As Exception
            ' Any failure while building or sending the action closes the menu and is shown as a
            ' warning.
            Me.ctxMenuIntestatari.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only rows whose FabMD cell reads "FMD". FMD-sourced rows always do, and Docfa rows
    ''' do when their FMD column holds that text. The PDF is located by the hidden fIDFMDImmobile
    ''' column. Unlike btnGeneraDocfa, this button is not disabled while the PDF opens.
    ''' </summary>
    Private Sub btnDocfaFMD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocfaFMD.Click
        If grdDichiarazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga corrispondente al DOCFA da visualizzare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            If grdDichiarazioni.SelectedRows(0).Cells("FabMD").Value.ToString() <> "FMD" Then
                MessageBox.Show("La riga selezionata non si riferisce ad un FMD", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Try
            Dim de As New DocfaEsplora
            de.MostraPDFDocfaFMD(grdDichiarazioni.SelectedRows(0).Cells("fIDFMDImmobile").Value.ToString)
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

#End Region

End Class
