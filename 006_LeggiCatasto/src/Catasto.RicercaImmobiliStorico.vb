' Runs read-only SQL queries over the cadastral import tables for buildings and land, and over two
' sets of tax declaration tables, and returns each result as a DataTable. Every shared function
' follows the same pattern. It builds a SELECT string, appends optional AND conditions after
' "WHERE 1=1", passes the text to DB.ExecQry and returns the table. The search functions filter on
' one import. The RiepilogoStorico functions join CAT_ImportParametri instead, so one parcel is
' listed across all imports together with an extraction date. The DB helpers supply the
' dialect-specific fragments for quoting, concatenation, conditionals, trimming and formatting,
' and OttieniTipoFlussoGestionale reports which declaration table holds more rows.
Partial Public Class Catasto

    ''' <summary>
    ''' Text filters are trimmed before the emptiness check, so callers must pass empty strings
    ''' rather than Nothing for unused filters. A filter that is blank after trimming adds no
    ''' condition. Identifiers are the driving table, so a building with no data or address rows
    ''' still appears, with nulls in those columns.
    ''' </summary>
    Public Shared Function FabbricatoRicerca(ByVal filtroIDImportFabbricati As String,ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSubalterno As String, ByVal filtroIndirizzo As String, ByVal filtroCategoria As String, ByVal filtroUnitàAbitative As Boolean, ByVal filtroAnnotazioni As String, ByVal filtroPlanimetria As String, ByVal filtroDocfa As String, ByVal filtroDatiMetriciTares As String)
        Dim SQL As String
        Dim Table As DataTable = Nothing
        ' The address column is toponym, street and civic number joined with single spaces through
        ' DB.Concat. The same expression is repeated in the address filter because a WHERE clause
        ' cannot refer to the alias IndirizImmobile.
        SQL = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno,CAT_FabbricatiIdentificativi.IncrociaDocfa,CAT_FabbricatiIdentificativi.IncrociaPlanimetria,CAT_FabbricatiIdentificativi.IncrociaTares," & _
              DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,IncrocioTaresTotAmbienti,IncrocioTaresSupCalpestabile,RenditaLire,RenditaEuro,Annotazione "
        ' Each join wraps the previous ones in parentheses, the nesting that Access-style SQL
        ' requires when joins are chained.
        SQL &= " FROM  ((CAT_FabbricatiIdentificativi "
        ' The join matches on both IdentificativoImmobile and fIDImport. A property present in
        ' several imports is therefore paired only with data from its own import, with no
        ' cross-import duplicates.
        SQL &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        SQL &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        SQL &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo "

        ' The constant true condition lets every optional filter below begin with AND, whichever
        ' of them are set.
        SQL &= " WHERE 1=1 "
        If filtroIDImportFabbricati.Trim() <> "" Then

            ' The import ID is formatted as a number by DB.fNum, unlike the cadastral identifiers,
            ' which are quoted as text by DB.fStr.
            SQL &= " AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(filtroIDImportFabbricati)
        End If
        If filtroSezione.Trim() <> "" Then

            SQL &= " AND SezioneUrbana=" & DB.fStr(filtroSezione)
        End If
        If filtroFoglio.Trim() <> "" Then


            SQL &= " AND Foglio=" & DB.fStr(filtroFoglio)
        End If

        If filtroNumero.Trim() <> "" Then
            SQL &= " AND Numero=" & DB.fStr(filtroNumero)
        End If

        If filtroSubalterno.Trim() <> "" Then
            SQL &= " AND Subalterno=" & DB.fStr(filtroSubalterno)
        End If
        If filtroIndirizzo.Trim() <> "" Then
            ' Wildcards on both sides make this a substring match, so for example "ROMA" matches
            ' an address "VIA ROMA 12".
            SQL &= " AND " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " LIKE " & DB.fStr("%" & filtroIndirizzo & "%")
        End If

        If filtroCategoria.Trim() <> "" Then
            SQL &= " AND Categoria LIKE " & DB.fStr("%" & filtroCategoria & "%")
        End If
        If filtroUnitàAbitative Then
            ' The list covers A01 to A09 plus A11 and leaves out A10. It is ANDed with any
            ' category LIKE filter, so both must hold.
            SQL &= " AND Categoria IN ('A01','A02','A03','A04','A05','A06','A07','A08','A09','A11')"
        End If
        If filtroAnnotazioni.Trim() <> "" Then
            SQL &= " AND Annotazione LIKE " & DB.fStr("%" & filtroAnnotazioni & "%")
        End If

        ' These three filters are tested without Trim, so a whitespace-only value still adds a
        ' condition. The value passes through BoolString.BoolFilter before quoting.
        If filtroPlanimetria <> "" Then
            SQL &= " AND CAT_FabbricatiIdentificativi.IncrociaPlanimetria= " & DB.fStr(BoolString.BoolFilter(filtroPlanimetria))
        End If
        If filtroDocfa <> "" Then
            SQL &= " AND CAT_FabbricatiIdentificativi.IncrociaDocfa= " & DB.fStr(BoolString.BoolFilter(filtroDocfa))
        End If

        If filtroDatiMetriciTares <> "" Then
            SQL &= " AND CAT_FabbricatiIdentificativi.IncrociaTares= " & DB.fStr(BoolString.BoolFilter(filtroDatiMetriciTares))
        End If
        ' Ordinals 3 to 6 are SezioneUrbana, Foglio, Numero and Subalterno in the select list.
        ' Reordering the SELECT columns changes the sort.
        SQL &= " ORDER BY 3,4,5,6"
        ' The function returns whatever DB.ExecQry leaves in Table.
        DB.ExecQry(SQL, Table)
        Return Table
    End Function


    ''' <summary>
    ''' Same pattern as FabbricatoRicerca but on the single land table, with a lookup for the
    ''' quality description. There is no address or residential-unit filter.
    ''' </summary>
    Public Shared Function TerrenoRicerca(ByVal filtroIDImportTerreni As String, ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSubalterno As String, ByVal filtroQualita As String, ByVal filtroAnnotazioni As String, ByVal filtroPlanimetria As String, ByVal filtroDocfa As String, ByVal filtroDatiMetriciTares As String)
        Dim SQL As String
        Dim Table As DataTable = Nothing
        ' Ordinals 3 to 6 in the ORDER BY below map to Sezione, Foglio, Numero and Subalterno
        ' here.
        SQL = "  SELECT CAT_TerrenoDati.fIDImport,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Sezione,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoDati.Subalterno,CAT_TerrenoDati.IncrociaDocfa," & _
              "IncrociaPlanimetria,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEuro,RedditoAgrarioEuro,Annotazione "
        SQL &= " FROM  CAT_TerrenoDati "
        SQL &= "    LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita "
        SQL &= " WHERE 1=1 "
        If filtroIDImportTerreni.Trim() <> "" Then
            SQL &= " AND CAT_TerrenoDati.fIDImport=" & DB.fNum(filtroIDImportTerreni)
        End If
        If filtroSezione.Trim() <> "" Then

            SQL &= " AND Sezione=" & DB.fStr(filtroSezione)
        End If
        If filtroFoglio.Trim() <> "" Then
            SQL &= " AND Foglio=" & DB.fStr(filtroFoglio)
        End If

        If filtroNumero.Trim() <> "" Then
            SQL &= " AND Numero=" & DB.fStr(filtroNumero)
        End If

        If filtroSubalterno.Trim() <> "" Then
            SQL &= " AND Subalterno=" & DB.fStr(filtroSubalterno)
        End If

        If filtroQualita.Trim() <> "" Then
            ' Qualita is compared as a number, because it joins to the numeric-style code
            ' CodQualita.
            SQL &= " AND Qualita=" & DB.fNum(filtroQualita)
        End If

        If filtroAnnotazioni.Trim() <> "" Then
            SQL &= " AND Annotazione LIKE " & DB.fStr("%" & filtroAnnotazioni & "%")
        End If
        If filtroPlanimetria <> "" Then
            SQL &= " AND CAT_TerrenoDati.IncrociaPlanimetria= " & DB.fStr(BoolString.BoolFilter(filtroPlanimetria))
        End If
        If filtroDocfa <> "" Then
            SQL &= " AND CAT_TerrenoDati.IncrociaDocfa= " & DB.fStr(BoolString.BoolFilter(filtroDocfa))
        End If
        If filtroDatiMetriciTares <> "" Then
            SQL &= " AND CAT_TerrenoDati.IncrociaTares= " & DB.fStr(BoolString.BoolFilter(filtroDatiMetriciTares))
        End If
        SQL &= " ORDER BY 3,4,5,6"
        DB.ExecQry(SQL, Table)
        Return Table
    End Function

    ''' <summary>
    ''' There is no import filter, so the parcel is returned once per import that contains it. This
    ''' produces its history, and blank filters widen the result to every land row of every import.
    ''' </summary>
    Public Shared Function TerrenoRiepilogoStorico(ByVal filtroFoglio As String,   ByVal filtroNumero As String, ByVal filtroSubalterno As String)
        Dim SQL As String
        Dim Table As DataTable = Nothing
        ' The extraction date is DataSelezione when present, otherwise DataElaborazione. Either
        ' one is formatted by DB.fDateR and converted to text by DB.fCnStr.
        Dim CampoData As String = DB.IIf("DataSelezione IS NULL", DB.fCnStr(DB.fDateR("DataElaborazione")), DB.fCnStr(DB.fDateR("DataSelezione"))) & " AS DataEstrazione"
        SQL = "  SELECT " & CampoData & ",CAT_TerrenoDati.fIDImport,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Sezione,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoDati.Subalterno,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEuro,RedditoAgrarioEuro,Annotazione,IncrociaPlanimetria,CAT_TerrenoDati.IncrociaDocfa "
        SQL &= " FROM  (CAT_TerrenoDati "
        SQL &= "    LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita) "
        ' The dates come from the import parameters matched on the import ID. The LEFT JOIN keeps
        ' land rows whose import has no parameter row.
        SQL &= "    LEFT JOIN CAT_ImportParametri ON CAT_TerrenoDati.fIDImport=CAT_ImportParametri.IDImport"
        SQL &= " WHERE 1=1 "
        If filtroFoglio.Trim() <> "" Then
            SQL &= " AND Foglio=" & DB.fStr(filtroFoglio)
        End If

        If filtroNumero.Trim() <> "" Then
            SQL &= " AND Numero=" & DB.fStr(filtroNumero)
        End If

        If filtroSubalterno.Trim() <> "" Then
            SQL &= " AND Subalterno=" & DB.fStr(filtroSubalterno)
        End If
        ' DataEstrazione occupies column 1, so the identifier ordinals shift by one to 4–7
        ' (Sezione to Subalterno).
        SQL &= " ORDER BY 4,5,6,7"
        DB.ExecQry(SQL, Table)
        Return Table
    End Function

    ''' <summary>
    ''' Mirrors FabbricatoRicerca without the import filter, and adds the extraction date. It
    ''' selects Superficie in place of the TARES metric columns.
    ''' </summary>
    Public Shared Function FabbricatoRiepilogoStorico(ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSubalterno As String)
        Dim SQL As String
        Dim Table As DataTable = Nothing
        ' Same date choice as in TerrenoRiepilogoStorico: DataSelezione first, DataElaborazione as
        ' fallback.
        Dim CampoData As String =DB.IIf("DataSelezione IS NULL",DB.fCnStr(DB.fDateR("DataElaborazione")),DB.fCnStr(DB.fDateR("DataSelezione"))) & " AS DataEstrazione"
        SQL = "  SELECT " & CampoData & ",CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & _
              DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione,IncrociaPlanimetria,CAT_FabbricatiIdentificativi.IncrociaDocfa "
        ' Four chained LEFT JOINs need three opening parentheses so that each join closes around
        ' the previous ones.
        SQL &= " FROM  (((CAT_FabbricatiIdentificativi "
        SQL &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        SQL &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        SQL &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) "
        SQL &= "        LEFT JOIN  CAT_ImportParametri ON CAT_FabbricatiIdentificativi.fIDImport=CAT_ImportParametri.IDImport"
        SQL &= " WHERE 1=1 "
        If filtroSezione.Trim() <> "" Then
            SQL &= " AND SezioneUrbana=" & DB.fStr(filtroSezione)
        End If
        If filtroFoglio.Trim() <> "" Then

            SQL &= " AND Foglio=" & DB.fStr(filtroFoglio)
        End If

        If filtroNumero.Trim() <> "" Then
            SQL &= " AND Numero=" & DB.fStr(filtroNumero)
        End If

        If filtroSubalterno.Trim() <> "" Then
            SQL &= " AND Subalterno=" & DB.fStr(filtroSubalterno)
        End If
        ' Column 1 is the date, so ordinals 4 to 7 are SezioneUrbana, Foglio, Numero and
        ' Subalterno.
        SQL &= " ORDER BY 4,5,6,7"
        DB.ExecQry(SQL, Table)
        Return Table
    End Function

    ''' <summary>
    ''' Unlike the search functions, all four identifiers are always applied. An empty foglio,
    ''' number or subalterno therefore matches only rows whose trimmed field is empty.
    ''' </summary>
    Public Shared Function GestionaleICI_TracciatoAnciCNCRiepilogoStorico(ByVal sez As String, ByVal foglio As String, ByVal num As String, ByVal subalt As String) As DataTable
        Dim SQL As String
        Dim Table As DataTable = Nothing

        ' DISTINCT collapses identical rows. TipoSog is a constant label, and Possesso is the
        ' percentage formatted by DB.fDblR.
        SQL = "  SELECT DISTINCT  CAT_TracciatoCNC_TestataSupporto.AnnoDichiarazione AS Anno, CAT_TracciatoCNC_Immobili.Protocollo,'Contribuente' AS TipoSog, CAT_TracciatoCNC_Frontespizio.ContribuenteCF AS CfPIVA," & DB.Concat("ContribuenteDenominazione", "' '", "ContribuenteNome") & " AS Denominazione, CAT_TracciatoCNC_Immobili.FlagAbitazionePrincipale, CAT_TracciatoCNC_Immobili.Categoria,CAT_TracciatoCNC_Immobili.Rendita, CAT_TracciatoCNC_Immobili.MesiPossesso, " & DB.fDblR("CAT_TracciatoCNC_Immobili.PercentualePossesso") & " AS Possesso "
        SQL &= " FROM (CAT_TracciatoCNC_Frontespizio "
        ' The INNER JOIN keeps only properties whose declaration header exists in the same import,
        ' matched on protocol and import ID.
        SQL &= "        INNER JOIN CAT_TracciatoCNC_Immobili   ON CAT_TracciatoCNC_Frontespizio.ProtocolloDichiarazione = CAT_TracciatoCNC_Immobili.ProtocolloDichiarazione "
        SQL &= "                                              AND CAT_TracciatoCNC_Frontespizio.fIDImport = CAT_TracciatoCNC_Immobili.fIDImport)"
        SQL &= "         LEFT JOIN CAT_TracciatoCNC_TestataSupporto ON CAT_TracciatoCNC_Immobili.fIDImport=CAT_TracciatoCNC_TestataSupporto.fIDImport "
        SQL &= " WHERE 1=1 "
        ' With a blank section the condition becomes "(trimmed Sezione = '' OR Sezione IS NULL)",
        ' so empty and missing sections both match. A non-blank section uses plain equality.
        SQL &= "        AND (" & DB.Trim("CAT_TracciatoCNC_Immobili.Sezione") & "= " & DB.fStr(sez) & If(sez.Trim() = "", " OR CAT_TracciatoCNC_Immobili.Sezione IS NULL", "") & ")"
        SQL &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Foglio") & "=" & DB.fStr(foglio)
        SQL &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Numero") & "= " & DB.fStr(num)
        SQL &= "        AND " & DB.Trim("CAT_TracciatoCNC_Immobili.Subalterno") & "=" & DB.fStr(subalt)
        ' The result is sorted by declaration year, then by protocol.
        SQL &= " ORDER BY 1,2 "

        DB.ExecQry(SQL, Table)
        Return Table
    End Function

    ''' <summary>
    ''' Reads the same history from the ENT_ICI declaration tables, matching the parcel number
    ''' against Mappale.
    ''' </summary>
    Public Shared Function GestionaleICI_TracciatoProprietarioRiepilogoStorico(ByVal sez As String, ByVal foglio As String, ByVal num As String, ByVal subalt As String)
        Dim SQL As String
        Dim Table As DataTable = Nothing

        ' Denominazione is RagioneSociale when it is neither empty nor null. Otherwise it is
        ' surname and first name joined with a space.
        SQL = "  SELECT  ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,ENT_ICIAnagraficheContribuenti.CodiceFiscale," & DB.IIf("ENT_ICIAnagraficheContribuenti.RagioneSociale<>'' AND ENT_ICIAnagraficheContribuenti.RagioneSociale IS NOT NULL", "ENT_ICIAnagraficheContribuenti.RagioneSociale", DB.Concat("ENT_ICIAnagraficheContribuenti.Cognome", "' '", "ENT_ICIAnagraficheContribuenti.Nome")) & " AS Denominazione,ENT_ICIAnagraficheContribuenti.DataDiNascita AS DataNas," & _
                "ENT_ICIOggetti.AbitazionePrincipale,CodiceCategoriaCatastale,RenditaDichiarata," & DB.fDblR("PercentualeDiPossesso") & " AS PercPoss,ENT_ICIAgevolazioni.CodiceAgevolazione,ENT_ICIAgevolazioni.DescrizioneAgevolazione," & DB.fDateR("ENT_ICIAgevolazioni.DataInizio") & " AS FDataInizio," & DB.fDateR("ENT_ICIAgevolazioni.DataFine") & " AS FDataFine,ENT_ICIAgevolazioni.CodiceFiscaleComodatario "
        SQL &= " FROM (ENT_ICIOggetti "
        ' Both joins are LEFT and there is no DISTINCT. An object with no contributor or relief
        ' still appears, and an object with several reliefs yields one row per relief.
        SQL &= "        LEFT JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione) "
        SQL &= "        LEFT JOIN ENT_ICIAgevolazioni ON ENT_ICIOggetti.CodiceOggetto=ENT_ICIAgevolazioni.CodiceOggetto "
        SQL &= " WHERE 1=1 "

        ' A blank section also accepts a NULL SezioneCatastale, as in the CNC query.
        SQL &= "            AND (" & DB.Trim("ENT_ICIOggetti.SezioneCatastale") & "=" & DB.fStr(sez) & If(sez.Trim() = "", " OR ENT_ICIOggetti.SezioneCatastale IS NULL", "") & ")"
        SQL &= "            AND " & DB.Trim("ENT_ICIOggetti.FoglioCatastale") & "=" & DB.fStr(foglio)
        SQL &= "            AND " & DB.Trim("ENT_ICIOggetti.Mappale") & "=" & DB.fStr(num)
        SQL &= "            AND " & DB.Trim("ENT_ICIOggetti.Subalterno") & "=" & DB.fStr(subalt)
        SQL &= " ORDER BY ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione "

        DB.ExecQry(SQL, Table)
        Return Table
    End Function

    ''' <summary>
    ''' Returns AnciCNC only when the CNC property table has strictly more rows than ENT_ICIOggetti.
    ''' Ties, including both tables empty, give PiuTipologieFile; for example 120 against 120 gives
    ''' PiuTipologieFile.
    ''' </summary>
    Public Shared Function OttieniTipoFlussoGestionale() As TipoFlussoGestionaleICI
        Dim Tab As DataTable = Nothing
        Dim Tab2 As DataTable = Nothing
        DB.ExecQry("SELECT COUNT(*) FROM CAT_TracciatoCNC_Immobili", Tab)
        DB.ExecQry("SELECT COUNT(*) FROM ENT_ICIOggetti", Tab2)
        ' Each query returns a single row with a single count, so the comparison reads the first
        ' cell of each table.
        If Tab.Rows(0)(0) > Tab2.Rows(0)(0) Then
            Return TipoFlussoGestionaleICI.AnciCNC
        End If
        Return TipoFlussoGestionaleICI.PiuTipologieFile
    End Function

End Class
