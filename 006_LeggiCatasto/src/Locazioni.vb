''' <summary>
''' Builds and runs SQL over the lease (locazioni) data for a list of tax codes, merging three
''' import flows: plain telematic contracts, telematic contracts with cadastral identifiers, and
''' manually entered lease acts. Each flow has a builder that takes a caller-supplied column list
''' and one shared set of filters, joins its own tables and returns the query text. Ricerca puts the
''' three builders' queries in one UNION and fills a DataTable. Every column list must therefore
''' have the same number and order of columns, and may only name tables its own builder joins.
''' Filters a flow cannot apply add an always-false condition, so that flow drops out. The Light
''' functions skip import-type filtering and run two plain queries whose row counts are summed.
''' </summary>
Public Class Locazioni

    ''' <summary>
    ''' These values are compared with the import type stored on each import row; the builders below
    ''' filter on 1, 4, 5 and 6.
    ''' </summary>
    Public Enum TipoImport
        ContrattiTelematici = 1
        VariazioniContrattiTelematici = 2
        ContrattiLocazioneManuali = 3
        AttiLocazioneManuali = 4
        ContrattiTelematiciConIdentificativi = 5
        ContrattiTelematiciConIdentificativi_PrimaVersione = 6
    End Enum

    ''' <summary>
    ''' Returns the detail grid for the given tax codes: it prepares one column list per flow and
    ''' passes them to Ricerca, whose UNION lines the three selects up column by column.
    ''' </summary>
    Public Shared Function DettaglioBancaDati(ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As DataTable

        ' Each name is resolved through the lease data bank mapping, as the builders do, so the
        ' prefixes used in the column lists match the table names in the builders' FROM clauses.
        Dim TLD As String = Enterprise.MappaTabella("locazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TLTS As String = Enterprise.MappaTabella("locazionitipisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TLS As String = Enterprise.MappaTabella("locazionicontrattitelematicisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TC As String = Enterprise.MappaTabella("comuni", Enterprise.BancaDati.Locazioni)
        Dim TLCAN As String = Enterprise.MappaTabella("locazionitipicanoni", Enterprise.BancaDati.Locazioni)
        Dim TLO As String = Enterprise.MappaTabella("locazionioggetti", Enterprise.BancaDati.Locazioni)
        Dim TVLD As String = Enterprise.MappaTabella("locazionivariazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TVLS As String = Enterprise.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TI As String = Enterprise.MappaTabella("locazioniimport", Enterprise.BancaDati.Locazioni)
        Dim TCTCI As String = Enterprise.MappaTabella("locazionicontrattitelematiciimmobili", Enterprise.BancaDati.Locazioni)
        Dim TCTCN As String = Enterprise.MappaTabella("locazionicontrattitelematicinegozi", Enterprise.BancaDati.Locazioni)
        Dim TLMD As String = Enterprise.MappaTabella("locazioniattimanualidati", Enterprise.BancaDati.Locazioni)
        Dim TLMS As String = Enterprise.MappaTabella("locazioniattimanualisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TLMN As String = Enterprise.MappaTabella("locazioniattimanualinegozi", Enterprise.BancaDati.Locazioni)

        '******************************
        ' flusso locazioni telematiche
        '******************************
        Dim flussoLTI As String = " DISTINCT '" & Fn.cnInt(TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso, 'LT' AS DescFlusso," & TLD & ".IDDati," & TLD & ".Anno," & TLS & ".CodiceFiscale, '' as Denominazione,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Den,'' AS Subalterno, " & _
                                  TLD & ".Indirizzo, " & TC & ".comune, " & TC & ".provincia, " & Dichiarazioni.DBGallarex.fImpR("Importocanone/100.00") & " AS ImpCanone, " & TLCAN & ".Descrizione, " & Dichiarazioni.DBGallarex.fDateR(TLD & ".DataInizio") & " AS FDataInizio, " & Dichiarazioni.DBGallarex.fDateR(TLD & ".DataFine") & " AS FDataFine," & TLO & ".DescrizioneOggetto, " & TLD & ".Numero,  " & TLTS & ".DescrizioneTipoSoggetto,'' AS Negozio," & Dichiarazioni.DBGallarex.IIf(TVLD & ".IDDati IS NULL AND " & TVLS & ".IDSoggetto IS NULL", "''", "'Con variazione'") & " AS Variazione "

        '******************************
        ' flusso locazioni telematiche con identificativi
        '******************************
        Dim flussoLTI_identificativi As String = " DISTINCT '" & Fn.cnInt(TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & TLD & ".IDDati," & TLD & ".Anno, " & TLS & ".CodiceFiscale, '' as Denominazione," & TCTCI & ".SezioneUrbana," & TCTCI & ".Foglio," & TCTCI & ".Particella,'' AS Den," & TCTCI & ".Subalterno, " & _
                                TLD & ".Indirizzo, " & TC & ".comune, " & TC & ".provincia, " & Dichiarazioni.DBGallarex.fImpR("Importocanone/100.00") & " AS ImpCanone, " & TLCAN & ".Descrizione, " & Dichiarazioni.DBGallarex.fDateR(TLD & ".DataInizio") & " AS FDataInizio, " & Dichiarazioni.DBGallarex.fDateR(TLD & ".DataFine") & " AS FDataFine," & TLO & ".DescrizioneOggetto, " & TLD & ".Numero, " & TLTS & ".DescrizioneTipoSoggetto," & TCTCN & ".DescrizioneNegozio,'' AS Variazione "

        '******************************
        ' flusso atti locazione manuali
        '******************************
        Dim flussoLTM As String = " DISTINCT '" & Fn.cnInt(TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & TLMD & ".IDDati, " & TLMD & ".Anno, " & TLMS & ".CodiceFiscale, '' as Denominazione,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Den,'' AS Subalterno, '' AS Indirizzo, '' AS Comune, '' AS Provincia, "
        ' ImpCanone divides the stored amount by 100.00 so the division is decimal: a stored
        ' 125050 becomes 1250.50 before being passed through fImpR.
        flussoLTM &= Dichiarazioni.DBGallarex.fImpR("Importocanone/100.00") & " AS ImpCanone, '' AS TipoCanone, " & Dichiarazioni.DBGallarex.fDateR(TLMD & ".DataInizio") & " AS FDataInizio, " & Dichiarazioni.DBGallarex.fDateR(TLMD & ".DataFine")
        ' All three lists yield 23 columns in the same order, as UNION requires; a flow lacking a
        ' value fills it with an empty literal. Result column names come from the first list, so
        ' this list's TipoCanone appears under Descrizione. Each list starts with DISTINCT because
        ' the builders prepend only SELECT.
        flussoLTM &= " AS FDataFine," & "'' AS DescrizioneOggetto, " & TLMD & ".Numero, " & TLTS & ".DescrizioneTipoSoggetto, " & TLMN & ".DescrizioneNegozio, '' AS Variazione"

        ' Each list is tied to its builder: the first reads the variation tables that only
        ' SqlLocazioniTelematiche joins, the second the property and negozio tables of the
        ' identifier builder, the third the manual negozio table; swapping the arguments would
        ' name tables absent from the FROM clause.
        Return Ricerca(flussoLTI, flussoLTI_identificativi, flussoLTM, elencoSog, conn)

    End Function


    ''' <summary>
    ''' Runs the three flow queries as one UNION; UNION also removes rows repeated within or across
    ''' flows.
    ''' </summary>
    Public Shared Function Ricerca(ByVal campiContrattiTelematici As String, ByVal campiContrattiTelematiciConIdentificativi As String, ByVal campiAttiLocazioneManuali As String, ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As DataTable

        Dim dt As New DataTable
        Dim q As String

        ' Duplicate removal is on, conVariazione is off and every optional filter is empty or
        ' Nothing, so apart from import type and latest-file selection the only restriction is the
        ' tax-code list.
        q = "(" & SqlLocazioniTelematiche(campiContrattiTelematici, "", elencoSog, "", "", "", "", False, True, "", "", "", "", "", "", Nothing) & ")"
        q &= " UNION "
        q &= "(" & SqlLocazioniTelematicheConIdentificativi(campiContrattiTelematiciConIdentificativi, "", elencoSog, "", "", "", "", False, True, "", "", "", "", "", "", Nothing) & ")"
        q &= " UNION "
        q &= " (" & SqlAttiLocazioneManuali(campiAttiLocazioneManuali, "", elencoSog, "", "", "", "", False, True, "", "", "", "", "", "", Nothing) & ")"

        Dichiarazioni.DBGallarex.ExecQry(q, dt, conn, Nothing)

        Return dt

    End Function


    ''' <summary>
    ''' Builds the select for plain telematic contracts (import type 1). Empty strings disable the
    ''' optional text filters and Nothing disables filtroCFIn. No return type is declared, so the
    ''' string comes back as Object.
    ''' </summary>
    Public Shared Function SqlLocazioniTelematiche(ByVal colonneElenco As String, ByVal codFlusso As String, ByVal elencoSog As List(Of String), ByVal indirizzo As String, ByVal numeroContratto As String, ByVal codiceOggetto As String, ByVal anno As String, ByVal conVariazione As Boolean, ByVal rimuoviDuplicati As Boolean, ByVal filtroFlusso As String, ByVal filtroNegozio As String, ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroCFIn As List(Of String))


        'Locazioni Telematiche
        Dim TLD As String = Enterprise.MappaTabella("locazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TLTS As String = Enterprise.MappaTabella("locazionitipisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TLS As String = Enterprise.MappaTabella("locazionicontrattitelematicisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TC As String = Enterprise.MappaTabella("comuni", Enterprise.BancaDati.Locazioni)
        Dim TLCAN As String = Enterprise.MappaTabella("locazionitipicanoni", Enterprise.BancaDati.Locazioni)
        Dim TLO As String = Enterprise.MappaTabella("locazionioggetti", Enterprise.BancaDati.Locazioni)
        'Variazioni 
        Dim TVLD As String = Enterprise.MappaTabella("locazionivariazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TVLS As String = Enterprise.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TI As String = Enterprise.MappaTabella("locazioniimport", Enterprise.BancaDati.Locazioni)
        Dim TCTCI As String = Enterprise.MappaTabella("locazionicontrattitelematiciimmobili", Enterprise.BancaDati.Locazioni)

        Dim q As String
        q = " SELECT " & colonneElenco


        '*****************
        '** join **
        '*****************
        q &= " FROM (((((((" & TLD
        ' FROM opens seven parentheses and each of the next seven joins closes one, nesting the
        ' eight joins; adding or removing a join means changing that count.
        q &= "               LEFT JOIN " & TLS & " ON " & TLS & ".fIDDati = " & TLD & ".IDDati)  "
        q &= "               LEFT JOIN " & TC & " ON " & TC & ".codice_catastale = " & TLD & ".Comune) "
        q &= "               LEFT JOIN " & TLTS & " ON " & TLTS & ".CodiceSoggetto = " & TLS & ".TipoSoggetto) "
        q &= "               LEFT JOIN " & TLCAN & " ON " & TLCAN & ".CodiceCanone = " & TLD & ".TipoCanone) "
        q &= "               LEFT JOIN " & TLO & "    ON " & TLD & ".CodiceOggetto = " & TLO & ".CodiceOggetto) "
        ' Variation data matches on year, series and number, so one contract can meet several
        ' variation rows and repeat; DISTINCT or UNION then merges rows that are identical.
        q &= "               LEFT JOIN " & TVLD & " ON ((" & TLD & ".Anno = " & TVLD & ".Anno) "
        q &= "                                                                             AND  (" & TLD & ".Serie = " & TVLD & ".Serie) "
        q &= "                                                                             AND  (" & TLD & ".Numero = " & TVLD & ".Numero))) "
        ' Variation subjects match on six keys of the subject row, independently of the variation
        ' data join above; the conVariazione test accepts a row when either join found a match.
        q &= "               LEFT JOIN " & TVLS & " ON ((" & TLS & ".CodiceFiscale = " & TVLS & ".CodiceFiscale) "
        q &= "                                                                                 AND  (" & TLS & ".TipoSoggetto = " & TVLS & ".TipoSoggetto) "
        q &= "                                                                                 AND  (" & TLS & ".ProgressivoSoggetto = " & TVLS & ".ProgressivoSoggetto) "
        q &= "                                                                                 AND  (" & TLS & ".Numero = " & TVLS & ".Numero) "
        q &= "                                                                                 AND  (" & TLS & ".Serie = " & TVLS & ".Serie) "
        q &= "                                                                                 AND  (" & TLS & ".Anno = " & TVLS & ".Anno)))"
        ' The import table is LEFT JOINed, but the WHERE clause tests its import type, so
        ' contracts whose import row is missing never pass.
        q &= "               LEFT JOIN " & TI & " ON " & TLD & ".fidImport=" & TI & ".IDImport "

        '***************************
        '** condizioni sui valori **
        '***************************
        q &= " WHERE 1=1 "

        'flusso importazione
        q &= " AND " & TI & ".fIDLocazioniTipoImport=" & Dichiarazioni.DBGallarex.fNum(Fn.cnInt(TipoImport.ContrattiTelematici).ToString)
        ' filtroFlusso is ANDed with the fixed type 1, so any other value empties this flow:
        ' filtroFlusso = 5 gives type = 1 AND type = 5.
        If filtroFlusso.Trim <> "" Then q &= " AND " & TI & ".fIDLocazioniTipoImport=" & Dichiarazioni.DBGallarex.fNum(filtroFlusso)

        'ultimo flusso atti locazioni 
        If codFlusso.Trim <> "" Then q &= " AND " & TLD & ".fIDImport=" & Dichiarazioni.DBGallarex.fNum(codFlusso)

        'contribuente selezionato
        q &= " AND " & Dichiarazioni.DBGallarex.InFilter(elencoSog, TLS & ".CodiceFiscale", False, False)
        ' elencoSog always restricts the subject tax code; filtroCFIn, when given, is a second
        ' list the same code must also be in, so the effective set is the intersection of the two.
        If filtroCFIn IsNot Nothing Then q &= " AND " & Dichiarazioni.DBGallarex.InFilter(filtroCFIn, TLS & ".CodiceFiscale", False, False)


        'filtro indirizzo
        If indirizzo.Trim <> "" Then q &= " AND " & TLD & ".Indirizzo LIKE " & Dichiarazioni.DBGallarex.fStr("%" & indirizzo & "%")

        'numero contratto
        If numeroContratto.Trim <> "" Then q &= " AND " & TLD & ".Numero = " & Dichiarazioni.DBGallarex.fNum(numeroContratto)

        'filtro su codice oggetto
        If codiceOggetto.Trim <> "" Then q &= " AND " & Dichiarazioni.DBGallarex.fCnLng(TLD & ".CodiceOggetto") & " = " & Dichiarazioni.DBGallarex.fStr(codiceOggetto)

        'filtro anno contratto
        If anno.Trim <> "" Then q &= " AND " & TLD & ".Anno = " & Dichiarazioni.DBGallarex.fNum(anno)

        'filtro flusso negozio
        If filtroNegozio.Trim <> "" Then
            '######## gestione dei flussi telematici con identificativo (versuint e versint) in unica sezione ###########
            q &= " AND 1=0"
        End If

        'filtro sulle variazioni
        If conVariazione Then
            ' Only this flow applies conVariazione; the other two builders add 1=0 instead. In the
            ' same way, the negozio filter above and the cadastral filters below empty this flow,
            ' which has no such data, so a filtered UNION carries only flows that can match.
            q &= " AND (" & TVLD & ".IDDati IS NOT NULL " & _
                    "   OR " & TVLS & ".fIDDati IS NOT NULL) "
        End If


        'filtra sezione
        If filtroSez.Trim <> "" Or filtroFog.Trim <> "" Or filtroNum.Trim <> "" Or filtroSub.Trim <> "" Then
            '## non uso il filtro catastale in quanto questo flusso non ha identificativi catastali ## 
            q &= " AND 1=0 "
        End If

        ' e = estrazione record duplicati
        If rimuoviDuplicati Then
            ' Keeps a row only if no row with the same year, number, subject tax code and
            ' municipality comes from an import with a later DataFile. Example: a contract loaded
            ' from an earlier file and again from a later one gives count 1 for the earlier row,
            ' which is dropped, and 0 for the later, which stays. Equal DataFile values are not
            ' later, so both rows stay. Import type is not checked, and both telematic flows share
            ' these tables.
            q &= "  AND  ( SELECT COUNT(*) " & _
                 "  FROM (( " & TLD & " da " & _
                 "              INNER JOIN  " & TLS & " so ON da.iddati=so.fiddati ) " & _
                 "              INNER JOIN  " & TI & " li ON da.fIDImport=li.IDImport) " & _
                 "WHERE " & _
                 "      da.anno= " & TLD & ".Anno" & _
                 "   AND da.Numero=  " & TLD & ".Numero" & _
                 "   AND so.CodiceFiscale= " & TLS & ".CodiceFiscale" & _
                 " AND da.Comune= " & TLD & ".Comune" & _
                 " AND li.DataFile> " & TI & ".DataFile ) IN (0)"
        End If


        ' Filter values pass through fNum, fStr or InFilter, while colonneElenco is inserted as
        ' given.
        Return q

    End Function


    ''' <summary>
    ''' Takes the same arguments as SqlLocazioniTelematiche, for telematic contracts with
    ''' identifiers (import types 5 and 6). It adds the property and negozio joins, applies the
    ''' negozio and cadastral filters, and returns no rows when conVariazione is True.
    ''' </summary>
    Public Shared Function SqlLocazioniTelematicheConIdentificativi(ByVal colonneElenco As String, ByVal codFlusso As String, ByVal elencoSog As List(Of String), ByVal indirizzo As String, ByVal numeroContratto As String, ByVal codiceOggetto As String, ByVal anno As String, ByVal conVariazione As Boolean, ByVal rimuoviDuplicati As Boolean, ByVal filtroFlusso As String, ByVal filtroNegozio As String, ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroCFIn As List(Of String))
        'Locazioni Telematiche
        Dim TLD As String = Enterprise.MappaTabella("locazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TLTS As String = Enterprise.MappaTabella("locazionitipisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TLS As String = Enterprise.MappaTabella("locazionicontrattitelematicisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TC As String = Enterprise.MappaTabella("comuni", Enterprise.BancaDati.Locazioni)
        Dim TLCAN As String = Enterprise.MappaTabella("locazionitipicanoni", Enterprise.BancaDati.Locazioni)
        Dim TLO As String = Enterprise.MappaTabella("locazionioggetti", Enterprise.BancaDati.Locazioni)
        Dim TI As String = Enterprise.MappaTabella("locazioniimport", Enterprise.BancaDati.Locazioni)
        Dim TCTCI As String = Enterprise.MappaTabella("locazionicontrattitelematiciimmobili", Enterprise.BancaDati.Locazioni)
        Dim TCTCN As String = Enterprise.MappaTabella("locazionicontrattitelematicinegozi", Enterprise.BancaDati.Locazioni)

        Dim q As String
        q = " SELECT " & colonneElenco


        '*****************
        '** join **
        '*****************
        q &= " FROM (((((((" & TLD
        q &= "               LEFT JOIN " & TLS & " ON " & TLS & ".fIDDati = " & TLD & ".IDDati)  "
        ' Property rows join one per linked property, so a contract with three properties yields
        ' three rows before DISTINCT, and a contract with none still appears with empty
        ' identifiers.
        q &= "               LEFT JOIN " & TCTCI & " ON " & TCTCI & ".fIDDati = " & TLD & ".IDDati)  "
        q &= "               LEFT JOIN " & TC & " ON " & TC & ".codice_catastale = " & TLD & ".Comune) "
        q &= "               LEFT JOIN " & TLTS & " ON " & TLTS & ".CodiceSoggetto = " & TLS & ".TipoSoggetto) "
        q &= "               LEFT JOIN " & TLCAN & " ON " & TLCAN & ".CodiceCanone = " & TLD & ".TipoCanone) "
        q &= "               LEFT JOIN " & TLO & "    ON " & TLD & ".CodiceOggetto = " & TLO & ".CodiceOggetto) "
        q &= "               LEFT JOIN " & TI & " ON " & TLD & ".fidImport=" & TI & ".IDImport) "
        ' The negozio lookup is the last join and closes no parenthesis, because the seven opened
        ' after FROM are closed by the joins above.
        q &= "               LEFT JOIN " & TCTCN & " ON " & TLD & ".CodiceNegozio=" & TCTCN & ".CodiceNegozio "
        '***************************
        '** condizioni sui valori **
        '***************************
        q &= " WHERE 1=1 "

        'flusso importazione
        q &= " AND " & TI & ".fIDLocazioniTipoImport IN (" & _
                Dichiarazioni.DBGallarex.fNum(Fn.cnInt(TipoImport.ContrattiTelematiciConIdentificativi).ToString) & "," & _
                Dichiarazioni.DBGallarex.fNum(Fn.cnInt(TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione).ToString) & ")"
        ' The base condition accepts types 5 and 6; filtroFlusso narrows the flow to one of them,
        ' or to none if it names another type such as 1.
        If filtroFlusso.Trim <> "" Then q &= " AND " & TI & ".fIDLocazioniTipoImport=" & Dichiarazioni.DBGallarex.fNum(filtroFlusso)

        'ultimo flusso atti locazioni 
        If codFlusso.Trim <> "" Then q &= " AND " & TLD & ".fIDImport=" & Dichiarazioni.DBGallarex.fNum(codFlusso)

        'contribuente selezionato
        q &= " AND " & Dichiarazioni.DBGallarex.InFilter(elencoSog, TLS & ".CodiceFiscale", False, False)
        If filtroCFIn IsNot Nothing Then q &= " AND " & Dichiarazioni.DBGallarex.InFilter(filtroCFIn, TLS & ".CodiceFiscale", False, False)


        'filtro indirizzo
        If indirizzo.Trim <> "" Then q &= " AND " & TLD & ".Indirizzo LIKE " & Dichiarazioni.DBGallarex.fStr("%" & indirizzo & "%")

        'numero contratto
        If numeroContratto.Trim <> "" Then q &= " AND " & TLD & ".Numero = " & Dichiarazioni.DBGallarex.fNum(numeroContratto)

        'filtro su codice oggetto
        If codiceOggetto.Trim <> "" Then q &= " AND " & Dichiarazioni.DBGallarex.fCnLng(TLD & ".CodiceOggetto") & " = " & Dichiarazioni.DBGallarex.fStr(codiceOggetto)

        'filtro anno contratto
        If anno.Trim <> "" Then q &= " AND " & TLD & ".Anno = " & Dichiarazioni.DBGallarex.fNum(anno)

        'filtro flusso negozio
        If filtroNegozio.Trim <> "" Then q &= " AND " & TLD & ".CodiceNegozio=" & Dichiarazioni.DBGallarex.fStr(filtroNegozio)

        'filtro sulle variazioni
        If conVariazione Then
            '######## gestione dei flussi telematici con identificativo (versuint e versint) in unica sezione ###########
            q &= " AND 1=0 "
        End If

        'filtra sezione
        If filtroSez.Trim <> "" Then q &= " AND " & TCTCI & ".SezioneUrbana=" & Dichiarazioni.DBGallarex.fStr(filtroSez)
        ' Cadastral filters compare exact strings against the property row and combine with AND:
        ' filtroFog = "12" with filtroSub = "3" keeps only rows whose Foglio is 12 and Subalterno
        ' is 3. A contract with no property row fails any cadastral filter that is set.
        If filtroFog.Trim <> "" Then q &= " AND " & TCTCI & ".Foglio=" & Dichiarazioni.DBGallarex.fStr(filtroFog)
        If filtroNum.Trim <> "" Then q &= " AND " & TCTCI & ".Particella=" & Dichiarazioni.DBGallarex.fStr(filtroNum)
        If filtroSub.Trim <> "" Then q &= " AND " & TCTCI & ".Subalterno=" & Dichiarazioni.DBGallarex.fStr(filtroSub)


        'e = estrazione record duplicati
        If rimuoviDuplicati Then
            ' This uses the same latest-file rule as the plain flow, with SottoNumero and
            ' ProgressivoNegozio as extra keys, so different negozi under one contract number are
            ' kept apart. An equality on a NULL column never matches, so a row with a NULL
            ' SottoNumero is never counted as a later copy.
            q &= "  AND  ( SELECT COUNT(*) " & _
                 "  FROM (( " & TLD & " da " & _
                 "              INNER JOIN  " & TLS & " so ON da.iddati=so.fiddati ) " & _
                 "              INNER JOIN  " & TI & " li ON da.fIDImport=li.IDImport) " & _
                 "WHERE " & _
                 "      da.anno= " & TLD & ".Anno" & _
                 "   AND da.Numero=  " & TLD & ".Numero" & _
                 "   AND da.SottoNumero=  " & TLD & ".SottoNumero" & _
                 "   AND da.ProgressivoNegozio=  " & TLD & ".ProgressivoNegozio" & _
                 "   AND so.CodiceFiscale= " & TLS & ".CodiceFiscale" & _
                 " AND da.Comune= " & TLD & ".Comune" & _
                 " AND li.DataFile> " & TI & ".DataFile ) IN (0)"
        End If

        Return q

    End Function

    ''' <summary>
    ''' Builds the select for manual lease acts (import type 4). This data has no address, object
    ''' code, variation or cadastral values, so those filters add 1=0, and rimuoviDuplicati is not
    ''' read.
    ''' </summary>
    Public Shared Function SqlAttiLocazioneManuali(ByVal colonneElenco As String, ByVal codFlusso As String, ByVal elencoSog As List(Of String), ByVal indirizzo As String, ByVal numeroContratto As String, ByVal codiceOggetto As String, ByVal anno As String, ByVal conVariazione As Boolean, ByVal rimuoviDuplicati As Boolean, ByVal filtroFlusso As String, ByVal filtroNegozio As String, ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroCFIn As List(Of String))

        'Locazioni Manuali
        Dim TLMD As String = Enterprise.MappaTabella("locazioniattimanualidati", Enterprise.BancaDati.Locazioni)
        Dim TLMS As String = Enterprise.MappaTabella("locazioniattimanualisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TLMN As String = Enterprise.MappaTabella("locazioniattimanualinegozi", Enterprise.BancaDati.Locazioni)
        Dim TLTS As String = Enterprise.MappaTabella("locazionitipisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TI As String = Enterprise.MappaTabella("locazioniimport", Enterprise.BancaDati.Locazioni)

        Dim q As String
        q = "  SELECT  " & colonneElenco

        '*****************
        '** join **
        '*****************
        q &= " FROM (((" & TLMD
        ' Subjects must match both the import id and the data row id, so subjects from one import
        ' are kept apart from another import's.
        q &= "        LEFT JOIN " & TLMS & " ON (" & TLMD & ".fIDImport = " & TLMS & ".fIDImport)"
        q &= "                                                           AND (" & TLMD & ".IDDati = " & TLMS & ".fIDDati)) "
        q &= "        LEFT JOIN " & TLMN & " ON " & TLMD & ".CodiceNegozio = " & TLMN & ".CodiceNegozio) "
        q &= "        LEFT JOIN " & TI & " ON " & TLMD & ".fIDImport=" & TI & ".IDImport) "
        ' The subject-type join reads the subject table joined first, so it must stay after it; it
        ' closes no parenthesis, matching the three opened after FROM.
        q &= "        LEFT JOIN " & TLTS & " ON " & TLMS & ".TipoSoggetto = " & TLTS & ".CodiceSoggetto"


        '***************************
        '** condizioni sui valori **
        '***************************
        q &= " WHERE 1=1 "

        'flusso importazione
        q &= " AND " & TI & ".fIDLocazioniTipoImport=" & Dichiarazioni.DBGallarex.fNum(Fn.cnInt(TipoImport.AttiLocazioneManuali).ToString)
        ' As in the telematic builders, a filtroFlusso other than 4 empties this flow.
        If filtroFlusso.Trim <> "" Then q &= " AND " & TI & ".fIDLocazioniTipoImport=" & Dichiarazioni.DBGallarex.fNum(filtroFlusso)

        'flusso atto locazioni manuali
        If codFlusso.Trim <> "" Then q &= " AND " & TLMD & ".fIDImport=" & Dichiarazioni.DBGallarex.fNum(codFlusso)

        'filtro CF
        q &= " AND " & Dichiarazioni.DBGallarex.InFilter(elencoSog, TLMS & ".CodiceFiscale", False, False)
        If filtroCFIn IsNot Nothing Then q &= " AND " & Dichiarazioni.DBGallarex.InFilter(filtroCFIn, TLMS & ".CodiceFiscale", False, False)

        'filtro indirizzo
        If indirizzo.Trim <> "" Then q &= " AND 1=0 "

        'numero contratto
        If numeroContratto.Trim <> "" Then q &= " AND " & TLMD & ".Numero = " & Dichiarazioni.DBGallarex.fNum(numeroContratto)

        'filtro anno contratto
        If anno.Trim <> "" Then q &= " AND " & TLMD & ".Anno = " & Dichiarazioni.DBGallarex.fNum(anno)

        'filtro flusso negozio
        If filtroNegozio.Trim <> "" Then q &= " AND " & TLMD & ".CodiceNegozio=" & Dichiarazioni.DBGallarex.fStr(filtroNegozio)


        'filtro sulle variazioni
        If conVariazione = True Then
            '## gestione delle variazioni ##
            q &= " AND 1=0 "
        End If

        'filtro oggetto
        If codiceOggetto.Trim <> "" Then q &= " AND 1=0 "

        'filtra sezione
        If filtroSez.Trim <> "" Or filtroFog.Trim <> "" Or filtroNum.Trim <> "" Or filtroSub.Trim <> "" Then q &= " AND 1=0 "

        ' No latest-file subquery is added here, so an act loaded in two imports can come back
        ' once per load when its selected columns differ.
        Return q

    End Function

    ''' <summary>
    ''' Reports whether any flow has data for the tax codes, reusing the full search with IDDati as
    ''' the only column of each select, which keeps the UNION at one column per flow.
    ''' </summary>
    Public Shared Function PresenzaBancaDati(ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As Boolean

        Dim TLD As String = Enterprise.MappaTabella("locazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TLMD As String = Enterprise.MappaTabella("locazioniattimanualidati", Enterprise.BancaDati.Locazioni)

        Dim r As DataTable = Ricerca(TLD & ".IDDati", TLD & ".IDDati", TLMD & ".IDDati", elencoSog, conn)

        ' One surviving row is enough; UNION may merge equal IDDati values from different flows,
        ' which does not change the outcome.
        Return r.Rows.Count > 0

    End Function

    ''' <summary>
    ''' Lighter telematic select: an INNER JOIN to subjects and the tax-code filter only. With no
    ''' import-type test and no latest-file rule, rows of every telematic flow and every import in
    ''' these tables are returned.
    ''' </summary>
    Public Shared Function SqlLocazioniTelematicheLight(ByVal colonneElenco As String, ByVal elencoSog As List(Of String))

        'Locazioni Telematiche
        Dim TLD As String = Enterprise.MappaTabella("locazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TLS As String = Enterprise.MappaTabella("locazionicontrattitelematicisoggetti", Enterprise.BancaDati.Locazioni)

        Dim q As String
        q = " SELECT " & colonneElenco


        '*****************
        '** join **
        '*****************
        q &= " FROM " & TLD
        q &= "     INNER JOIN " & TLS & " ON " & TLS & ".fIDDati = " & TLD & ".IDDati  "


        '***************************
        '** condizioni sui valori **
        '***************************
        q &= " WHERE 1=1 "

        'contribuente selezionato
        q &= " AND " & Dichiarazioni.DBGallarex.InFilter(elencoSog, TLS & ".CodiceFiscale", False, False)

        Return q
    End Function

    ''' <summary>
    ''' Manual counterpart of the light select; it joins subjects on IDDati alone, while
    ''' SqlAttiLocazioneManuali also matches fIDImport.
    ''' </summary>
    Public Shared Function SqlAttiLocazioneManualiLight(ByVal colonneElenco As String, ByVal elencoSog As List(Of String))

        'Locazioni Manuali
        Dim TLMD As String = Enterprise.MappaTabella("locazioniattimanualidati", Enterprise.BancaDati.Locazioni)
        Dim TLMS As String = Enterprise.MappaTabella("locazioniattimanualisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TLMN As String = Enterprise.MappaTabella("locazioniattimanualinegozi", Enterprise.BancaDati.Locazioni)
        Dim TLTS As String = Enterprise.MappaTabella("locazionitipisoggetti", Enterprise.BancaDati.Locazioni)
        Dim TI As String = Enterprise.MappaTabella("locazioniimport", Enterprise.BancaDati.Locazioni)

        Dim q As String
        q = "  SELECT " & colonneElenco

        '*****************
        '** join **
        '*****************
        q &= " FROM " & TLMD
        q &= "        INNER JOIN " & TLMS & " ON " & TLMD & ".IDDati = " & TLMS & ".fIDDati "

        '***************************
        '** condizioni sui valori **
        '***************************
        q &= " WHERE 1=1 "

        'contribuente selezionato
        q &= " AND " & Dichiarazioni.DBGallarex.InFilter(elencoSog, TLMS & ".CodiceFiscale", False, False)


        Return q
    End Function

    ''' <summary>
    ''' Runs the two light queries separately and returns the sum of their row counts; without a
    ''' UNION, a match in both tables counts twice, and 3 telematic rows plus 2 manual rows give 5.
    ''' The builders return Object, hence the CStr calls.
    ''' </summary>
    Public Shared Function RicercaLight(ByVal campiContrattiTelematici As String, ByVal campiAttiLocazioneManuali As String, ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As Long

        Dim dt1 As New DataTable
        Dim dt2 As New DataTable

        Dim flx As String = ""
        flx = CStr(SqlLocazioniTelematicheLight(campiContrattiTelematici, elencoSog))
        Dichiarazioni.DBGallarex.ExecQry(flx, dt1, conn, Nothing)

        flx = CStr(SqlAttiLocazioneManualiLight(campiAttiLocazioneManuali, elencoSog))
        Dichiarazioni.DBGallarex.ExecQry(flx, dt2, conn, Nothing)

        Return dt1.Rows.Count + dt2.Rows.Count
    End Function

    ''' <summary>
    ''' Presence test built on RicercaLight, so unlike PresenzaBancaDati it has no import-type or
    ''' latest-file conditions; any count above zero means data exists.
    ''' </summary>
    Public Shared Function PresenzaBancaDatiLight(ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As Boolean
        Dim TLD As String = Enterprise.MappaTabella("locazionicontrattitelematicidati", Enterprise.BancaDati.Locazioni)
        Dim TLMD As String = Enterprise.MappaTabella("locazioniattimanualidati", Enterprise.BancaDati.Locazioni)

        ' IDDati is selected only to give each query one column; any returned row counts.
        Return RicercaLight(TLD & ".IDDati", TLMD & ".IDDati", elencoSog, conn) > 0

    End Function

End Class
