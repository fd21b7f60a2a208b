' Builds SQL text and runs it to fetch detail records for one cadastral parcel or building: tax
' declarations from the CNC layout and the ICI and TASI tables, the parameters of an import
' request, a building's identification data, and its holders. VistaCatastoPersone returns a
' derived table, aliased Soggetti, that FabbricatoIntestatarioDetails joins in to attach holder
' identity. The parcel lookups match section, sheet, number, subaltern and address, and let an
' empty section also match NULL. The ICI and TASI owner lookups then prune rows in memory, per
' fiscal code, whose Denominazione is empty or NULL.
Imports Dichiarazioni

Partial Public Class Catasto

    ''' <summary>
    ''' Returns a parenthesized subquery aliased Soggetti rather than a full statement, so the
    ''' caller must place it after a JOIN keyword and join on both IdentificativoSoggetto and
    ''' fIDImport, as the trailing comment shows.
    ''' </summary>
    Public Shared Function VistaCatastoPersone() As String
        'Vista per collegare tutti i soggetti
        Dim srcSQL As String
        ' Both UNION branches must keep the same six columns in the same order; legal persons have
        ' no birth date, so DatNas is filled with '' and ComuneNascitaSede comes from the
        ' registered office (Sede) instead of the birthplace.
        srcSQL = "  (SELECT CAT_SoggettiPF.IdentificativoSoggetto,CAT_SoggettiPF.fIDImport,CAT_SoggettiPF.CodiceFiscale, " _
            & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " AS Denominazione, " _
            & "        " & DB.fDateR("CAT_SoggettiPF.DataNascita") & " AS DatNas,GDT_Comuni.comune AS ComuneNascitaSede " _
            & " FROM CAT_SoggettiPF " _
            & "        LEFT JOIN GDT_Comuni ON CAT_SoggettiPF.LuogoNascita=GDT_Comuni.codice_catastale " _
            & " UNION " _
            & " SELECT  CAT_SoggettiPG.IdentificativoSoggetto,CAT_SoggettiPG.fIDImport,CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,'' AS DatNas,GDT_Comuni.comune AS ComuneNascitaSede" _
            & " FROM CAT_SoggettiPG " _
            & "        LEFT JOIN GDT_Comuni ON CAT_SoggettiPG.Sede=GDT_Comuni.codice_catastale " _
            & " ) AS Soggetti  "
        'a cui si aggiunge alla fine "INNER JOIN X ON (Soggetti.IdentificativoSoggetto = X.IdentificativoSoggetto) AND (Soggetti.fIDImport = X.fIDImport) "
        Return srcSQL
    End Function

    ''' <summary>
    ''' Returns declared contributors and co-owners of one property from the CNC layout as a single
    ''' table, with TipoSog telling the two row kinds apart.
    ''' </summary>
    Public Shared Function OttieniDettaglioGestionaleICI_TracciatoAnciCNC(ByVal sez As String, ByVal foglio As String, ByVal num As String, ByVal subalt As String, ByVal indirizzo As String, Optional ByVal connCat As System.Data.Common.DbConnection = Nothing, Optional ByVal EscludiSoggettiSenzaCF As Boolean = False) As DataTable
        Dim src As String
        Dim dt As DataTable = Nothing
        ' Contributor branch: name, flags and ownership share come from the frontispiece and
        ' property rows.
        src = "  SELECT CAT_TracciatoCNC_TestataSupporto.AnnoDichiarazione AS Anno, CAT_TracciatoCNC_Immobili.Protocollo," _
            & "'Contribuente' AS TipoSog, CAT_TracciatoCNC_Frontespizio.ContribuenteCF AS CodiceFiscale," _
            & DB.Concat("ContribuenteDenominazione", "' '", "ContribuenteNome") & " AS Denominazione, " _
            & "CAT_TracciatoCNC_Immobili.FlagAbitazionePrincipale, CAT_TracciatoCNC_Immobili.Categoria, CAT_TracciatoCNC_Immobili.MesiPossesso, " _
            & DB.fDblR("CAT_TracciatoCNC_Immobili.PercentualePossesso") & " AS Possesso  "

        src &= " FROM ((CAT_TracciatoCNC_Frontespizio "
        src &= "        INNER JOIN CAT_TracciatoCNC_Immobili   ON CAT_TracciatoCNC_Frontespizio.ProtocolloDichiarazione = CAT_TracciatoCNC_Immobili.ProtocolloDichiarazione "
        src &= "                                          AND CAT_TracciatoCNC_Frontespizio.fIDImport = CAT_TracciatoCNC_Immobili.fIDImport)"
        ' This LEFT JOIN can repeat a contributor row once per co-owner, but this branch selects
        ' no co-owner columns and UNION drops duplicate rows, so each contributor row appears
        ' once.
        src &= "        LEFT JOIN CAT_TracciatoCNC_Contitolari ON CAT_TracciatoCNC_Immobili.ProtocolloDichiarazione = CAT_TracciatoCNC_Contitolari.ProtocolloDichiarazione "
        src &= "                                           AND CAT_TracciatoCNC_Immobili.fIDImport = CAT_TracciatoCNC_Contitolari.fIDImport) "
        src &= "         LEFT JOIN CAT_TracciatoCNC_TestataSupporto ON CAT_TracciatoCNC_Immobili.fIDImport=CAT_TracciatoCNC_TestataSupporto.fIDImport "
        src &= " WHERE 1=1 "
        ' sez must not be Nothing, since Trim is called on it. With sez = "" the filter becomes
        ' (trimmed Sezione = '' OR Sezione IS NULL); with sez = "A" only the equality remains.
        src &= "        AND (" & DB.Trim("CAT_TracciatoCNC_Immobili.Sezione") & "= " & DB.fStr(sez) & If(sez.Trim = "", " OR CAT_TracciatoCNC_Immobili.Sezione IS NULL", "") & ")"
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Foglio") & "=" & DB.fStr(foglio)
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Numero") & "= " & DB.fStr(num)
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Subalterno") & "=" & DB.fStr(subalt)
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Indirizzo") & "=" & DB.fStr(indirizzo)
        ' Appended before the UNION, so it filters the contributor branch only, on the
        ' contributor's fiscal code.
        If EscludiSoggettiSenzaCF = True Then
            src &= " AND CAT_TracciatoCNC_Frontespizio.ContribuenteCF IS NOT NULL AND LTRIM(RTRIM(CAT_TracciatoCNC_Frontespizio.ContribuenteCF)) <> '' "
        End If
        src &= "    UNION "
        ' Co-owner branch: Denominazione is '' and MesiPossesso, FlagAbitazionePrincipale and the
        ' share are the co-owner's own values.
        src &= " SELECT CAT_TracciatoCNC_TestataSupporto.AnnoDichiarazione AS Anno, CAT_TracciatoCNC_Immobili.Protocollo," _
            & "'Contitolare' AS TipoSog, CAT_TracciatoCNC_Contitolari.ContitolareCF AS CodiceFiscale,'' AS Denominazione, " _
            & "CAT_TracciatoCNC_Contitolari.FlagAbitazionePrincipale, CAT_TracciatoCNC_Immobili.Categoria, CAT_TracciatoCNC_Contitolari.MesiPossesso, " _
            & DB.fDblR("CAT_TracciatoCNC_Contitolari.Possesso") & " AS Possesso "
        src &= " FROM ((CAT_TracciatoCNC_Frontespizio "
        src &= "        INNER JOIN CAT_TracciatoCNC_Immobili   ON CAT_TracciatoCNC_Frontespizio.ProtocolloDichiarazione = CAT_TracciatoCNC_Immobili.ProtocolloDichiarazione "
        src &= "                                          AND CAT_TracciatoCNC_Frontespizio.fIDImport = CAT_TracciatoCNC_Immobili.fIDImport)"
        ' INNER JOIN here, unlike the first branch, so only properties that actually have
        ' co-owners produce rows in this part.
        src &= "        INNER JOIN CAT_TracciatoCNC_Contitolari ON CAT_TracciatoCNC_Immobili.ProtocolloDichiarazione = CAT_TracciatoCNC_Contitolari.ProtocolloDichiarazione "
        src &= "                                           AND CAT_TracciatoCNC_Immobili.fIDImport = CAT_TracciatoCNC_Contitolari.fIDImport) "
        src &= "         LEFT JOIN CAT_TracciatoCNC_TestataSupporto ON CAT_TracciatoCNC_Immobili.fIDImport=CAT_TracciatoCNC_TestataSupporto.fIDImport "
        src &= " WHERE 1=1 "
        src &= "        AND (" & DB.Trim("CAT_TracciatoCNC_Immobili.Sezione") & "= " & DB.fStr(sez) & If(sez.Trim = "", " OR CAT_TracciatoCNC_Immobili.Sezione IS NULL", "") & ")"
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Foglio") & "=" & DB.fStr(foglio)
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Numero") & "= " & DB.fStr(num)
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Subalterno") & "=" & DB.fStr(subalt)
        src &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Indirizzo") & "=" & DB.fStr(indirizzo)
        ' Appended after the UNION, this condition belongs to the co-owner SELECT's WHERE only, so
        ' it tests the co-owner's own code.
        If EscludiSoggettiSenzaCF = True Then
            src &= " AND CAT_TracciatoCNC_Contitolari.ContitolareCF IS NOT NULL AND LTRIM(RTRIM(CAT_TracciatoCNC_Contitolari.ContitolareCF)) <> '' "
        End If

        ' Ordinal ORDER BY applies to the whole UNION: declaration year, then protocol.
        src &= " ORDER BY 1,2 "
        DB.ExecQry(src, dt)
        Return dt
    End Function

    ''' <summary>
    ''' No return type is declared, so callers receive the pruned DataTable typed as Object; connCat
    ''' is passed on to ExecQry.
    ''' </summary>
    Public Shared Function OttieniDettaglioGestionaleICI_TracciatoProprietario(ByVal sez As String, ByVal foglio As String, ByVal num As String, ByVal subalt As String, ByVal indirizzo As String, Optional ByVal connCat As System.Data.Common.DbConnection = Nothing, Optional ByVal EscludiSoggettiSenzaCF As Boolean = False)
        Dim dtOggetti As DataTable = Nothing
        Dim src As String

        ' Denominazione uses RagioneSociale when it is non-empty, otherwise surname and name
        ' joined by a space; DISTINCT collapses rows that become identical after the joins.
        src = "  SELECT DISTINCT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,ENT_ICIAnagraficheContribuenti.CodiceFiscale," _
            & DB.IIf("ENT_ICIAnagraficheContribuenti.RagioneSociale<>'' AND ENT_ICIAnagraficheContribuenti.RagioneSociale IS NOT NULL", "ENT_ICIAnagraficheContribuenti.RagioneSociale", _
                     DB.Concat("ENT_ICIAnagraficheContribuenti.Cognome", "' '", "ENT_ICIAnagraficheContribuenti.Nome")) & " AS Denominazione," _
            & "ENT_ICIAnagraficheContribuenti.DataDiNascita AS DataNas,ENT_ICIOggetti.AbitazionePrincipale,CodiceCategoriaCatastale,RenditaDichiarata," _
            & DB.fDblR("PercentualeDiPossesso") & " AS Possesso,ENT_ICIAgevolazioni.CodiceAgevolazione,ENT_ICIAgevolazioni.DescrizioneAgevolazione," _
            & DB.fDateR("ENT_ICIAgevolazioni.DataInizio") & " AS FDataInizio," _
            & DB.fDateR("ENT_ICIAgevolazioni.DataFine") & " AS FDataFine,ENT_ICIAgevolazioni.CodiceFiscaleComodatario "
        src &= " FROM (ENT_ICIOggetti "
        src &= "        LEFT JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione) "
        ' The benefits join is by CodiceOggetto only, so an object with several benefit records
        ' returns one row per benefit.
        src &= "        LEFT JOIN ENT_ICIAgevolazioni ON ENT_ICIOggetti.CodiceOggetto=ENT_ICIAgevolazioni.CodiceOggetto "
        src &= " WHERE 1=1 "

        src &= "            AND (" & DB.Trim("ENT_ICIOggetti.SezioneCatastale") & "=" & DB.fStr(sez) & If(sez.Trim = "", " OR ENT_ICIOggetti.SezioneCatastale IS NULL", "") & ")"
        src &= "            AND " & DB.Trim("ENT_ICIOggetti.FoglioCatastale") & "=" & DB.fStr(foglio)
        src &= "            AND " & DB.Trim("ENT_ICIOggetti.Mappale") & "=" & DB.fStr(num)
        src &= "            AND " & DB.Trim("ENT_ICIOggetti.Subalterno") & "=" & DB.fStr(subalt)
        ' The address is compared as street name, a space and house number, trimmed; for example
        ' street VIA ROMA and number 12 must equal indirizzo "VIA ROMA 12".
        src &= "            AND (" & DB.Trim(DB.Concat("DenominazioneVia", "' '", DB.fCnStr("NumeroCivico"))) & "=" & DB.fStr(indirizzo) & ")"

        ' Keeps only rows whose contributor has a non-blank fiscal code.
        If EscludiSoggettiSenzaCF = True Then
            src &= " AND ENT_ICIAnagraficheContribuenti.CodiceFiscale IS NOT NULL AND LTRIM(RTRIM(ENT_ICIAnagraficheContribuenti.CodiceFiscale)) <> '' "
        End If

        src &= " ORDER BY ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione "

        DB.ExecQry(src, dtOggetti, connCat)
        'FIX bug dichiarazione ripetuta
        Dim CFList As List(Of String) = (From x In dtOggetti Select x.Field(Of String)("CodiceFiscale")).Distinct.ToList
        ' Both searches below use each distinct fiscal code in the result table, as gathered just
        ' above.
        For Each cf As String In CFList
            ' String.Compare treats Nothing as less than "", so this pass catches only empty
            ' names; the next pass catches NULL ones. Except works on the DataRow references, and
            ' CopyToDataTable builds a new table, so the second query runs on the already-pruned
            ' rows.
            Dim y As EnumerableRowCollection(Of DataRow) = From x In dtOggetti Where x.Field(Of String)("CodiceFiscale") = cf AndAlso String.Compare(x.Field(Of String)("Denominazione"), "") = 0
            dtOggetti = dtOggetti.AsEnumerable.Except(y).CopyToDataTable

            ' Second pass on the rebuilt table: drops rows for this fiscal code whose name column
            ' is NULL.
            y = From x In dtOggetti Where x.Field(Of String)("CodiceFiscale") = cf AndAlso x.Field(Of String)("Denominazione") Is Nothing
            dtOggetti = dtOggetti.AsEnumerable.Except(y).CopyToDataTable
        Next

        Return dtOggetti
    End Function

    ''' <summary>
    ''' Same lookup and pruning as the ICI owner query, against the ENT_TASI tables, with no option
    ''' to exclude subjects without a fiscal code.
    ''' </summary>
    Public Shared Function OttieniDettaglioGestionaleTASI_TracciatoProprietario(ByVal sez As String, ByVal foglio As String, ByVal num As String, ByVal subalt As String, ByVal indirizzo As String, Optional ByVal connCat As System.Data.Common.DbConnection = Nothing)
        Dim dtOggetti As DataTable = Nothing
        Dim src As String

        src = "  SELECT DISTINCT ENT_TASIOggetti.AnnoDichiarazione,ENT_TASIOggetti.NumeroDichiarazione,ENT_TASIAnagraficheContribuenti.CodiceFiscale," _
            & DB.IIf("ENT_TASIAnagraficheContribuenti.RagioneSociale<>'' AND ENT_TASIAnagraficheContribuenti.RagioneSociale IS NOT NULL", "ENT_TASIAnagraficheContribuenti.RagioneSociale", _
                     DB.Concat("ENT_TASIAnagraficheContribuenti.Cognome", "' '", "ENT_TASIAnagraficheContribuenti.Nome")) & " AS Denominazione," _
            & "ENT_TASIAnagraficheContribuenti.DataDiNascita AS DataNas,ENT_TASIOggetti.AbitazionePrincipale,CodiceCategoriaCatastale,RenditaDichiarata," _
            & DB.fDblR("PercentualeDiPossesso") & " AS Possesso,ENT_TASIAgevolazioni.CodiceAgevolazione,ENT_TASIAgevolazioni.DescrizioneAgevolazione," _
            & DB.fDateR("ENT_TASIAgevolazioni.DataInizio") & " AS FDataInizio," _
            & DB.fDateR("ENT_TASIAgevolazioni.DataFine") & " AS FDataFine,ENT_TASIAgevolazioni.CodiceFiscaleComodatario "
        src &= " FROM (ENT_TASIOggetti "
        src &= "        LEFT JOIN ENT_TASIAnagraficheContribuenti ON ENT_TASIOggetti.AnnoDichiarazione=ENT_TASIAnagraficheContribuenti.AnnoDichiarazione AND ENT_TASIOggetti.NumeroDichiarazione=ENT_TASIAnagraficheContribuenti.NumeroDichiarazione) "
        src &= "        LEFT JOIN ENT_TASIAgevolazioni ON ENT_TASIOggetti.CodiceOggetto=ENT_TASIAgevolazioni.CodiceOggetto "
        src &= " WHERE 1=1 "

        src &= "            AND (" & DB.Trim("ENT_TASIOggetti.SezioneCatastale") & "=" & DB.fStr(sez) & If(sez.Trim = "", " OR ENT_TASIOggetti.SezioneCatastale IS NULL", "") & ")"
        src &= "            AND " & DB.Trim("ENT_TASIOggetti.FoglioCatastale") & "=" & DB.fStr(foglio)
        src &= "            AND " & DB.Trim("ENT_TASIOggetti.Mappale") & "=" & DB.fStr(num)
        src &= "            AND " & DB.Trim("ENT_TASIOggetti.Subalterno") & "=" & DB.fStr(subalt)
        ' Same address rule as the ICI query: trimmed street name, space and house number must
        ' equal indirizzo.
        src &= "            AND (" & DB.Trim(DB.Concat("DenominazioneVia", "' '", DB.fCnStr("NumeroCivico"))) & "=" & DB.fStr(indirizzo) & ")"
        src &= " ORDER BY ENT_TASIOggetti.AnnoDichiarazione,ENT_TASIOggetti.NumeroDichiarazione "

        DB.ExecQry(src, dtOggetti, connCat)
        'FIX bug dichiarazione ripetuta
        Dim CFList As List(Of String) = (From x In dtOggetti Select x.Field(Of String)("CodiceFiscale")).Distinct.ToList
        ' Same two-pass pruning as in the ICI owner query: first rows with an empty name, then
        ' rows with a NULL name, for each fiscal code.
        For Each cf As String In CFList
            Dim y As EnumerableRowCollection(Of DataRow) = From x In dtOggetti Where x.Field(Of String)("CodiceFiscale") = cf AndAlso String.Compare(x.Field(Of String)("Denominazione"), "") = 0
            dtOggetti = dtOggetti.AsEnumerable.Except(y).CopyToDataTable

            y = From x In dtOggetti Where x.Field(Of String)("CodiceFiscale") = cf AndAlso x.Field(Of String)("Denominazione") Is Nothing
            dtOggetti = dtOggetti.AsEnumerable.Except(y).CopyToDataTable
        Next

        Return dtOggetti
    End Function

    ''' <summary>
    ''' Reads the request parameters of one import; GDT_Comuni is left-joined on the cadastral code
    ''' of ComuneRichiesta, so comune and provincia are NULL when the code is not found.
    ''' </summary>
    Public Shared Function OttieniDatiDellaRichiesta(ByVal idimport As String) As DataRow
        Dim src As String
        Dim dt As DataTable = Nothing

        src = " SELECT comune,provincia,ComuneRichiesta," & DB.fDateR("DataRichiesta") & " FDataRichiesta" & vbCrLf _
            & "                FROM CAT_ImportParametri" & vbCrLf _
            & "                        LEFT JOIN GDT_Comuni ON CAT_ImportParametri.ComuneRichiesta = GDT_Comuni.codice_catastale " & vbCrLf _
            & "                WHERE CAT_ImportParametri.IDImport= " & DB.fNum(idimport)
        DB.ExecQry(src, dt)
        ' Expects the import to exist: with no matching row, Rows(0) raises an exception rather
        ' than returning Nothing.
        Return dt.Rows(0)
    End Function

    ''' <summary>
    ''' Fetches the identification, classification and address data of one building within one
    ''' import.
    ''' </summary>
    Public Shared Function FabbricatoDetails(ByVal idImport As String, ByVal idimmob As String) As DataRow
        Dim src As String
        Dim dt As DataTable = Nothing

        ' IndirizImmobile is built from toponym description, street and first civic number
        ' separated by spaces.
        src = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno,CAT_FabbricatiIdentificativi.IncrociaDocfa,IncrociaPlanimetria," _
            & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione,CAT_FabbricatiDati.Zona," _
            & DB.fDateR("CAT_FabbricatiDati.DataRegistrazioneAtti1") & " AS DataReg,CAT_FabbricatiDati.Partita,IncrocioTaresSupCalpestabile,IncrocioTaresTotAmbienti  "
        src &= " FROM  ((CAT_FabbricatiIdentificativi "
        src &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        ' A building with several address rows yields several result rows; only the first is
        ' returned below.
        src &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        src &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo "
        src &= " WHERE CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(idImport) & " AND CAT_FabbricatiIdentificativi.IdentificativoImmobile=" & DB.fNum(idimmob)
        DB.ExecQry(src, dt)
        ' Requires at least one row; if several match, which one comes first depends on the
        ' database, since no ORDER BY is given.
        Return dt.Rows(0)
    End Function

    ''' <summary>
    ''' Lists the holders of one building in one import, with registration data, identity from the
    ''' Soggetti view, right type and share.
    ''' </summary>
    Public Shared Function FabbricatoIntestatarioDetails(ByVal fIDImport As String, ByVal identificativoImmobile As String) As DataTable
        Dim src As String
        Dim dt As DataTable = Nothing

        src = "  SELECT  " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota,Soggetti.CodiceFiscale, Soggetti.Denominazione, "
        ' The share is QuotaNumeratore / QuotaDenominatore * 100, so 1 and 2 give 50; the NULL
        ' test on both fields is passed as the condition, with NULL as the other result.
        src &= "        Soggetti.DatNas,Soggetti.ComuneNascitaSede, " & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota,CAT_DirittiTipi.DescrizioneDirittto,QuotaNumeratore,QuotaDenominatore  "
        src &= " FROM (CAT_Titolarita  "
        src &= "            LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)"
        ' The Soggetti view is left-joined, so a holder whose subject is missing from both person
        ' tables still appears, with NULL identity columns.
        src &= "            LEFT JOIN " & VistaCatastoPersone() & " ON (CAT_Titolarita.IdentificativoSoggetto = Soggetti.IdentificativoSoggetto) AND (CAT_Titolarita.fIDImport = Soggetti.fIDImport) "
        src &= " WHERE 1=1 "
        src &= "            AND CAT_Titolarita.fIDImport=" & DB.fNum(fIDImport)
        src &= "            AND CAT_Titolarita.IdentificativoImmobile=" & DB.fNum(identificativoImmobile)
        ' Ordinal sort: first column (DataReg) descending, then the note number ascending.
        src &= " ORDER BY 1 DESC,2 "

        DB.ExecQry(src, dt)
        Return dt
    End Function

End Class
