' Builds SQL text for the second reconciliation pass of this report, runs it and returns the
' result as DataTables. The queries read three sources: metric property data and its owners
' through DBTarsu, SISTER cadastre properties and holders through DBCatasto, and declarations and
' contributor records through DB. PreparaFiltroCF is shared by several queries; it turns a list of
' codes into a parenthesized OR condition. StradarioDatiMetriciOttieniInformazioni returns its
' results through ByRef strings. It resolves a metric street id to its merged street record.
Imports System.IO.File
Imports DBT
Imports PersonalLib2.Sql
Imports Parameters
Imports Comuni
Imports PersonalLib2.Sql.Documenti
Imports PersonalLib2.Sql.Anagrafe
Imports PersonalLib2
Imports PersonalLib2.Sql.Catasto
Imports PersonalLib2.Geodatabase

Partial Public Class ReportBonificaBancaDatiDenunceTarsu

  Public Delegate Sub AvanzamentoElaborazione1Delegato()
  Public Delegate Sub AvanzamentoElaborazione2Delegato()

  ''' <summary>
  ''' Values are explicit, and ImmobiliDenunceDatiMetriciSuperficieUguale80 is 5, after
  ''' AltreCasistiche. Sorting by numeric value therefore does not follow the surface bands.
  ''' </summary>
  Public Enum Elaborazione1CasisticaReport
    ImmobiliDenunceDatiMetriciSuperficie0 = 0
    ImmobiliDenunceDatiMetriciSuperficieSup80 = 1
    ImmobiliDenunceDatiMetriciSuperficieInf80 = 2
    ImmobiliSoloDenunceTarsu = 3
    AltreCasistiche = 4
    ImmobiliDenunceDatiMetriciSuperficieUguale80 = 5
  End Enum

  ''' <summary>
  ''' Groups a subject by how many times it appears in the metric data: once, more than once, or not
  ''' at all.
  ''' </summary>
  Public Enum Elaborazione2CasisticaReport
    SoggettoPresenteUnaVoltaDatiMetrici = 0
    SoggettoPresentePiuVolteDatiMetrici = 1
    SoggettoNonPresenteDatiMetrici = 2
    AltreCasistiche = 3
  End Enum

  ''' <summary>
  ''' How addresses are compared (the index of the screen's comparison combo): by street name, or
  ''' by the municipality's street code.
  ''' </summary>
  Public Enum eTipoConfrontoIndirizzo
    ConfrontoNomeVia = 0
    ConfrontoCodificaVia = 1
  End Enum

  ''' <summary>
  ''' Loads one metric property by Uiu_Id with its identifiers, address, category and surface. The
  ''' outer joins keep the property even with no address or Uiu row. It can return one row per
  ''' address when Indirizzo holds several.
  ''' </summary>
  Public Function Elaborazione2OttieniImmobileDatiMetriciTarsu(uiuID As String) As DataTable
    Dim strSQL As String
    Dim dt As DataTable = Nothing

    strSQL = "  SELECT  Identificativo.IDImport, Identificativo.Uiu_Id, "
    ' A numeric value is cast to a long and back to text, so '007' becomes '7'. A non-numeric
    ' value such as '12A' is returned unchanged. The same pattern repeats for the other identifier
    ' fields.
    strSQL &= DB.IIf(DB.IsNumeric("Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("Identificativo.SezUrb")), "Identificativo.SezUrb") & " AS SezUrb,"
    strSQL &= DB.IIf(DB.IsNumeric("Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("Identificativo.Foglio")), "Identificativo.Foglio") & " AS Foglio,"
    strSQL &= DB.IIf(DB.IsNumeric("Identificativo.Numero"), DB.fCnStr(DB.fCnLng("Identificativo.Numero")), "Identificativo.Numero") & " AS Numero,"
    ' A denominator equal to 0 is returned as an empty string, so "no denominator" and "0" look
    ' the same to callers.
    strSQL &= DB.IIf("Identificativo.Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric("Identificativo.Denominatore"), DB.fCnStr(DB.fCnLng("Identificativo.Denominatore")), "Identificativo.Denominatore"))) & " AS Denominatore,"
    strSQL &= DB.IIf(DB.IsNumeric("Identificativo.Sub"), DB.fCnStr(DB.fCnLng("Identificativo.Sub")), "Identificativo.Sub") & " AS Sub,"
    ' FCivico is the house number with its leading zeros removed. IndirizzoFabbricato keeps the
    ' raw number inside the concatenated address.
    strSQL &= DB.Concat("Indirizzo.Toponimo", "' '", "Indirizzo.Denom", "' '", "Indirizzo.Civico") & " AS IndirizzoFabbricato, Uiu.Categoria, Uiu.Superficie,Indirizzo.fIDStrada,Indirizzo.Toponimo,Indirizzo.Denom," & DB.fStrRimuoviZeroIniziali("Indirizzo.Civico") & " AS FCivico "
    strSQL &= " FROM  (Identificativo "
    strSQL &= "        LEFT OUTER JOIN   Indirizzo ON Identificativo.IDImport = Indirizzo.IDImport"
    strSQL &= "                                       AND Identificativo.Uiu_Id = Indirizzo.Uiu_Id) "
    strSQL &= "        LEFT OUTER JOIN  Uiu ON Identificativo.Uiu_Id = Uiu.Uiu_Id  "
    strSQL &= "                                AND Identificativo.IDImport = Uiu.IDImport"
    ' The id is quoted as text with DB.fStr rather than DB.fNum.
    strSQL &= " WHERE Identificativo.Uiu_Id=" & DB.fStr(uiuID)
    DBTarsu.ExecQry(strSQL, dt)


    Return dt
  End Function

  ''' <summary>
  ''' Returns the Uiu_Id of every metric subject whose code is in cfpiva, from both the Pf and Pnf
  ''' tables. UNION removes ids repeated across the two. The comuni joins add no columns here. An
  ''' empty or all-blank list gives a "1=0" condition and no rows. A Nothing list fails in
  ''' PreparaFiltroCF when it reads Count.
  ''' </summary>
  Public Function Elaborazione2OttieniImmobiliDatiMetriciTarsu(cfpiva As List(Of String))
    Dim strSQL As String
    Dim dt As DataTable = Nothing
    strSQL = " SELECT Soggetti.Uiu_Id "
    strSQL &= " FROM  (Pf "
    strSQL &= "         LEFT JOIN Soggetti ON Soggetti.Soggetti_Id = Pf.Soggetti_Id) "
    strSQL &= "         LEFT JOIN comuni  ON comuni.codice_catastale = Pf.Comune "
    strSQL &= " WHERE  1=1 "
    strSQL &= " AND " & PreparaFiltroCF(cfpiva, "Pf.CF")
    strSQL &= " UNION "
    strSQL &= " SELECT Soggetti.Uiu_Id "
    strSQL &= " FROM (Pnf "
    strSQL &= "         LEFT JOIN Soggetti  ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id)  "
    strSQL &= "         LEFT JOIN comuni ON Pnf.Sede = comuni.codice_catastale "
    strSQL &= " WHERE  1=1 "
    strSQL &= " AND " & PreparaFiltroCF(cfpiva, "Pnf.CF")
    DBTarsu.ExecQry(strSQL, dt)
    Return dt
  End Function

  ''' <summary>
  ''' Lists the holders of one metric property from Pf and Pnf in one result. Pnf rows supply empty
  ''' Nome, Sesso and DataNascita so both UNION arms keep the same column count and order. Adding a
  ''' column to one arm needs a matching column in the other.
  ''' </summary>
  Public Function Elaborazione2OttieniIntestatarioDatiMetriciTarsu(UuiID As String)
    Dim strSQL As String
    Dim dt As DataTable = Nothing

    ' Sesso 1 becomes 'M'; any other value that makes the condition false becomes 'F'.
    strSQL = " SELECT Pf.Soggetti_Id, Pf.Pf_Id AS IDPers,Pf.CF, Pf.Cognome AS Denominazione, Pf.Nome, " & DB.IIf("Pf.Sesso=1", "'M'", "'F'") & " AS Sesso, " & DB.FormatDateDDMMYYYY("Pf.DataNascita") & " AS DataNascita, comuni.comune, comuni.provincia,Soggetti.Uiu_Id "
    strSQL &= " FROM  (Pf "
    strSQL &= "         LEFT JOIN Soggetti ON Soggetti.Soggetti_Id = Pf.Soggetti_Id) "
    strSQL &= "         LEFT JOIN comuni  ON comuni.codice_catastale = Pf.Comune "
    strSQL &= " WHERE  1=1 "
    strSQL &= " AND Soggetti.Uiu_Id=" & DB.fStr(UuiID)
    strSQL &= " UNION "
    strSQL &= " SELECT Pnf.Soggetti_Id, Pnf.Pnf_Id  AS IDPers, Pnf.CF, Pnf.Denominazione, '' AS Nome, '' AS Sesso, '' AS DataNascita, comuni.comune, comuni.provincia,Soggetti.Uiu_Id "
    strSQL &= " FROM (Pnf "
    strSQL &= "         LEFT JOIN Soggetti  ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id)  "
    strSQL &= "         LEFT JOIN comuni ON Pnf.Sede = comuni.codice_catastale "
    strSQL &= " WHERE  1=1 "
    strSQL &= " AND Soggetti.Uiu_Id=" & DB.fStr(UuiID)
    ' ORDER BY 4 sorts by Denominazione. This is the surname for Pf rows and the name for Pnf
    ' rows.
    strSQL &= " ORDER BY 4"

    DBTarsu.ExecQry(strSQL, dt)

    Return dt
  End Function


  ''' <summary>
  ''' Looks up SISTER cadastre buildings in two UNION arms, one reaching holders through
  ''' CAT_SoggettiPF and one through CAT_SoggettiPG. No holder column is selected, so UNION
  ''' collapses the duplicates that several holders produce into one row per building.
  ''' </summary>
  Public Function Elaborazione2OttieniImmobiliCatastoSISTER(filtroIDImportFabbricati As String, filtroSezione As String, filtroFoglio As String, _
                                                     filtroNumero As String, filtroSubalterno As String, confrontaSezione As Boolean, filtroCFPiva As List(Of String))
    Dim strSQL As String
    Dim dt As DataTable = Nothing

    strSQL = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione "
    strSQL &= " FROM  ((((CAT_FabbricatiIdentificativi "
    strSQL &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
    strSQL &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
    strSQL &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) "
    strSQL &= "        LEFT JOIN  CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_Titolarita.fIDImport) "
    strSQL &= "        LEFT JOIN  CAT_SoggettiPF ON CAT_Titolarita.IdentificativoSoggetto=CAT_SoggettiPF.IdentificativoSoggetto AND CAT_Titolarita.fIDImport=CAT_SoggettiPF.fIDImport "
    strSQL &= " WHERE 1=1 "
    ' The import filter applies only when one is given; otherwise buildings from every import are
    ' searched.
    If filtroIDImportFabbricati.Trim <> "" Then
      strSQL &= " AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(filtroIDImportFabbricati)
    End If

    ' A non-empty code list takes precedence. The section, sheet, number and subalterno filters
    ' are then ignored, and buildings are found through their holders' codes.
    If Not filtroCFPiva Is Nothing AndAlso filtroCFPiva.Count > 0 Then
      strSQL &= "                 AND " & PreparaFiltroCF(filtroCFPiva, "CAT_SoggettiPF.CodiceFiscale")
    Else
      ' A blank section also matches NULL sections. For example, filtroSezione "" gives
      ' "(SezioneUrbana='' OR SezioneUrbana IS NULL)". When confrontaSezione is False, the section
      ' is not compared at all.
      If confrontaSezione Then strSQL &= " AND (SezioneUrbana=" & DB.fStr(filtroSezione) & IIf(filtroSezione = "", " OR SezioneUrbana IS NULL ", "") & ") "
      ' Sheet, number and subalterno are trimmed and compared as text. Leading zeros must
      ' therefore match the stored values exactly.
      strSQL &= "    AND Foglio=" & DB.fStr(filtroFoglio.Trim)
      strSQL &= "    AND Numero=" & DB.fStr(filtroNumero.Trim)
      strSQL &= "    AND Subalterno=" & DB.fStr(filtroSubalterno.Trim)
    End If

    strSQL &= " UNION "

    strSQL &= " SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione "
    strSQL &= " FROM  ((((CAT_FabbricatiIdentificativi "
    strSQL &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
    strSQL &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
    strSQL &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) "
    strSQL &= "        LEFT JOIN  CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_Titolarita.fIDImport) "
    strSQL &= "        LEFT JOIN  CAT_SoggettiPG ON CAT_Titolarita.IdentificativoSoggetto=CAT_SoggettiPG.IdentificativoSoggetto AND CAT_Titolarita.fIDImport=CAT_SoggettiPG.fIDImport "
    strSQL &= " WHERE 1=1 "
    If filtroIDImportFabbricati.Trim <> "" Then
      strSQL &= " AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(filtroIDImportFabbricati)
    End If
    ' Same choice as the first arm, but against the CAT_SoggettiPG code column. Both arms must
    ' filter alike so the UNION stays consistent.
    If Not filtroCFPiva Is Nothing AndAlso filtroCFPiva.Count > 0 Then
      strSQL &= "                 AND " & PreparaFiltroCF(filtroCFPiva, "CAT_SoggettiPG.CodiceFiscale")
    Else
      If confrontaSezione Then strSQL &= " AND (SezioneUrbana=" & DB.fStr(filtroSezione) & IIf(filtroSezione = "", " OR SezioneUrbana IS NULL ", "") & ") "
      strSQL &= "    AND Foglio=" & DB.fStr(filtroFoglio.Trim)
      strSQL &= "    AND Numero=" & DB.fStr(filtroNumero.Trim)
      strSQL &= "    AND Subalterno=" & DB.fStr(filtroSubalterno.Trim)
    End If

    ' Sorted by section, sheet, number and subalterno, the third to sixth selected columns.
    strSQL &= " ORDER BY 3,4,5,6"

    DBCatasto.ExecQry(strSQL, dt)

    Return dt
  End Function


  ''' <summary>
  ''' Lists the holders of one cadastre building within one import. The newest registration date
  ''' comes first, then lower note numbers. Quota is the share computed as numerator over
  ''' denominator times 100.
  ''' </summary>
  Public Function Elaborazione2OttieniIntestatariCatastoSISTER(fIDImport As String, identificativoImmobile As String)
    Dim strSQL As String
    Dim dt As DataTable = Nothing

    strSQL = "  SELECT  " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota,Soggetti.CodiceFiscale, Soggetti.Denominazione, "
    strSQL &= "        Soggetti.DatNas, CAT_Titolarita.QuotaNumeratore/CAT_Titolarita.QuotaDenominatore * 100 AS Quota,CAT_DirittiTipi.DescrizioneDirittto  "
    strSQL &= " FROM (CAT_Titolarita  "
    strSQL &= "            LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)"
    ' The ON clause refers to Soggetti, so the expression from VistaCatastoPersone must expose
    ' that name.
    strSQL &= "            LEFT JOIN " & VistaCatastoPersone() & " ON (CAT_Titolarita.IdentificativoSoggetto = Soggetti.IdentificativoSoggetto) AND (CAT_Titolarita.fIDImport = Soggetti.fIDImport) "
    strSQL &= " WHERE 1=1 "
    strSQL &= "            AND CAT_Titolarita.fIDImport=" & DB.fNum(fIDImport)
    strSQL &= "            AND CAT_Titolarita.IdentificativoImmobile=" & DB.fNum(identificativoImmobile)
    strSQL &= " ORDER BY 1 DESC,2 "

    DBCatasto.ExecQry(strSQL, dt)

    Return dt
  End Function

  ''' <summary>
  ''' Reads the contributor record for one numeric contributor code from the declaration database.
  ''' </summary>
  Public Function Elaborazione2OttieniIntestatariDenunceTarsu(ByVal codiceContribuente As String) As System.Data.DataTable
    Dim strSQL As String
    Dim dt As DataTable = Nothing

    strSQL = "  SELECT CodiceContribuente,PartitaIVA,CodiceFiscale,Cognome,Nome,RagioneSociale,DescrizioneVia,NumeroCivico "
    strSQL &= " FROM ENT_TARSUAnagraficheContribuenti "
    strSQL &= " WHERE CodiceContribuente = " & DB.fNum(codiceContribuente)
    DB.ExecQry(strSQL, dt)
    Return dt
  End Function


  ''' <summary>
  ''' Returns the declared object rows for one declaration. The key is year, number, contributor and
  ''' object code, and all four must match. The inner join on ENT_TARSUAnagraficheContribuenti drops
  ''' declarations whose contributor record is missing. DISTINCT removes repeated identical rows.
  ''' </summary>
  Public Function Elaborazione2OttieniImmobiliDenunceTarsu(ByVal annoDichiarazione As String, ByVal numeroDichiarazione As String, ByVal codiceContribuente As String, ByVal codiceOggetto As String) As System.Data.DataTable
    Dim strSQL As String
    Dim dt As DataTable = Nothing

    strSQL = "  SELECT DISTINCT  eto.AnnoDichiarazione,eto.NumeroDichiarazione,eto.DataDichiarazione,eto.DescrizioneVia,eto.NumeroCivico,eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale,eto.CodiceCategoriaCatastale,eto.RenditaCatastale,eto.SuperficeCatastale,etd.SuperficieDichiarata,eto.CodiceContribuente,eto.CodiceStradario "
    strSQL &= " FROM   (ENT_TARSUDenunce etd "
    strSQL &= "         INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
    strSQL &= "                 AND etd.NumeroDenuncia = eto.NumeroDichiarazione  "
    strSQL &= "                 AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente  "
    strSQL &= "                 AND etd.CodiceOggetto = eto.CodiceOggetto) "
    strSQL &= "         INNER JOIN ENT_TARSUAnagraficheContribuenti  etac ON etd.CodiceContribuenteTARSU = etac.CodiceContribuente"
    strSQL &= " WHERE 1=1 "
    strSQL &= "        AND etd.AnnoDenuncia=" & DB.fNum(annoDichiarazione)
    strSQL &= "        AND etd.NumeroDenuncia=" & DB.fNum(numeroDichiarazione)
    strSQL &= "        AND etd.CodiceContribuenteTARSU=" & DB.fNum(codiceContribuente)
    strSQL &= "        AND etd.CodiceOggetto=" & DB.fNum(codiceOggetto)
    strSQL &= " ORDER BY eto.AnnoDichiarazione DESC, eto.NumeroDichiarazione DESC "

    DB.ExecQry(strSQL, dt)

    Return dt

  End Function


  ''' <summary>
  ''' Selects the declarations to analyse: those whose object lacks a sheet, a parcel number or a
  ''' subalterno. NULL and whitespace-only values both count as missing, through IsNULL and Trim.
  ''' Optional filters narrow this further. Results come sorted by fiscal code descending, then VAT
  ''' number.
  ''' </summary>
  Public Function Elaborazione2OttieniSoggettiAnalizzareDenunceTarsu(filtroSoloAttive As Boolean, filtroCategoria As String, escludiIdentificativiSoloFoglioNumero As Boolean) As DataTable
    Dim strSQL As String
    Dim dt As DataTable = Nothing

    strSQL = "  SELECT DISTINCT etc.CodiceFiscale,etc.PartitaIVA,etd.AnnoDenuncia,etd.NumeroDenuncia,etd.CodiceContribuenteTARSU,etd.CodiceOggetto,etd.DataDenuncia,etd.DataVariazioneDenuncia,etd.DataFineDenuncia  "
    strSQL &= "  FROM ((ENT_TARSUDenunce etd"
    strSQL &= "        INNER JOIN ENT_TARSUAnagraficheContribuenti etc ON etd.CodiceContribuenteTARSU=etc.CodiceContribuente) "
    strSQL &= "        INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
    strSQL &= "                                       AND etd.NumeroDenuncia = eto.NumeroDichiarazione"
    strSQL &= "                                       AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente "
    strSQL &= "                                       AND etd.CodiceOggetto= eto.CodiceOggetto) "
    strSQL &= " WHERE ("
    strSQL &= "             (" & DB.Trim(DB.IsNULL("eto.FoglioCatastale", "''")) & ")=''"
    strSQL &= "          OR (" & DB.Trim(DB.IsNULL("eto.NumeroMappaleCatastale", "''")) & "='')"
    strSQL &= "          OR (" & DB.Trim(DB.IsNULL("eto.SubalternoCatastale", "''")) & " = '')"
    strSQL &= "       )"
    ' When set, objects missing only the subalterno are dropped. What remains are objects missing
    ' the sheet or the parcel number.
    If escludiIdentificativiSoloFoglioNumero Then
      strSQL &= " AND NOT ("
      strSQL &= DB.Trim(DB.IsNULL("eto.FoglioCatastale", "''")) & "<>'' AND "
      strSQL &= DB.Trim(DB.IsNULL("eto.NumeroMappaleCatastale", "''")) & "<>'' AND "
      strSQL &= DB.Trim(DB.IsNULL("eto.SubalternoCatastale", "''")) & "='' "
      strSQL &= " ) "
    End If
    ' The category list is comma-separated, and each item loses spaces and surrounding quotes. For
    ' example, "'A02', \"C06\"" becomes A02 and C06, matched exactly through PreparaFiltroCF. A
    ' list of only commas gives "1=0" and no rows.
    If filtroCategoria.Trim <> "" Then
      Dim categorie As New List(Of String)
      For Each categoria As String In filtroCategoria.Split(","c)
        categorie.Add(categoria.Trim().Trim("'"c, """"c).Trim())
      Next
      strSQL &= " AND " & PreparaFiltroCF(categorie, "eto.CodiceCategoriaCatastale")
    End If

    ' Active means an end date later than the current moment or no end date at all.
    If filtroSoloAttive Then
      strSQL &= " AND (DataFineDenuncia>Now() OR DataFineDenuncia IS NULL)"
    End If

    strSQL &= " ORDER BY etc.CodiceFiscale DESC,etc.PartitaIVA"

    DB.ExecQry(strSQL, dt)

    Return dt
  End Function

  ''' <summary>
  ''' Builds "(campo=v1 OR campo=v2 )", or a LIKE '%v%' test per value when filtroLike is set. Blank
  ''' entries are skipped, and values are quoted with DB.fStr. Example: {"A","","B"} gives
  ''' "(campo='A' OR campo='B' )". With no non-blank entry the result is "(1=0 )", which matches
  ''' nothing and keeps the surrounding AND valid.
  ''' </summary>
  Public Function PreparaFiltroCF(lstCF As List(Of String), campo As String, Optional filtroLike As Boolean = False) As String
    Dim trovato As Boolean
    Dim filtro As String = "("
    trovato = False
    For i As Integer = 0 To lstCF.Count - 1
      If lstCF(i) <> "" Then
        If filtroLike Then
          filtro &= campo & " LIKE " & DB.fStr("%" & lstCF(i) & "%") & " OR "
        Else
          filtro &= campo & "=" & DB.fStr(lstCF(i)) & " OR "
        End If
        trovato = True
      End If
    Next
    If Not trovato Then
      filtro &= "1=0 "
    Else
      ' Removes the final "OR " (three characters) and keeps the space before it. This keeps the
      ' closing parenthesis separated.
      filtro = filtro.Substring(0, filtro.Length - 3)
    End If
    filtro &= ")"
    Return filtro
  End Function

  ''' <summary>
  ''' Resolves a metric street id to the street it is merged into, through fIDStradaUnione. It
  ''' returns that record's entity code, Specifica and Denominazione, trimmed and upper-cased. The
  ''' outputs are cleared first, so callers get empty strings when the id is blank, not a long, or
  ''' not found.
  ''' </summary>
  Public Sub StradarioDatiMetriciOttieniInformazioni(idstrada As String, ByRef codstradinterno As String, ByRef toponim As String, ByRef denomi As String)
    Dim strSQL As String
    Dim dt As DataTable = Nothing
    codstradinterno = ""
    toponim = ""
    denomi = ""
    strSQL = "  SELECT * "
    strSQL &= " FROM STRD_StradarioDatiMetrici "
    strSQL &= " WHERE IDStrada = (SELECT TOP 1 fIDStradaUnione FROM STRD_StradarioDatiMetrici WHERE IDStrada=" & DBTarsu.fNum(idstrada) & ")"
    ' The SQL text is built before this check, but it runs only for a non-blank id that Fn.IsLong
    ' accepts.
    If idstrada.Trim <> "" AndAlso Fn.IsLong(idstrada) Then
      DBTarsu.ExecQry(strSQL, dt)
      If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
        ' Only the first row is read when several come back.
        codstradinterno = dt.Rows(0)("CodStradaEnte").ToString.Trim.ToUpper
        toponim = dt.Rows(0)("Specifica").ToString.Trim.ToUpper
        denomi = dt.Rows(0)("Denominazione").ToString.Trim.ToUpper
      End If
    End If
  End Sub

End Class
