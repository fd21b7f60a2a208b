''' <summary>
''' Builds and runs SQL for lease data: one combined search over telematic contracts, telematic
''' contracts with property identifiers and manual lease acts, plus detail queries for a single
''' record. Ricerca passes the same filter arguments to the three Sql builders, wraps each returned
''' SELECT in parentheses, joins them with UNION and fills a new DataTable through
''' DBGallarex.ExecQry. Each builder limits its branch to one TipoImport value through
''' locazioniimport. A filter that a branch has no columns for adds an always-false condition to
''' that branch instead of raising an error. The detail functions take an IDDati key and return one
''' DataTable each.
''' </summary>
Public Class Locazioni
    ''' <summary>
    ''' These values are compared with locazioniimport.fIDLocazioniTipoImport; the builders in this
    ''' class fix their branches to 1, 5 and 4, and no code in this class uses 2 or 3.
    ''' </summary>
    Public Enum TipoImport
        ContrattiTelematici = 1
        VariazioniContrattiTelematici = 2
        ContrattiLocazioneManuali = 3
        AttiLocazioneManuali = 4
        ContrattiTelematiciConIdentificativi = 5
    End Enum

    ''' <summary>
    ''' The three column lists are separate because each branch selects from different tables. UNION
    ''' still needs all three SELECT lists to agree in number of columns and to have compatible
    ''' types, so a column added to one list must be matched in the other two. Every other argument
    ''' goes unchanged to all three builders, and each builder decides which filters it can apply.
    ''' </summary>
    Public Shared Function Ricerca(ByVal colonneElencoLT As String, ByVal colonneElencoLTI As String, ByVal colonneElencoAM As String,
                                ByVal codFlusso As String, ByVal cf As String, ByVal indirizzo As String, ByVal numeroContratto As String, ByVal codiceOggetto As String, ByVal anno As String, ByVal conVariazione As Boolean, ByVal rimuoviDuplicati As Boolean,
                                ByVal filtroFlusso As String, ByVal filtroNegozio As String,
                                ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroCFIn As List(Of String)) As DataTable


        Ricerca = New DataTable


        Dim qry As String

        ' Each branch is put in parentheses so that its own WHERE clause, including the correlated
        ' duplicate subquery, stays with that SELECT when the texts are joined.
        qry = "(" & SqlLocazioniTelematiche(colonneElencoLT, codFlusso, cf, indirizzo, numeroContratto, codiceOggetto, anno, conVariazione, rimuoviDuplicati, filtroFlusso, filtroNegozio, filtroSez, filtroFog, filtroNum, filtroSub, filtroCFIn) & ")"
        ' This is a plain UNION, not UNION ALL, so rows that are identical in every selected
        ' column collapse into one. Rows that differ only in a joined column, such as a second
        ' subject, stay separate.
        qry = qry & " UNION "
        qry = qry & "(" & SqlLocazioniTelematicheConIdentificativi(colonneElencoLTI, codFlusso, cf, indirizzo, numeroContratto, codiceOggetto, anno, conVariazione, rimuoviDuplicati, filtroFlusso, filtroNegozio, filtroSez, filtroFog, filtroNum, filtroSub, filtroCFIn) & ")"
        qry = qry & " UNION "
        qry = qry & " (" & SqlAttiLocazioneManuali(colonneElencoAM, codFlusso, cf, indirizzo, numeroContratto, codiceOggetto, anno, conVariazione, rimuoviDuplicati, filtroFlusso, filtroNegozio, filtroSez, filtroFog, filtroNum, filtroSub, filtroCFIn) & ")"

        ' The query runs once and fills the DataTable created above, which is what the function
        ' returns.
        DBGallarex.ExecQry(qry, Ricerca, Nothing, Nothing)


    End Function


    ''' <summary>
    ''' Returns SQL text without running it. The query covers telematic contracts of type
    ''' ContrattiTelematici, joined to their subjects, lookup tables and any matching variation
    ''' records. Blank string filters are skipped, and a filter this branch has no columns for
    ''' empties the whole branch.
    ''' </summary>
    Public Shared Function SqlLocazioniTelematiche(ByVal colonneElenco As String,
                                                     ByVal codFlusso As String, ByVal cf As String, ByVal indirizzo As String, ByVal numeroContratto As String, ByVal codiceOggetto As String, ByVal anno As String, ByVal conVariazione As Boolean, ByVal rimuoviDuplicati As Boolean,
                                                     ByVal filtroFlusso As String, ByVal filtroNegozio As String,
                                                     ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroCFIn As List(Of String))

        Dim tableLD As String
        Dim tableLS As String
        Dim tableLTDS As String
        Dim tableC As String
        Dim tableTC As String
        Dim tableO As String
        Dim tableVarD As String
        Dim tableVarS As String
        Dim tableI As String
        Dim qry As String

        ' Table names are held in locals so that each is written once. The duplicate subquery
        ' below uses these names without an alias to refer to the outer row.
        tableLD = "locazionicontrattitelematicidati"
        tableLS = "locazionitipisoggetti"
        tableLTDS = "locazionicontrattitelematicisoggetti"
        tableC = "comuni"
        tableTC = "locazionitipicanoni"
        tableO = "locazionioggetti"

        tableVarD = "locazionivariazionicontrattitelematicidati"
        tableVarS = "locazionivariazionicontrattitelematicisoggetti"

        tableI = "locazioniimport"

        qry = " SELECT " & colonneElenco

        ' The seven opening parentheses pair with the closing ones at the end of the first seven
        ' JOINs, so the eight joins nest one per level. Adding a join needs one more parenthesis
        ' on each side to keep the nesting balanced.
        qry = qry & " FROM (((((((" & tableLD

        qry = qry & "               LEFT JOIN " & tableLTDS & " ON " & tableLTDS & ".fIDDati = " & tableLD & ".IDDati)  "
        qry = qry & "               LEFT JOIN " & tableC & " ON " & tableC & ".codice_catastale = " & tableLD & ".Comune) "
        qry = qry & "               LEFT JOIN " & tableLS & " ON " & tableLS & ".CodiceSoggetto = " & tableLTDS & ".TipoSoggetto) "
        qry = qry & "               LEFT JOIN " & tableTC & " ON " & tableTC & ".CodiceCanone = " & tableLD & ".TipoCanone) "
        qry = qry & "               LEFT JOIN " & tableO & "    ON " & tableLD & ".CodiceOggetto = " & tableO & ".CodiceOggetto) "

        ' Variation data is matched on Anno, Serie and Numero only, without Comune. Contracts with
        ' no variation get NULL in every variation column.
        qry = qry & "               LEFT JOIN " & tableVarD & " ON ((" & tableLD & ".Anno = " & tableVarD & ".Anno) "
        qry = qry & "                                                                             AND  (" & tableLD & ".Serie = " & tableVarD & ".Serie) "
        qry = qry & "                                                                             AND  (" & tableLD & ".Numero = " & tableVarD & ".Numero))) "
        ' Variation subjects are matched on six columns: fiscal code, subject type, progressive,
        ' Numero, Serie and Anno. Each original subject row therefore picks up the variation for
        ' that same subject of that same contract.
        qry = qry & "               LEFT JOIN " & tableVarS & " ON ((" & tableLTDS & ".CodiceFiscale = " & tableVarS & ".CodiceFiscale) "
        qry = qry & "                                                                                 AND  (" & tableLTDS & ".TipoSoggetto = " & tableVarS & ".TipoSoggetto) "
        qry = qry & "                                                                                 AND  (" & tableLTDS & ".ProgressivoSoggetto = " & tableVarS & ".ProgressivoSoggetto) "
        qry = qry & "                                                                                 AND  (" & tableLTDS & ".Numero = " & tableVarS & ".Numero) "
        qry = qry & "                                                                                 AND  (" & tableLTDS & ".Serie = " & tableVarS & ".Serie) "
        qry = qry & "                                                                                 AND  (" & tableLTDS & ".Anno = " & tableVarS & ".Anno)))"

        ' The import join supplies the type condition below and the DataFile that the duplicate
        ' check compares.
        qry = qry & "               LEFT JOIN " & tableI & " ON " & tableLD & ".fidImport=" & tableI & ".IDImport "

        qry = qry & " WHERE 1=1 "
        ' This condition tests a column of the LEFT JOINed import table. Rows whose fidImport has
        ' no import record therefore drop out, because their fIDLocazioniTipoImport is NULL.
        qry = qry & " AND " & tableI & ".fIDLocazioniTipoImport=" & DBGallarex.fNum(Fn.cnInt(TipoImport.ContrattiTelematici).ToString)

        ' filtroFlusso adds a second equality on the same column, so it can only switch the branch
        ' on or off. With filtroFlusso = "4", this branch requires type 1 and type 4 at once and
        ' returns nothing, which leaves only the manual acts branch in Ricerca's union.
        If filtroFlusso.Trim <> "" Then
            qry = qry & " AND " & tableI & ".fIDLocazioniTipoImport=" & DBGallarex.fNum(filtroFlusso)
        End If

        ' codFlusso limits the rows to one import by its IDImport value, while filtroFlusso above
        ' selects by import type.
        If codFlusso.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".fIDImport=" & DBGallarex.fNum(codFlusso)
        End If

        ' The fiscal code gets % on both sides before quoting, so it matches as a substring
        ' anywhere in CodiceFiscale.
        If cf.Trim <> "" Then
            qry = qry & " AND " & tableLTDS & ".CodiceFiscale LIKE " & DBGallarex.fStr("%" & cf & "%")
        End If

        ' The list of fiscal codes applies only when the list object exists, and Nothing means no
        ' limit. The substring filter above can apply as well.
        If filtroCFIn IsNot Nothing Then
            qry = qry & " AND " & DBGallarex.InFilter(filtroCFIn, tableLTDS & ".CodiceFiscale", False, False)
        End If


        If indirizzo.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".Indirizzo LIKE " & DBGallarex.fStr("%" & indirizzo & "%")
        End If

        If numeroContratto.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".Numero = " & DBGallarex.fNum(numeroContratto)
        End If

        If codiceOggetto.Trim <> "" Then
            qry = qry & " AND " & DBGallarex.fCnLng(tableLD & ".CodiceOggetto") & " = " & DBGallarex.fStr(codiceOggetto)
        End If

        If anno.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".Anno = " & DBGallarex.fNum(anno)
        End If

        ' This branch does not join any negozio data, so a negozio filter adds 1=0 and the branch
        ' contributes no rows, rather than rows that ignore the filter.
        If filtroNegozio.Trim <> "" Then
            qry = qry & " AND 1=0"
        End If

        ' Keeps only contracts that have a variation of the contract data or of one of their
        ' subjects, found by a variation key being non-NULL after the LEFT JOINs.
        If conVariazione Then
            qry = qry & " AND (" & tableVarD & ".IDDati IS NOT NULL    OR " & tableVarS & ".fIDDati IS NOT NULL) "
        End If

        ' The Sez, Fog, Num and Sub filters need property columns that this branch does not join,
        ' so any one of them empties the branch.
        If filtroSez.Trim <> "" Or filtroFog.Trim <> "" Or filtroNum.Trim <> "" Or filtroSub.Trim <> "" Then
            qry = qry & " AND 1=0 "
        End If

        ' Keeps a row only when no row with the same Anno, Numero, Comune and fiscal code exists
        ' in an import with a later DataFile. Example: the same contract and subject appear in
        ' imports A and B, and B's DataFile is later. For A's row the subquery counts 1, so the
        ' row is dropped; for B's row it counts 0, so the row stays. If the two DataFile values
        ' are equal, both rows are kept.
        If rimuoviDuplicati Then
            qry = qry & "  AND  " & _
                    "( " & _
                            "SELECT COUNT(*) " & _
                            "  FROM (( " & tableLD & " da" & _
                            "               INNER JOIN  " & tableLTDS & " so ON da.iddati=so.fiddati ) " & _
                            "              INNER JOIN  " & tableI & " li ON da.fIDImport=li.IDImport) " & _
                            "WHERE " & _
                            "      da.anno= " & tableLD & ".Anno " & _
                            "  AND da.Numero=  " & tableLD & ".Numero " & _
                            "  AND so.CodiceFiscale= " & tableLTDS & ".CodiceFiscale" & _
                            " AND da.Comune= " & tableLD & ".Comune" & _
                            " AND li.DataFile> " & tableI & ".DataFile" & _
                    " ) IN (0)"
        End If

        Return qry

    End Function

    ''' <summary>
    ''' Built like SqlLocazioniTelematiche but for type ContrattiTelematiciConIdentificativi. The
    ''' property table and the negozio lookup replace the variation tables, so the negozio and
    ''' property filters work here and the variation filter does not.
    ''' </summary>
    Public Shared Function SqlLocazioniTelematicheConIdentificativi(ByVal colonneElenco As String,
                                                     ByVal codFlusso As String, ByVal cf As String, ByVal indirizzo As String, ByVal numeroContratto As String, ByVal codiceOggetto As String, ByVal anno As String, ByVal conVariazione As Boolean, ByVal rimuoviDuplicati As Boolean,
                                                     ByVal filtroFlusso As String, ByVal filtroNegozio As String,
                                                     ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroCFIn As List(Of String))

        Dim tableLD As String
        Dim tableLS As String
        Dim tableLTDS As String
        Dim tableC As String
        Dim tableTC As String
        Dim tableO As String

        Dim tableI As String
        Dim tableLTDI As String
        Dim tableLTDN As String

        Dim qry As String

        tableLD = "locazionicontrattitelematicidati"
        tableLS = "locazionitipisoggetti"
        tableLTDS = "locazionicontrattitelematicisoggetti"
        tableC = "comuni"
        tableTC = "locazionitipicanoni"
        tableO = "locazionioggetti"


        tableI = "locazioniimport"
        tableLTDI = "locazionicontrattitelematiciimmobili"
        tableLTDN = "locazionicontrattitelematicinegozi"

        qry = " SELECT " & colonneElenco

        qry = qry & " FROM (((((((" & tableLD

        qry = qry & "               LEFT JOIN " & tableLTDS & " ON " & tableLTDS & ".fIDDati = " & tableLD & ".IDDati)  "
        ' The query produces one row per property, multiplied by the subject rows joined above. A
        ' contract with two subjects and three properties gives six rows before projection.
        qry = qry & "               LEFT JOIN " & tableLTDI & " ON " & tableLTDI & ".fIDDati = " & tableLD & ".IDDati)  "
        qry = qry & "               LEFT JOIN " & tableC & " ON " & tableC & ".codice_catastale = " & tableLD & ".Comune) "
        qry = qry & "               LEFT JOIN " & tableLS & " ON " & tableLS & ".CodiceSoggetto = " & tableLTDS & ".TipoSoggetto) "
        qry = qry & "               LEFT JOIN " & tableTC & " ON " & tableTC & ".CodiceCanone = " & tableLD & ".TipoCanone) "
        qry = qry & "               LEFT JOIN " & tableO & "    ON " & tableLD & ".CodiceOggetto = " & tableO & ".CodiceOggetto) "

        ' Here the import join sits inside the nesting and the negozio join comes last without a
        ' parenthesis. The seven parentheses again cover the first seven of eight joins.
        qry = qry & "               LEFT JOIN " & tableI & " ON " & tableLD & ".fidImport=" & tableI & ".IDImport) "
        qry = qry & "               LEFT JOIN " & tableLTDN & " ON " & tableLD & ".CodiceNegozio=" & tableLTDN & ".CodiceNegozio "

        qry = qry & " WHERE 1=1 "
        qry = qry & " AND " & tableI & ".fIDLocazioniTipoImport=" & DBGallarex.fNum(Fn.cnInt(TipoImport.ContrattiTelematiciConIdentificativi).ToString)

        If filtroFlusso.Trim <> "" Then
            qry = qry & " AND " & tableI & ".fIDLocazioniTipoImport=" & DBGallarex.fNum(filtroFlusso)
        End If

        If codFlusso.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".fIDImport=" & DBGallarex.fNum(codFlusso)
        End If

        If cf.Trim <> "" Then
            qry = qry & " AND " & tableLTDS & ".CodiceFiscale LIKE " & DBGallarex.fStr("%" & cf & "%")
        End If

        If filtroCFIn IsNot Nothing Then
            qry = qry & " AND " & DBGallarex.InFilter(filtroCFIn, tableLTDS & ".CodiceFiscale", False, False)
        End If


        If indirizzo.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".Indirizzo LIKE " & DBGallarex.fStr("%" & indirizzo & "%")
        End If

        If numeroContratto.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".Numero = " & DBGallarex.fNum(numeroContratto)
        End If

        If codiceOggetto.Trim <> "" Then
            qry = qry & " AND " & DBGallarex.fCnLng(tableLD & ".CodiceOggetto") & " = " & DBGallarex.fStr(codiceOggetto)
        End If

        If anno.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".Anno = " & DBGallarex.fNum(anno)
        End If

        ' The negozio code is compared as quoted text with the contract's own CodiceNegozio, not
        ' with the joined lookup table.
        If filtroNegozio.Trim <> "" Then
            qry = qry & " AND " & tableLD & ".CodiceNegozio=" & DBGallarex.fStr(filtroNegozio)
        End If

        ' No variation tables are joined in this branch, so asking for variations empties it.
        If conVariazione Then
            qry = qry & " AND 1=0 "
        End If

        ' Each of the four property filters is an exact text match on the joined property row. A
        ' contract matches when one of its properties meets every part that was given.
        If filtroSez.Trim <> "" Then
            qry = qry & " AND " & tableLTDI & ".SezioneUrbana=" & DBGallarex.fStr(filtroSez)
        End If

        If filtroFog.Trim <> "" Then
            qry = qry & " AND " & tableLTDI & ".Foglio=" & DBGallarex.fStr(filtroFog)
        End If

        If filtroNum.Trim <> "" Then
            qry = qry & " AND " & tableLTDI & ".Particella=" & DBGallarex.fStr(filtroNum)
        End If

        If filtroSub.Trim <> "" Then
            qry = qry & " AND " & tableLTDI & ".Subalterno=" & DBGallarex.fStr(filtroSub)
        End If

        ' Uses the same latest-import rule as the plain telematic branch, but the key also
        ' includes SottoNumero and ProgressivoNegozio. Two rows that differ only in those columns
        ' are both kept.
        If rimuoviDuplicati Then
            qry = qry & "  AND  " & _
                    "( " & _
                            "SELECT COUNT(*) " & _
                            "  FROM (( " & tableLD & " da" & _
                            "               INNER JOIN  " & tableLTDS & " so ON da.iddati=so.fiddati ) " & _
                            "              INNER JOIN  " & tableI & " li ON da.fIDImport=li.IDImport) " & _
                            "WHERE " & _
                            "      da.anno= " & tableLD & ".Anno " & _
                            "  AND da.Numero=  " & tableLD & ".Numero " & _
                            "  AND da.SottoNumero=  " & tableLD & ".SottoNumero " & _
                            "  AND da.ProgressivoNegozio=  " & tableLD & ".ProgressivoNegozio " & _
                            "  AND so.CodiceFiscale= " & tableLTDS & ".CodiceFiscale" & _
                            " AND da.Comune= " & tableLD & ".Comune" & _
                            " AND li.DataFile> " & tableI & ".DataFile" & _
                    " ) IN (0)"
        End If

        Return qry

    End Function

    ''' <summary>
    ''' Builds the SELECT for manual lease acts of type AttiLocazioneManuali, using their own data,
    ''' subject and negozio tables instead of the telematic ones. The import, fiscal code, number,
    ''' year and negozio filters apply. The variation and property filters empty the branch.
    ''' </summary>
    Public Shared Function SqlAttiLocazioneManuali(ByVal colonneElenco As String,
                                                     ByVal codFlusso As String, ByVal cf As String, ByVal indirizzo As String, ByVal numeroContratto As String, ByVal codiceOggetto As String, ByVal anno As String, ByVal conVariazione As Boolean, ByVal rimuoviDuplicati As Boolean,
                                                     ByVal filtroFlusso As String, ByVal filtroNegozio As String,
                                                     ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroCFIn As List(Of String))

        Dim tableD As String
        Dim tableS As String
        Dim tableN As String
        Dim tableLS As String
        Dim tableI As String
        Dim qry As String




        tableD = "locazioniattimanualidati"
        tableS = "locazioniattimanualisoggetti"
        tableN = "locazioniattimanualinegozi"
        tableLS = "locazionitipisoggetti"

        tableI = "locazioniimport"

        qry = "  SELECT  " & colonneElenco

        ' Three opening parentheses for four joins, nested the same way as in the telematic
        ' builders.
        qry = qry & " FROM (((" & tableD

        ' Subjects are matched on both the import id and the data id, so a subject row only joins
        ' data from the same import.
        qry = qry & "        LEFT JOIN " & tableS & " ON (" & tableD & ".fIDImport = " & tableS & ".fIDImport)"
        qry = qry & "                                                           AND (" & tableD & ".IDDati = " & tableS & ".fIDDati)) "
        qry = qry & "        LEFT JOIN " & tableN & " ON " & tableD & ".CodiceNegozio = " & tableN & ".CodiceNegozio) "
        qry = qry & "        LEFT JOIN " & tableI & " ON " & tableD & ".fIDImport=" & tableI & ".IDImport) "
        qry = qry & "        LEFT JOIN " & tableLS & " ON " & tableS & ".TipoSoggetto = " & tableLS & ".CodiceSoggetto"

        qry = qry & " WHERE 1=1 "
        ' AttiLocazioneManuali is 4. As in the other builders, a WHERE test on the LEFT JOINed
        ' import table drops rows that have no import record.
        qry = qry & " AND " & tableI & ".fIDLocazioniTipoImport=" & DBGallarex.fNum(Fn.cnInt(TipoImport.AttiLocazioneManuali).ToString)

        If filtroFlusso.Trim <> "" Then
            qry = qry & " AND " & tableI & ".fIDLocazioniTipoImport=" & DBGallarex.fNum(filtroFlusso)
        End If

        If codFlusso.Trim <> "" Then
            qry = qry & " AND " & tableD & ".fIDImport=" & DBGallarex.fNum(codFlusso)
        End If

        If cf.Trim <> "" Then
            qry = qry & " AND " & tableS & ".CodiceFiscale LIKE " & DBGallarex.fStr("%" & cf & "%")
        End If

        If filtroCFIn IsNot Nothing Then
            qry = qry & " AND " & DBGallarex.InFilter(filtroCFIn, tableS & ".CodiceFiscale", False, False)
        End If

        If numeroContratto.Trim <> "" Then
            qry = qry & " AND " & tableD & ".Numero = " & DBGallarex.fNum(numeroContratto)
        End If

        If anno.Trim <> "" Then
            qry = qry & " AND " & tableD & ".Anno = " & DBGallarex.fNum(anno)
        End If

        ' The negozio filter is an exact text match on the act's CodiceNegozio.
        If filtroNegozio.Trim <> "" Then
            qry = qry & " AND " & tableD & ".CodiceNegozio=" & DBGallarex.fStr(filtroNegozio)
        End If

        ' Manual acts have no variation tables here, so asking for variations removes this branch
        ' from the union.
        If conVariazione Then
            qry = qry & " AND 1=0 "
        End If

        ' No property table is joined for manual acts, so any Sez, Fog, Num or Sub filter removes
        ' this branch from the union.
        If filtroSez.Trim <> "" Or filtroFog.Trim <> "" Or filtroNum.Trim <> "" Or filtroSub.Trim <> "" Then
            qry = qry & " AND 1=0 "
        End If

        Return qry

    End Function
    ''' <summary>
    ''' Returns the property rows linked to one telematic contract through fIDDati. The query has no
    ''' joins, so each stored property gives exactly one output row.
    ''' </summary>
    Public Shared Function LocazioneTelematicaDettaglioImmobili(ByVal iddati As String) As DataTable

        LocazioneTelematicaDettaglioImmobili = New DataTable
        Dim tableD As String

        Dim qry As String

        tableD = "locazionicontrattitelematiciimmobili"


        qry = "  SELECT SezioneUrbana,Foglio,Particella,Subalterno,Indirizzo "
        qry = qry & " FROM " & tableD

        qry = qry & " WHERE " & tableD & ".fIDDati=" & DBGallarex.fNum(iddati)

        DBGallarex.ExecQry(qry, LocazioneTelematicaDettaglioImmobili, Nothing, Nothing)

    End Function

    ''' <summary>
    ''' Returns the subjects of one telematic contract, using residence data from a matching
    ''' variation subject in place of the original values when one exists.
    ''' </summary>
    Public Shared Function LocazioneTelematicaDettaglioSoggetto(ByVal iddati As String) As DataTable

        LocazioneTelematicaDettaglioSoggetto = New DataTable
        Dim tableS As String
        Dim tableV As String
        Dim tableLS As String
        Dim tableI As String

        Dim qry As String


        tableS = "locazionicontrattitelematicisoggetti"
        tableV = "locazionivariazionicontrattitelematicisoggetti"
        tableLS = "locazionitipisoggetti"
        tableI = "locazioniimport"

        ' Each residence column uses DBGallarex.IIf on a count of imports whose IDImport equals
        ' the variation row's fIDImport. If the count is above zero the variation value is shown;
        ' otherwise the original value is shown. When no variation matches, the LEFT JOIN leaves
        ' fIDImport NULL, the count is 0, and the original address appears. If several variation
        ' rows match one subject, that subject appears once for each of them.
        qry = " SELECT " & tableS & ".ProgressivoSoggetto, " & tableLS & ".DescrizioneTipoSoggetto, " & tableS & ".CodiceFiscale, " & tableS & ".Sesso, " &
                    tableS & ".CittaNascita, " & tableS & ".ProvinciaNascita, " & DBGallarex.fDateR(tableS & ".DataNascita") & " AS FDataNascita," &
                    DBGallarex.IIf("(SELECT COUNT(*) FROM " & tableI & " WHERE IDImport=" & tableV & ".fIDImport)>0", tableV & ".CittaResidenza ", tableS & ".CittaResidenza") & " AS CittaResidenza," &
                    DBGallarex.IIf("(SELECT COUNT(*) FROM " & tableI & " WHERE IDImport=" & tableV & ".fIDImport)>0", tableV & ".ProvinciaResidenza ", tableS & ".ProvinciaResidenza") & " AS ProvinciaResidenza," &
                    DBGallarex.IIf("(SELECT COUNT(*) FROM " & tableI & " WHERE IDImport=" & tableV & ".fIDImport)>0", tableV & ".IndirizzoResidenza ", tableS & ".IndirizzoResidenza") & " AS IndirizzoResidenza," &
                    DBGallarex.IIf("(SELECT COUNT(*) FROM " & tableI & " WHERE IDImport=" & tableV & ".fIDImport)>0", tableV & ".Civico ", tableS & ".Civico") & " AS Civico," &
                    DBGallarex.fDateR(tableS & ".DataSubentro") & " AS FDataSubentro, " & DBGallarex.fDateR(tableS & ".DataCessione") & " AS FDataCessione " &
                    " FROM ( " & tableS & "                 LEFT JOIN " & tableV & " ON (" & tableS & ".CodiceFiscale = " & tableV & ".CodiceFiscale) " &
                                                                                    "     AND (" & tableS & ".TipoSoggetto = " & tableV & ".TipoSoggetto) " &
                                                                                    "     AND (" & tableS & ".ProgressivoSoggetto = " & tableV & ".ProgressivoSoggetto) " &
                                                                                    "     AND (" & tableS & ".Numero = " & tableV & ".Numero) " &
                                                                                    "     AND (" & tableS & ".Serie = " & tableV & ".Serie) " &
                                                                                    "     AND (" & tableS & ".Anno = " & tableV & ".Anno)) " &
                    "                LEFT JOIN " & tableLS & " ON " & tableS & ".TipoSoggetto = " & tableLS & ".CodiceSoggetto " &
                    " WHERE " & tableS & ".fIDDati=" & DBGallarex.fNum(iddati)

        DBGallarex.ExecQry(qry, LocazioneTelematicaDettaglioSoggetto, Nothing, Nothing)

    End Function
    ''' <summary>
    ''' Returns the subjects of one manual lease act by fIDDati, with the subject type description
    ''' from the lookup table and the subentro and cessione dates formatted by fDateR.
    ''' </summary>
    Public Shared Function AttiLocazioneSoggetto(ByVal iddati As String) As DataTable

        AttiLocazioneSoggetto = New DataTable
        Dim tableS As String
        Dim tableLS As String

        Dim qry As String


        tableS = "locazioniattimanualisoggetti"
        tableLS = "locazionitipisoggetti"

        qry = " SELECT " & tableS & ".ProgressivoSoggetto, " & tableLS & ".DescrizioneTipoSoggetto, " & tableS & ".CodiceFiscale," &
                    DBGallarex.fDateR(tableS & ".DataSubentro") & " AS FDataSubentro , " & DBGallarex.fDateR(tableS & ".DataCessione") & " AS FDataCessione " &
                    " FROM ( " & tableS & "                 LEFT JOIN " & tableLS & " ON " & tableS & ".TipoSoggetto = " & tableLS & ".CodiceSoggetto) " &
                    " WHERE " & tableS & ".fIDDati=" & DBGallarex.fNum(iddati)

        DBGallarex.ExecQry(qry, AttiLocazioneSoggetto, Nothing, Nothing)

    End Function
    ''' <summary>
    ''' Returns the main data of one manual lease act by its IDDati, together with its negozio
    ''' description.
    ''' </summary>
    Public Shared Function AttiLocazioneDettaglio(ByVal iddati As String) As DataTable

        AttiLocazioneDettaglio = New DataTable
        Dim tableD As String
        Dim tableN As String

        Dim qry As String


        tableD = "locazioniattimanualidati"
        tableN = "locazioniattimanualinegozi"

        ' Importocanone is divided by 100.00 before fImpR, so a stored 125000 is shown as 1250.00.
        ' The decimal literal keeps the division from truncating on engines that divide integers
        ' to an integer.
        qry = " SELECT " & tableD & ".Ufficio, " & tableD & ".Anno, " & tableD & ".Serie, " & tableD & ".Numero, " & tableD & ".DataRegistrazione, " &
                    DBGallarex.fDateR(tableD & ".DataStipula") & " AS FDataStipula, " & DBGallarex.fImpR("Importocanone/100.00") & " AS ImpCanone, " &
                    DBGallarex.fDateR(tableD & ".DataInizio") & " AS FDataInizio, " & DBGallarex.fDateR(tableD & ".DataFine") & " AS FDataFine," &
                    tableN & ".DescrizioneNegozio" &
                    " FROM ( " & tableD & "                 LEFT JOIN " & tableN & " ON " & tableD & ".CodiceNegozio=" & tableN & ".CodiceNegozio) " &
                    " WHERE " & tableD & ".IDDati=" & DBGallarex.fNum(iddati)

        DBGallarex.ExecQry(qry, AttiLocazioneDettaglio, Nothing, Nothing)

    End Function
    ''' <summary>
    ''' Returns the main data of one telematic contract by IDDati, with the canone type, comune,
    ''' object and negozio descriptions. The address comes from a matching variation when one
    ''' exists.
    ''' </summary>
    Public Shared Function LocazioneTelematicaDettaglio(ByVal iddati As String) As DataTable

        LocazioneTelematicaDettaglio = New DataTable
        Dim tableLD As String
        Dim tableTC As String
        Dim tableC As String
        Dim tableVarD As String
        Dim tableO As String
        Dim tableI As String
        Dim tableN As String
        Dim qry As String


        tableLD = "locazionicontrattitelematicidati"
        tableTC = "locazionitipicanoni"
        tableC = "comuni"
        tableVarD = "locazionivariazionicontrattitelematicidati"
        tableO = "locazionioggetti"
        tableI = "locazioniimport"
        tableN = "locazionicontrattitelematicinegozi"

        ' Unlike the search query, the variation join here also requires the same Comune. The
        ' address switch works as in LocazioneTelematicaDettaglioSoggetto: a variation whose
        ' fIDImport is found in locazioniimport supplies Indirizzo, and otherwise the contract's
        ' own Indirizzo is used. Five joins nest under four parentheses, with the negozio join
        ' last.
        qry = " SELECT " & tableLD & ".Ufficio, " & tableLD & ".Anno, " & tableLD & ".Serie, " & tableLD & ".Numero, " &
                    DBGallarex.fDateR(tableLD & ".DataRegistrazione") & " AS FDataRegistrazione, " & DBGallarex.fDateR(tableLD & ".DataStipula") & " AS FDataStipula, " & tableO & ".DescrizioneOggetto, " & DBGallarex.fImpR("Importocanone/100.00") & " AS ImpCanone, " & tableTC & ".Descrizione, " &
                    DBGallarex.fDateR(tableLD & ".DataInizio") & " AS FDataInizio, " & DBGallarex.fDateR(tableLD & ".DataFine") & " AS FDataFine, " & tableC & ".comune, " & tableC & ".provincia," &
                    DBGallarex.IIf("(SELECT COUNT(*) FROM " & tableI & " WHERE IDImport=" & tableVarD & ".fIDImport)>0", tableVarD & ".Indirizzo", tableLD & ".Indirizzo") & " AS Indirizzo," &
                    tableN & ".DescrizioneNegozio" &
                    " FROM (((( " & tableLD & "                 LEFT JOIN " & tableTC & " ON " & tableLD & ".TipoCanone = " & tableTC & ".CodiceCanone) " &
                                                                                                  " LEFT JOIN " & tableC & " ON " & tableLD & ".Comune = " & tableC & ".codice_catastale) " &
                                                                                                  " LEFT JOIN " & tableVarD & " ON (" & tableLD & ".Anno = " & tableVarD & ".Anno) " &
                                                                                                                                  " AND (" & tableLD & ".Serie = " & tableVarD & ".Serie) " &
                                                                                                                                  " AND (" & tableLD & ".Numero = " & tableVarD & ".Numero) " &
                                                                                                                                    " AND (" & tableLD & ".Comune = " & tableVarD & ".Comune)) " &
                                                                                                  " LEFT JOIN " & tableO & " ON " & tableLD & ".CodiceOggetto = " & tableO & ".CodiceOggetto) " &
                                                                                                  " LEFT JOIN " & tableN & " ON " & tableLD & ".CodiceNegozio=" & tableN & ".CodiceNegozio" &
                    " WHERE " & tableLD & ".IDDati=" & DBGallarex.fNum(iddati)

        DBGallarex.ExecQry(qry, LocazioneTelematicaDettaglio, Nothing, Nothing)

    End Function
End Class
