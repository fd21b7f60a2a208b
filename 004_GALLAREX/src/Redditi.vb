' Builds and runs queries against the income-declaration database and reshapes the resulting
' DataTables. Table names are resolved through Sincronizzazione.MappaTabella, and the SQL
' fragments for name concatenation, conditional expressions and string literals come from
' Dichiarazioni.DBRedditi, so the final SQL text depends on those helpers. RicercaIncrociata
' returns one aggregated row per declarant for a cross search. Ricerca and
' RicercaPioritaTotaleImponibile return one row per declaration section, then pass the rows
' through an in-memory filter that builds a new table and hands it back through its ByRef
' parameter. Both filters depend on the row order that their query's ORDER BY sets.
Imports System.Linq
Public Class Redditi
    Public Const PasswordDB = "<DB_PASSWORD>"

    ''' <summary>
    ''' Returns one row per declarant code, display name and current address, with NumeroRedditi
    ''' holding the number of declarations in that group. The cadastral columns are empty strings
    ''' and every other counter is a constant 0, so the result has the same column shape as the
    ''' other cross-search sources.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, _
                                        ByVal indirizzo As String, ByVal sez As String, ByVal fog As String _
                                      , ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        Dim where As String = ""
        Dim tblDichiarazione As String
        Dim rtn As New DataTable
        tblDichiarazione = Sincronizzazione.MappaTabella("Dichiarazioni", Sincronizzazione.BancaDati.DichiarazioniRedditi)

        ' The display name is Cognome and Nome joined by a space, but when that trims to empty
        ' (both blank) Denominazione is used instead; the same expression is repeated in the LIKE
        ' filter and in GROUP BY so that filtering and grouping use exactly the selected value.
        where = where & " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno, " & _
            tblDichiarazione & ".CodiceFiscaleDichiarante AS CFPIVA," & _
            Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome") & "))= ''", _
                          tblDichiarazione & ".Denominazione", _
                          Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome")) & _
            "  AS Denominazione,IndirizzoAttuale AS IndirizzoIncrocio, " & _
            " 0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,COUNT(*) AS NumeroRedditi," & _
            "0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto " & _
            " FROM " & tblDichiarazione & " WHERE 1=1 "

        ' Declarations carry no cadastral data, so a search by section, sheet, number, denominator
        ' or subaltern adds an always-false condition and the query returns no rows rather than
        ' ignoring those criteria.
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or subAlt.Trim <> "" Or denomin.Trim <> "" Then
            where &= " AND 1=0 "
        End If
        ' Each non-blank filter is a substring match with a wildcard on both sides, e.g. CFPiva
        ' "RSS" matches any code containing it; blank filters add nothing, so all-blank arguments
        ' return every declarant.
        If CFPiva.Trim <> "" Then
            where &= " AND CodiceFiscaleDichiarante LIKE " & Dichiarazioni.DBRedditi.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            where &= " AND  " & Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome") & "))= ''", _
                          tblDichiarazione & ".Denominazione", _
                          Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome")) & _
            "  LIKE " & Dichiarazioni.DBRedditi.fStr("%" & CognDenom & "%")
        End If
        If indirizzo.Trim <> "" Then
            where &= " AND IndirizzoAttuale LIKE " & Dichiarazioni.DBRedditi.fStr("%" & indirizzo & "%")
        End If
        ' GROUP BY lists every non-aggregated selected expression (code, display-name expression,
        ' address), so COUNT(*) counts declarations per distinct combination; two addresses for
        ' one code give two rows.
        where = where & " GROUP BY CodiceFiscaleDichiarante, " & Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome") & "))= ''", _
                          tblDichiarazione & ".Denominazione", _
                          Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome")) & ",IndirizzoAttuale "
        Dichiarazioni.DBRedditi.ExecQry(where, rtn)

        Return rtn
    End Function


    ''' <summary>
    ''' Returns SQL text, not a value: a column longer than 8 characters is cut to its last 8, e.g.
    ''' '8-2007-RN016001' becomes 'RN016001', so prefixed codes compare equal to the bare codes in
    ''' the filter lists.
    ''' </summary>
    Public Shared Function ReplacePrefissoQuadroDb(ByVal campo As String) As String
        Return Dichiarazioni.DBRedditi.IIf("Len(" & campo & ")>8", "Right(" & campo & ",8)", campo)
    End Function


    ''' <summary>
    ''' In-memory form of the same 8-character rule; strings of 8 characters or fewer come back
    ''' unchanged. IIf evaluates both branches, but Right on a short string just returns the whole
    ''' string, so that causes no error.
    ''' </summary>
    Public Shared Function ReplacePrefissoQuadro(ByVal campo As String) As String
        Return IIf(campo.Length > 8, Microsoft.VisualBasic.Right(campo, 8), campo)
    End Function

    ''' <summary>
    ''' Returns the declaration sections whose declarant code contains codFisca, optionally for one
    ''' year only, keeping afterwards only the rows whose trimmed section code is in the summary
    ''' list for their year.
    ''' </summary>
    Public Shared Function Ricerca(ByVal codFisca As String, ByVal anno As String)
        Dim where As String = ""
        Dim tblDichiarazione As String
        Dim tblDichiarazioneQuadri As String
        Dim tblQuadro As String
        Dim tblFlussi As String
        Dim tblModelli As String
        Dim tblFiltriModello As String
        Dim rtn As New DataTable
        tblDichiarazione = Sincronizzazione.MappaTabella("Dichiarazioni", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblDichiarazioneQuadri = Sincronizzazione.MappaTabella("DichiarazioniQuadri", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblQuadro = Sincronizzazione.MappaTabella("Quadri", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblFlussi = Sincronizzazione.MappaTabella("Flussi", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblModelli = Sincronizzazione.MappaTabella("Modelli", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblFiltriModello = Sincronizzazione.MappaTabella("CodiciQuadriFiltriModello", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        ' Column positions matter: ORDER BY 3,4 refers to Anno and CodiceFiscaleDichiarante.
        ' ValoreContabile is converted with fCnLng only when it is numeric and passed through as
        ' text otherwise.
        where = where & " SELECT  " & tblDichiarazione & ".IDDichiarazione,NumeroOrdine AS Campo," & tblFlussi & ".Anno," & tblDichiarazione & ".CodiceFiscaleDichiarante," & _
          Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome") & "))= ''", _
                        tblDichiarazione & ".Denominazione", _
                        Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome", "' '", tblDichiarazione & ".Nome")) & _
          " AS Denominazione," & tblModelli & ".Descrizione AS Modello," & tblQuadro & ".DescrizioneQuadro,"
        where &= Dichiarazioni.DBRedditi.IIf(Dichiarazioni.DBRedditi.IsNumeric(tblDichiarazioneQuadri & ".ValoreContabile"), Dichiarazioni.DBRedditi.fCnLng(tblDichiarazioneQuadri & ".ValoreContabile"), tblDichiarazioneQuadri & ".ValoreContabile") & " AS ValoreContabile , "
        where &= ReplacePrefissoQuadroDb(tblQuadro & ".CodiceQuadro") & " AS CodiceQuadro," & tblQuadro & ".Descrizione  "
        where &= " FROM (((" & tblDichiarazione & _
                 "            LEFT JOIN " & tblDichiarazioneQuadri & _
                 " ON " & tblDichiarazione & ".IDDichiarazione = " & tblDichiarazioneQuadri & ".fIDDichiarazione) " & _
                 "            LEFT JOIN " & tblQuadro & _
                 " ON " & tblDichiarazioneQuadri & ".CodiceQuadro = " & tblQuadro & ".CodiceQuadro) " & _
                 "            LEFT JOIN " & tblFlussi & _
                 " ON " & tblDichiarazione & ".fIDFlusso=" & tblFlussi & ".IDFlusso) " & _
                 "            LEFT JOIN " & tblModelli & _
                  " ON " & tblDichiarazione & ".TipoModello=" & tblModelli & ".CodiceModello "

        where &= " WHERE CodiceFiscaleDichiarante LIKE " & Dichiarazioni.DBRedditi.fStr("%" & codFisca & "%")
        ' A blank anno adds no year condition, so all years are returned.
        If anno.Trim <> "" Then
            where &= " AND " & tblFlussi & ".Anno=" & Dichiarazioni.DBRedditi.fStr(anno)
        End If

        where &= " ORDER BY 3,4"
        Dichiarazioni.DBRedditi.ExecQry(where, rtn)
        ' The filter replaces rtn with a new table in the reverse of the query order, so rows come
        ' back by descending Anno and code.
        FiltroRedditiPerRiepilogo(rtn)
        Return rtn
    End Function
    ''' <summary>
    ''' Same joins as Ricerca, plus search-name columns and the untrimmed section code as
    ''' CodiceQuadroDB, because PrioritaTotaleImponibile matches full prefixed codes such as
    ''' '8-2007-RN016001' that the trimmed CodiceQuadro would no longer show.
    ''' </summary>
    Public Shared Function RicercaPioritaTotaleImponibile(ByVal codFisca As String, ByVal anno As String)
        Dim where As String
        Dim tblDichiarazione As String
        Dim tblDichiarazioneQuadri As String
        Dim tblQuadro As String
        Dim tblFlussi As String
        Dim tblModelli As String
        Dim tblFiltriModello As String
        Dim rtn As New DataTable
        tblDichiarazione = Sincronizzazione.MappaTabella("Dichiarazioni", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblDichiarazioneQuadri = Sincronizzazione.MappaTabella("DichiarazioniQuadri", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblQuadro = Sincronizzazione.MappaTabella("Quadri", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblFlussi = Sincronizzazione.MappaTabella("Flussi", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblModelli = Sincronizzazione.MappaTabella("Modelli", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        tblFiltriModello = Sincronizzazione.MappaTabella("CodiciQuadriFiltriModello", Sincronizzazione.BancaDati.DichiarazioniRedditi)
        'MODIFICA PER PRIORITA STAMPA
        where = " SELECT " & tblDichiarazione & ".IDDichiarazione," & tblModelli & ".Descrizione AS Modello," & tblDichiarazioneQuadri & ".NumeroOrdine AS Campo," & tblFlussi & ".Anno," & tblDichiarazione & ".CodiceFiscaleDichiarante," & _
            Dichiarazioni.DBRedditi.IIf("LTRIM(RTRIM(" & Dichiarazioni.DBRedditi.Concat(tblDichiarazione & ".Cognome ", "' '", tblDichiarazione & ".Nome") & "))= ''", _
                          tblDichiarazione & ".Denominazione", _
                          Dichiarazioni.DB.Concat(tblDichiarazione & ".Cognome ", "' '", tblDichiarazione & ".Nome")) & _
            " AS Denominazione," & _
            Dichiarazioni.DB.IIf("Ltrim(Rtrim(" & tblDichiarazione & ".Cognome))= '' OR " & tblDichiarazione & ".Cognome IS NULL", _
                          tblDichiarazione & ".Denominazione", _
                          tblDichiarazione & ".Cognome") & _
            " AS CognomeRicerca," & tblDichiarazione & ".Nome AS NomeRicerca,  " & tblQuadro & ".DescrizioneQuadro," & Dichiarazioni.DBRedditi.IIf(Dichiarazioni.DBRedditi.IsNumeric(tblDichiarazioneQuadri & ".ValoreContabile"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DBRedditi.fCnLng(tblDichiarazioneQuadri & ".ValoreContabile")), tblDichiarazioneQuadri & ".ValoreContabile") & " AS ValoreContabile, " & ReplacePrefissoQuadroDb(tblQuadro & ".CodiceQuadro") & " AS CodiceQuadro," & tblQuadro & ".Descrizione," & tblQuadro & ".CodiceQuadro AS CodiceQuadroDB "

        where &= " FROM (((" & tblDichiarazione & " " & _
                 "        LEFT JOIN " & tblDichiarazioneQuadri & _
                 " ON " & tblDichiarazione & ".IDDichiarazione=" & tblDichiarazioneQuadri & ".fIDDichiarazione) " & _
                 "        LEFT JOIN " & tblQuadro & _
                 " ON " & tblDichiarazioneQuadri & ".CodiceQuadro = " & tblQuadro & ".CodiceQuadro) " & _
                 "        LEFT JOIN " & tblFlussi & _
                 " ON " & tblDichiarazione & ".fIDFlusso=" & tblFlussi & ".IDFlusso) " & _
                 "        LEFT JOIN " & tblModelli & _
                  " ON " & tblDichiarazione & ".TipoModello=" & tblModelli & ".CodiceModello "

        where &= " WHERE CodiceFiscaleDichiarante LIKE " & Dichiarazioni.DBRedditi.fStr("%" & codFisca & "%")
        If anno.Trim <> "" Then
            where &= " AND " & tblFlussi & ".Anno=" & Dichiarazioni.DBRedditi.fStr(anno)
        End If

        where &= " ORDER BY 4,5,2,9," & Dichiarazioni.DB.fPad(tblDichiarazioneQuadri & ".ValoreContabile", 12, False)
        ' ORDER BY 4,5,2 sorts by Anno, CodiceFiscaleDichiarante and Modello, which
        ' PrioritaTotaleImponibile needs because it groups only adjacent rows sharing these three
        ' values; DescrizioneQuadro and the padded ValoreContabile then order rows within a group.
        Dichiarazioni.DBRedditi.ExecQry(where, rtn)
        PrioritaTotaleImponibile(rtn)
        Return rtn
    End Function
    ''' <summary>
    ''' For each run of consecutive rows sharing Anno, CodiceFiscaleDichiarante and Modello, keeps
    ''' every row whose CodiceQuadroDB is in the list, or only the run's last row if none is. The
    ''' list is read only through Contains, so its order and repeated entries have no effect. An
    ''' empty input yields an empty table with the same columns.
    ''' </summary>
    Public Shared Sub PrioritaTotaleImponibile(ByRef tbl As DataTable)
        Dim tmp As DataTable = tbl.Clone
        Dim da As Integer
        Dim aRigaRedditi = {"8-2007-RN016001" _
                            , "S-2007-DB001002" _
                            , "6-2007-RN006002" _
                            , "U-2007-RN004001" _
                            , "DB001019" _
                            , "3-2007-PL009001" _
                            , "RN016001" _
                            , "S-2007-DB001001" _
                            , "3-2007-PL009002" _
                            , "RN005002" _
                            , "PL011001" _
                            , "RN006001" _
                            , "PL011002" _
                            , "3-2009-PL014001" _
                            , "S-2009-DB001001" _
                            , "8-2009-RN016001" _
                            , "U-2009-RN004001" _
                            , "6-2009-RN006002" _
                            , "3-2007-PL009001" _
                            , "PL011001" _
                            , "3-2007-PL009002" _
                            , "3-2009-PL014001" _
                            , "PL011002" _
                            , "6-2007-RN006002" _
                            , "6-2009-RN006002" _
                            , "RN005002" _
                            , "8-2009-RN016001" _
                            , "8-2007-RN016001" _
                            , "RN016001" _
                            , "DB001019" _
                            , "S-2009-DB001001" _
                            , "S-2007-DB001002" _
                            , "S-2007-DB001001" _
                            , "RN006001" _
                            , "U-2007-RN004001" _
                            , "U-2009-RN004001"}
        Dim Lista As New List(Of String)(aRigaRedditi)
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            ' Scans back from row i while rows match it on the three keys, leaving da at the first
            ' row of the run; row i always matches itself, so da never exceeds i. Example: with
            ' runs at rows 0-2 and 3-4, i=4 gives da=3 and the scan exits at row 2.
            For InizioYear As Integer = i To 0 Step -1
                If Not (tbl.Rows(i)("Anno").ToString = tbl.Rows(InizioYear)("Anno").ToString And _
                        tbl.Rows(i)("CodiceFiscaleDichiarante").ToString = tbl.Rows(InizioYear)("CodiceFiscaleDichiarante").ToString And _
                        tbl.Rows(i)("Modello").ToString = tbl.Rows(InizioYear)("Modello").ToString) Then
                    Exit For
                End If
                da = InizioYear
            Next
            Dim RigaVerificata As Boolean = False
            ' Walks the run from its end to its start and inserts each kept row at position 0, so
            ' kept rows keep their original relative order in tmp.
            For c As Integer = i To da Step -1
                If Lista.Contains(tbl.Rows(c)("CodiceQuadroDB").ToString) Then
                    RigaVerificata = True
                    tmp.Rows.InsertAt(tmp.NewRow, 0)
                    DatatableDuplicaRiga(tbl.Rows(c), tmp.Rows(0))
                End If
            Next
            ' No listed code in the run: the last row of the run, i.e. the last in the query's
            ' sort order, stands in for the whole group.
            If Not RigaVerificata Then
                tmp.Rows.InsertAt(tmp.NewRow, 0)
                DatatableDuplicaRiga(tbl.Rows(i), tmp.Rows(0))
            End If
            ' Moving i to da makes Next continue at da-1, the last row of the previous run, so
            ' each run is handled once; with da=3 the next i is 2.
            i = da
        Next
        tbl = tmp
    End Sub

    ''' <summary>
    ''' Keeps only rows whose trimmed CodiceQuadro is in the list for their year: the 2011 list for
    ''' Anno up to 2011, and the 2012 list for 2012 and every later year.
    ''' </summary>
    Public Shared Sub FiltroRedditiPerRiepilogo(ByRef tbl As DataTable)
        Dim tmp As DataTable = tbl.Clone
        Dim r As DataRow
        '2011
        Dim avalidQB_2011 = {"PL002001" _
                            , "PL001001" _
                            , "PL003001" _
                            , "PL004001" _
                            , "PL014001" _
                            , "DB001001" _
                            , "RA011009" _
                            , "RA011010" _
                            , "RB011008" _
                            , "RC005002" _
                            , "RN004001" _
                            , "RA052009" _
                            , "RA052010" _
                            , "RB035009" _
                            , "RN016001" _
                            , "RN006002" _
                            , "RA052009" _
                            , "RA052010" _
                            , "RB035008" _
                            , "RF055002" _
                            , "RG030002" _
                            }
        '2012
        Dim avalidQB_2012 = {"PL002001" _
                            , "PL001001" _
                            , "PL003001" _
                            , "PL004001" _
                            , "PL014001" _
                            , "DB001001" _
                            , "RA011010" _
                            , "RA011011" _
                            , "RB010013" _
                            , "RC005003" _
                            , "RN004001" _
                            , "RB035009" _
                            , "RN016001" _
                            , "RN006002" _
                            , "RA027011" _
                            , "RB010008" _
                            , "RF055005" _
                            , "RG030005" _
                            }
        Dim ListaQB2011 As New List(Of String)(avalidQB_2011)
        Dim ListaQB2012 As New List(Of String)(avalidQB_2012)
        ' Rows are read forward but inserted at position 0, so tmp holds the kept rows in reverse
        ' order; e.g. a 2010 row followed by a 2012 row comes out as 2012 first, then 2010.
        For Each r In tbl.Rows
            If cnInt(r("Anno").ToString) <= 2011 Then
                If ListaQB2011.Contains(r("CodiceQuadro").ToString) Then
                    tmp.Rows.InsertAt(tmp.NewRow, 0)
                    DatatableDuplicaRiga(r, tmp.Rows(0))
                End If
            Else
                If ListaQB2012.Contains(r("CodiceQuadro").ToString) Then
                    tmp.Rows.InsertAt(tmp.NewRow, 0)
                    DatatableDuplicaRiga(r, tmp.Rows(0))
                End If
            End If
        Next
        ' Because tbl is ByRef, the caller's variable now points at the filtered table; rows that
        ' were dropped remain only in the original table.
        tbl = tmp
    End Sub
End Class
