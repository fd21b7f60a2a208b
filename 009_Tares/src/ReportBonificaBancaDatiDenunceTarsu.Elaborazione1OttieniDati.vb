' Builds and runs the SQL queries that gather data for a cleanup report on TARSU declarations,
' cross-checking each property against ICI declarations, SISTER cadastral records, metric data and
' DOCFA records. Each public method concatenates a SELECT with its filters, runs it through
' ExecQry on the object for the targeted database, and returns the filled DataTable. The queries
' chain through their keys: NumeroDenuncia, CodiceContribuenteTARSU and CodiceOggetto feed the
' TARSU detail lookups; ICI year, number and object feed the ICI detail; Uiu_Id, fIDImport and
' IdentificativoImmobile feed the owner lookups. ElencoValoriCategoria and VistaCatastoPersone
' only supply SQL fragments, and no state is kept between calls.
Partial Public Class ReportBonificaBancaDatiDenunceTarsu


    ''' <summary>
    ''' Lists the TARSU properties to analyse, with the declaration that references each one. Blank
    ''' or whitespace-only filters are skipped, but all filter strings must be non-Nothing because
    ''' each is trimmed. The declaration table is inner-joined to the contributor registry and to
    ''' the objects on year, number, contributor and object, so declarations without a registry
    ''' entry or object row are dropped. DISTINCT removes duplicates of the selected columns only.
    ''' The returned value is declared without a type, so callers receive it as Object.
    ''' </summary>
    Public Function Elaborazione1OttieniIdentificativiImmobiliAnalizzare(ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSubaltero As String, ByVal filtroCategoria As String, ByVal filtroSoloPosizioniAttive As Boolean, ByVal includiIdentificativiSoloFoglioNumero As Boolean)
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String


        ' ''''''''''''''''''''''''''''''''''''''''''''''''
        ' Ricerca per Foglio/Numero/Sub contribuente A
        ' ''''''''''''''''''''''''''''''''''''''''''''''''
        strSQL = "  SELECT DISTINCT eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale, etd.NumeroDenuncia,etd.CodiceContribuenteTARSU,etd.DataDenuncia,etd.DataVariazioneDenuncia,etd.DataFineDenuncia,etd.CodiceOggetto "
        strSQL = strSQL & "  FROM ((ENT_TARSUDenunce etd"
        strSQL = strSQL & "        INNER JOIN ENT_TARSUAnagraficheContribuenti etc ON etd.CodiceContribuenteTARSU=etc.CodiceContribuente) "
        strSQL = strSQL & "        INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
        strSQL = strSQL & "                                       AND etd.NumeroDenuncia = eto.NumeroDichiarazione"
        strSQL = strSQL & "                                       AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente "
        strSQL = strSQL & "                                       AND etd.CodiceOggetto= eto.CodiceOggetto) "
        strSQL = strSQL & " WHERE 1=1 "


        ' Sezione, foglio, numero and subalterno are matched as exact text, so "012" and "12"
        ' count as different values.
        If filtroSezione.Trim() <> "" Then
            strSQL = strSQL & " AND eto.SezioneCatastale=" & DB.fStr(filtroSezione.Trim())
        End If
        If filtroFoglio.Trim() <> "" Then
            strSQL = strSQL & " AND eto.FoglioCatastale=" & DB.fStr(filtroFoglio.Trim())
        End If
        If filtroNumero.Trim() <> "" Then
            strSQL = strSQL & " AND eto.NumeroMappaleCatastale=" & DB.fStr(filtroNumero.Trim())
        End If
        If filtroSubaltero.Trim() <> "" Then
            strSQL = strSQL & " AND eto.SubalternoCatastale=" & DB.fStr(filtroSubaltero.Trim())
        End If
        If filtroCategoria.Trim() <> "" Then
            ' Categoria is the only filter that accepts several values, given as a comma-separated
            ' list and turned into an IN list.
            strSQL = strSQL & " AND eto.CodiceCategoriaCatastale IN (" & ElencoValoriCategoria(filtroCategoria) & ")"
        End If

        If filtroSoloPosizioniAttive = True Then
            ' A declaration counts as active when its end date is still in the future or it has no
            ' end date.
            strSQL = strSQL & " AND (DataFineDenuncia>Now() OR DataFineDenuncia IS NULL)"
        End If

        ' The identifier check is always added, whatever filters are set. A row must have
        ' non-blank foglio, numero and subalterno, with NULL treated as empty before trimming. For
        ' example, foglio 12, numero 34 and a NULL subalterno is excluded unless the flag below is
        ' set.
        strSQL = strSQL & " AND ("
        strSQL = strSQL & "        ("
        strSQL = strSQL & DB.Trim(DB.IsNULL("FoglioCatastale", "''")) & "<>'' AND "
        strSQL = strSQL & DB.Trim(DB.IsNULL("NumeroMappaleCatastale", "''")) & "<>'' AND "
        strSQL = strSQL & DB.Trim(DB.IsNULL("SubalternoCatastale", "''")) & "<>''"
        strSQL = strSQL & "        )"

        If includiIdentificativiSoloFoglioNumero = True Then
            ' When set, properties identified only by foglio and numero also pass, even with an
            ' empty subalterno.
            strSQL = strSQL & " OR (" & DB.Trim(DB.IsNULL("FoglioCatastale", "''")) & "<>'' AND " & DB.Trim(DB.IsNULL("NumeroMappaleCatastale", "''")) & "<>'')"
        End If

        strSQL = strSQL & " )"

        ' Sorting by the cadastral identifier puts every declaration for the same property next to
        ' each other.
        strSQL = strSQL & " ORDER BY SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale "

        ' Tabella starts as Nothing and is returned as ExecQry leaves it.
        DB.ExecQry(strSQL, Tabella, Nothing, Nothing)


        Return Tabella
    End Function

    ''' <summary>
    ''' Turns a user-typed category list into a SQL value list. For example, 'A2', "C6", 3, B1 gives
    ''' A2 and C6 stripped of their quotes, with doubled quotes inside reduced to one, then passed
    ''' to fStr. 3 is numeric and goes to fNum. B1 goes to fStr as typed.
    ''' </summary>
    Private Function ElencoValoriCategoria(ByVal elenco As String) As String
        Dim valori As New List(Of String)
        For Each voce As String In elenco.Split(","c)
            Dim v As String = voce.Trim()
            ' Requiring a length of two or more keeps a lone quote character out of this branch,
            ' so it is handled as plain text.
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                valori.Add(DB.fStr(v.Substring(1, v.Length - 2).Replace("''", "'")))
            ElseIf v.Length >= 2 AndAlso v.StartsWith("""") AndAlso v.EndsWith("""") Then
                valori.Add(DB.fStr(v.Substring(1, v.Length - 2).Replace("""""", """")))
            ElseIf IsNumeric(v) Then
                valori.Add(DB.fNum(v))
            Else
                valori.Add(DB.fStr(v))
            End If
        Next
        ' The items keep their input order. Duplicates are not removed.
        Return String.Join(",", valori.ToArray())
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene tutti gli immobili ICI utili all'analisi  (DataBase=CATASTO)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OggettiICIRicercaIdentificativo(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal subal As String) As DataTable
        ' Finds ICI objects with exactly this sezione, foglio, mappale and subalterno.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        ' TipoRicerca is a constant tag, so rows from this search can be told apart from the
        ' tax-code search if the results are combined.
        strSQL = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione, eio.CodiceOggetto,eio.AbitazionePrincipale,'RicercaIdentificativo' AS TipoRicerca "
        strSQL = strSQL & " FROM            ENT_ICIOggetti eio "
        ' Each column passes through IsNULL with an empty literal, so an empty argument can also
        ' match rows where that part is missing.
        strSQL = strSQL & " WHERE  " & DBCatasto.IsNULL("eio.SezioneCatastale", "''") & "=" & DBCatasto.fStr(sez)
        strSQL = strSQL & "    AND " & DBCatasto.IsNULL("eio.FoglioCatastale", "''") & "=" & DBCatasto.fStr(fog)
        strSQL = strSQL & "    AND " & DBCatasto.IsNULL("eio.Mappale", "''") & "=" & DBCatasto.fStr(num)
        strSQL = strSQL & "    AND " & DBCatasto.IsNULL("eio.Subalterno", "''") & "=" & DBCatasto.fStr(subal)
        ' Only the latest declaration of each object is kept. The subquery takes the newest
        ' year-number-object key for the same CodiceOggetto, and the row passes only if its own
        ' key equals it. For example, object 55 declared as 2008 n.3 and 2011 n.1 returns only the
        ' row for "2011-1-55".
        strSQL = strSQL & " AND  " & DBCatasto.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione", "'-'", "eio.CodiceOggetto") & " IN "
        strSQL = strSQL & "( SELECT TOP 1 " & DBCatasto.Concat("eiov.AnnoDichiarazione", "'-'", "eiov.NumeroDichiarazione", "'-'", "eiov.CodiceOggetto")
        strSQL = strSQL & "  FROM ENT_ICIOggetti eiov "
        strSQL = strSQL & "  WHERE eiov.CodiceOggetto=eio.CodiceOggetto"
        strSQL = strSQL & "  ORDER BY eiov.AnnoDichiarazione DESC,eiov.NumeroDichiarazione DESC)"

        DBCatasto.ExecQry(strSQL, Tabella, Nothing, Nothing)

        Return Tabella
    End Function

    Public Function Elaborazione1OggettiICIRicercaCodiceFiscale(ByVal lstCFPIVA As List(Of String)) As DataTable
        ' Finds ICI objects whose declaration holder has any tax code or VAT number in the list.
        ' Each code is compared against both columns, since either may hold it.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        '  -------------- RICERCA DI OGGETTI ICI ASSOCIATI A CODICE FISCALE/Partita IVA DELL'UTENTE
        strSQL = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione, eio.CodiceOggetto,eio.AbitazionePrincipale,'RicercaCodiceFiscalePIVA' AS TipoRicerca "
        strSQL = strSQL & " FROM ((ENT_ICIOggetti eio "
        ' Objects are joined to their declaration, then to the declaration's contributors, so that
        ' holder codes can be filtered.
        strSQL = strSQL & "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        strSQL = strSQL & "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        strSQL = strSQL & "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        strSQL = strSQL & "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        strSQL = strSQL & "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        strSQL = strSQL & " WHERE 1=1 "
        strSQL = strSQL & " AND ( "
        strSQL = strSQL & DBCatasto.InFilter(lstCFPIVA, "eiac.CodiceFiscale", False, False)
        strSQL = strSQL & " OR "
        strSQL = strSQL & DBCatasto.InFilter(lstCFPIVA, "eiac.PartitaIVA", False, False)
        strSQL = strSQL & "     ) "
        ' Applies the same latest-declaration-per-object rule as the identifier search, so older
        ' declarations of a property are hidden even if they match the holder.
        strSQL = strSQL & " AND  " & DBCatasto.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione", "'-'", "eio.CodiceOggetto") & " IN "
        strSQL = strSQL & "( SELECT TOP 1 " & DBCatasto.Concat("eiov.AnnoDichiarazione", "'-'", "eiov.NumeroDichiarazione", "'-'", "eiov.CodiceOggetto")
        strSQL = strSQL & "  FROM ENT_ICIOggetti eiov "
        strSQL = strSQL & "  WHERE eiov.CodiceOggetto=eio.CodiceOggetto"
        strSQL = strSQL & "  ORDER BY eiov.AnnoDichiarazione DESC,eiov.NumeroDichiarazione DESC)"

        DBCatasto.ExecQry(strSQL, Tabella, Nothing, Nothing)

        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene il dettaglio di un immobile ICI  (DataBase=CATASTO)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OggettiICIDettaglio(ByVal annoDich As String, ByVal numDich As String, ByVal codOgg As String) As DataTable
        ' Returns one ICI declaration's object with its holder and address data. A declaration
        ' with several matching contributor rows gives one row per contributor.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        strSQL = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione,eiac.CodiceFiscale,eiac.PartitaIVA,eiac.Cognome,eiac.Nome,eiac.RagioneSociale, eio.CodiceOggetto,eio.AbitazionePrincipale,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico "
        strSQL = strSQL & " FROM ((ENT_ICIOggetti eio "
        strSQL = strSQL & "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        strSQL = strSQL & "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        strSQL = strSQL & "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        strSQL = strSQL & "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        strSQL = strSQL & "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        ' The three keys are sent as numbers, so they are expected to be numeric strings such as
        ' those from the ICI search results.
        strSQL = strSQL & " WHERE eio.AnnoDichiarazione=" & DB.fNum(annoDich)
        strSQL = strSQL & "   AND eio.NumeroDichiarazione=" & DB.fNum(numDich)
        strSQL = strSQL & "   AND eio.CodiceOggetto=" & DB.fNum(codOgg)

        DBCatasto.ExecQry(strSQL, Tabella, Nothing, Nothing)

        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene tutti gli immobili della denuncia TARSU  (DataBase=TARSU)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OttieniImmobiliDenunceTarsu(ByVal numDenuncia As String, ByVal numContribuente As String, ByVal numOggetto As String) As DataTable
        ' Returns the property rows of one TARSU declaration, identified by declaration number,
        ' contributor and object. The year is not filtered, so declarations with the same number
        ' in different years all appear.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String
        ' SuperficieDichiarata comes from the declaration, while SuperficeCatastale and
        ' RenditaCatastale come from the object, so both areas can be compared in one row.
        strSQL = "  SELECT DISTINCT  eto.AnnoDichiarazione,eto.NumeroDichiarazione,eto.DataDichiarazione,eto.DescrizioneVia,eto.NumeroCivico,eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale,eto.CodiceCategoriaCatastale,eto.RenditaCatastale,eto.SuperficeCatastale,etd.SuperficieDichiarata,eto.CodiceContribuente,eto.CodiceStradario "
        strSQL = strSQL & " FROM   (ENT_TARSUDenunce etd "
        strSQL = strSQL & "         INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
        strSQL = strSQL & "                 AND etd.NumeroDenuncia = eto.NumeroDichiarazione  "
        strSQL = strSQL & "                 AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente  "
        strSQL = strSQL & "                 AND etd.CodiceOggetto = eto.CodiceOggetto) "
        ' The inner join to the registry drops declarations whose contributor code has no registry
        ' row.
        strSQL = strSQL & "         INNER JOIN ENT_TARSUAnagraficheContribuenti  etac ON etd.CodiceContribuenteTARSU = etac.CodiceContribuente"
        ' inner join con ent_tarsuanagra  per vedere il codice contribuente !!
        strSQL = strSQL & " WHERE 1=1 "
        strSQL = strSQL & "        AND etd.NumeroDenuncia = " & DB.fNum(numDenuncia)
        strSQL = strSQL & "        AND etd.CodiceContribuenteTARSU = " & DB.fNum(numContribuente)
        strSQL = strSQL & "        AND etd.CodiceOggetto = " & DB.fNum(numOggetto)


        DB.ExecQry(strSQL, Tabella, Nothing, Nothing)

        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene tutti gli intestatari della denuncia TARSU  (DataBase=TARSU)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OttieniIntestatariDenunceTarsu(ByVal codiceContribuente As String) As DataTable
        ' Returns the registry data of one TARSU contributor. The code is sent as a number, so it
        ' is expected to be numeric.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String
        strSQL = "  SELECT CodiceContribuente,PartitaIVA,CodiceFiscale,Cognome,Nome,RagioneSociale,DescrizioneVia,NumeroCivico "
        strSQL = strSQL & " FROM ENT_TARSUAnagraficheContribuenti "
        strSQL = strSQL & " WHERE CodiceContribuente = " & DB.fNum(codiceContribuente)

        DB.ExecQry(strSQL, Tabella, Nothing, Nothing)

        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene elenco immobili dal database dati metrici  (DataBase=TARSU)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OttieniImmobileDatiMetriciTarsu(ByVal sezione As String, ByVal foglio As String, ByVal numero As String, ByVal subalterno As String, ByVal confrontaSezione As Boolean) As DataTable
        ' Looks up a unit in the metric-data tables by cadastral identifier. Numeric-looking
        ' SezUrb, Foglio, Numero, Denominatore and Sub values are cast to a long and back to text,
        ' so stored "0012" becomes "12". Denominatore 0 becomes empty.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        strSQL = "  SELECT  Identificativo.IDImport, Identificativo.Uiu_Id, "
        strSQL = strSQL & DB.IIf(DB.IsNumeric("Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("Identificativo.SezUrb")), "Identificativo.SezUrb") & " AS SezUrb,"
        strSQL = strSQL & DB.IIf(DB.IsNumeric("Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("Identificativo.Foglio")), "Identificativo.Foglio") & " AS Foglio,"
        strSQL = strSQL & DB.IIf(DB.IsNumeric("Identificativo.Numero"), DB.fCnStr(DB.fCnLng("Identificativo.Numero")), "Identificativo.Numero") & " AS Numero,"
        strSQL = strSQL & DB.IIf("Identificativo.Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric("Identificativo.Denominatore"), DB.fCnStr(DB.fCnLng("Identificativo.Denominatore")), "Identificativo.Denominatore"))) & " AS Denominatore,"
        strSQL = strSQL & DB.IIf(DB.IsNumeric("Identificativo.Sub"), DB.fCnStr(DB.fCnLng("Identificativo.Sub")), "Identificativo.Sub") & " AS Sub,"
        ' The street house number is returned as FCivico with leading zeros removed, next to the
        ' full concatenated address.
        strSQL = strSQL & DB.Concat("Indirizzo.Toponimo", "' '", "Indirizzo.Denom", "' '", "Indirizzo.Civico") & " AS IndirizzoFabbricato, Uiu.Categoria, Uiu.Superficie,Indirizzo.fIDStrada,Indirizzo.Toponimo,Indirizzo.Denom," & DBTarsu.fStrRimuoviZeroIniziali("Indirizzo.Civico") & " AS FCivico "
        strSQL = strSQL & " FROM  (Identificativo "
        ' Outer joins keep identifiers that have no address or unit row, with NULL in those
        ' columns.
        strSQL = strSQL & "        LEFT OUTER JOIN   Indirizzo ON Identificativo.IDImport = Indirizzo.IDImport"
        strSQL = strSQL & "                                       AND Identificativo.Uiu_Id = Indirizzo.Uiu_Id) "
        strSQL = strSQL & "        LEFT OUTER JOIN  Uiu ON Identificativo.Uiu_Id = Uiu.Uiu_Id  "
        strSQL = strSQL & "                                AND Identificativo.IDImport = Uiu.IDImport"
        strSQL = strSQL & " WHERE 1=1 "

        If confrontaSezione = True Then
            ' With confrontaSezione set, sections must match. An empty sezione also accepts rows
            ' with a NULL SezUrb. When it is not set, the section is ignored.
            strSQL = strSQL & " AND (" & DB.IIf(DB.IsNumeric("Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("Identificativo.SezUrb")), "Identificativo.SezUrb") & " =" & DB.fStr(sezione.Trim()) & IIf(sezione = "", " OR Identificativo.SezUrb IS NULL ", "") & ") "
        End If
        ' The arguments are only trimmed, not normalised, so they must already have no leading
        ' zeros. For example, "12" matches stored "0012", but "0012" matches nothing.
        strSQL = strSQL & " AND " & DB.IIf(DB.IsNumeric("Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("Identificativo.Foglio")), "Identificativo.Foglio") & "=" & DB.fStr(foglio.Trim())
        strSQL = strSQL & " AND " & DB.IIf(DB.IsNumeric("Identificativo.Numero"), DB.fCnStr(DB.fCnLng("Identificativo.Numero")), "Identificativo.Numero") & "=" & DB.fStr(numero.Trim())
        strSQL = strSQL & " AND " & DB.IIf(DB.IsNumeric("Identificativo.Sub"), DB.fCnStr(DB.fCnLng("Identificativo.Sub")), "Identificativo.Sub") & "=" & DB.fStr(subalterno.Trim())

        DBTarsu.ExecQry(strSQL, Tabella, Nothing, Nothing)


        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene elenco persone associate ad un immobile  (DataBase=TARSU)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OttieniIntestatarioDatiMetriciTarsu(ByVal uiu As String)
        ' Lists the people linked to a unit: natural persons in the first SELECT and non-natural
        ' persons in the second, merged with UNION, which also drops identical rows.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        ' Sesso 1 becomes 'M' and any other value 'F'. The birth date is formatted as text, so
        ' both halves of the UNION have text columns in the same positions.
        strSQL = " SELECT Pf.Soggetti_Id, Pf.Pf_Id AS IDPers,Pf.CF, Pf.Cognome AS Denominazione, Pf.Nome, " & DB.IIf("Pf.Sesso=1", "'M'", "'F'") & " AS Sesso, " & DB.FormatDateDDMMYYYY("Pf.DataNascita") & " AS DataNascita, comuni.comune, comuni.provincia"
        strSQL = strSQL & " FROM  (Pf "
        strSQL = strSQL & "         LEFT JOIN Soggetti ON Soggetti.Soggetti_Id = Pf.Soggetti_Id) "
        strSQL = strSQL & "         LEFT JOIN comuni  ON comuni.codice_catastale = Pf.Comune "
        ' Filtering on Soggetti.Uiu_Id in WHERE keeps only people linked through Soggetti to the
        ' given unit, even though the join is a LEFT JOIN.
        strSQL = strSQL & " WHERE Soggetti.Uiu_Id=" & DB.fStr(uiu)
        strSQL = strSQL & " UNION "
        ' Non-natural persons have no first name, sex or birth date, so these are filled with
        ' empty text to keep the column count and order equal to the first SELECT.
        strSQL = strSQL & " SELECT Pnf.Soggetti_Id, Pnf.Pnf_Id  AS IDPers, Pnf.CF, Pnf.Denominazione, '' AS Nome, '' AS Sesso, '' AS DataNascita, comuni.comune, comuni.provincia "
        strSQL = strSQL & " FROM (Pnf "
        strSQL = strSQL & "         LEFT JOIN Soggetti  ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id)  "
        strSQL = strSQL & "         LEFT JOIN comuni ON Pnf.Sede = comuni.codice_catastale "
        strSQL = strSQL & " WHERE Soggetti.Uiu_Id=" & DB.fStr(uiu)
        ' Sorts by the fourth column, Denominazione, which holds the surname for natural persons
        ' and the name for others.
        strSQL = strSQL & " ORDER BY 4"


        DBTarsu.ExecQry(strSQL, Tabella, Nothing, Nothing)


        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene elenco immobili dal database catasto SISTER  (DataBase=CATASTO)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OttieniImmobiliCatastoSISTER(ByVal filtroIDImportFabbricati As String, ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSubalterno As String, ByVal confrontaSezione As Boolean)
        ' Looks up buildings in the imported SISTER cadastral data. Foglio, numero and subalterno
        ' are compared exactly as given, without the leading-zero normalisation used for the
        ' metric data.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        strSQL = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione "
        strSQL = strSQL & " FROM  ((CAT_FabbricatiIdentificativi "
        ' Each join matches on both the property identifier and fIDImport, since identifiers are
        ' only unique within one import.
        strSQL = strSQL & "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        strSQL = strSQL & "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        strSQL = strSQL & "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo "
        strSQL = strSQL & " WHERE 1=1 "

        ' The import filter is optional. Without it, matching properties from every import are
        ' returned.
        If filtroIDImportFabbricati.Trim() <> "" Then
            strSQL = strSQL & " AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(filtroIDImportFabbricati)
        End If

        If confrontaSezione = True Then
            ' An empty section also accepts a NULL SezioneUrbana. Here the section is not trimmed
            ' before comparing.
            strSQL = strSQL & " AND (SezioneUrbana=" & DB.fStr(filtroSezione) & IIf(filtroSezione = "", " OR SezioneUrbana IS NULL ", "") & ") "
        End If
        strSQL = strSQL & "    AND Foglio=" & DB.fStr(filtroFoglio.Trim())
        strSQL = strSQL & "    AND Numero=" & DB.fStr(filtroNumero.Trim())
        strSQL = strSQL & "    AND Subalterno=" & DB.fStr(filtroSubalterno.Trim())

        ' Sorts by SezioneUrbana, Foglio, Numero and Subalterno, the third to sixth selected
        ' columns.
        strSQL = strSQL & " ORDER BY 3,4,5,6"

        DBCatasto.ExecQry(strSQL, Tabella, Nothing, Nothing)


        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene elenco persone associate ad un immobile  (DataBase=CATASTO)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1OttieniIntestatariCatastoSISTER(ByVal fIDImport As String, ByVal identificativoImmobile As String)
        ' Returns the ownership entries of one property in one SISTER import, with the right type,
        ' share and person data.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        strSQL = "  SELECT  " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota,Soggetti.CodiceFiscale, Soggetti.Denominazione, "
        ' Quota is the ownership share scaled to a percentage.
        strSQL = strSQL & "        Soggetti.DatNas, CAT_Titolarita.QuotaNumeratore/CAT_Titolarita.QuotaDenominatore * 100  AS Quota,CAT_DirittiTipi.DescrizioneDirittto  "
        strSQL = strSQL & " FROM (CAT_Titolarita  "
        strSQL = strSQL & "            LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)"
        ' The persons subquery from VistaCatastoPersone is aliased Soggetti, and this ON clause
        ' depends on that alias. It is matched on both subject identifier and import.
        strSQL = strSQL & "            LEFT JOIN " & VistaCatastoPersone() & " ON (CAT_Titolarita.IdentificativoSoggetto = Soggetti.IdentificativoSoggetto) AND (CAT_Titolarita.fIDImport = Soggetti.fIDImport) "
        strSQL = strSQL & " WHERE 1=1 "
        strSQL = strSQL & "            AND CAT_Titolarita.fIDImport=" & DB.fNum(fIDImport)
        strSQL = strSQL & "            AND CAT_Titolarita.IdentificativoImmobile=" & DB.fNum(identificativoImmobile)
        ' Orders by registration date, newest first, then note number.
        strSQL = strSQL & " ORDER BY 1 DESC,2 "

        DBCatasto.ExecQry(strSQL, Tabella, Nothing, Nothing)


        Return Tabella
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Vista persone catasto Sister
    Public Function VistaCatastoPersone() As String
        ' Returns SQL text for a derived table named Soggetti that merges natural and legal
        ' persons with matching columns. Callers insert it into FROM and must refer to it by that
        ' alias.
        Dim Ris As String

        ' For natural persons, surname and first name are joined with a space to fill the same
        ' Denominazione column used by legal persons.
        Ris = "  (SELECT CAT_SoggettiPF.IdentificativoSoggetto,CAT_SoggettiPF.fIDImport,CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " AS Denominazione, "
        Ris = Ris & "        " & DB.fDateR("CAT_SoggettiPF.DataNascita") & " AS DatNas "
        Ris = Ris & " FROM CAT_SoggettiPF"
        Ris = Ris & " UNION "
        ' Legal persons have no birth date, so DatNas is empty text to keep the UNION columns
        ' aligned.
        Ris = Ris & " SELECT  CAT_SoggettiPG.IdentificativoSoggetto,CAT_SoggettiPG.fIDImport,CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,'' AS DatNas"
        Ris = Ris & " FROM CAT_SoggettiPG ) AS Soggetti  "

        Return Ris
    End Function
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Ottiene tutti gli immobili che interessano la denuncia ICI (dati catasto DOCFA)  (DataBase=CATASTO)
    ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Elaborazione1DocfaRicercaIdentificativo(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        ' Searches the DOCFA index by cadastral identifier, returning each matching record with
        ' its change description and holders. Blank filters are skipped. With all filters blank,
        ' every indexed record is returned.
        Dim Tabella As DataTable = Nothing

        Dim strSQL As String

        ' The table names are kept in variables so each stays the same across the long
        ' concatenation below.
        Dim nometabDocfaIndicizzazione As String = "DocfaIndicizzazione"
        Dim nometabTipoVariazione As String = "TipoVariazione"
        Dim nometabIntestati As String = "Intestati"

        strSQL = "  SELECT DISTINCT " & nometabDocfaIndicizzazione & ".Sezione, " & nometabDocfaIndicizzazione & ".Foglio, " & nometabDocfaIndicizzazione & ".Numero," & DBDocfa.ValueIfNull(nometabDocfaIndicizzazione & ".Denominatore", "''", False) & ", " & nometabDocfaIndicizzazione & ".Subalterno, " & DBDocfa.Concat(nometabDocfaIndicizzazione & ".Indirizzo", "' '", DBDocfa.ValueIfNull(nometabDocfaIndicizzazione & ".Civico", "''", True)) & " AS IndirizzoIncrocio ," & nometabIntestati & ".CodiceFiscale AS CFPIVA," & nometabIntestati & ".Denominazione," & nometabTipoVariazione & ".DescrizioneVariazione, " & nometabDocfaIndicizzazione & ".Categoria," & nometabDocfaIndicizzazione & ".SuperficieCatastale," & nometabDocfaIndicizzazione & ".PeriodoRiferimento," & nometabDocfaIndicizzazione & ".ProtocolloDOCFA "
        strSQL = strSQL & " FROM ( " & nometabDocfaIndicizzazione
        strSQL = strSQL & "        LEFT JOIN " & nometabTipoVariazione & "  ON " & nometabDocfaIndicizzazione & ".TipoOperazione = " & nometabTipoVariazione & ".CodiceVariazione) "
        ' One row is produced per holder of the DOCFA record. DISTINCT then merges rows whose
        ' selected values all coincide.
        strSQL = strSQL & "        LEFT JOIN " & nometabIntestati & "       ON " & nometabDocfaIndicizzazione & ".fIDImportIDDocfa = " & nometabIntestati & ".fIDImportIDDocfa "

        strSQL = strSQL & " WHERE 1=1 "
        If sez.Trim() <> "" Then
            strSQL = strSQL & " AND " & nometabDocfaIndicizzazione & ".Sezione = " & DBDocfa.fStr(sez.Trim())
        End If
        If fog.Trim() <> "" Then
            strSQL = strSQL & " AND " & nometabDocfaIndicizzazione & ".Foglio = " & DBDocfa.fStr(fog.Trim())
        End If
        If num.Trim() <> "" Then
            strSQL = strSQL & " AND " & nometabDocfaIndicizzazione & ".Numero = " & DBDocfa.fStr(num.Trim())
        End If
        If denomin.Trim() <> "" Then
            ' Denominatore is compared as a number, while the other identifier parts are compared
            ' as text.
            strSQL = strSQL & " AND " & nometabDocfaIndicizzazione & ".Denominatore = " & DBDocfa.fNum(denomin.Trim())
        End If
        If subAlt.Trim() <> "" Then
            strSQL = strSQL & " AND " & nometabDocfaIndicizzazione & ".Subalterno = " & DBDocfa.fStr(subAlt.Trim())
        End If


        DBDocfa.ExecQry(strSQL, Tabella, Nothing, Nothing)

        Return Tabella
    End Function


End Class
