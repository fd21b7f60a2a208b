''' <summary>
''' Tarsu builds SQL text over tables whose physical names come from Sincronizzazione.MappaTabella
''' for the Tarsu bank, and runs it with DBTarsu.ExecQry, returning a DataTable. The two search
''' methods use the same structure: one SELECT starts from the Pnf table and one from the Pf table.
''' Both go through soggetti to Uiu and DatiRichiesta, then left-join identifier, address, category
''' and location data, and the two SELECTs are merged with UNION. The methods share no state and can
''' be called in any order; only ID_PRODOTTO is held on the class.
''' </summary>
Public Class Tarsu

    Public Const ID_PRODOTTO As String = "5"

    ''' <summary>
    ''' Returns one row per combination of tax code, name, cadastral identifiers and full address,
    ''' with COUNT(*) as NumeroTarsu and every other Numero* column fixed at 0. Each filter is added
    ''' only when its argument is non-blank after Trim, so all eight arguments must be non-Nothing;
    ''' Nothing throws on .Trim before any query runs.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        Dim Tbl As DataTable = Nothing
        Dim Qry As String
        ' Logical table names are resolved once per call and reused in both UNION branches, so
        ' both branches read the same physical tables.
        Dim tPnf As String = Sincronizzazione.MappaTabella("Pnf", Sincronizzazione.BancaDati.Tarsu)
        Dim tPf As String = Sincronizzazione.MappaTabella("Pf", Sincronizzazione.BancaDati.Tarsu)
        Dim tSog As String = Sincronizzazione.MappaTabella("soggetti", Sincronizzazione.BancaDati.Tarsu)
        Dim tUiu As String = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        Dim tDatiRic As String = Sincronizzazione.MappaTabella("DatiRichiesta", Sincronizzazione.BancaDati.Tarsu)
        Dim tIden As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        Dim tIndirizzo As String = Sincronizzazione.MappaTabella("Indirizzo", Sincronizzazione.BancaDati.Tarsu)
        Dim tTipoCatas As String = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.Tarsu)
        Dim tUbic As String = Sincronizzazione.MappaTabella("Ubicazione", Sincronizzazione.BancaDati.Tarsu)

        ' Each identifier column goes through the same DBTarsu.IIf/IsNumeric/fCnLng/fCnStr
        ' expression, so numeric and non-numeric values both come out as one displayable column. A
        ' Denominatore of 0 is shown as an empty string. The FROM clause nests each join in
        ' parentheses on the previous result. The INNER joins drop subjects with no Uiu or
        ' DatiRichiesta row, while the LEFT joins keep units with no identifier, address, category
        ' or location, giving NULL there. WHERE 1=1 lets each optional filter below start with "
        ' AND ".
        Qry = " SELECT " & _
              DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".SezUrb"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".SezUrb")), tIden & ".SezUrb") & " AS Sezione," & _
              DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Foglio"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Foglio")), tIden & ".Foglio") & " AS Foglio," & _
              DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Numero"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Numero")), tIden & ".Numero") & " AS Numero," & _
              DBTarsu.IIf(tIden & ".Denominatore=0", "''", DBTarsu.fCnStr(DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Denominatore"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Denominatore")), tIden & ".Denominatore"))) & " AS Denominatore," & _
              DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Sub"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Sub")), tIden & ".Sub") & " AS Subalterno," & _
              tPnf & ".CF AS CFPIVA," & _
              tPnf & ".Denominazione," & _
              DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom", "' '", tIndirizzo & ".Civico"}) & " AS IndirizzoIncrocio, " & _
              " COUNT(*) AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto " & _
              " FROM ((((((" & tPnf & " INNER JOIN " & tSog & " ON " & tPnf & ".Soggetti_Id=" & tSog & ".Soggetti_Id ) INNER JOIN " & tUiu & " ON " & tSog & ".Uiu_Id=" & tUiu & ".Uiu_Id) INNER JOIN " & tDatiRic & " ON " & tSog & ".IDImport=" & tDatiRic & ".IDImport) LEFT JOIN " & tIden & " ON " & tSog & ".Uiu_Id = " & tIden & ".Uiu_Id) " & _
              " LEFT JOIN " & tIndirizzo & " ON " & tIden & ".Uiu_Id = " & tIndirizzo & ".Uiu_Id) " & _
              " LEFT JOIN " & tTipoCatas & " ON " & tUiu & ".Categoria = " & tTipoCatas & ".ID) " & _
              " LEFT JOIN " & tUbic & " ON " & tSog & ".Uiu_Id = " & tUbic & ".Uiu_Id " & _
              " WHERE 1=1 "
        ' A LIKE with % on both sides is a substring match: for example, "123" matches any CF
        ' containing 123 anywhere. The text is quoted through DBTarsu.fStr.
        If CFPiva.Trim <> "" Then
            Qry &= " AND " & tPnf & ".CF LIKE " & DBTarsu.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            Qry &= " AND " & tPnf & ".Denominazione LIKE " & DBTarsu.fStr("%" & CognDenom & "%")
        End If
        ' The address filter matches only Toponimo plus Denom without Civico. For example, "VIA
        ' ROMA" matches every civic number on that street, but text that includes a civic number
        ' will not match.
        If indirizzo.Trim <> "" Then
            Qry &= " AND " & DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom"}) & " LIKE " & DBTarsu.fStr("%" & indirizzo & "%")
        End If
        ' Section, sheet and number are compared for equality against the same normalized
        ' expression used in the SELECT, so the user enters the value as it is displayed.
        If sez.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".SezUrb"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".SezUrb")), tIden & ".SezUrb") & "=" & DBTarsu.fStr(sez)
        End If
        If fog.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Foglio"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Foglio")), tIden & ".Foglio") & "=" & DBTarsu.fStr(fog)
        End If
        If num.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Numero"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Numero")), tIden & ".Numero") & "=" & DBTarsu.fStr(num)
        End If
        ' This filter compares against the expression where a 0 denominator becomes an empty
        ' string, so a stored 0 is only matched by an empty-string form of the value.
        If denomin.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(tIden & ".Denominatore=0", "''", DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Denominatore"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Denominatore")), tIden & ".Denominatore")) & "=" & DBTarsu.fStr(denomin)
        End If
        If subAlt.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Sub"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Sub")), tIden & ".Sub") & "=" & DBTarsu.fStr(subAlt)
        End If

        ' Grouping is on the raw identifier columns plus the full concatenated address, so each
        ' distinct unit and address pair for a subject gives one counted row.
        Qry &= " GROUP BY CF,Denominazione,SezUrb,Foglio,Numero,Denominatore,Sub, " & DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom", "' '", tIndirizzo & ".Civico"})

        ' UNION, unlike UNION ALL, removes duplicate rows, so a Pnf row and a Pf row with
        ' identical values collapse into one. The second SELECT must list the same number of
        ' columns in the same order, because UNION pairs columns by position.
        Qry &= " UNION "
        ' This branch mirrors the one above but starts from Pf, and builds Denominazione as
        ' Cognome, a space, then Nome.
        Qry &= " SELECT " & _
             DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".SezUrb"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".SezUrb")), tIden & ".SezUrb") & " AS Sezione," & _
             DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Foglio"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Foglio")), tIden & ".Foglio") & " AS Foglio," & _
             DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Numero"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Numero")), tIden & ".Numero") & " AS Numero," & _
             DBTarsu.IIf(tIden & ".Denominatore=0", "''", DBTarsu.fCnStr(DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Denominatore"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Denominatore")), tIden & ".Denominatore"))) & " AS Denominatore," & _
             DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Sub"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Sub")), tIden & ".Sub") & " AS Subalterno," & _
             tPf & ".CF AS CFPIVA," & _
             DBTarsu.Concat({tPf & ".Cognome", "' '", tPf & ".Nome"}) & " AS Denominazione," & _
             DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom", "' '", tIndirizzo & ".Civico"}) & " AS IndirizzoIncrocio, " & _
             " COUNT(*) AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo,0 AS NumeroAnagrafe,0 AS NumeroCatasto " & _
             " FROM ((((((" & tPf & " INNER JOIN " & tSog & " ON " & tPf & ".Soggetti_Id=" & tSog & ".Soggetti_Id ) INNER JOIN " & tUiu & " ON " & tSog & ".Uiu_Id=" & tUiu & ".Uiu_Id) INNER JOIN " & tDatiRic & " ON " & tSog & ".IDImport=" & tDatiRic & ".IDImport) LEFT JOIN " & tIden & " ON " & tSog & ".Uiu_Id = " & tIden & ".Uiu_Id) " & _
             " LEFT JOIN " & tIndirizzo & " ON " & tIden & ".Uiu_Id = " & tIndirizzo & ".Uiu_Id) " & _
             " LEFT JOIN " & tTipoCatas & " ON " & tUiu & ".Categoria = " & tTipoCatas & ".ID) " & _
             " LEFT JOIN " & tUbic & " ON " & tSog & ".Uiu_Id = " & tUbic & ".Uiu_Id " & _
             " WHERE 1=1 "

        If CFPiva.Trim <> "" Then
            Qry &= " AND " & tPf & ".CF LIKE " & DBTarsu.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            ' The name filter searches the combined "Cognome Nome" text. For example, "ROSSI
            ' MARIO" matches Cognome ROSSI with Nome MARIO, while "MARIO ROSSI" does not.
            Qry &= " AND " & DBTarsu.Concat({tPf & ".Cognome", "' '", tPf & ".Nome"}) & " LIKE " & DBTarsu.fStr("%" & CognDenom & "%")
        End If
        If indirizzo.Trim <> "" Then
            Qry &= " AND " & DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom"}) & " LIKE " & DBTarsu.fStr("%" & indirizzo & "%")
        End If
        If sez.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".SezUrb"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".SezUrb")), tIden & ".SezUrb") & "=" & DBTarsu.fStr(sez)
        End If
        If fog.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Foglio"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Foglio")), tIden & ".Foglio") & "=" & DBTarsu.fStr(fog)
        End If
        If num.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Numero"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Numero")), tIden & ".Numero") & "=" & DBTarsu.fStr(num)
        End If
        If denomin.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(tIden & ".Denominatore=0", "''", DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Denominatore"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Denominatore")), tIden & ".Denominatore")) & "=" & DBTarsu.fStr(denomin)
        End If
        If subAlt.Trim <> "" Then
            Qry &= " AND " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Sub"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Sub")), tIden & ".Sub") & "=" & DBTarsu.fStr(subAlt)
        End If

        ' The concatenated name is repeated in GROUP BY so grouping matches the Denominazione
        ' expression shown in this branch's SELECT.
        Qry &= " GROUP BY CF," & DBTarsu.Concat({tPf & ".Cognome", "' '", tPf & ".Nome"}) & ",SezUrb,Foglio,Numero,Denominatore,Sub, " & DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom", "' '", tIndirizzo & ".Civico"})

        ' Tbl starts as Nothing and is returned exactly as ExecQry leaves it.
        DBTarsu.ExecQry(Qry, Tbl)
        Return Tbl
    End Function


    ''' <summary>
    ''' Shared detail search by tax code: returns one row per subject, unit and import, with
    ''' cadastral data, category, area, address and location. It also returns the import year. The
    ''' cf filter is always applied as a substring match in both branches, and anno narrows the rows
    ''' only when non-blank. The constant columns T and REND are empty strings in every row.
    ''' </summary>
    Shared Function Ricerca(ByVal cf As String, ByVal anno As String) As DataTable
        Dim Tbl As DataTable = Nothing
        Dim Qry As String
        Dim tPnf As String = Sincronizzazione.MappaTabella("Pnf", Sincronizzazione.BancaDati.Tarsu)
        Dim tPf As String = Sincronizzazione.MappaTabella("Pf", Sincronizzazione.BancaDati.Tarsu)
        Dim tSog As String = Sincronizzazione.MappaTabella("soggetti", Sincronizzazione.BancaDati.Tarsu)
        Dim tUiu As String = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        Dim tDatiRic As String = Sincronizzazione.MappaTabella("DatiRichiesta", Sincronizzazione.BancaDati.Tarsu)
        Dim tIden As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        Dim tIndirizzo As String = Sincronizzazione.MappaTabella("Indirizzo", Sincronizzazione.BancaDati.Tarsu)
        Dim tTipoCatas As String = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.Tarsu)
        Dim tUbic As String = Sincronizzazione.MappaTabella("Ubicazione", Sincronizzazione.BancaDati.Tarsu)

        ' Anno is the last four characters of DataIniziale as rendered by fDateR. For example, a
        ' rendering of 15/03/2019 gives "2019". In this branch CognomeRicerca carries
        ' Denominazione and NomeRicerca is empty, while the Pf branch fills the two columns with
        ' Cognome and Nome separately.
        Qry = " SELECT '' as T, " & tSog & ".Uiu_Id, RIGHT(" & DBTarsu.fDateR(tDatiRic & ".DataIniziale") & ",4) AS Anno," & tPnf & ".CF," & tPnf & ".Denominazione, " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".SezUrb"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".SezUrb")), tIden & ".SezUrb") & " AS SezUrb," & _
            DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Foglio"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Foglio")), tIden & ".Foglio") & " AS Foglio," & _
            DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Numero"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Numero")), tIden & ".Numero") & " AS Numero," & _
            DBTarsu.IIf(tIden & ".Denominatore=0", "''", DBTarsu.fCnStr(DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Denominatore"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Denominatore")), tIden & ".Denominatore"))) & " AS Denominatore," & _
            DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Sub"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Sub")), tIden & ".Sub") & " AS Sub," & _
            tUiu & ".Categoria, " & tUiu & ".Superficie,'' as REND, " & _
            DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom", "' '", tIndirizzo & ".Civico"}) & " AS IndirizzoFabbricato," & _
            tTipoCatas & ".Descrizione AS DescrizioneCategoria," & tIndirizzo & ".Localita, " & tUbic & ".Piano, " & tUbic & ".Interno, " & tUbic & ".Scala," & _
            tPnf & ".Denominazione AS CognomeRicerca,'' AS NomeRicerca " & _
             " FROM ((((((" & tPnf & " INNER JOIN " & tSog & " ON " & tPnf & ".Soggetti_Id=" & tSog & ".Soggetti_Id ) INNER JOIN " & tUiu & " ON " & tSog & ".Uiu_Id=" & tUiu & ".Uiu_Id) INNER JOIN " & tDatiRic & " ON " & tSog & ".IDImport=" & tDatiRic & ".IDImport) LEFT JOIN " & tIden & " ON " & tSog & ".Uiu_Id = " & tIden & ".Uiu_Id) " & _
             " LEFT JOIN " & tIndirizzo & " ON " & tIden & ".Uiu_Id = " & tIndirizzo & ".Uiu_Id) " & _
             " LEFT JOIN " & tTipoCatas & " ON " & tUiu & ".Categoria = " & tTipoCatas & ".ID) " & _
             " LEFT JOIN " & tUbic & " ON " & tSog & ".Uiu_Id = " & tUbic & ".Uiu_Id " & _
             " WHERE " & tPnf & ".CF LIKE " & DB.fStr("%" & cf & "%")

        ' The year filter repeats the RIGHT(...,4) expression, because the Anno alias is not
        ' referenced in WHERE. It compares the result as text with the quoted anno.
        If anno.Trim <> "" Then
            Qry &= " AND RIGHT(" & DBTarsu.fDateR(tDatiRic & ".DataIniziale") & ",4)=" & DBTarsu.fStr(anno)
        End If

        Qry &= " UNION "

        ' This branch mirrors the Pnf branch but starts from Pf. Column order must stay aligned
        ' with the first SELECT for the UNION to pair columns correctly.
        Qry &= " SELECT '' as T, " & tSog & ".Uiu_Id,RIGHT(" & DBTarsu.fDateR(tDatiRic & ".DataIniziale") & ",4) AS Anno," & tPf & ".CF," & DBTarsu.Concat({tPf & ".Cognome", "' '", tPf & ".Nome"}) & " AS Denominazione, " & DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".SezUrb"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".SezUrb")), tIden & ".SezUrb") & " AS SezUrb," & _
            DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Foglio"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Foglio")), tIden & ".Foglio") & " AS Foglio," & _
            DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Numero"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Numero")), tIden & ".Numero") & " AS Numero," & _
            DBTarsu.IIf(tIden & ".Denominatore=0", "''", DBTarsu.fCnStr(DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Denominatore"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Denominatore")), tIden & ".Denominatore"))) & " AS Denominatore," & _
            DBTarsu.IIf(DBTarsu.IsNumeric(tIden & ".Sub"), DBTarsu.fCnStr(DBTarsu.fCnLng(tIden & ".Sub")), tIden & ".Sub") & " AS Sub," & _
            tUiu & ".Categoria, " & tUiu & ".Superficie, '' as REND, " & _
            DBTarsu.Concat({tIndirizzo & ".Toponimo", "' '", tIndirizzo & ".Denom", "' '", tIndirizzo & ".Civico"}) & " AS IndirizzoFabbricato," & _
            tTipoCatas & ".Descrizione AS DescrizioneCategoria," & tIndirizzo & ".Localita, " & tUbic & ".Piano, " & tUbic & ".Interno, " & tUbic & ".Scala," & _
            tPf & ".Cognome AS CognomeRicerca," & tPf & ".Nome AS NomeRicerca  " & _
             " FROM ((((((" & tPf & " INNER JOIN " & tSog & " ON " & tPf & ".Soggetti_Id=" & tSog & ".Soggetti_Id ) INNER JOIN " & tUiu & " ON " & tSog & ".Uiu_Id=" & tUiu & ".Uiu_Id) INNER JOIN " & tDatiRic & " ON " & tSog & ".IDImport=" & tDatiRic & ".IDImport) LEFT JOIN " & tIden & " ON " & tSog & ".Uiu_Id = " & tIden & ".Uiu_Id) " & _
             " LEFT JOIN " & tIndirizzo & " ON " & tIden & ".Uiu_Id = " & tIndirizzo & ".Uiu_Id) " & _
             " LEFT JOIN " & tTipoCatas & " ON " & tUiu & ".Categoria = " & tTipoCatas & ".ID) " & _
             " LEFT JOIN " & tUbic & " ON " & tSog & ".Uiu_Id = " & tUbic & ".Uiu_Id " & _
             " WHERE " & tPf & ".CF LIKE " & DB.fStr("%" & cf & "%")

        If anno.Trim <> "" Then
            Qry &= " AND RIGHT(" & DBTarsu.fDateR(tDatiRic & ".DataIniziale") & ",4)=" & DBTarsu.fStr(anno)
        End If

        ' The ORDER BY applies to the whole UNION result and uses column positions: 2 is Uiu_Id,
        ' sorted descending, and 3 is Anno, sorted ascending within each unit.
        Qry &= " ORDER BY 2 DESC,3"

        DBTarsu.ExecQry(Qry, Tbl)

        Return Tbl
    End Function
    ''' <summary>
    ''' Returns the metric rows of one unit from DatiMetrici, with each room code's description
    ''' taken from TipAmbienti. The unit id is quoted as a string literal by fStr, so it is compared
    ''' as text.
    ''' </summary>
    Public Function FabbricatiDatiMetriciRicerca(ByVal Uiu As String) As DataTable
        Dim Qry As String
        Dim tblDom As DataTable = New DataTable
        Dim DTa As String = Sincronizzazione.MappaTabella("DatiMetrici", Sincronizzazione.BancaDati.Tarsu)
        Dim tAmb As String = Sincronizzazione.MappaTabella("TipAmbienti", Sincronizzazione.BancaDati.Tarsu)

        ' The column names are unqualified, so each must exist in only one of the two joined
        ' tables. The LEFT JOIN keeps rows whose Ambiente code has no match in TipAmbienti,
        ' leaving DescrizioneAmbiente NULL.
        Qry = "SELECT IDImport,Ambiente,DescrizioneAmbiente,SuperficieA,Altezza,AltezzaMax,Uiu_id " & _
                " FROM " & DTa & _
                " LEFT JOIN " & tAmb & " ON " & DTa & ".Ambiente = " & tAmb & ".CodiceAmbiente " & _
                " WHERE Uiu_Id=" & DBTarsu.fStr(Uiu)


        ' tblDom is created before the call, unlike the search methods above, so this method hands
        ' ExecQry an existing table.
        DBTarsu.ExecQry(Qry, tblDom)
        Return tblDom
    End Function

End Class
