Public Class ReportExportIncrociAltreBancheDati
    ''' <summary>
    ''' Input rows, read by column name: the identifiers (Sezione, Foglio, Numero, Subalterno), the
    ''' CATASTO/GESTIONALE S/N flags, fIDImport, categories, renditas, addresses,
    ''' AbitazionePrincipale, IncrociaAnagrafe and the six ...Differente columns. A missing column
    ''' surfaces as an exception inside the row's Try and is logged.
    ''' </summary>
    Public Property DatiExport As DataTable
    ''' <summary>
    ''' Overwritten at the start of EsportaDati, so a value set beforehand has no effect; it selects
    ''' which managed-data query runs and which G-section layout is written.
    ''' </summary>
    Public Property tipoSincronizzazione As Integer

    ''' <summary>
    ''' Like the other four year properties, this is replaced at the start of EsportaDati from the
    ''' first row of the synchronisation details, so it only reflects the stored configuration.
    ''' </summary>
    Public Property AnnoUtenzeGas As String
    Public Property AnnoUtenzeElettriche As String
    Public Property AnnoAnagrafeResidenti As String
    Public Property AnnoVersamentiICI As String
    ''' <summary>
    ''' A blank value leaves out every TASI year column, both in the C header and in the C data
    ''' lines; a non-numeric but non-blank value keeps only the reference-year column.
    ''' </summary>
    Public Property AnnoVersamentiTASI As String
    ''' <summary>
    ''' Polled once per input row, after that row has been written or has failed, so the export
    ''' stops at a row boundary and the files are still closed at the end.
    ''' </summary>
    Public Property AnnullaExport As Boolean = False

    ''' <summary>
    ''' Receives the 1-based row being processed, the total row count and a text that includes the
    ''' errors counted so far.
    ''' </summary>
    Public Delegate Sub AggiornaTestoProgressDelegato(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
    ''' <summary>
    ''' Must be assigned before EsportaDati runs: it is invoked for every row outside the Try, so a
    ''' missing delegate ends the export with an exception and leaves the files open.
    ''' </summary>
    Public Property AggiornaTestoProgress As AggiornaTestoProgressDelegato

    ''' <summary>
    ''' fileSingolo takes precedence when both flags are set; with neither set no report file is
    ''' opened and every row fails inside its Try, ending up in the log. nomeFile must end with a
    ''' four-character extension such as ".csv", because the file tag is inserted four characters
    ''' from the end. EscludiImmobiliSoggettiSenzaCF is passed on to the cadastral and managed
    ''' queries.
    ''' </summary>
    Public Sub EsportaDati(fileSingolo As Boolean, fileMultiplo As Boolean, nomeFile As String, EscludiImmobiliSoggettiSenzaCF As Boolean)
        ' Read once per call and kept in the property; the managed queries and the G-section
        ' layout both branch on it.
        tipoSincronizzazione = Sincronizzazione.OttieniTipoSincronizzazione
        Dim dtDettagliSincronizzazione = Sincronizzazione.OttieniDettagliSincronizzazione
        ' Only the first row of the synchronisation details is read; an empty table throws here,
        ' outside the loop's Try and before any report file exists.
        AnnoUtenzeElettriche = dtDettagliSincronizzazione.Rows(0).Item("AnnoUtenzeElettriche").ToString
        AnnoUtenzeGas = dtDettagliSincronizzazione.Rows(0).Item("AnnoUtenzeGas").ToString
        AnnoAnagrafeResidenti = dtDettagliSincronizzazione.Rows(0).Item("AnnoAnagrafe").ToString
        AnnoVersamentiICI = dtDettagliSincronizzazione.Rows(0).Item("AnnoVersamentiICI").ToString
        AnnoVersamentiTASI = dtDettagliSincronizzazione.Rows(0).Item("AnnoVersamentiTASI").ToString

        Dim ultimoAnnoGestionaleIci = ICIGestionaleImportPiuTipologie.OttieniNumeroAnniImportati

        Dim testoDaEsportare As String
        ' Counts failed rows; it feeds both the progress text and the numbering of the log lines.
        Dim numeroErrori As Integer = 0

        ' In multi-file mode this is reassigned for every row to one of the four files below, or
        ' to Nothing when the row fits no file.
        Dim report As ReportFile
        Dim reportCatastoSoloGestioneS As ReportFile
        Dim reportSoloCatastoGestioneN As ReportFile
        Dim reportSoloGestioneCatastoN As ReportFile

        Dim Report_NO_IDENTIFICATIVO_IMMOBILE As ReportFile

        ' The log sits next to the report with the same name: for "incroci.csv" it is
        ' "incroci.log". It is opened even when no row fails.
        Dim logWriterError As IO.StreamWriter = Fn.CreateStreamWriter(IO.Path.ChangeExtension(nomeFile, ".log"))

        If fileSingolo Then
            ' For "incroci.csv" the tag goes before the extension, giving "incroci_*.csv"; False
            ' opens the file for overwrite, as the inline comment says.
            report = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_*"), False, System.Text.Encoding.UTF8)  ' apro il file in overwrite
        ElseIf fileMultiplo Then
            ' The four files share nomeFile and differ only by tag; "incroci.csv" becomes
            ' "incroci_CATAS(S)_GEST(S)_*.csv". The variable names do not match the tags, so
            ' routing below goes by which flags select each variable.
            reportCatastoSoloGestioneS = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_CATAS(S)_GEST(S)_*"), False, System.Text.Encoding.UTF8)  ' apro il file in overwrite
            reportSoloCatastoGestioneN = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_CATAS(N)_GEST(S)_*"), False, System.Text.Encoding.UTF8)  ' apro il file in overwrite
            reportSoloGestioneCatastoN = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_CATAS(S)_GEST(N)_*"), False, System.Text.Encoding.UTF8)  ' apro il file in overwrite
            ' Receives rows whose four identifiers are all blank; it is the only file where rows
            ' without Foglio/Numero are still written.
            Report_NO_IDENTIFICATIVO_IMMOBILE = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_NO_IDENTIFIC_*"), False, System.Text.Encoding.UTF8)  ' apro il file in overwrite
        End If

        ' Row index i is 0-based; every output line starts with i + 1, which ties the T and D
        ' lines of one crossing together across files.
        For i As Integer = 0 To DatiExport.Rows.Count - 1
            ' With 3 rows and one failure on the first, the second row shows "Esportazione
            ' incrocio 2 di 3 con 1 errori".
            testoDaEsportare = "Esportazione incrocio " & (i + 1).ToString & " di " & DatiExport.Rows.Count & " con " & numeroErrori & " errori"

            ' Called before the row's Try, so progress advances even for rows that later fail or
            ' are skipped.
            AggiornaTestoProgress.Invoke(i + 1, DatiExport.Rows.Count, testoDaEsportare)
            Try

                ' In single-file mode report stays fixed and every row goes to the same file; the
                ' filtering below still drops rows without Foglio and Numero.
                If fileMultiplo Then
                    ' Values are trimmed here, so identifiers made only of spaces count as blank;
                    ' this test wins over the CATASTO/GESTIONALE flags.
                    If DatiExport.Rows(i).Item("Sezione").ToString.Trim = "" And DatiExport.Rows(i).Item("Foglio").ToString.Trim = "" _
                    And DatiExport.Rows(i).Item("Numero").ToString.Trim = "" And DatiExport.Rows(i).Item("Subalterno").ToString.Trim = "" Then
                        report = Report_NO_IDENTIFICATIVO_IMMOBILE 'Caso SOGG che mancano gli identificativi immobili
                    ElseIf DatiExport.Rows(i).Item("CATASTO").ToString.Trim = "S" And DatiExport.Rows(i).Item("GESTIONALE").ToString.Trim = "S" Then
                        report = reportCatastoSoloGestioneS 'prendo le proprieta dove esiste dato catastale e gestionale
                    ElseIf DatiExport.Rows(i).Item("CATASTO").ToString.Trim = "N" And DatiExport.Rows(i).Item("GESTIONALE").ToString.Trim = "S" Then
                        report = reportSoloCatastoGestioneN 'prendo le proprieta dove esiste solo la parte gestionale e manca dato catastale
                    ElseIf DatiExport.Rows(i).Item("CATASTO").ToString.Trim = "S" And DatiExport.Rows(i).Item("GESTIONALE").ToString.Trim = "N" Then
                        report = reportSoloGestioneCatastoN 'prendo le proprieta dove esiste solo dato catastale e manca quello gestionale
                    Else
                        ' Any other flag pair, e.g. "N"/"N" or an empty value, leaves report at
                        ' Nothing, so the row is skipped without output and without an error.
                        report = Nothing
                    End If
                End If

                'Non incrocio i dati se manca Foglio/Numero, salvo le righe del file NO_IDENTIFIC
                If report IsNot Nothing AndAlso (report Is Report_NO_IDENTIFICATIVO_IMMOBILE OrElse DatiExport.Rows(i).Item("Foglio").ToString.Length > 0 AndAlso DatiExport.Rows(i).Item("Numero").ToString.Length > 0) Then
                    ' Reached only when a file was chosen and either it is the NO_IDENTIFIC file
                    ' or Foglio and Numero are both non-empty; the untrimmed Length test lets
                    ' identifiers of spaces through here.
                    Dim datiCatasto As DataTable = Nothing
                    'datiCatasto 
                    If DatiExport.Rows(i).Item("Catasto").ToString = "S" Then
                        ' The cadastral owners are fetched only when the Catasto flag is exactly
                        ' "S" (no trim, unlike the routing test); otherwise datiCatasto stays
                        ' Nothing and every later use treats it as no rows.
                        datiCatasto = Catasto.OttieniDettaglioCatasto(DatiExport.Rows(i).Item("fIDImport").ToString, DatiExport.Rows(i).Item("Sezione").ToString, _
                                                                DatiExport.Rows(i).Item("Foglio").ToString, DatiExport.Rows(i).Item("Numero").ToString, _
                                                                DatiExport.Rows(i).Item("Subalterno").ToString, _
                                                                DatiExport.Rows(i).Item("IndirizzoCatasto").ToString(), , EscludiImmobiliSoggettiSenzaCF)
                    End If

                    'datiGestionale
                    Dim datiGestionale As DataTable = Nothing
                    ' datiGestionale is filled only for the two synchronisation types below; for
                    ' any other type it stays Nothing even with the flag at "S".
                    If DatiExport.Rows(i).Item("Gestionale").ToString = "S" Then
                        'aggiunto indirizzo in quanto a parita di identificativi catastali
                        'puo esistere piu soggetti gestionali su un'uniico foglio/numero
                        If tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO Then
                            ' The managed-address filter keeps apart different managed subjects
                            ' that share the same sheet and number, as the comment above explains.
                            datiGestionale = Catasto.OttieniDettaglioGestionaleICI_TracciatoProprietario(DatiExport.Rows(i).Item("Sezione").ToString, _
                                                                DatiExport.Rows(i).Item("Foglio").ToString, DatiExport.Rows(i).Item("Numero").ToString, DatiExport.Rows(i).Item("Subalterno").ToString, _
                                                                indirizzo:=DatiExport.Rows(i).Item("IndirizzoGestionale").ToString(), EscludiSoggettiSenzaCF:=EscludiImmobiliSoggettiSenzaCF)
                        ElseIf tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC Then
                            ' Same arguments as the proprietario query; only the source layout
                            ' differs, and the G section further down reads different columns from
                            ' its rows.
                            datiGestionale = Catasto.OttieniDettaglioGestionaleICI_TracciatoAnciCNC(DatiExport.Rows(i).Item("Sezione").ToString, _
                                                                DatiExport.Rows(i).Item("Foglio").ToString, DatiExport.Rows(i).Item("Numero").ToString, DatiExport.Rows(i).Item("Subalterno").ToString, _
                                                                indirizzo:=DatiExport.Rows(i).Item("IndirizzoGestionale").ToString(), EscludiSoggettiSenzaCF:=EscludiImmobiliSoggettiSenzaCF)
                        End If
                    End If

                    'docfa
                    Dim datitable = New Docfa().CercaDettagli("TipoVariazione.DescrizioneVariazione,ImportDocfa.PeriodoRiferimento," & Dichiarazioni.DBDocfa.fDateR("DatiGenerali.DataRealizzazioneVariazione") & " AS FDataRealizzazioneVariazione", "", _
                                             DatiExport.Rows(i).Item("Sezione").ToString, DatiExport.Rows(i).Item("Foglio").ToString, DatiExport.Rows(i).Item("Numero").ToString, "", DatiExport.Rows(i).Item("Subalterno").ToString)
                    ' Only the first DOCFA filing returned is used, both for the SI/NO flag and
                    ' for the three DOCFA columns. A row of the NO_IDENTIFIC file gets none: its
                    ' blank identifiers filter nothing, so every filing would be returned.
                    Dim dichDocfa As DataRow = If(datitable.Rows.Count > 0 AndAlso report IsNot Report_NO_IDENTIFICATIVO_IMMOBILE, datitable.Rows(0), Nothing)


                    ' Only whether a floor plan exists is used: the PLAN. column becomes SI when
                    ' the search returns at least one row.
                    Dim dichPlanimetrica = Planimetrie.Ricerca(DatiExport.Rows(i).Item("Sezione").ToString, DatiExport.Rows(i).Item("Foglio").ToString, DatiExport.Rows(i).Item("Numero").ToString, DatiExport.Rows(i).Item("Subalterno").ToString)
                    Dim riga As DataRow = If(dichPlanimetrica.Rows.Count > 0, dichPlanimetrica.Rows(0), Nothing)

                    ' Union of cadastral and managed tax codes; it drives the residents query, the
                    ' payment queries and the SI/N<n> payment flags.
                    Dim codiciFiscali As New List(Of String)

                    ' Cadastral codes are added first, so after the cap below they take precedence
                    ' over managed ones.
                    If datiCatasto IsNot Nothing Then
                        codiciFiscali.AddRange(Fn.DatatableToList(datiCatasto, "CodiceFiscale"))
                    End If
                    If datiGestionale IsNot Nothing Then
                        codiciFiscali.AddRange(Fn.DatatableToList(datiGestionale, "CodiceFiscale"))
                    End If

                    ' Distinct is case-sensitive and keeps first-seen order; an empty code taken
                    ' from a row without CodiceFiscale stays in the list as one entry.
                    codiciFiscali = codiciFiscali.Distinct.ToList
                    ' Caps the lookup at 20 codes: with 25 distinct codes, the first 20 in
                    ' insertion order are kept and N°PROPR.IMM reports 20.
                    If codiciFiscali.Count > 20 Then
                        codiciFiscali = codiciFiscali.GetRange(0, 20)
                    End If

                    ' The household-extended list (familiari) feeds utilities, rentals and TARSU,
                    ' while residents and payments use only the owners' own codes.
                    Dim familiari As List(Of String) = AnagrafeResidenti.IntegraFamiliari(AnnoAnagrafeResidenti, codiciFiscali, Nothing)

                    ' The electricity lookup for the whole crossing passes an empty year, while
                    ' the per-owner lookup in the C section passes AnnoUtenzeElettriche.
                    Dim UteEle As DataTable = UtenzeElettriche.DettaglioBancaDati("", familiari, Nothing)
                    Dim UteGas As DataTable = UtenzeGas.DettaglioBancaDati(AnnoUtenzeGas, familiari, Nothing)
                    Dim AnaRes As DataTable = AnagrafeResidenti.DettaglioBancaDati(AnnoAnagrafeResidenti, codiciFiscali, Nothing)
                    Dim Locaz As DataTable = Locazioni.DettaglioBancaDati(familiari, Nothing)
                    Dim datiTarsu As DataTable = Nothing
                    Dim Versamenti As DataTable = Nothing
                    Dim TASIVersamenti As DataTable = Nothing

                    ' The three enterprise-only tables stay Nothing otherwise; every later read of
                    ' them is guarded by the same licence check.
                    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
                        datiTarsu = Tarsu.DettaglioBancaDati(familiari, Nothing)
                        Versamenti = ICIGestionaleImportPiuTipologie.VersamentiDettaglioBancaDati(codiciFiscali, Nothing)
                        TASIVersamenti = TASIGestionaleImportPiuTipologie.VersamentiDettaglioBancaDati(codiciFiscali, Nothing)
                    End If

                    Dim intestaDaAnagrafico As Boolean = False
                    ' True when every collected code appears among the residents' ANA_COD_FIS
                    ' values. With no codes at all, Except yields nothing, so the flag is also
                    ' True whenever AnaRes is not Nothing.
                    If AnaRes IsNot Nothing AndAlso Not codiciFiscali.Except(Fn.DatatableToList(AnaRes, "ANA_COD_FIS")).Any Then
                        intestaDaAnagrafico = True
                    End If

                    ' The six ...Differente values are copied as they are into every D line and
                    ' into every C and G line of the crossing.
                    Dim renditaDifferente As String = DatiExport.Rows(i).Item("RenditaDifferente").ToString
                    Dim categoriaDifferente As String = DatiExport.Rows(i).Item("CategoriaDifferente").ToString
                    Dim percPossessoDifferente As String = DatiExport.Rows(i).Item("PercPossessoDifferente").ToString
                    Dim indirizzoDifferente As String = DatiExport.Rows(i).Item("IndirizzoDifferente").ToString
                    Dim CFPIVADifferente As String = DatiExport.Rows(i).Item("CFPIVADifferente").ToString
                    Dim TitolareDifferente As String = DatiExport.Rows(i).Item("DenominazioneDifferente").ToString

                    Dim Gestionale As String = DatiExport.Rows(i).Item("Gestionale").ToString
                    Dim flagCatasto As String = DatiExport.Rows(i).Item("Catasto").ToString
                    Dim IncrociaAnagrafe As String = DatiExport.Rows(i).Item("IncrociaAnagrafe").ToString
                    ' Counts the capped, distinct list, so it never exceeds 20.
                    Dim soggGestCatasto As String = codiciFiscali.Count.ToString
                    ' A missing residents table is reported as 0, not as blank.
                    Dim soggTotAnagrafe As String = (If(AnaRes Is Nothing, 0, AnaRes.Rows.Count)).ToString
                    Dim VersatoICI As String = String.Empty
                    Dim VersatoTASI As String = String.Empty
                    ' Total electricity utilities across the household; N°UT.EL.RES below holds
                    ' only those of type "0".
                    Dim UteElNumResidente As String = (If(UteEle Is Nothing, 0, UteEle.Rows.Count)).ToString
                    Dim UteElBool As Int16 = 0
                    If UteEle IsNot Nothing AndAlso UteEle.Rows.Count > 0 Then
                        ' Counts utilities whose TipoUtenza is "0": with three rows of types "0",
                        ' "1" and "0" the value is 2.
                        UteElBool = (From x In UteEle Where x.Field(Of String)("TipoUtenza") = "0").Count
                    End If

                    ' Gas count for the household; a missing table gives 0.
                    Dim UteGasNumResidente As String = (If(UteGas Is Nothing, 0, UteGas.Rows.Count)).ToString
                    Dim ind_civ As String = String.Empty
                    Dim ind_civ_Gest As String = String.Empty
                    Dim ind_civ_Cat As String = String.Empty
                    ' A missing rentals table makes the comparison Nothing, which the If treats as
                    ' false, so the result is "NO".
                    Dim LocazioniBool As String = If(Locaz?.Rows.Count > 0, "SI", "NO")
                    ' "-" marks that TARSU was not queried (licence off), distinct from "NO" for a
                    ' query with no rows.
                    Dim TarsuBool As String = If(datiTarsu Is Nothing, "-", If(datiTarsu.Rows.Count > 0, "SI", "NO"))
                    Dim CategoriaString As String = String.Empty
                    Dim RenditaString As String = String.Empty
                    Dim soggRedditoCatast As Boolean = False

                    ' Payment flags: "NO" when there are no payment rows, "SI" when every
                    ' collected code paid, otherwise "N" followed by the number of distinct paying
                    ' codes.
                    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
                        If Versamenti.Rows.Count = 0 Then
                            VersatoICI = "NO"
                        Else
                            ' Example: 3 collected codes and payments from 2 distinct CODFISCPIVA
                            ' values give VersatoICI = "N2"; payments from all 3 give "SI".
                            Dim FiscTotaliCFPIVA = (From x In Versamenti Select x.Field(Of String)("CODFISCPIVA")).Distinct.Count
                            If FiscTotaliCFPIVA = codiciFiscali.Count Then
                                VersatoICI = "SI"
                            Else
                                VersatoICI = "N" & FiscTotaliCFPIVA.ToString
                            End If
                        End If
                        ' Same rule as ICI, applied to the TASI payments and codes.
                        If TASIVersamenti.Rows.Count = 0 Then
                            VersatoTASI = "NO"
                        Else
                            'aggiunto controllo TASI
                            Dim FiscTotaliCFPIVA = (From x In TASIVersamenti Select x.Field(Of String)("CODFISCPIVA")).Distinct.Count
                            ' Compares counts only: a paying code outside the collected list would
                            ' still count towards matching the total.
                            If FiscTotaliCFPIVA = codiciFiscali.Count Then
                                VersatoTASI = "SI"
                            Else
                                VersatoTASI = "N" & FiscTotaliCFPIVA.ToString
                            End If
                        End If
                    End If

                    ' Single-owner test: one cadastral row and no managed rows, one managed row
                    ' and no cadastral rows, one of each with the same CodiceFiscale, or all codes
                    ' found among residents. A table that is Nothing counts as zero rows. Only
                    ' then are the three address columns filled.
                    If (datiCatasto?.Rows.Count = 1 AndAlso If(datiGestionale?.Rows.Count, 0) = 0) _
                    OrElse (datiGestionale?.Rows.Count = 1 AndAlso If(datiCatasto?.Rows.Count, 0) = 0) _
                    OrElse (datiGestionale?.Rows.Count = 1 AndAlso datiCatasto?.Rows.Count = 1 AndAlso datiGestionale.Rows(0).Item("CodiceFiscale").ToString = datiCatasto.Rows(0).Item("CodiceFiscale").ToString) _
                    OrElse intestaDaAnagrafico Then
                        ' The residents' address is taken from the first resident row: street and
                        ' house number joined by a space.
                        If AnaRes?.Rows.Count > 0 Then
                            ind_civ = AnaRes.Rows(0).Item("ANA_INDIRIZZO").ToString & " " & AnaRes.Rows(0).Item("ANA_NUM_CIVICO").ToString
                        End If

                        ' Utility addresses are taken only when exactly one utility exists; two or
                        ' more leave the column empty.
                        If UteEle?.Rows.Count = 1 Then
                            ind_civ_Gest = UteEle.Rows(0).Item("IndirizzoSede").ToString
                        End If

                        If UteGas?.Rows.Count = 1 Then
                            ind_civ_Cat = UteGas.Rows(0).Item("IndirizzoSede").ToString
                        End If
                    End If

                    ' Category source: cadastral when the Catasto flag is "S", managed when only
                    ' Gestionale is "S"; with neither flag at "S" it stays empty.
                    If DatiExport.Rows(i).Item("Gestionale").ToString = "S" And DatiExport.Rows(i).Item("Catasto").ToString = "S" Then
                        'prendo informazioni categoria catastale
                        CategoriaString = DatiExport.Rows(i).Item("CategoriaCatasto").ToString
                    ElseIf DatiExport.Rows(i).Item("Gestionale").ToString = "S" And DatiExport.Rows(i).Item("Catasto").ToString = "N" Then
                        'prendo informazioni categoria gestionale
                        CategoriaString = DatiExport.Rows(i).Item("CategoriaGestionale").ToString
                    ElseIf DatiExport.Rows(i).Item("Gestionale").ToString = "N" And DatiExport.Rows(i).Item("Catasto").ToString = "S" Then
                        'prendo informazioni categoria catastale
                        CategoriaString = DatiExport.Rows(i).Item("CategoriaCatasto").ToString
                    End If

                    ' Cadastral rendita wins whenever the Catasto flag is "S"; the managed one is
                    ' used only when Catasto is not "S" and Gestionale is.
                    If DatiExport.Rows(i).Item("Catasto").ToString = "S" Then
                        RenditaString = DatiExport.Rows(i).Item("RendCat").ToString
                    ElseIf DatiExport.Rows(i).Item("Gestionale").ToString = "S" Then
                        RenditaString = DatiExport.Rows(i).Item("RendGest").ToString
                    End If

                    ' soggRedditoCatast becomes True when any cadastral owner has a non-empty tax
                    ' code; when false, the column MANCA C.F. is written on every line of the
                    ' crossing.
                    If datiCatasto IsNot Nothing AndAlso datiCatasto.Rows.Count > 0 Then
                        ' Field(Of String) returns Nothing for a DBNull code, so a null
                        ' CodiceFiscale counts as a missing code.
                        If (From x In datiCatasto Where x.Field(Of String)("CodiceFiscale").Length > 0) IsNot Nothing Then
                            soggRedditoCatast = (From x In datiCatasto Where Not String.IsNullOrEmpty(x.Field(Of String)("CodiceFiscale"))).Count > 0
                        End If
                    End If

                    ' The managed owners are checked only when no cadastral owner already has a
                    ' tax code, so either side can supply one.
                    If datiGestionale IsNot Nothing AndAlso datiGestionale.Rows.Count > 0 And soggRedditoCatast = False Then
                        If (From x In datiGestionale Where x.Field(Of String)("CodiceFiscale").Length > 0) IsNot Nothing Then
                            soggRedditoCatast = (From x In datiGestionale Where Not String.IsNullOrEmpty(x.Field(Of String)("CodiceFiscale"))).Count > 0
                        End If
                    End If

                    'riga immobile
                    Dim riga1 = Fn.FormattaValoreCsv(i + 1) & ";" _
                    & Fn.FormattaValoreCsv("I") & ";" _
                    & Fn.FormattaValoreCsv("T") & ";" _
                    & Fn.FormattaValoreCsv(RenditaString) & ";" _
                    & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                    & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                    & Fn.FormattaValoreCsv("DOC") & ";" _
                    & Fn.FormattaValoreCsv("PLAN.") & ";" _
                    & Fn.FormattaValoreCsv("ANAG.") & ";" _
                    & Fn.FormattaValoreCsv("N°PROPR.IMM") & ";" _
                    & Fn.FormattaValoreCsv("N°PROPR.IMM ANAGR.") & ";" _
                    & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv("VERS.ICI") & ";", String.Empty) _
                    & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv("VERS.TASI") & ";", String.Empty) _
                    & Fn.FormattaValoreCsv("N°UT.EL.RES") & ";" _
                    & Fn.FormattaValoreCsv("N°UT.EL.TOT") & ";" _
                    & Fn.FormattaValoreCsv("N°UT.GAS") & ";" _
                    & Fn.FormattaValoreCsv("LOCAZ.") & ";" _
                    & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv("GEST.TAR.") & ";", String.Empty) _
                    & Fn.FormattaValoreCsv("CATEG.") & ";" _
                    & Fn.FormattaValoreCsv("REN") & ";" _
                    & Fn.FormattaValoreCsv("CAT") & ";" _
                    & Fn.FormattaValoreCsv("%") & ";" _
                    & Fn.FormattaValoreCsv("CF") & ";" _
                    & Fn.FormattaValoreCsv("DEN") & ";" _
                    & Fn.FormattaValoreCsv("IND") & ";" _
                    & Fn.FormattaValoreCsv("GEST") & ";" _
                    & Fn.FormattaValoreCsv("CAT") & ";" _
                    & Fn.FormattaValoreCsv("SEZ.") & ";" _
                    & Fn.FormattaValoreCsv("FOG.") & ";" _
                    & Fn.FormattaValoreCsv("NUM.") & ";" _
                    & Fn.FormattaValoreCsv("SUB.") & ";" _
                    & Fn.FormattaValoreCsv("ABIT.PRINC.") & ";" _
                    & Fn.FormattaValoreCsv("CAT.GEST.") & ";" _
                    & Fn.FormattaValoreCsv("CAT.CATAS.") & ";" _
                    & Fn.FormattaValoreCsv("REND.GEST.") & ";" _
                    & Fn.FormattaValoreCsv("REND.CATAS.") & ";" _
                    & Fn.FormattaValoreCsv("INDIRIZZO GEST.") & ";" _
                    & Fn.FormattaValoreCsv("INDIRIZZO CATAS.") & ";" _
                    & Fn.FormattaValoreCsv("TIPO DOCFA") & ";" _
                    & Fn.FormattaValoreCsv("PERIODO RIF.") & ";" _
                    & Fn.FormattaValoreCsv("DATA ULTIM.LAVORI") & ";" _
                    & Fn.FormattaValoreCsv("STESSO NUCLEO") & ";" _
                    & Fn.FormattaValoreCsv("UNICO PROPR.INDIRIZZO ANAGRAFICO") & ";" _
                    & Fn.FormattaValoreCsv("UNICO PROPR.INDIRIZZO UT.ELE") & ";" _
                    & Fn.FormattaValoreCsv("UNICO PROPR.INDIRIZZO UT.GAS") & ";"
                    ' The I/T line carries the column titles for the I/D line below; every
                    ' optional enterprise column appears in both under the same licence check, so
                    ' a column added to one line must be added to the other to keep them aligned.
                    report.sw.WriteLine(riga1)
                    ' contaRecordFile counts every line written to that file, headers included.
                    report.contaRecordFile += 1

                    ' Data line matching the I/T header: DOC and PLAN. become SI/NO, and the last
                    ' three DOCFA columns come from the first filing, or stay empty when there is
                    ' none.
                    Dim riga2 = Fn.FormattaValoreCsv(i + 1) & ";" _
                   & Fn.FormattaValoreCsv("I") & ";" _
                   & Fn.FormattaValoreCsv("D") & ";" _
                   & Fn.FormattaValoreCsv(RenditaString) & ";" _
                   & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                   & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                   & If(dichDocfa Is Nothing, "NO", "SI") & ";" _
                   & If(riga Is Nothing, "NO", "SI") & ";" _
                   & Fn.FormattaValoreCsv(IncrociaAnagrafe) & ";" _
                   & Fn.FormattaValoreCsv(soggGestCatasto) & ";" _
                   & Fn.FormattaValoreCsv(soggTotAnagrafe) & ";" _
                   & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoICI) & ";", String.Empty) _
                   & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoTASI) & ";", String.Empty) _
                   & Fn.FormattaValoreCsv(UteElBool) & ";" _
                   & Fn.FormattaValoreCsv(UteElNumResidente) & ";" _
                   & Fn.FormattaValoreCsv(UteGasNumResidente) & ";" _
                   & Fn.FormattaValoreCsv(LocazioniBool) & ";" _
                   & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(TarsuBool) & ";", String.Empty) _
                   & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                   & Fn.FormattaValoreCsv(renditaDifferente) & ";" _
                   & Fn.FormattaValoreCsv(categoriaDifferente) & ";" _
                   & Fn.FormattaValoreCsv(percPossessoDifferente) & ";" _
                   & Fn.FormattaValoreCsv(CFPIVADifferente) & ";" _
                   & Fn.FormattaValoreCsv(TitolareDifferente) & ";" _
                   & Fn.FormattaValoreCsv(indirizzoDifferente) & ";" _
                   & Fn.FormattaValoreCsv(Gestionale) & ";" _
                   & Fn.FormattaValoreCsv(flagCatasto) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Sezione").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Foglio").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Numero").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Subalterno").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("AbitazionePrincipale").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("CategoriaGestionale").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("CategoriaCatasto").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("RendGest").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("RendCat").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("IndirizzoGestionale").ToString) & ";" _
                   & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("IndirizzoCatasto").ToString) & ";" _
                   & If(dichDocfa Is Nothing, "", dichDocfa("DescrizioneVariazione").ToString()) & ";" _
                   & If(dichDocfa Is Nothing, "", dichDocfa("PeriodoRiferimento").ToString()) & ";" _
                   & If(dichDocfa Is Nothing, "", dichDocfa("FDataRealizzazioneVariazione").ToString()) & ";" _
                   & Fn.FormattaValoreCsv(If(intestaDaAnagrafico, "SI", "NO")) & ";" _
                   & Fn.FormattaValoreCsv(ind_civ) & ";" _
                   & Fn.FormattaValoreCsv(ind_civ_Gest) & ";" _
                   & Fn.FormattaValoreCsv(ind_civ_Cat) & ";"
                    report.sw.WriteLine(riga2)
                    report.contaRecordFile += 1

                    ' The C section, one header plus one line per cadastral owner, is written only
                    ' when there is at least one cadastral row.
                    If datiCatasto IsNot Nothing AndAlso datiCatasto.Rows.Count > 0 Then
                        Riga2 = Fn.FormattaValoreCsv(i + 1) & ";" _
                       & Fn.FormattaValoreCsv("C") & ";" _
                       & Fn.FormattaValoreCsv("T") & ";" _
                       & Fn.FormattaValoreCsv(RenditaString) & ";" _
                       & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                       & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                       & If(dichDocfa Is Nothing, "NO", "SI") & ";" _
                       & If(riga Is Nothing, "NO", "SI") & ";" _
                       & Fn.FormattaValoreCsv(IncrociaAnagrafe) & ";" _
                       & Fn.FormattaValoreCsv(soggGestCatasto) & ";" _
                       & Fn.FormattaValoreCsv(soggTotAnagrafe) & ";" _
                       & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoICI) & ";", String.Empty) _
                       & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoTASI) & ";", String.Empty) _
                       & Fn.FormattaValoreCsv(UteElBool) & ";" _
                       & Fn.FormattaValoreCsv(UteElNumResidente) & ";" _
                       & Fn.FormattaValoreCsv(UteGasNumResidente) & ";" _
                       & Fn.FormattaValoreCsv(LocazioniBool) & ";" _
                       & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(TarsuBool) & ";", String.Empty) _
                       & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                       & Fn.FormattaValoreCsv(renditaDifferente) & ";" _
                       & Fn.FormattaValoreCsv(categoriaDifferente) & ";" _
                       & Fn.FormattaValoreCsv(percPossessoDifferente) & ";" _
                       & Fn.FormattaValoreCsv(CFPIVADifferente) & ";" _
                       & Fn.FormattaValoreCsv(TitolareDifferente) & ";" _
                       & Fn.FormattaValoreCsv(indirizzoDifferente) & ";" _
                       & Fn.FormattaValoreCsv(Gestionale) & ";" _
                       & Fn.FormattaValoreCsv(flagCatasto) & ";" _
                       & Fn.FormattaValoreCsv("DATA REG.") & ";" _
                       & Fn.FormattaValoreCsv("NUM.NOTA") & ";" _
                       & Fn.FormattaValoreCsv("C.F/P.IVA") & ";" _
                       & Fn.FormattaValoreCsv("DENOMINAZIONE") & ";" _
                       & Fn.FormattaValoreCsv("DIRITTO") & ";" _
                       & Fn.FormattaValoreCsv("QUOTA") & ";" _
                       & Fn.FormattaValoreCsv("TOT.AMBIENTI") & ";" _
                       & Fn.FormattaValoreCsv("SUP.CALPESTABILE") & ";"

                        ' With a numeric reference year Y this adds "VERS.IMU Anno rif." and then
                        ' VERS.IMU Y+1 through Y+4; the sum is evaluated before the &
                        ' concatenation, since + binds tighter. The data lines use the same
                        ' conditions so the columns stay aligned.
                        If LicenseManager.ProductConfiguration.Current.CatastoEnterprise AndAlso Not String.IsNullOrWhiteSpace(AnnoVersamentiICI) Then
                            Riga2 &= Fn.FormattaValoreCsv("VERS.IMU Anno rif.") & ";"
                            If Fn.isLong(AnnoVersamentiICI) Then
                                For j = 1 To 4
                                    Riga2 &= Fn.FormattaValoreCsv("VERS.IMU " & Fn.cnInt(AnnoVersamentiICI) + j) & ";"
                                Next
                            End If
                        End If

                        ' Same column scheme as IMU, built from AnnoVersamentiTASI.
                        If LicenseManager.ProductConfiguration.Current.CatastoEnterprise AndAlso Not String.IsNullOrWhiteSpace(AnnoVersamentiTASI) Then
                            Riga2 &= Fn.FormattaValoreCsv("VERS.TASI Anno rif.") & ";"
                            If Fn.isLong(AnnoVersamentiTASI) Then
                                For j = 1 To 4
                                    Riga2 &= Fn.FormattaValoreCsv("VERS.TASI " & Fn.cnInt(AnnoVersamentiTASI) + j) & ";"
                                Next
                            End If
                        End If

                        ' Title of the per-owner electricity count, taken with the configured year
                        ' for that owner's household.
                        Riga2 &= Fn.FormattaValoreCsv("N°UT.EL.ANN.RIF.") & ";"
                        ' The trailing identifier and cadastral values repeat the crossing's own
                        ' data on every C line.
                        Riga2 &= Fn.FormattaValoreCsv("SEZ.") & ";" _
                        & Fn.FormattaValoreCsv("FOG") & ";" _
                        & Fn.FormattaValoreCsv("NUM") & ";" _
                        & Fn.FormattaValoreCsv("SUB") & ";" _
                        & Fn.FormattaValoreCsv("CAT.") & ";" _
                        & Fn.FormattaValoreCsv("REND.") & ";" _
                        & Fn.FormattaValoreCsv("IND.IMM.") & ";"
                        report.sw.WriteLine(Riga2)
                        report.contaRecordFile += 1

                        ' One C/D line per cadastral row; with two owners the crossing gets two
                        ' such lines after the C/T header.
                        For Each rowCatasto As DataRow In datiCatasto.Rows
                            Dim versamentoICI As DataRow = Nothing
                            Dim versamentoTASI As DataRow = Nothing

                            If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
                                If Not String.IsNullOrWhiteSpace(AnnoVersamentiICI) Then
                                    ' Takes the first payment row whose code matches this owner
                                    ' and whose AnnoImposta equals the reference year; none leaves
                                    ' versamentoICI at Nothing, written as "NO".
                                    versamentoICI = (From x In Versamenti Where x.Field(Of String)("CODFISCPIVA") = rowCatasto("CodiceFiscale").ToString And x.Field(Of Int32)("AnnoImposta") = AnnoVersamentiICI).FirstOrDefault
                                End If
                                If Not String.IsNullOrWhiteSpace(AnnoVersamentiTASI) Then
                                    versamentoTASI = (From x In TASIVersamenti Where x.Field(Of String)("CODFISCPIVA") = rowCatasto("CodiceFiscale").ToString And x.Field(Of Int32)("AnnoImposta") = AnnoVersamentiTASI).FirstOrDefault
                                End If
                            End If

                            ' Starts with the same shared columns as the C/T header, then the
                            ' owner's registration date, note number, code, name, right, share and
                            ' the two TARES-crossing measures.
                            Riga2 = Fn.FormattaValoreCsv(i + 1) & ";" _
                   & Fn.FormattaValoreCsv("C") & ";" _
                   & Fn.FormattaValoreCsv("D") & ";" _
                   & Fn.FormattaValoreCsv(RenditaString) & ";" _
                   & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                   & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                   & If(dichDocfa Is Nothing, "NO", "SI") & ";" _
                   & If(riga Is Nothing, "NO", "SI") & ";" _
                   & Fn.FormattaValoreCsv(IncrociaAnagrafe) & ";" _
                   & Fn.FormattaValoreCsv(soggGestCatasto) & ";" _
                   & Fn.FormattaValoreCsv(soggTotAnagrafe) & ";" _
                   & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoICI) & ";", String.Empty) _
                   & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoTASI) & ";", String.Empty) _
                   & Fn.FormattaValoreCsv(UteElBool) & ";" _
                   & Fn.FormattaValoreCsv(UteElNumResidente) & ";" _
                   & Fn.FormattaValoreCsv(UteGasNumResidente) & ";" _
                   & Fn.FormattaValoreCsv(LocazioniBool) & ";" _
                   & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(TarsuBool) & ";", String.Empty) _
                   & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                   & Fn.FormattaValoreCsv(renditaDifferente) & ";" _
                   & Fn.FormattaValoreCsv(categoriaDifferente) & ";" _
                   & Fn.FormattaValoreCsv(percPossessoDifferente) & ";" _
                   & Fn.FormattaValoreCsv(CFPIVADifferente) & ";" _
                   & Fn.FormattaValoreCsv(TitolareDifferente) & ";" _
                   & Fn.FormattaValoreCsv(indirizzoDifferente) & ";" _
                   & Fn.FormattaValoreCsv(Gestionale) & ";" _
                   & Fn.FormattaValoreCsv(flagCatasto) & ";" _
                   & Fn.FormattaValoreCsv(rowCatasto("DataReg").ToString) & ";" _
                   & Fn.FormattaValoreCsv(rowCatasto("NumNota").ToString) & ";" _
                   & Fn.FormattaValoreCsv(rowCatasto("CodiceFiscale").ToString) & ";" _
                   & Fn.FormattaValoreCsv(rowCatasto("Denominazione").ToString) & ";" _
                   & Fn.FormattaValoreCsv(IIf(rowCatasto("DescrizioneDirittto") Is Nothing Or IsDBNull(rowCatasto("DescrizioneDirittto")), String.Empty, rowCatasto("DescrizioneDirittto").ToString)) & ";" _
                   & Fn.FormattaValoreCsv(rowCatasto("Quota").ToString) & ";" _
                   & Fn.FormattaValoreCsv(rowCatasto("IncrocioTaresTotAmbienti").ToString) & ";" _
                   & Fn.FormattaValoreCsv(rowCatasto("IncrocioTaresSupCalpestabile").ToString) & ";"

                            ' Writes the reference-year value and, for a numeric year, four more
                            ' columns for Y+1 to Y+4, matching the header built under the same
                            ' conditions.
                            If LicenseManager.ProductConfiguration.Current.CatastoEnterprise AndAlso Not String.IsNullOrWhiteSpace(AnnoVersamentiICI) Then
                                Riga2 &= Fn.FormattaValoreCsv(If(versamentoICI Is Nothing, "NO", versamentoICI("Versato").ToString)) & ";"
                                If Fn.isLong(AnnoVersamentiICI) Then
                                    For j = 1 To 4
                                        ' Looks up this owner's payment for year Y+j; a missing
                                        ' one becomes "NO", otherwise the row's Versato value.
                                        Dim versamentoICIx = (From x In Versamenti Where x.Field(Of String)("CODFISCPIVA") = rowCatasto("CodiceFiscale").ToString And x.Field(Of Int32)("AnnoImposta") = Fn.cnInt(AnnoVersamentiICI) + j).FirstOrDefault

                                        Riga2 &= If(versamentoICIx Is Nothing, "NO", versamentoICIx("Versato").ToString) & ";"
                                    Next
                                End If
                            End If

                            ' TASI counterpart of the block above, using TASIVersamenti and
                            ' AnnoVersamentiTASI.
                            If LicenseManager.ProductConfiguration.Current.CatastoEnterprise AndAlso Not String.IsNullOrWhiteSpace(AnnoVersamentiTASI) Then
                                Riga2 &= Fn.FormattaValoreCsv(If(versamentoTASI Is Nothing, "NO", versamentoTASI("Versato").ToString)) & ";"
                                If Fn.isLong(AnnoVersamentiTASI) Then
                                    For j = 1 To 4
                                        Dim versamentoTASIx = (From x In TASIVersamenti Where x.Field(Of String)("CODFISCPIVA") = rowCatasto("CodiceFiscale").ToString And x.Field(Of Int32)("AnnoImposta") = Fn.cnInt(AnnoVersamentiTASI) + j).FirstOrDefault

                                        Riga2 &= If(versamentoTASIx Is Nothing, "NO", versamentoTASIx("Versato").ToString) & ";"
                                    Next
                                End If
                            End If

                            ' Household of this single owner, so the electricity count is per
                            ' owner rather than for the whole crossing.
                            Dim codiciFiscaliResidenti As List(Of String) = AnagrafeResidenti.IntegraFamiliari(AnnoAnagrafeResidenti, New List(Of String) From {rowCatasto("CodiceFiscale").ToString}, Nothing)
                            Dim UteElCreb As DataTable = UtenzeElettriche.DettaglioBancaDati(AnnoUtenzeElettriche, codiciFiscaliResidenti, Nothing)
                            ' Blank when the lookup returned no table, otherwise its row count.
                            Riga2 &= Fn.FormattaValoreCsv(If(UteElCreb Is Nothing, "", UteElCreb.Rows.Count)) & ";"

                            Riga2 &= Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Sezione").ToString) & ";" _
                        & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Foglio").ToString) & ";" _
                        & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Numero").ToString) & ";" _
                        & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Subalterno").ToString) & ";" _
                        & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("CategoriaCatasto").ToString) & ";" _
                        & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("RendCat").ToString) & ";" _
                        & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("IndirizzoCatasto").ToString) & ";"
                            report.sw.WriteLine(Riga2)
                            report.contaRecordFile += 1
                        Next
                    End If

                    'GESTIONALE
                    If datiGestionale IsNot Nothing AndAlso datiGestionale.Rows.Count > 0 Then
                        ' datiGestionale is only filled for these two synchronisation types, so
                        ' every crossing with managed rows takes one of the two branches.
                        If tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO Then
                            ' Proprietario layout: the managed-owner columns are declaration year
                            ' and note number, matching the AnnoDichiarazione and
                            ' NumeroDichiarazione fields read below.
                            Riga2 = Fn.FormattaValoreCsv(i + 1) & ";" _
                               & Fn.FormattaValoreCsv("G") & ";" _
                               & Fn.FormattaValoreCsv("T") & ";" _
                               & Fn.FormattaValoreCsv(RenditaString) & ";" _
                               & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                               & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                               & If(dichDocfa Is Nothing, "NO", "SI") & ";" _
                               & If(riga Is Nothing, "NO", "SI") & ";" _
                               & Fn.FormattaValoreCsv(IncrociaAnagrafe) & ";" _
                               & Fn.FormattaValoreCsv(soggGestCatasto) & ";" _
                               & Fn.FormattaValoreCsv(soggTotAnagrafe) & ";" _
                               & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoICI) & ";", String.Empty) _
                               & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoTASI) & ";", String.Empty) _
                               & Fn.FormattaValoreCsv(UteElBool) & ";" _
                               & Fn.FormattaValoreCsv(UteElNumResidente) & ";" _
                               & Fn.FormattaValoreCsv(UteGasNumResidente) & ";" _
                               & Fn.FormattaValoreCsv(LocazioniBool) & ";" _
                               & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(TarsuBool) & ";", String.Empty) _
                               & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                               & Fn.FormattaValoreCsv(renditaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(categoriaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(percPossessoDifferente) & ";" _
                               & Fn.FormattaValoreCsv(CFPIVADifferente) & ";" _
                               & Fn.FormattaValoreCsv(TitolareDifferente) & ";" _
                               & Fn.FormattaValoreCsv(indirizzoDifferente) & ";" _
                               & Fn.FormattaValoreCsv(Gestionale) & ";" _
                               & Fn.FormattaValoreCsv(flagCatasto) & ";" _
                               & Fn.FormattaValoreCsv("ANNO DICH.") & ";" _
                               & Fn.FormattaValoreCsv("NR.NOTA") & ";" _
                               & Fn.FormattaValoreCsv("C.F/P.IVA") & ";" _
                               & Fn.FormattaValoreCsv("DENOMINAZIONE") & ";" _
                               & Fn.FormattaValoreCsv("POSSESSO") & ";" _
                               & Fn.FormattaValoreCsv("ABIT.PR.") & ";" _
                               & Fn.FormattaValoreCsv("SEZ.") & ";" _
                               & Fn.FormattaValoreCsv("FOG") & ";" _
                               & Fn.FormattaValoreCsv("NUM") & ";" _
                               & Fn.FormattaValoreCsv("SUB") & ";" _
                               & Fn.FormattaValoreCsv("CAT.") & ";" _
                               & Fn.FormattaValoreCsv("REND.") & ";" _
                               & Fn.FormattaValoreCsv("IND.IMM.") & ";"
                            report.sw.WriteLine(Riga2)
                            report.contaRecordFile += 1

                            ' One G/D line per managed row; the last columns repeat the crossing's
                            ' managed category, rendita and address.
                            For Each rowGestionale As DataRow In datiGestionale.Rows
                                Riga2 = Fn.FormattaValoreCsv(i + 1) & ";" _
                                 & Fn.FormattaValoreCsv("G") & ";" _
                                 & Fn.FormattaValoreCsv("D") & ";" _
                                 & Fn.FormattaValoreCsv(RenditaString) & ";" _
                                 & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                                 & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                                & If(dichDocfa Is Nothing, "NO", "SI") & ";" _
                               & If(riga Is Nothing, "NO", "SI") & ";" _
                                 & Fn.FormattaValoreCsv(IncrociaAnagrafe) & ";" _
                                 & Fn.FormattaValoreCsv(soggGestCatasto) & ";" _
                                 & Fn.FormattaValoreCsv(soggTotAnagrafe) & ";" _
                                 & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoICI) & ";", String.Empty) _
                                 & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoTASI) & ";", String.Empty) _
                                 & Fn.FormattaValoreCsv(UteElBool) & ";" _
                                 & Fn.FormattaValoreCsv(UteElNumResidente) & ";" _
                                 & Fn.FormattaValoreCsv(UteGasNumResidente) & ";" _
                                 & Fn.FormattaValoreCsv(LocazioniBool) & ";" _
                                 & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(TarsuBool) & ";", String.Empty) _
                                & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                               & Fn.FormattaValoreCsv(renditaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(categoriaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(percPossessoDifferente) & ";" _
                               & Fn.FormattaValoreCsv(CFPIVADifferente) & ";" _
                               & Fn.FormattaValoreCsv(TitolareDifferente) & ";" _
                               & Fn.FormattaValoreCsv(indirizzoDifferente) & ";" _
                                 & Fn.FormattaValoreCsv(Gestionale) & ";" _
                                 & Fn.FormattaValoreCsv(flagCatasto) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("AnnoDichiarazione").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("NumeroDichiarazione").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("CodiceFiscale").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("Denominazione").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("Possesso").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("AbitazionePrincipale").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Sezione").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Foglio").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Numero").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Subalterno").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("CategoriaGestionale").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("RendGest").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("IndirizzoGestionale").ToString) & ";"
                                report.sw.WriteLine(Riga2)
                                report.contaRecordFile += 1
                            Next
                        ElseIf tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC Then
                            ' ANCI CNC layout: the same shape as the proprietario block, with
                            ' titles for filing year and protocol number.
                            Riga2 = Fn.FormattaValoreCsv(i + 1) & ";" _
                               & Fn.FormattaValoreCsv("G") & ";" _
                               & Fn.FormattaValoreCsv("T") & ";" _
                               & Fn.FormattaValoreCsv(RenditaString) & ";" _
                               & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                               & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                               & If(dichDocfa Is Nothing, "NO", "SI") & ";" _
                               & If(riga Is Nothing, "NO", "SI") & ";" _
                               & Fn.FormattaValoreCsv(IncrociaAnagrafe) & ";" _
                               & Fn.FormattaValoreCsv(soggGestCatasto) & ";" _
                               & Fn.FormattaValoreCsv(soggTotAnagrafe) & ";" _
                               & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoICI) & ";", String.Empty) _
                               & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoTASI) & ";", String.Empty) _
                               & Fn.FormattaValoreCsv(UteElBool) & ";" _
                               & Fn.FormattaValoreCsv(UteElNumResidente) & ";" _
                               & Fn.FormattaValoreCsv(UteGasNumResidente) & ";" _
                               & Fn.FormattaValoreCsv(LocazioniBool) & ";" _
                               & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(TarsuBool) & ";", String.Empty) _
                               & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                               & Fn.FormattaValoreCsv(renditaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(categoriaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(percPossessoDifferente) & ";" _
                               & Fn.FormattaValoreCsv(CFPIVADifferente) & ";" _
                               & Fn.FormattaValoreCsv(TitolareDifferente) & ";" _
                               & Fn.FormattaValoreCsv(indirizzoDifferente) & ";" _
                               & Fn.FormattaValoreCsv(Gestionale) & ";" _
                               & Fn.FormattaValoreCsv(flagCatasto) & ";" _
                               & Fn.FormattaValoreCsv("ANNO DENUNC.") & ";" _
                               & Fn.FormattaValoreCsv("NR.PROT.") & ";" _
                               & Fn.FormattaValoreCsv("C.F/P.IVA") & ";" _
                               & Fn.FormattaValoreCsv("DENOMINAZIONE") & ";" _
                               & Fn.FormattaValoreCsv("POSSESSO") & ";" _
                               & Fn.FormattaValoreCsv("ABIT.PR.") & ";" _
                               & Fn.FormattaValoreCsv("SEZ.") & ";" _
                               & Fn.FormattaValoreCsv("FOG") & ";" _
                               & Fn.FormattaValoreCsv("NUM") & ";" _
                               & Fn.FormattaValoreCsv("SUB") & ";" _
                               & Fn.FormattaValoreCsv("CAT.") & ";" _
                               & Fn.FormattaValoreCsv("REND.") & ";" _
                               & Fn.FormattaValoreCsv("IND.IMM.") & ";"
                            report.sw.WriteLine(Riga2)
                            report.contaRecordFile += 1

                            ' Reads Anno, Protocollo and FlagAbitazionePrincipale, the ANCI CNC
                            ' counterparts of the proprietario fields.
                            For Each rowGestionale As DataRow In datiGestionale.Rows
                                Riga2 = Fn.FormattaValoreCsv(i + 1) & ";" _
                                 & Fn.FormattaValoreCsv("G") & ";" _
                                 & Fn.FormattaValoreCsv("D") & ";" _
                                 & Fn.FormattaValoreCsv(RenditaString) & ";" _
                                 & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                                 & Fn.FormattaValoreCsv(CStr(IIf(soggRedditoCatast = True, "", "MANCA C.F."))) & ";" _
                                 & If(dichDocfa Is Nothing, "NO", "SI") & ";" _
                                 & If(riga Is Nothing, "NO", "SI") & ";" _
                                 & Fn.FormattaValoreCsv(IncrociaAnagrafe) & ";" _
                                 & Fn.FormattaValoreCsv(soggGestCatasto) & ";" _
                                 & Fn.FormattaValoreCsv(soggTotAnagrafe) & ";" _
                                 & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoICI) & ";", String.Empty) _
                                 & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(VersatoTASI) & ";", String.Empty) _
                                 & Fn.FormattaValoreCsv(UteElBool) & ";" _
                                 & Fn.FormattaValoreCsv(UteElNumResidente) & ";" _
                                 & Fn.FormattaValoreCsv(UteGasNumResidente) & ";" _
                                 & Fn.FormattaValoreCsv(LocazioniBool) & ";" _
                                 & If(LicenseManager.ProductConfiguration.Current.CatastoEnterprise, Fn.FormattaValoreCsv(TarsuBool) & ";", String.Empty) _
                                 & Fn.FormattaValoreCsv(CategoriaString) & ";" _
                                  & Fn.FormattaValoreCsv(renditaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(categoriaDifferente) & ";" _
                               & Fn.FormattaValoreCsv(percPossessoDifferente) & ";" _
                               & Fn.FormattaValoreCsv(CFPIVADifferente) & ";" _
                               & Fn.FormattaValoreCsv(TitolareDifferente) & ";" _
                               & Fn.FormattaValoreCsv(indirizzoDifferente) & ";" _
                                 & Fn.FormattaValoreCsv(Gestionale) & ";" _
                                 & Fn.FormattaValoreCsv(flagCatasto) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("Anno").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("Protocollo").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("CodiceFiscale").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("Denominazione").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("Possesso").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(rowGestionale("FlagAbitazionePrincipale").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Sezione").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Foglio").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Numero").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("Subalterno").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("CategoriaGestionale").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("RendGest").ToString) & ";" _
                                 & Fn.FormattaValoreCsv(DatiExport.Rows(i).Item("IndirizzoGestionale").ToString) & ";"
                                report.sw.WriteLine(Riga2)
                                report.contaRecordFile += 1
                            Next
                        End If
                    End If
                End If

            Catch ex As Exception
                ' A failure anywhere in the row stops it at that point; lines already written for
                ' the crossing stay in the file. The log line numbers the error and names the
                ' identifiers, e.g. "2- Sez. Fog.12 Num.345 Sub.6 - <message>".
                numeroErrori += 1
                logWriterError.WriteLine(numeroErrori.ToString & "- Sez." & DatiExport.Rows(i).Item("Sezione").ToString.Trim _
                & " Fog." & DatiExport.Rows(i).Item("Foglio").ToString.Trim _
                & " Num." & DatiExport.Rows(i).Item("Numero").ToString.Trim _
                & " Sub." & DatiExport.Rows(i).Item("Subalterno").ToString.Trim & " - " & ex.Message)
            End Try

            ' Checked after the Try, so the row in progress is finished or logged before the loop
            ' exits.
            If AnnullaExport Then ' per annullare esportazione
                Exit For
            End If
        Next

        ' Mirrors the opening branch: the four files in multi-file mode, the single file
        ' otherwise; with neither flag set no report file was opened.
        If fileMultiplo Then 'chiudere tutti i file
            reportSoloCatastoGestioneN.sw.Close()
            reportSoloGestioneCatastoN.sw.Close()
            reportCatastoSoloGestioneS.sw.Close()
            Report_NO_IDENTIFICATIVO_IMMOBILE.sw.Close()
        ElseIf fileSingolo Then
            report.sw.Close()
        End If

        ' Closed last, after the report files, whether or not any error was logged.
        logWriterError.Close()
    End Sub

End Class
