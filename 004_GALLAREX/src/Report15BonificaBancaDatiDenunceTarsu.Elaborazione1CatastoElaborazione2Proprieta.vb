' Lookup and classification helpers for cross-checking properties identified by sezione, foglio,
' numero and subalterno across three sources: the TRS_ metric tables, the CAT_ SISTER cadastre
' tables and the Docfa tables. Each lookup builds SQL text with the DB or DBDocfa helpers, runs it
' through ExecQry and hands back the resulting DataTable. Keys returned by the property lookups
' (Uiu_Id, or fIDImport with IdentificativoImmobile) are the inputs of the matching owner lookups.
' VistaCatastoPersone supplies a SQL fragment, not data, to the SISTER owner query. The
' Elaborazione2 members hold cancel, progress and counter state and classify owners and categories
' for the second processing step.
Partial Public Class Report15BonificaBancaDatiDenunceTarsu


    Public Function Elaborazione1OttieniImmobileDatiMetriciTarsu(ByVal sezione As String, ByVal foglio As String, ByVal numero As String, ByVal subalterno As String, ByVal confrontaSezione As Boolean) As DataTable
        Dim rwImmobili As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT  TRS_Identificativo.IDImport, TRS_Identificativo.Uiu_Id, "
        ' Each key column is wrapped in the same DB.IIf/IsNumeric/fCnLng/fCnStr expression here
        ' and in the WHERE clause below. The filter therefore compares the same form the result
        ' column shows, with numeric codes passed through an integer conversion and back to text.
        qry &= DB.IIf(DB.IsNumeric("TRS_Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.SezUrb")), "TRS_Identificativo.SezUrb") & " AS SezUrb,"
        qry &= DB.IIf(DB.IsNumeric("TRS_Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Foglio")), "TRS_Identificativo.Foglio") & " AS Foglio,"
        qry &= DB.IIf(DB.IsNumeric("TRS_Identificativo.Numero"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Numero")), "TRS_Identificativo.Numero") & " AS Numero,"
        ' A zero Denominatore is shown as an empty string. Any other value goes through the same
        ' numeric normalization as the other keys.
        qry &= DB.IIf("TRS_Identificativo.Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric("TRS_Identificativo.Denominatore"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Denominatore")), "TRS_Identificativo.Denominatore"))) & " AS Denominatore,"
        qry &= DB.IIf(DB.IsNumeric("TRS_Identificativo.Sub"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Sub")), "TRS_Identificativo.Sub") & " AS Sub,"
        ' Civico has its leading zeros stripped twice: once inside the concatenated address and
        ' once as the separate FCivico column.
        qry &= DB.Concat("TRS_Indirizzo.Toponimo", "' '", "TRS_Indirizzo.Denom", "' '", DB.fStrRimuoviZeroIniziali("TRS_Indirizzo.Civico")) & " AS IndirizzoFabbricato, TRS_Uiu.Categoria, TRS_Uiu.Superficie,TRS_DatiNuovi.SuperficieTotale,TRS_Indirizzo.fIDStrada,TRS_Indirizzo.Toponimo,TRS_Indirizzo.Denom," & DB.fStrRimuoviZeroIniziali("TRS_Indirizzo.Civico") & " AS FCivico "
        qry &= " FROM  TRS_Identificativo "
        qry &= "        LEFT OUTER JOIN   TRS_Indirizzo ON TRS_Identificativo.IDImport = TRS_Indirizzo.IDImport"
        qry &= "                                       AND TRS_Identificativo.Uiu_Id = TRS_Indirizzo.Uiu_Id "
        qry &= "        LEFT OUTER JOIN  TRS_Uiu ON TRS_Identificativo.Uiu_Id = TRS_Uiu.Uiu_Id  "
        qry &= "                                AND TRS_Identificativo.IDImport = TRS_Uiu.IDImport"
        qry &= "        LEFT OUTER JOIN  TRS_DatiNuovi ON TRS_Uiu.Uiu_Id= TRS_DatiNuovi.Uiu_Id  "
        qry &= "                                      AND TRS_Uiu.IDImport = TRS_DatiNuovi.IDImport"
        ' 1=1 lets every later condition be appended uniformly with AND, whether or not the
        ' optional section filter is present.
        qry &= " WHERE 1=1 "
        If confrontaSezione = True Then
            ' The NULL alternative is added only when sezione is exactly empty. A value made only
            ' of spaces is trimmed to empty in the comparison but does not also match NULL
            ' sections.
            qry &= " AND (" & DB.IIf(DB.IsNumeric("TRS_Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.SezUrb")), "TRS_Identificativo.SezUrb") & " =" & DB.fStr(sezione.Trim) & IIf(sezione = "", " OR TRS_Identificativo.SezUrb IS NULL ", "") & ") "
        End If
        ' Foglio, numero and subalterno are always filtered and are trimmed with .Trim. Callers
        ' must pass non-Nothing strings for them.
        qry &= " AND " & DB.IIf(DB.IsNumeric("TRS_Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Foglio")), "TRS_Identificativo.Foglio") & "=" & (DB.fStr(foglio.Trim))
        qry &= " AND " & DB.IIf(DB.IsNumeric("TRS_Identificativo.Numero"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Numero")), "TRS_Identificativo.Numero") & "=" & DB.fStr(numero.Trim)
        qry &= " AND " & DB.IIf(DB.IsNumeric("TRS_Identificativo.Sub"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Sub")), "TRS_Identificativo.Sub") & "=" & DB.fStr(subalterno.Trim)

        DB.ExecQry(qry, rwImmobili)
        Return rwImmobili
    End Function

    ''' <summary>
    ''' Declared without an As clause, so the caller receives the DataTable typed as Object.
    ''' </summary>
    Public Function Elaborazione1OttieniIntestatarioDatiMetriciTarsu(ByVal uiu As String)
        Dim Rows As DataTable = Nothing
        Dim qry As String

        ' Any Sesso other than 1 is reported as 'F'. DataNascita is formatted to text so that it
        ' lines up with the empty string supplied by the second branch of the UNION.
        qry = " SELECT TRS_Pf.Soggetti_Id, TRS_Pf.Pf_Id AS IDPers,TRS_Pf.CF, TRS_Pf.Cognome AS Denominazione, TRS_Pf.Nome, " & DB.IIf("TRS_Pf.Sesso=1", "'M'", "'F'") & " AS Sesso, " & DB.FormatDateDDMMYYYY("TRS_Pf.DataNascita") & " AS DataNascita, GDT_comuni.comune, GDT_comuni.provincia"
        qry &= " FROM  TRS_Pf "
        qry &= "         LEFT JOIN TRS_Soggetti ON TRS_Soggetti.Soggetti_Id = TRS_Pf.Soggetti_Id "
        qry &= "         LEFT JOIN GDT_comuni  ON GDT_comuni.codice_catastale = TRS_Pf.Comune "
        ' Filtering on TRS_Soggetti.Uiu_Id drops persons with no TRS_Soggetti match, so this LEFT
        ' JOIN behaves like an inner join.
        qry &= " WHERE TRS_Soggetti.Uiu_Id=" & DB.fStr(uiu)
        ' UNION (not UNION ALL) merges the Pf and Pnf rows and drops exact duplicates. Both
        ' branches must keep the same column count and order.
        qry &= " UNION "
        qry &= " SELECT TRS_Pnf.Soggetti_Id, TRS_Pnf.Pnf_Id  AS IDPers, TRS_Pnf.CF, TRS_Pnf.Denominazione, '' AS Nome, '' AS Sesso, '' AS DataNascita, GDT_comuni.comune, GDT_comuni.provincia "
        qry &= " FROM TRS_Pnf "
        qry &= "         LEFT JOIN TRS_Soggetti  ON TRS_Soggetti.Soggetti_Id = TRS_Pnf.Soggetti_Id  "
        qry &= "         LEFT JOIN GDT_comuni ON TRS_Pnf.Sede = GDT_comuni.codice_catastale "
        qry &= " WHERE TRS_Soggetti.Uiu_Id=" & DB.fStr(uiu)
        ' Column 4 is Denominazione, which holds Cognome for Pf rows and Denominazione for Pnf
        ' rows, so the two kinds are sorted together by name.
        qry &= " ORDER BY 4"

        DB.ExecQry(qry, Rows)
        Return Rows

    End Function

    ''' <summary>
    ''' Unlike the TRS lookup, Foglio, Numero and Subalterno are compared as raw text here with no
    ''' numeric normalization. A value such as '012' only matches a stored '012'.
    ''' </summary>
    Public Function Elaborazione1OttieniImmobiliCatastoSISTER(ByVal filtroIDImportFabbricati As String, ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSubalterno As String, ByVal confrontaSezione As Boolean)
        Dim Rows As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione "
        qry &= " FROM  ((CAT_FabbricatiIdentificativi "
        qry &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        qry &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        qry &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo "
        qry &= " WHERE 1=1 "
        ' The import filter is optional. A blank filtroIDImportFabbricati searches every import.
        If filtroIDImportFabbricati.Trim <> "" Then
            qry &= " AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(filtroIDImportFabbricati)
        End If
        If confrontaSezione = True Then
            ' filtroSezione is not trimmed here, unlike the other filters. The NULL alternative
            ' applies only when it is exactly empty.
            qry &= " AND (SezioneUrbana=" & DB.fStr(filtroSezione) & IIf(filtroSezione = "", " OR SezioneUrbana IS NULL ", "") & ") "
        End If
        qry &= "    AND Foglio=" & DB.fStr(filtroFoglio.Trim)
        qry &= "    AND Numero=" & DB.fStr(filtroNumero.Trim)
        qry &= "    AND Subalterno=" & DB.fStr(filtroSubalterno.Trim)
        ' The result is sorted by SezioneUrbana, Foglio, Numero and Subalterno, which are select
        ' positions 3 to 6.
        qry &= " ORDER BY 3,4,5,6"

        DB.ExecQry(qry, Rows)
        Return Rows
    End Function

    ''' <summary>
    ''' Both arguments go through DB.fNum, so fIDImport and identificativoImmobile must be numeric
    ''' text. Typically they are the fIDImport and IdentificativoImmobile values of a row returned
    ''' by Elaborazione1OttieniImmobiliCatastoSISTER.
    ''' </summary>
    Public Function Elaborazione1OttieniIntestatariCatastoSISTER(ByVal fIDImport As String, ByVal identificativoImmobile As String)
        Dim Rows As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT  " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota,Soggetti.CodiceFiscale, Soggetti.Denominazione, "
        ' Quota is a percentage, for example QuotaNumeratore 1 and QuotaDenominatore 2 give
        ' 1/2*100 = 50.
        qry &= "        Soggetti.DatNas, " & DB.fDbl(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100") & " AS Quota,CAT_DirittiTipi.DescrizioneDirittto  "
        qry &= " FROM (CAT_Titolarita  "
        qry &= "            LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)"
        ' The subquery from VistaCatastoPersone is aliased Soggetti, which is why the SELECT and
        ' ON clauses refer to Soggetti.*. The join needs both the subject id and fIDImport,
        ' because subject ids are matched within the same import.
        qry &= "            LEFT JOIN " & VistaCatastoPersone() & " ON (CAT_Titolarita.IdentificativoSoggetto = Soggetti.IdentificativoSoggetto) AND (CAT_Titolarita.fIDImport = Soggetti.fIDImport) "
        qry &= " WHERE 1=1 "
        qry &= "            AND CAT_Titolarita.fIDImport=" & DB.fNum(fIDImport)
        qry &= "            AND CAT_Titolarita.IdentificativoImmobile=" & DB.fNum(identificativoImmobile)
        ' Rows come newest first by the first column (DataReg), then by note number.
        qry &= " ORDER BY 1 DESC,2 "

        DB.ExecQry(qry, Rows)
        Return Rows
    End Function

    ''' <summary>
    ''' Returns SQL text, not data. The string is a parenthesized derived table ending in "AS
    ''' Soggetti", so it can only be placed where a table is expected, as in the JOIN of
    ''' Elaborazione1OttieniIntestatariCatastoSISTER.
    ''' </summary>
    Public Function VistaCatastoPersone() As String
        Dim Vista As String

        ' Cognome and Nome are concatenated with a space so the PF rows expose a single
        ' Denominazione column, matching the PG branch.
        Vista = "  (SELECT CAT_SoggettiPF.IdentificativoSoggetto,CAT_SoggettiPF.fIDImport,CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " AS Denominazione, "
        Vista &= "        " & DB.fDateR("CAT_SoggettiPF.DataNascita") & " AS DatNas "
        Vista &= " FROM CAT_SoggettiPF"
        Vista &= " UNION "
        ' PG rows have no birth date, so DatNas is filled with '' to keep the UNION columns
        ' aligned.
        Vista &= " SELECT  CAT_SoggettiPG.IdentificativoSoggetto,CAT_SoggettiPG.fIDImport,CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,'' AS DatNas"
        Vista &= " FROM CAT_SoggettiPG ) AS Soggetti  "

        Return Vista
    End Function

    Public Function Elaborazione1DocfaRicercaIdentificativo(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        Dim rwImmobili As DataTable = Nothing
        Dim qry As String
        Dim DOCFA_INDICIZZAZIONE, DOCFA_TIPO_VARIAZIONE, DOCFA_INTESTATI As String

        ' Physical table names for the Docfa data bank are resolved through
        ' Sincronizzazione.MappaTabella. The query then runs on the separate DBDocfa connection
        ' rather than on DB.
        DOCFA_INDICIZZAZIONE = Sincronizzazione.MappaTabella("DocfaIndicizzazione", Sincronizzazione.BancaDati.Docfa)
        DOCFA_TIPO_VARIAZIONE = Sincronizzazione.MappaTabella("TipoVariazione", Sincronizzazione.BancaDati.Docfa)
        DOCFA_INTESTATI = Sincronizzazione.MappaTabella("Intestati", Sincronizzazione.BancaDati.Docfa)

        ' The Denominatore expression gets no alias, so its column name in the result depends on
        ' the database provider. DISTINCT removes rows that the joins repeat identically.
        qry = "  SELECT DISTINCT " & DOCFA_INDICIZZAZIONE & ".Sezione, " & DOCFA_INDICIZZAZIONE & ".Foglio, " & DOCFA_INDICIZZAZIONE & ".Numero," & DBDocfa.ValueIfNull(DOCFA_INDICIZZAZIONE & ".Denominatore", "''", False) & ", " & DOCFA_INDICIZZAZIONE & ".Subalterno, " & DBDocfa.Concat(DOCFA_INDICIZZAZIONE & ".Indirizzo", "' '", DBDocfa.ValueIfNull(DOCFA_INDICIZZAZIONE & ".Civico", "''", True)) & " AS IndirizzoIncrocio ," & DOCFA_INTESTATI & ".CodiceFiscale AS CFPIVA," & DOCFA_INTESTATI & ".Denominazione," & DOCFA_TIPO_VARIAZIONE & ".DescrizioneVariazione, " & DOCFA_INDICIZZAZIONE & ".Categoria," & DOCFA_INDICIZZAZIONE & ".SuperficieCatastale," & DOCFA_INDICIZZAZIONE & ".PeriodoRiferimento," & DOCFA_INDICIZZAZIONE & ".ProtocolloDOCFA "
        qry &= " FROM ( " & DOCFA_INDICIZZAZIONE
        qry &= "        LEFT JOIN " & DOCFA_TIPO_VARIAZIONE & "  ON " & DOCFA_INDICIZZAZIONE & ".TipoOperazione = " & DOCFA_TIPO_VARIAZIONE & ".CodiceVariazione) "
        qry &= "        LEFT JOIN " & DOCFA_INTESTATI & "       ON " & DOCFA_INDICIZZAZIONE & ".fIDImportIDDocfa = " & DOCFA_INTESTATI & ".fIDImportIDDocfa "
        ' Every filter below is added only when its argument is non-blank. If all five are blank,
        ' the whole joined Docfa set is returned.
        qry &= " WHERE 1=1 "
        If sez.Trim <> "" Then
            qry &= " AND " & DOCFA_INDICIZZAZIONE & ".Sezione = " & DBDocfa.fStr(sez.Trim)
        End If
        If fog.Trim <> "" Then
            qry &= " AND " & DOCFA_INDICIZZAZIONE & ".Foglio = " & DBDocfa.fStr(fog.Trim)
        End If
        If num.Trim <> "" Then
            qry &= " AND " & DOCFA_INDICIZZAZIONE & ".Numero = " & DBDocfa.fStr(num.Trim)
        End If
        If denomin.Trim <> "" Then
            ' Denominatore is compared as a number through fNum, while the other keys are compared
            ' as trimmed strings.
            qry &= " AND " & DOCFA_INDICIZZAZIONE & ".Denominatore = " & DBDocfa.fNum(denomin.Trim)
        End If
        If subAlt.Trim <> "" Then
            qry &= " AND " & DOCFA_INDICIZZAZIONE & ".Subalterno = " & DBDocfa.fStr(subAlt.Trim)
        End If

        DBDocfa.ExecQry(qry, rwImmobili)
        Return rwImmobili
    End Function


    'Bonificare i dati di Sister rispetto ad un controribuente che è presente anche nei dati metrici 

    Public ReadOnly Property Elaborazione2Annullata As Boolean
        Get
            ' Reports the flag set by Elaborazione2Annulla.
            Elaborazione2Annullata = mElaborazione2Annullata
        End Get
    End Property

    ''' <summary>
    ''' The counters below are plain stored values. These members never change them on their own, so
    ''' whoever runs Elaborazione2 must set them.
    ''' </summary>
    Public Property Elaborazione2NumeroErrori As Integer
        Get
            Return mElaborazione2NumeroErrori
        End Get
        Set(ByVal value As Integer)
            mElaborazione2NumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag. Nothing in these members clears it again.
    ''' </summary>
    Public Sub Elaborazione2Annulla()
        mElaborazione2Annullata = True
    End Sub

    Public Property Elaborazione2ProgressoCorrente As Integer
        Get
            Return mElaborazione2ProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mElaborazione2ProgressoCorrente = value
        End Set
    End Property

    Public Property Elaborazione2NumeroRecordElaborare As Integer
        Get
            Return mElaborazione2NumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mElaborazione2NumeroRecordElaborare = value
        End Set
    End Property

    Public Property Elaborazione2NumeroVerificheReport1 As Integer
        Get
            Return mElaborazione2NumeroVerificheReport1
        End Get
        Set(ByVal value As Integer)
            mElaborazione2NumeroVerificheReport1 = value
        End Set
    End Property

    Public Property Elaborazione2NumeroVerificheReport2 As Integer
        Get
            Return mElaborazione2NumeroVerificheReport2
        End Get
        Set(ByVal value As Integer)
            mElaborazione2NumeroVerificheReport2 = value
        End Set
    End Property

    Public Property Elaborazione2NumeroVerificheReport3 As Integer
        Get
            Return mElaborazione2NumeroVerificheReport3
        End Get
        Set(ByVal value As Integer)
            mElaborazione2NumeroVerificheReport3 = value
        End Set
    End Property


    ''' <summary>
    ''' The cases are checked in order. A Nothing or empty metric table gives
    ''' SoggettoNonPresenteDatiMetrici before Elaborazione2DatiMetriciVerificaPiuImmobili is called,
    ''' so that call never receives an empty table. Any other table gives
    ''' SoggettoPresentePiuVolteDatiMetrici when that check returns True, and
    ''' SoggettoPresenteUnaVoltaDatiMetrici otherwise.
    ''' </summary>
    Public Function Elaborazione2OttieniCasisticaReport(ByVal tblIntestatariDenunceTarsu As DataTable, ByVal tblIntestatariDatiMetrici As DataTable) As Elaborazione2CasisticaReport
        Dim casisticaReport As Elaborazione2CasisticaReport

        If tblIntestatariDatiMetrici Is Nothing OrElse tblIntestatariDatiMetrici.Rows.Count = 0 Then
            casisticaReport = Elaborazione2CasisticaReport.SoggettoNonPresenteDatiMetrici
        ElseIf Elaborazione2DatiMetriciVerificaPiuImmobili(tblIntestatariDatiMetrici) = True Then
            casisticaReport = Elaborazione2CasisticaReport.SoggettoPresentePiuVolteDatiMetrici
        Else
            casisticaReport = Elaborazione2CasisticaReport.SoggettoPresenteUnaVoltaDatiMetrici
        End If

        Return casisticaReport
    End Function

    ''' <summary>
    ''' Returns True only for one main unit plus its annexes across all units of the input rows.
    ''' Exactly one category containing "A" other than A10, at least one C02, C06 or C07, and
    ''' nothing else. For example, A02 plus C06 gives True; A02, A03 plus C06 gives False; A02 alone
    ''' gives False; an empty input gives False.
    ''' </summary>
    Public Function Elaborazione2VerificaCasisticaPertinenza(ByVal tblIntestatariDatiMetriciSister As DataTable) As Boolean
        Dim rwImmobiliDatiMetriciTarsu As DataTable
        Dim numeroPertinenzeAnomale As Integer = 0
        Dim numeroPertinenzePresenti As Integer = 0
        Dim numeroPertinenzeAttesaPresenti As Integer = 0

        For i As Integer = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
            ' The properties are fetched again for each row's Uiu_Id, so units shared by several
            ' rows are counted once per row.
            rwImmobiliDatiMetriciTarsu = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblIntestatariDatiMetriciSister.Rows(i)("Uiu_Id").ToString)
            For Each rwImmobiliDatiMetriciTarsuChild As DataRow In rwImmobiliDatiMetriciTarsu.Rows
                ' Contains matches an "A" anywhere in the upper-cased text, not only as a prefix.
                ' A NULL Categoria becomes "" through ToString and falls into the anomalous
                ' branch.
                If (rwImmobiliDatiMetriciTarsuChild("Categoria").ToString.ToUpper.Contains("A") = True) And (rwImmobiliDatiMetriciTarsuChild("Categoria").ToString.ToUpper.Trim <> "A10") Then
                    numeroPertinenzePresenti += 1
                ElseIf (rwImmobiliDatiMetriciTarsuChild("Categoria").ToString.ToUpper.Trim = "C02") Or (rwImmobiliDatiMetriciTarsuChild("Categoria").ToString.ToUpper.Trim = "C06") Or (rwImmobiliDatiMetriciTarsuChild("Categoria").ToString.ToUpper.Trim = "C07") Then
                    numeroPertinenzeAttesaPresenti += 1
                Else
                    numeroPertinenzeAnomale += 1
                End If
            Next
        Next

        ' And is used here rather than AndAlso. All three counters are already computed, so the
        ' result is the same either way.
        Return (numeroPertinenzePresenti = 1) And (numeroPertinenzeAttesaPresenti > 0) And (numeroPertinenzeAnomale = 0)
    End Function

    ''' <summary>
    ''' The count is of DISTINCT object-and-denuncia rows, not of distinct NumeroDenuncia values.
    ''' One denuncia covering three objects counts as 3.
    ''' </summary>
    Public Function NumeroDenunceSoggetto(ByVal filtroCF As String, ByVal filtroPIVA As String, ByVal filtroSoloPosizioniAttive As String) As Integer
        Dim tblDenunce As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT DISTINCT eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale, " & _
              "etd.NumeroDenuncia,etd.CodiceContribuenteTARSU,etd.DataDenuncia,etd.DataVariazioneDenuncia,etd.DataFineDenuncia,etd.CodiceOggetto "
        qry &= "  FROM ((ENT_TARSUDenunce etd"
        qry &= "        INNER JOIN ENT_TARSUAnagraficheContribuenti etc ON etd.CodiceContribuenteTARSU=etc.CodiceContribuente) "
        qry &= "        INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
        qry &= "                                       AND etd.NumeroDenuncia = eto.NumeroDichiarazione"
        qry &= "                                       AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente "
        qry &= "                                       AND etd.CodiceOggetto= eto.CodiceOggetto) "
        ' The WHERE clause starts from 1=0 and each identifier ORs in a match. If neither CF nor
        ' PIVA is usable, nothing matches and the result is 0.
        qry &= " WHERE (1=0 "
        ' Trimming both zeros and spaces makes an identifier made only of those characters count
        ' as absent. For example, "00000000000" adds no condition.
        If filtroCF.Trim(New Char() {"0"c, " "c}) <> "" Then
            qry &= " OR etc.CodiceFiscale=" & DB.fStr(filtroCF)
        End If
        If filtroPIVA.Trim(New Char() {"0"c, " "c}) <> "" Then
            qry &= " OR etc.PartitaIVA=" & DB.fStr(filtroPIVA)
        End If
        qry &= ")"
        ' filtroSoloPosizioniAttive is a String compared with True, so it must convert to Boolean,
        ' such as "True" or "False". An empty or other text raises InvalidCastException.
        If filtroSoloPosizioniAttive = True Then
            ' A position is active when its end date is after the current database time, or when
            ' it has no end date.
            qry &= " AND (DataFineDenuncia>GETDATE() OR DataFineDenuncia IS NULL)"
        End If

        DB.ExecQry(qry, tblDenunce)
        ' Assigning to the function name sets the return value. tblDenunce is expected to be
        ' filled by ExecQry before its Rows are counted.
        NumeroDenunceSoggetto = tblDenunce.Rows.Count
    End Function


End Class
