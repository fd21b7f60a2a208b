' Runs the SQL lookups for the first processing stage, which sets TARSU waste-tax denunciations
' against other data banks: TARSU denunciations filtered by cadastral identifier, TARSU property
' and owner details, ICI declarations, inheritance successions, lease contracts, and unit ids from
' the TARSU metric data. Each method builds its query as concatenated SQL through the
' Dichiarazioni.DB helpers (IsNULL, Trim, fStr, fNum, Concat, InFilter) and returns the DataTable
' that ExecQry fills. Some results feed others. Elaborazione1OttieniSuccessioni returns fiddefunto
' values, and Elaborazione1OttieniLocazione returns TipoFlusso and IDDati.
' Elaborazione1SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu reads exactly those columns.
' The TARSU detail lookups take the keys returned by the identifier query.
Imports accertaTu.Data

Partial Public Class Report15BonificaBancaDatiDenunceTarsu

#Region "Elaborazione1"

    ''' <summary>
    ''' Returns one distinct row per pairing of a TARSU object's cadastral identifier with its
    ''' denunciation. Blank text filters are ignored, so all-empty arguments with both flags False
    ''' return every denunciation whose object has foglio, mappale and subalterno filled in.
    ''' </summary>
    Public Function Elaborazione1OttieniIdentificativiImmobiliAnalizzare(ByVal filtroSezione As String, _
                                                                          ByVal filtroFoglio As String, _
                                                                          ByVal filtroNumero As String, _
                                                                          ByVal filtroSubaltero As String, _
                                                                          ByVal filtroCategoria As String, _
                                                                          ByVal filtroSoloPosizioniAttive As Boolean, _
                                                                          ByVal includiIdentificativiSoloFoglioNumero As Boolean)
        Dim Qry As String
        Dim Tbl As DataTable = Nothing
        ' Denunciations are joined to their objects on year, number, contributor and object code
        ' together, and to the contributor register, so a denunciation with no matching object or
        ' contributor row is left out.
        Qry = "  SELECT DISTINCT eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale, etd.NumeroDenuncia,etd.CodiceContribuenteTARSU,etd.DataDenuncia,etd.DataVariazioneDenuncia,etd.DataFineDenuncia,etd.CodiceOggetto "
        Qry &= "  FROM ((ENT_TARSUDenunce etd"
        Qry &= "        INNER JOIN ENT_TARSUAnagraficheContribuenti etc ON etd.CodiceContribuenteTARSU=etc.CodiceContribuente) "
        Qry &= "        INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
        Qry &= "                                       AND etd.NumeroDenuncia = eto.NumeroDichiarazione"
        Qry &= "                                       AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente "
        Qry &= "                                       AND etd.CodiceOggetto= eto.CodiceOggetto) "
        ' The always-true condition lets every optional filter below be appended uniformly with a
        ' leading AND.
        Qry &= " WHERE 1=1 "

        ' Each text filter is trimmed before both the emptiness test and the comparison, so "  12
        ' " filters on "12" and a string of spaces is treated as no filter.
        If filtroSezione.Trim <> "" Then
            Qry &= " AND eto.SezioneCatastale=" & Dichiarazioni.DB.fStr(filtroSezione.Trim)

        End If

        If filtroFoglio.Trim <> "" Then
            Qry &= " AND eto.FoglioCatastale=" & Dichiarazioni.DB.fStr(filtroFoglio.Trim)

        End If

        If filtroNumero.Trim <> "" Then
            Qry &= " AND eto.NumeroMappaleCatastale=" & Dichiarazioni.DB.fStr(filtroNumero.Trim)

        End If

        If filtroSubaltero.Trim <> "" Then
            Qry &= " AND eto.SubalternoCatastale=" & Dichiarazioni.DB.fStr(filtroSubaltero.Trim)

        End If

        ' A comma-separated category list becomes an IN clause; Elaborazione1ElencoCategorieFiltro
        ' never returns an empty list, so the clause is always valid SQL.
        If filtroCategoria.Trim <> "" Then
            Qry &= " AND eto.CodiceCategoriaCatastale IN (" & Elaborazione1ElencoCategorieFiltro(filtroCategoria) & ")"
        End If

        ' A position is active when its end date is still in the future according to the database
        ' clock (GETDATE) or has not been set.
        If filtroSoloPosizioniAttive = True Then
            Qry &= " AND (DataFineDenuncia>GETDATE() OR DataFineDenuncia IS NULL)"
        End If

        ' Each identifier column has its nulls replaced by '' and is trimmed before being compared
        ' with '', so null and blank values both count as missing.
        Qry &= " AND ("

        Qry &= "        ("

        Qry &= Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("FoglioCatastale", "''")) & "<>'' AND "
        Qry &= Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("NumeroMappaleCatastale", "''")) & "<>'' AND "
        Qry &= Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("SubalternoCatastale", "''")) & "<>''"

        Qry &= "        )"

        ' Optionally also admits objects known only by foglio and mappale. Without this branch, a
        ' row with foglio "5", mappale "120" and an empty subalterno is excluded.
        If includiIdentificativiSoloFoglioNumero = True Then
            Qry &= " OR (" & Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("FoglioCatastale", "''")) & "<>'' AND " & Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("NumeroMappaleCatastale", "''")) & "<>'')"
        End If

        Qry &= " )"

        ' Sorting by the identifier parts places all denunciations for the same property next to
        ' each other in the result.
        Qry &= " ORDER BY SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale "
        ' Passing Nothing as the connection here, as in the other TARSU queries, differs from the
        ' ICI, successions and metric-id queries, which pass ConnessionUtilizzare.
        Dichiarazioni.DB.ExecQry(Qry, Tbl, Nothing, Nothing)

        Return Tbl

    End Function

    ''' <summary>
    ''' Turns user input such as " 'A/2' ,A/3,, 'C''1' " into the SQL list of A/2, A/3 and C'1, each
    ''' passed through fStr. Empty pieces are skipped, and if nothing remains a single empty-string
    ''' entry is used so the caller's IN () is never empty.
    ''' </summary>
    Private Function Elaborazione1ElencoCategorieFiltro(ByVal filtroCategoria As String) As String
        Dim lst As New List(Of String)
        For Each cat As String In filtroCategoria.Split(","c)
            Dim valore As String = cat.Trim
            If valore = "" Then Continue For
            ' A value already written as a quoted literal is unwrapped and its doubled quotes
            ' undone, so fStr receives the raw text. This stops 'A/2' from ending up quoted twice;
            ' a lone "'" is shorter than 2 characters and is kept as is.
            If valore.Length >= 2 AndAlso valore.StartsWith("'") AndAlso valore.EndsWith("'") Then
                valore = valore.Substring(1, valore.Length - 2).Replace("''", "'")
            End If
            lst.Add(Dichiarazioni.DB.fStr(valore))
        Next
        If lst.Count = 0 Then lst.Add(Dichiarazioni.DB.fStr(""))
        Return String.Join(",", lst.ToArray)
    End Function

    ''' <summary>
    ''' Returns the distinct Uiu_Id values linked to any of the given fiscal codes, searching both
    ''' natural persons (TRS_Pf) and non-natural persons (TRS_Pnf). The query runs on the DBTarsu
    ''' connection rather than DB.
    ''' </summary>
    Public Function Elaborazione1OttieniImmobiliDatiMetriciTarsu(ByVal cfpiva As List(Of String))

        Dim Qry As String
        Dim Tbl As DataTable = Nothing

        Qry = " SELECT TRS_Soggetti.Uiu_Id "
        Qry &= " FROM  (TRS_Pf "
        Qry &= "         LEFT JOIN TRS_Soggetti ON TRS_Soggetti.Soggetti_Id = TRS_Pf.Soggetti_Id) "
        Qry &= "         LEFT JOIN GDT_comuni  ON GDT_comuni.codice_catastale = TRS_Pf.Comune "
        Qry &= " WHERE  1=1 "
        ' PreparaFiltroCF builds the condition on the given CF column from the list; the same list
        ' is applied to both branches.
        Qry &= " AND " & PreparaFiltroCF(cfpiva, "TRS_Pf.CF", False)
        ' UNION, not UNION ALL, so a unit owned by several of the listed subjects appears only
        ' once.
        Qry &= " UNION "
        Qry &= " SELECT TRS_Soggetti.Uiu_Id "
        Qry &= " FROM (TRS_Pnf "
        Qry &= "         LEFT JOIN TRS_Soggetti  ON TRS_Soggetti.Soggetti_Id = TRS_Pnf.Soggetti_Id)  "
        Qry &= "         LEFT JOIN GDT_comuni ON TRS_Pnf.Sede = GDT_comuni.codice_catastale "
        Qry &= " WHERE  1=1 "
        Qry &= " AND " & PreparaFiltroCF(cfpiva, "TRS_Pnf.CF", False)

        Dichiarazioni.DBTarsu.ExecQry(Qry, Tbl, Nothing, Nothing)

        Return Tbl

    End Function

    ''' <summary>
    ''' Collects fiscal codes and cadastral identifiers from the given succession and lease rows,
    ''' then returns the distinct TRS Uiu_Id values matching either an identifier or a subject. Both
    ''' tables are optional, and Nothing is returned only when neither has any row.
    ''' </summary>
    Public Function Elaborazione1SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(ByVal tblSuccessioni As DataTable, ByVal tblLocazioni As DataTable)

        If (tblSuccessioni Is Nothing OrElse tblSuccessioni.Rows.Count = 0) _
            And (tblLocazioni Is Nothing OrElse tblLocazioni.Rows.Count = 0) Then
            Return Nothing
        End If

        Dim lstCFPIVA As New List(Of String)

        Dim lstIdentificativi As New List(Of IdentificativoCatastale)

        If tblSuccessioni IsNot Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then

            For r As Integer = 0 To tblSuccessioni.Rows.Count - 1

                ' The fiddefunto column comes from Elaborazione1OttieniSuccessioni. Each one
                ' drives three lookups: the deceased's header, the inherited properties and the
                ' heirs.
                Dim tblTestataSuccessioni As DataTable = Successioni.DettaglioDefunto(tblSuccessioni.Rows(r)("fiddefunto").ToString)
                Dim tblImmobiliSuccessioni As DataTable = Successioni.DettaglioImmobili(tblSuccessioni.Rows(r)("fiddefunto").ToString)
                Dim tblEredi As DataTable = Successioni.DettaglioEredi(tblSuccessioni.Rows(r)("fiddefunto").ToString)

                ' Reads the first header row without a count check, so DettaglioDefunto must
                ' return at least one row for every fiddefunto passed in.
                lstCFPIVA.Add(tblTestataSuccessioni.Rows(0)("CFDefunto").ToString)

                For Each rwEredi As DataRow In tblEredi.Rows
                    lstCFPIVA.Add(rwEredi("CFErede").ToString)

                Next

                For Each rwImmobile As DataRow In tblImmobiliSuccessioni.Rows
                    ' Successions supply only the first particella and subalterno of each
                    ' property. The fourth constructor argument is left empty, and only Sezione,
                    ' Foglio, Numero and Subalterno are read later.
                    lstIdentificativi.Add(New IdentificativoCatastale(rwImmobile("Sezione").ToString, _
                                                                     rwImmobile("Foglio").ToString, _
                                                                     rwImmobile("Particella1").ToString, _
                                                                     "", _
                                                                     rwImmobile("Subalterno1").ToString))
                Next

            Next

        End If

        If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then

            For r As Integer = 0 To tblLocazioni.Rows.Count - 1

                ' TipoFlusso is compared as text because Elaborazione1OttieniLocazione writes it
                ' as the quoted integer of the TipoImport value. Rows whose type matches none of
                ' the cases contribute nothing.
                Select Case tblLocazioni.Rows(r)("TipoFlusso").ToString

                    Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString

                        ' Both telematic flow types share one path, reading subjects and
                        ' properties by IDDati.
                        Dim tblSoggetti As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(r)("IDDati").ToString)

                        Dim tblImmobili As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(r)("IDDati").ToString)

                        For Each rwSoggetti As DataRow In tblSoggetti.Rows
                            lstCFPIVA.Add(rwSoggetti("CodiceFiscale").ToString)
                        Next

                        For Each rwImmobile As DataRow In tblImmobili.Rows
                            lstIdentificativi.Add(New IdentificativoCatastale(rwImmobile("SezioneUrbana").ToString, _
                                                                             rwImmobile("Foglio").ToString, _
                                                                             rwImmobile("Particella").ToString, _
                                                                             "", _
                                                                             rwImmobile("Subalterno").ToString))
                        Next

                    ' Manual lease acts add fiscal codes only, so their properties can be found
                    ' only through the subject branches of the query below.
                    Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString

                        Dim tblSoggetti As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(r)("IDDati").ToString)

                        For Each rwSoggetti As DataRow In tblSoggetti.Rows
                            lstCFPIVA.Add(rwSoggetti("CodiceFiscale").ToString)
                        Next

                        'Non è previsto un dettaglio modulare degli immobili presenti per questo tipo di documento


                End Select


            Next

        End If

        Dim tbl As DataTable = Nothing

        Dim Qry As String = "  SELECT TRS_Identificativo.Uiu_Id "
        Qry &= " FROM TRS_Identificativo "
        ' Starting from the always-false 1=0 lets each identifier be appended as an OR group. With
        ' no identifiers this branch matches no rows instead of every row.
        Qry &= " WHERE (1=0 "

        For Each el As IdentificativoCatastale In lstIdentificativi
            ' Columns have nulls replaced by '' before comparison, so an identifier with an empty
            ' sezione or subalterno matches units whose value is null as well as blank.
            Qry &= "     OR (   " & Dichiarazioni.DB.IsNULL("SezUrb", "''") & "=" & Dichiarazioni.DB.fStr(el.Sezione)
            Qry &= "        AND " & Dichiarazioni.DB.IsNULL("Foglio", "''") & "= " & Dichiarazioni.DB.fStr(el.Foglio)
            Qry &= "        AND " & Dichiarazioni.DB.IsNULL("Numero", "''") & "= " & Dichiarazioni.DB.fStr(el.Numero)
            Qry &= "        AND " & Dichiarazioni.DB.IsNULL("Sub", "''") & "=" & Dichiarazioni.DB.fStr(el.Subalterno) & ")"
        Next

        Qry &= "       )"

        Qry &= " UNION "
        ' The subject branches join on both IDImport and Soggetti_Id, so a subject is tied only to
        ' units from the same import. The same fiscal-code list is checked against persons and
        ' non-persons.
        Qry &= " SELECT TRS_Soggetti.Uiu_Id "
        Qry &= " FROM TRS_Soggetti "
        Qry &= "    INNER JOIN TRS_Pf ON TRS_Soggetti.IDImport=TRS_Pf.IDImport AND TRS_Soggetti.Soggetti_Id=TRS_Pf.Soggetti_Id "
        Qry &= " WHERE " & Dichiarazioni.DB.InFilter(lstCFPIVA, "TRS_Pf.CF", False, False)
        Qry &= " UNION "
        Qry &= " SELECT  TRS_Soggetti.Uiu_Id "
        Qry &= " FROM TRS_Soggetti "
        Qry &= "    INNER JOIN TRS_Pnf ON TRS_Soggetti.IDImport=TRS_Pnf.IDImport AND TRS_Soggetti.Soggetti_Id=TRS_Pnf.Soggetti_Id "
        Qry &= " WHERE " & Dichiarazioni.DB.InFilter(lstCFPIVA, "TRS_Pnf.CF", False, False)
        Dichiarazioni.DB.ExecQry(Qry, tbl, ConnessionUtilizzare, Nothing)

        Return tbl

    End Function

    Public Function Elaborazione1OttieniLocazione(ByVal lstCFPIVAVerificare As List(Of String)) As DataTable
        ' MappaTabella resolves the logical view names to the actual tables of the Locazioni data
        ' bank; those names are reused inside the select lists.
        Dim vwLocazioneTelematicaDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim VwLocazioniAttiManualiDati As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)

        ' Passes three select lists, one per lease flow type, each tagging its rows with the
        ' TipoFlusso text and a short DescFlusso label alongside IDDati. The tagged TipoFlusso and
        ' IDDati are what the successions-and-leases method uses to route each row.
        Return GALLAREX.Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & vwLocazioneTelematicaDati & ".IDDati " _
                                       , " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & vwLocazioneTelematicaDati & ".IDDati  " _
                                       , " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & VwLocazioniAttiManualiDati & ".IDDati " _
                                       , "" _
                                       , "" _
                                       , "" _
                                       , "" _
                                       , "" _
                                       , "" _
                                       , False _
                                       , True, "", "", "", "", "", "", lstCFPIVAVerificare)

    End Function

    ''' <summary>
    ''' Returns the distinct fiddefunto of successions in which any given fiscal code appears as
    ''' heir or as deceased.
    ''' </summary>
    Public Function Elaborazione1OttieniSuccessioni(ByVal lstCFPIVAVerificare As List(Of String)) As DataTable
        Dim tblSucc As New DataTable
        Dim Qry As String

        Dim vwEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim vwDevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim vwImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim vwDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim vwComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim vwTipiDatiCatastali As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim vwDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        ' The inner joins keep only successions with at least one devolution that links an heir to
        ' a property and whose Comune is found in the comuni view. The two left joins to data
        ' types and rights do not narrow the result.
        Qry = " SELECT DISTINCT " & vwEredi & ".fiddefunto  " &
              "FROM (((((" & vwEredi & " INNER JOIN " & vwDevoluzioni & " ON (" & vwEredi & ".ProgressivoErede = " & vwDevoluzioni & ".ProgressivoErede)  " &
              "AND (" & vwEredi & ".fIDDefunto = " & vwDevoluzioni & ".fIDDefunto)  " &
              "AND (" & vwEredi & ".fIDSuccessione = " & vwDevoluzioni & ".fIDSuccessione))  INNER JOIN " & vwImmobili & " ON (" & vwDevoluzioni & ".ProgressivoImmobile = " & vwImmobili & ".ProgressivoImmobile)  " &
              "AND (" & vwDevoluzioni & ".fIDDefunto = " & vwImmobili & ".fIDDefunto)  " &
              "AND (" & vwDevoluzioni & ".fIDSuccessione = " & vwImmobili & ".fIDSuccessione))  INNER JOIN " & vwDefunti & " ON " & vwDevoluzioni & ".fIDDefunto = " & vwDefunti & ".IDDefunto)  " &
              "INNER JOIN " & vwComuni & " ON " & vwDevoluzioni & ".Comune = " & vwComuni & ".codice_catastale)  " &
              "LEFT JOIN " & vwTipiDatiCatastali & " ON " & vwImmobili & ".fIDTipoDatiCatastali=" & vwTipiDatiCatastali & ".IDTipoDatiCatastali)  " &
              "LEFT JOIN " & vwDiritti & " ON " & vwImmobili & ".fIDCodiceDirittoTrasferito=" & vwDiritti & ".IDDiritto  " &
              "WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, vwEredi & ".CFErede", False)

        ' The second branch repeats the same join chain and differs only by filtering on the
        ' deceased's code. UNION merges both branches, so a person who is both heir and deceased
        ' in the set yields each succession once.
        Qry &= " UNION "
        Qry &= " SELECT DISTINCT " & vwEredi & ".fiddefunto    " &
              "FROM (((((" & vwEredi & " INNER JOIN " & vwDevoluzioni & " ON (" & vwEredi & ".ProgressivoErede = " & vwDevoluzioni & ".ProgressivoErede)  " &
              "AND (" & vwEredi & ".fIDDefunto = " & vwDevoluzioni & ".fIDDefunto)  " &
              "AND (" & vwEredi & ".fIDSuccessione = " & vwDevoluzioni & ".fIDSuccessione))  INNER JOIN " & vwImmobili & " ON (" & vwDevoluzioni & ".ProgressivoImmobile = " & vwImmobili & ".ProgressivoImmobile)  " &
              "AND (" & vwDevoluzioni & ".fIDDefunto = " & vwImmobili & ".fIDDefunto)  " &
              "AND (" & vwDevoluzioni & ".fIDSuccessione = " & vwImmobili & ".fIDSuccessione))  INNER JOIN " & vwDefunti & " ON " & vwDevoluzioni & ".fIDDefunto = " & vwDefunti & ".IDDefunto)  " &
              "INNER JOIN " & vwComuni & " ON " & vwDevoluzioni & ".Comune = " & vwComuni & ".codice_catastale) " &
              "LEFT JOIN " & vwTipiDatiCatastali & " ON " & vwImmobili & ".fIDTipoDatiCatastali=" & vwTipiDatiCatastali & ".IDTipoDatiCatastali)  " &
              "LEFT JOIN " & vwDiritti & " ON " & vwImmobili & ".fIDCodiceDirittoTrasferito=" & vwDiritti & ".IDDiritto  " &
              "WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, vwDefunti & ".CFDefunto", False)
        Dichiarazioni.DB.ExecQry(Qry, tblSucc, ConnessionUtilizzare, Nothing)


        Return tblSucc

    End Function

    ''' <summary>
    ''' Finds ICI objects whose four identifier parts match exactly, with null columns treated as
    ''' ''. TipoRicerca tags the rows so they can be told apart from those returned by the
    ''' fiscal-code search.
    ''' </summary>
    Public Function Elaborazione1OggettiICIRicercaIdentificativo(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal subal As String) As DataTable
        Dim Qry As String
        Dim Tbl As DataTable = Nothing

        Qry = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione, eio.CodiceOggetto,eio.AbitazionePrincipale,'RicercaIdentificativo' AS TipoRicerca "
        Qry &= " FROM            ENT_ICIOggetti eio "
        Qry &= " WHERE  " & Dichiarazioni.DB.IsNULL("eio.SezioneCatastale", "''") & "=" & Dichiarazioni.DB.fStr(sez)
        Qry &= "    AND " & Dichiarazioni.DB.IsNULL("eio.FoglioCatastale", "''") & "=" & Dichiarazioni.DB.fStr(fog)
        Qry &= "    AND " & Dichiarazioni.DB.IsNULL("eio.Mappale", "''") & "=" & Dichiarazioni.DB.fStr(num)
        Qry &= "    AND " & Dichiarazioni.DB.IsNULL("eio.Subalterno", "''") & "=" & Dichiarazioni.DB.fStr(subal)
        ' Keeps only the latest declaration of each object code. For object 7 declared as 2010/3
        ' and 2012/1, the subquery returns "2012-1-7", so only that row passes. The join key is
        ' the concatenation of year, number and object code separated by '-'.
        Qry &= " AND  " & Dichiarazioni.DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione", "'-'", "eio.CodiceOggetto") & " IN "
        Qry &= "( SELECT TOP 1 " & Dichiarazioni.DB.Concat("eiov.AnnoDichiarazione", "'-'", "eiov.NumeroDichiarazione", "'-'", "eiov.CodiceOggetto")
        Qry &= "  FROM ENT_ICIOggetti eiov "
        Qry &= "  WHERE eiov.CodiceOggetto=eio.CodiceOggetto"
        Qry &= "  ORDER BY eiov.AnnoDichiarazione DESC,eiov.NumeroDichiarazione DESC)"

        Dichiarazioni.DB.ExecQry(Qry, Tbl, ConnessionUtilizzare, Nothing)

        Return Tbl

    End Function

    ''' <summary>
    ''' Same latest-declaration rule as the identifier search, but it matches declarants whose
    ''' CodiceFiscale or PartitaIVA is in the list.
    ''' </summary>
    Public Function Elaborazione1OggettiICIRicercaCodiceFiscale(ByVal lstCFPIVA As List(Of String)) As DataTable
        Dim Qry As String
        Dim Tbl As DataTable = Nothing

        Qry = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione, eio.CodiceOggetto,eio.AbitazionePrincipale,'RicercaCodiceFiscalePIVA' AS TipoRicerca "
        Qry &= " FROM ((ENT_ICIOggetti eio "
        Qry &= "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        Qry &= "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        Qry &= "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        Qry &= "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        Qry &= "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        Qry &= " WHERE 1=1 "
        Qry &= " AND ( "
        ' One list serves both columns, so it may mix personal fiscal codes and VAT numbers.
        Qry &= Dichiarazioni.DB.InFilter(lstCFPIVA, "eiac.CodiceFiscale", False, False)
        Qry &= " OR "
        Qry &= Dichiarazioni.DB.InFilter(lstCFPIVA, "eiac.PartitaIVA", False, False)
        Qry &= "     ) "
        ' The subquery correlates only on CodiceOggetto, so a matching declarant's row is dropped
        ' when a later declaration of the same object exists, even if that later one was filed by
        ' someone else.
        Qry &= " AND  " & Dichiarazioni.DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione", "'-'", "eio.CodiceOggetto") & " IN "
        Qry &= "( SELECT TOP 1 " & Dichiarazioni.DB.Concat("eiov.AnnoDichiarazione", "'-'", "eiov.NumeroDichiarazione", "'-'", "eiov.CodiceOggetto")
        Qry &= "  FROM ENT_ICIOggetti eiov "
        Qry &= "  WHERE eiov.CodiceOggetto=eio.CodiceOggetto"
        Qry &= "  ORDER BY eiov.AnnoDichiarazione DESC,eiov.NumeroDichiarazione DESC)"

        Dichiarazioni.DB.ExecQry(Qry, Tbl, ConnessionUtilizzare, Nothing)

        Return Tbl

    End Function

    ''' <summary>
    ''' Returns the object of one specific ICI declaration together with every contributor attached
    ''' to that declaration, one row per contributor.
    ''' </summary>
    Public Function Elaborazione1OggettiICIDettaglio(ByVal annoDich As String, ByVal numDich As String, ByVal codOgg As String) As DataTable
        Dim Qry As String
        Dim Tbl As DataTable = Nothing

        Qry = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione,eiac.CodiceFiscale,eiac.PartitaIVA,eiac.Cognome,eiac.Nome,eiac.RagioneSociale, eio.CodiceOggetto,eio.AbitazionePrincipale,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico "
        Qry &= " FROM ((ENT_ICIOggetti eio "
        Qry &= "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        Qry &= "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        Qry &= "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        Qry &= "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        Qry &= "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        ' Keys arrive as strings and are passed through fNum, so they are written into the SQL as
        ' numbers rather than as quoted text.
        Qry &= " WHERE eio.AnnoDichiarazione=" & Dichiarazioni.DB.fNum(annoDich)
        Qry &= "   AND eio.NumeroDichiarazione=" & Dichiarazioni.DB.fNum(numDich)
        Qry &= "   AND eio.CodiceOggetto=" & Dichiarazioni.DB.fNum(codOgg)

        Dichiarazioni.DB.ExecQry(Qry, Tbl, ConnessionUtilizzare, Nothing)

        Return Tbl

    End Function

    ''' <summary>
    ''' Takes the denunciation number, contributor code and object code that
    ''' Elaborazione1OttieniIdentificativiImmobiliAnalizzare returns. It yields the object's
    ''' address, cadastral data and declared surface, with all three keys written in through fNum.
    ''' </summary>
    Public Function Elaborazione1OttieniImmobiliDenunceTarsu(ByVal numDenuncia As String, ByVal numContribuente As String, ByVal numOggetto As String) As DataTable

        Dim Qry As String
        Dim Tbl As DataTable = Nothing


        Qry = "  SELECT DISTINCT  eto.AnnoDichiarazione,eto.NumeroDichiarazione,eto.DataDichiarazione,eto.DescrizioneVia,eto.NumeroCivico,eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale,eto.CodiceCategoriaCatastale,eto.RenditaCatastale,eto.SuperficeCatastale,etd.SuperficieDichiarata,eto.CodiceContribuente,etd.DescrizioneAttivita,eto.CodiceStradario "
        Qry &= " FROM   ENT_TARSUDenunce etd "
        Qry &= "         INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
        Qry &= "                 AND etd.NumeroDenuncia = eto.NumeroDichiarazione  "
        Qry &= "                 AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente  "
        Qry &= "                 AND etd.CodiceOggetto = eto.CodiceOggetto "
        Qry &= "         INNER JOIN ENT_TARSUAnagraficheContribuenti  etac ON etd.CodiceContribuenteTARSU = etac.CodiceContribuente"
        Qry &= " WHERE 1=1 "
        Qry &= "        AND etd.NumeroDenuncia = " & Dichiarazioni.DB.fNum(numDenuncia)
        Qry &= "        AND etd.CodiceContribuenteTARSU = " & Dichiarazioni.DB.fNum(numContribuente)
        Qry &= "        AND etd.CodiceOggetto = " & Dichiarazioni.DB.fNum(numOggetto)

        Dichiarazioni.DB.ExecQry(Qry, Tbl, Nothing, Nothing)

        Return Tbl

    End Function

    ''' <summary>
    ''' Returns the TARSU register entry for one contributor code, giving its fiscal identifiers,
    ''' name or company name, and address.
    ''' </summary>
    Public Function Elaborazione1OttieniIntestatariDenunceTarsu(ByVal codiceContribuente As String) As DataTable

        Dim Qry As String
        Dim Tbl As DataTable = Nothing


        Qry = "  SELECT CodiceContribuente,PartitaIVA,CodiceFiscale,Cognome,Nome,RagioneSociale,DescrizioneVia,NumeroCivico "
        Qry &= " FROM ENT_TARSUAnagraficheContribuenti "
        Qry &= " WHERE CodiceContribuente = " & Dichiarazioni.DB.fNum(codiceContribuente)

        Dichiarazioni.DB.ExecQry(Qry, Tbl, Nothing, Nothing)

        Return Tbl

    End Function

#End Region


End Class
