' Builds and runs SQL lookups over three groups of tables and compares their rows with small check
' functions. The groups are the ENT_TARSU declaration tables, the TRS_ tables (read through DB or
' DBTarsu) and the CAT_ tables. Each Ottieni function returns the DataTable that ExecQry fills.
' Their column names are the ones the checks read: DescrizioneVia, NumeroCivico, CodiceStradario
' and SuperficieDichiarata on the declaration side, and Toponimo, Denom, FCivico, fIDStrada and CF
' on the TRS_ side. The address and surface checks read only row 0, so they depend on how the
' queries order their rows. The checks return "S" for a difference, "N" for a match and an empty
' string when no comparison was possible.
Partial Public Class Report15BonificaBancaDatiDenunceTarsu

#Region "Dati"


#Region "Elaborazione2"

    ''' <summary>
    ''' Compares the declared address in row 0 of tblImmDT with the address in row 0 of tblImmDM. It
    ''' returns "S" when they differ and "N" when they agree. It returns an empty string when either
    ''' table is null or empty, or when tipoConfrontoIndirizzo is neither 0 nor 1.
    ''' </summary>
    Public Function Elaborazione2ImmobiliIndirizzoDifferente(ByVal tblImmDT As DataTable, ByVal tblImmDM As DataTable, ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean) As String
        Dim result As String = ""

        ' The empty result, distinct from "N", tells the caller that nothing was compared.
        If tblImmDT Is Nothing OrElse tblImmDM Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse tblImmDM.Rows.Count = 0 Then Return result

        Select Case tipoConfrontoIndirizzo
            Case 0 'confronta solo denominazioni
                If Not includiConfrontoCivico Then
                    ' Mode 0 compares text. DescrizioneVia is trimmed and upper-cased, then set
                    ' against Toponimo, a single space and Denom, each also trimmed and
                    ' upper-cased. For example, "via Roma " against "Via" and "ROMA" gives "VIA
                    ' ROMA" on both sides, so the result is "N". Inner spacing is not normalized,
                    ' so "VIA  ROMA" with two spaces gives "S".
                    If tblImmDT.Rows(0).Item("DescrizioneVia").ToString.Trim.ToUpper <> tblImmDM.Rows(0).Item("Toponimo").ToString.Trim.ToUpper & " " & tblImmDM.Rows(0).Item("Denom").ToString.Trim.ToUpper Then result = "S" Else result = "N"
                Else
                    ' VB's Or evaluates both tests, so either mismatch yields "S". The civic
                    ' number from tblImmDM passes through Fn.RimuoviZeroIniziale before it is
                    ' compared with the trimmed, upper-cased NumeroCivico.
                    If tblImmDT.Rows(0).Item("DescrizioneVia").ToString.Trim.ToUpper <> tblImmDM.Rows(0).Item("Toponimo").ToString.Trim.ToUpper & " " & tblImmDM.Rows(0).Item("Denom").ToString.Trim.ToUpper _
                    Or tblImmDT.Rows(0).Item("NumeroCivico").ToString.Trim.ToUpper <> Fn.RimuoviZeroIniziale(tblImmDM.Rows(0).Item("FCivico").ToString.Trim.ToUpper) Then result = "S" Else result = "N"
                End If

            Case 1 'confronta solo codice stradario
                ' Mode 1 needs a street code on the tblImmDM side. When fIDStrada is blank, the
                ' result stays empty rather than becoming "N".
                If tblImmDM.Rows(0).Item("fIDStrada").ToString.Trim <> "" Then
                    Dim IDStr As String = "" : Dim ToponimoDM As String = "" : Dim DenominazioneDM As String = ""
                    ' IDStr starts empty, and its value after
                    ' StradarioDatiMetriciOttieniInformazioni is what gets compared with
                    ' CodiceStradario. ToponimoDM and DenominazioneDM are passed in but not read
                    ' afterwards.
                    Call StradarioDatiMetriciOttieniInformazioni(tblImmDM.Rows(0).Item("fIDStrada").ToString.Trim, IDStr, ToponimoDM, DenominazioneDM)
                    If Not includiConfrontoCivico Then
                        ' Only CodiceStradario is upper-cased; IDStr is compared exactly as it
                        ' comes back from the call.
                        If tblImmDT.Rows(0).Item("CodiceStradario").ToString.Trim.ToUpper <> IDStr Then result = "S" Else result = "N"
                    Else
                        If tblImmDT.Rows(0).Item("CodiceStradario").ToString.Trim.ToUpper <> IDStr Or tblImmDT.Rows(0).Item("NumeroCivico").ToString.Trim.ToUpper <> Fn.RimuoviZeroIniziale(tblImmDM.Rows(0).Item("FCivico").ToString.Trim.ToUpper) Then result = "S" Else result = "N"
                    End If
                End If

        End Select

        Return result
    End Function

    ''' <summary>
    ''' Checks that every holder in tblIntDT appears among the holders in tblIntDM, matching on tax
    ''' identifiers. It returns "S" as soon as one is missing, "N" when all are found, and an empty
    ''' string when either table is null or empty. The check runs one way only: extra rows in
    ''' tblIntDM never produce "S".
    ''' </summary>
    Public Function Elaborazione2ImmobiliIntestatarioDifferente(ByVal tblIntDT As DataTable, ByVal tblIntDM As DataTable) As String
        Dim result As String = ""

        If tblIntDT Is Nothing OrElse tblIntDM Is Nothing OrElse tblIntDT.Rows.Count = 0 OrElse tblIntDM.Rows.Count = 0 Then Return result

        For t1 As Integer = 0 To tblIntDT.Rows.Count - 1

            Dim TrovatoCf As Boolean = False
            For t2 As Integer = 0 To tblIntDM.Rows.Count - 1
                ' VB's And binds tighter than Or. A row therefore matches when PartitaIva equals
                ' CF with both non-blank, or when CodiceFiscale equals CF with both non-blank. The
                ' blank tests stop two empty values from counting as a match. For example, a row
                ' with PartitaIva "" and CodiceFiscale "ABC123" matches a CF of "abc123 ".
                If tblIntDT.Rows(t1).Item("PartitaIva").ToString.Trim.ToUpper = tblIntDM.Rows(t2).Item("CF").ToString.Trim.ToUpper And tblIntDT.Rows(t1).Item("PartitaIva").ToString.Trim.ToUpper <> "" And tblIntDM.Rows(t2).Item("CF").ToString.Trim.ToUpper <> "" _
                    Or tblIntDT.Rows(t1).Item("CodiceFiscale").ToString.Trim.ToUpper = tblIntDM.Rows(t2).Item("CF").ToString.Trim.ToUpper And tblIntDT.Rows(t1).Item("CodiceFiscale").ToString.Trim.ToUpper <> "" And tblIntDM.Rows(t2).Item("CF").ToString.Trim.ToUpper <> "" Then
                    TrovatoCf = True
                End If
            Next

            ' One holder without a match is enough, so the outer loop stops at the first miss.
            If Not TrovatoCf Then
                result = "S"
                Exit For
            End If

        Next

        ' An empty result here means every tblIntDT row found a match, because the guard above
        ' already returned for empty tables.
        If result = "" Then
            result = "N"
        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns, as a percentage, how far the declared surface in row 0 of tblImmDT deviates from
    ''' calcSupArt14Dl201_11, formatted by Fn.FormattaVirgola. An empty string means the figure
    ''' could not be computed.
    ''' </summary>
    Public Function Elaborazione2ImmobiliDifferenzaSupPerc(ByVal tblImmDT As DataTable, ByVal calcSupArt14Dl201_11 As String) As String
        Dim result As String = ""

        ' Both values must pass Fn.isDouble, and the computed surface must not be zero, so the
        ' division below never runs on a zero divisor.
        If tblImmDT Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse Not Fn.isDouble(tblImmDT.Rows(0).Item("SuperficieDichiarata").ToString.Trim) OrElse Not Fn.isDouble(calcSupArt14Dl201_11) OrElse Fn.cnDouble(calcSupArt14Dl201_11) = 0 Then Return result

        ' The result is declared divided by computed, times 100, minus 100. A declared 120 against
        ' a computed 100 gives 20, a declared 80 gives -20, and equal values give 0.
        result = Fn.FormattaVirgola(CStr(Fn.cnDouble(tblImmDT.Rows(0).Item("SuperficieDichiarata").ToString) / Fn.cnDouble(calcSupArt14Dl201_11) * 100 - 100))

        Return result
    End Function

    ''' <summary>
    ''' Returns True when the TRS_ holder rows refer to more than one Uiu_Id, comparing each trimmed
    ''' value with row 0's. For rows with Uiu_Id 5, 5 and 7, it returns True at the third row. Rows
    ''' that all share row 0's value give False.
    ''' </summary>
    Public Function Elaborazione2DatiMetriciVerificaPiuImmobili(ByVal tblIntestatariDatiMetriciTarsu As DataTable) As Boolean
        Dim result As Boolean = False

        ' With one row there is nothing to compare. With zero rows, the bounds 1 To -1 skip the
        ' loop, so False is returned as well.
        If tblIntestatariDatiMetriciTarsu.Rows.Count = 1 Then Return result

        For d As Integer = 1 To tblIntestatariDatiMetriciTarsu.Rows.Count - 1
            If tblIntestatariDatiMetriciTarsu.Rows(0).Item("Uiu_Id").ToString.Trim <> tblIntestatariDatiMetriciTarsu.Rows(d).Item("Uiu_Id").ToString.Trim Then result = True : Exit For
        Next

        Return result
    End Function

    ''' <summary>
    ''' Fetches the TRS_ property rows for one Uiu_Id through DB, with the column names the address
    ''' check reads (Toponimo, Denom, FCivico and fIDStrada). The left joins keep a
    ''' TRS_Identificativo row even when it has no address, Uiu or TRS_DatiNuovi row. Each join
    ''' matches on two key columns, and DISTINCT drops repeated rows. The returned table is whatever
    ''' DB.ExecQry leaves in tabella, which starts as Nothing.
    ''' </summary>
    Public Function Elaborazione2OttieniImmobileDatiMetriciTarsu(ByVal uiuID As String) As DataTable
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        sSQL = "  SELECT DISTINCT TRS_Identificativo.IDImport, TRS_Identificativo.Uiu_Id, "
        ' A numeric identifier part is converted through fCnLng and back to text; a non-numeric
        ' part is kept as stored.
        sSQL &= DB.IIf(DB.IsNumeric("TRS_Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.SezUrb")), "TRS_Identificativo.SezUrb") & " AS SezUrb,"
        sSQL &= DB.IIf(DB.IsNumeric("TRS_Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Foglio")), "TRS_Identificativo.Foglio") & " AS Foglio,"
        sSQL &= DB.IIf(DB.IsNumeric("TRS_Identificativo.Numero"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Numero")), "TRS_Identificativo.Numero") & " AS Numero,"
        ' A Denominatore of 0 is returned as an empty string rather than as the number.
        sSQL &= DB.IIf("TRS_Identificativo.Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric("TRS_Identificativo.Denominatore"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Denominatore")), "TRS_Identificativo.Denominatore"))) & " AS Denominatore,"
        sSQL &= DB.IIf(DB.IsNumeric("TRS_Identificativo.Sub"), DB.fCnStr(DB.fCnLng("TRS_Identificativo.Sub")), "TRS_Identificativo.Sub") & " AS Sub,"
        ' IndirizzoFabbricato joins Toponimo, Denom and the civic number with single spaces. The
        ' same DB.fStrRimuoviZeroIniziali expression also yields FCivico as a separate column.
        sSQL &= DB.Concat({"TRS_Indirizzo.Toponimo", "' '", "TRS_Indirizzo.Denom", "' '", DB.fStrRimuoviZeroIniziali("TRS_Indirizzo.Civico")}) & " AS IndirizzoFabbricato, TRS_Uiu.Categoria, TRS_Uiu.Superficie,TRS_DatiNuovi.SuperficieTotale,TRS_Indirizzo.fIDStrada,TRS_Indirizzo.Toponimo,TRS_Indirizzo.Denom," & DB.fStrRimuoviZeroIniziali("TRS_Indirizzo.Civico") & " AS FCivico "
        sSQL &= " FROM  TRS_Identificativo "
        sSQL &= "        LEFT OUTER JOIN   TRS_Indirizzo ON TRS_Identificativo.IDImport = TRS_Indirizzo.IDImport"
        sSQL &= "                                       AND TRS_Identificativo.Uiu_Id = TRS_Indirizzo.Uiu_Id "
        sSQL &= "        LEFT OUTER JOIN  TRS_Uiu ON TRS_Identificativo.Uiu_Id = TRS_Uiu.Uiu_Id  "
        sSQL &= "                                AND TRS_Identificativo.IDImport = TRS_Uiu.IDImport"
        sSQL &= "        LEFT OUTER JOIN  TRS_DatiNuovi ON TRS_Uiu.Uiu_Id= TRS_DatiNuovi.Uiu_Id  "
        sSQL &= "                                      AND TRS_Uiu.IDImport = TRS_DatiNuovi.IDImport"

        sSQL &= " WHERE TRS_Identificativo.Uiu_Id=" & DB.fStr(uiuID)

        DB.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Lists through DBTarsu the Uiu_Id values linked to any code in cfpiva, querying TRS_Pf and
    ''' TRS_Pnf separately. Each half's filter comes from PreparaFiltroCF on that half's CF column.
    ''' UNION drops duplicates, so a Uiu_Id reached from both halves appears once.
    ''' </summary>
    Public Function Elaborazione2OttieniImmobiliDatiMetriciTarsu(ByVal cfpiva As List(Of String))
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        sSQL = " SELECT TRS_Soggetti.Uiu_Id "
        sSQL &= " FROM  (TRS_Pf "
        sSQL &= "         LEFT JOIN TRS_Soggetti ON TRS_Soggetti.Soggetti_Id = TRS_Pf.Soggetti_Id) "
        sSQL &= "         LEFT JOIN GDT_comuni  ON GDT_comuni.codice_catastale = TRS_Pf.Comune "
        ' WHERE 1=1 lets each filter that follows begin with AND.
        sSQL &= " WHERE  1=1 "
        sSQL &= " AND " & PreparaFiltroCF(cfpiva, "TRS_Pf.CF", False)
        sSQL &= " UNION "
        sSQL &= " SELECT TRS_Soggetti.Uiu_Id "
        sSQL &= " FROM (TRS_Pnf "
        sSQL &= "         LEFT JOIN TRS_Soggetti  ON TRS_Soggetti.Soggetti_Id = TRS_Pnf.Soggetti_Id)  "
        sSQL &= "         LEFT JOIN GDT_comuni ON TRS_Pnf.Sede = GDT_comuni.codice_catastale "
        sSQL &= " WHERE  1=1 "
        sSQL &= " AND " & PreparaFiltroCF(cfpiva, "TRS_Pnf.CF", False)

        DBTarsu.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Returns through DBTarsu the holders linked to one Uiu_Id from TRS_Pf and TRS_Pnf. The result
    ''' has the CF column that the holder check reads as tblIntDM.
    ''' </summary>
    Public Function Elaborazione2OttieniIntestatarioDatiMetriciTarsu(ByVal UuiID As String)
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        ' A Sesso of 1 is reported as 'M', and any other value as 'F'. DataNascita is formatted by
        ' DB.FormatDateDDMMYYYY.
        sSQL = " SELECT TRS_Pf.Soggetti_Id, TRS_Pf.Pf_Id AS IDPers,TRS_Pf.CF, TRS_Pf.Cognome AS Denominazione, TRS_Pf.Nome, " & DB.IIf("TRS_Pf.Sesso=1", "'M'", "'F'") & " AS Sesso, " & DB.FormatDateDDMMYYYY("TRS_Pf.DataNascita") & " AS DataNascita, GDT_comuni.comune, GDT_comuni.provincia,TRS_Soggetti.Uiu_Id "
        sSQL &= " FROM  (TRS_Pf "
        sSQL &= "         LEFT JOIN TRS_Soggetti ON TRS_Soggetti.Soggetti_Id = TRS_Pf.Soggetti_Id) "
        sSQL &= "         LEFT JOIN GDT_comuni  ON GDT_comuni.codice_catastale = TRS_Pf.Comune "
        sSQL &= " WHERE  1=1 "
        sSQL &= " AND TRS_Soggetti.Uiu_Id=" & DB.fStr(UuiID)

        sSQL &= " UNION "

        ' This half supplies empty literals for Nome, Sesso and DataNascita, so both SELECTs list
        ' ten columns in the same order, as UNION requires.
        sSQL &= " SELECT TRS_Pnf.Soggetti_Id, TRS_Pnf.Pnf_Id  AS IDPers, TRS_Pnf.CF, TRS_Pnf.Denominazione, '' AS Nome, '' AS Sesso, '' AS DataNascita, GDT_comuni.comune, GDT_comuni.provincia,TRS_Soggetti.Uiu_Id "
        sSQL &= " FROM (TRS_Pnf "
        sSQL &= "         LEFT JOIN TRS_Soggetti  ON TRS_Soggetti.Soggetti_Id = TRS_Pnf.Soggetti_Id)  "
        sSQL &= "         LEFT JOIN GDT_comuni ON TRS_Pnf.Sede = GDT_comuni.codice_catastale "
        sSQL &= " WHERE  1=1 "
        sSQL &= " AND TRS_Soggetti.Uiu_Id=" & DB.fStr(UuiID)
        ' ORDER BY 4 sorts the merged rows by Denominazione, which holds Cognome for TRS_Pf rows.
        sSQL &= " ORDER BY 4"

        DBTarsu.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Looks up CAT_ property rows through DB in two halves merged with UNION: one joins holders
    ''' through CAT_SoggettiPF, the other through CAT_SoggettiPG. When filtroCFPiva has entries,
    ''' rows are chosen by the holders' CodiceFiscale and the identifier filters are ignored.
    ''' Otherwise, rows are matched on section, sheet, number and subalterno. A non-blank
    ''' filtroIDImportFabbricati limits both halves to that import.
    ''' </summary>
    Public Function Elaborazione2OttieniImmobiliCatastoSISTER(ByVal filtroIDImportFabbricati As String, ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSubalterno As String, ByVal confrontaSezione As Boolean, ByVal filtroCFPiva As List(Of String))
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        sSQL = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & DB.Concat({"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1"}) & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione "
        sSQL &= " FROM  ((((CAT_FabbricatiIdentificativi "
        sSQL &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        sSQL &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        sSQL &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) "
        sSQL &= "        LEFT JOIN  CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_Titolarita.fIDImport) "
        sSQL &= "        LEFT JOIN  CAT_SoggettiPF ON CAT_Titolarita.IdentificativoSoggetto=CAT_SoggettiPF.IdentificativoSoggetto AND CAT_Titolarita.fIDImport=CAT_SoggettiPF.fIDImport "
        sSQL &= " WHERE 1=1 "
        If filtroIDImportFabbricati.Trim <> "" Then sSQL &= " AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(filtroIDImportFabbricati)
        If filtroCFPiva IsNot Nothing AndAlso filtroCFPiva.Count > 0 Then
            sSQL &= "                 AND " & PreparaFiltroCF(filtroCFPiva, "CAT_SoggettiPF.CodiceFiscale", False)
        Else
            If confrontaSezione Then
                ' A NULL column never satisfies an equality test in SQL. An empty filtroSezione
                ' therefore adds IS NULL, so that rows without a section also match.
                sSQL &= " AND (SezioneUrbana=" & DB.fStr(filtroSezione) & IIf(filtroSezione = "", " OR SezioneUrbana IS NULL ", "") & ") "
            End If
            sSQL &= "    AND Foglio=" & DB.fStr(filtroFoglio.Trim)
            sSQL &= "    AND Numero=" & DB.fStr(filtroNumero.Trim)
            sSQL &= "    AND Subalterno=" & DB.fStr(filtroSubalterno.Trim)
        End If

        sSQL &= " UNION "

        sSQL &= " SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & DB.Concat({"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1"}) & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione "
        sSQL &= " FROM  ((((CAT_FabbricatiIdentificativi "
        sSQL &= "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        sSQL &= "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        sSQL &= "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) "
        sSQL &= "        LEFT JOIN  CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_Titolarita.fIDImport) "
        sSQL &= "        LEFT JOIN  CAT_SoggettiPG ON CAT_Titolarita.IdentificativoSoggetto=CAT_SoggettiPG.IdentificativoSoggetto AND CAT_Titolarita.fIDImport=CAT_SoggettiPG.fIDImport "
        sSQL &= " WHERE 1=1 "
        ' The second half repeats the same filters, so both halves select by the same criteria.
        If filtroIDImportFabbricati.Trim <> "" Then sSQL &= " AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(filtroIDImportFabbricati)
        If filtroCFPiva IsNot Nothing AndAlso filtroCFPiva.Count > 0 Then
            sSQL &= "                 AND " & PreparaFiltroCF(filtroCFPiva, "CAT_SoggettiPG.CodiceFiscale", False)
        Else
            If confrontaSezione Then
                sSQL &= " AND (SezioneUrbana=" & DB.fStr(filtroSezione) & IIf(filtroSezione = "", " OR SezioneUrbana IS NULL ", "") & ") "
            End If
            sSQL &= "    AND Foglio=" & DB.fStr(filtroFoglio.Trim)
            sSQL &= "    AND Numero=" & DB.fStr(filtroNumero.Trim)
            sSQL &= "    AND Subalterno=" & DB.fStr(filtroSubalterno.Trim)
        End If

        ' Columns 3 to 6 are SezioneUrbana, Foglio, Numero and Subalterno, so rows come out
        ' grouped by identifier.
        sSQL &= " ORDER BY 3,4,5,6"

        DB.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Returns through DB the holders of one CAT_ property within one import. Each row carries the
    ''' registration date, note number, holder data, share and right description.
    ''' </summary>
    Public Function Elaborazione2OttieniIntestatariCatastoSISTER(ByVal fIDImport As String, ByVal identificativoImmobile As String)
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        sSQL = "  SELECT  " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota,Soggetti.CodiceFiscale, Soggetti.Denominazione, "
        ' Quota is numerator over denominator times 100, so a share of 1 over 2 gives 50.
        sSQL &= "        Soggetti.DatNas, " & DB.fDbl(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100") & " AS Quota,CAT_DirittiTipi.DescrizioneDirittto  "
        sSQL &= " FROM (CAT_Titolarita  "
        sSQL &= "            LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)"
        ' The ON clause refers to the alias Soggetti, so the text returned by VistaCatastoPersone
        ' must expose that alias.
        sSQL &= "            LEFT JOIN " & VistaCatastoPersone() & " ON (CAT_Titolarita.IdentificativoSoggetto = Soggetti.IdentificativoSoggetto) AND (CAT_Titolarita.fIDImport = Soggetti.fIDImport) "

        sSQL &= " WHERE 1=1 "

        sSQL &= "            AND CAT_Titolarita.fIDImport=" & DB.fNum(fIDImport)
        sSQL &= "            AND CAT_Titolarita.IdentificativoImmobile=" & DB.fNum(identificativoImmobile)

        ' Rows are ordered by latest registration date first, then by note number ascending.
        sSQL &= " ORDER BY 1 DESC,2 "

        DB.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Reads through DB the contributor rows for one CodiceContribuente. Their PartitaIVA and
    ''' CodiceFiscale columns are what the holder check reads as tblIntDT.
    ''' </summary>
    Public Function Elaborazione2OttieniIntestatariDenunceTarsu(ByVal codiceContribuente As String) As DataTable
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        sSQL = "  SELECT CodiceContribuente,PartitaIVA,CodiceFiscale,Cognome,Nome,RagioneSociale,DescrizioneVia,NumeroCivico "
        sSQL &= " FROM ENT_TARSUAnagraficheContribuenti "

        sSQL &= " WHERE CodiceContribuente = " & DB.fNum(codiceContribuente)

        DB.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Returns through DB the declared property for one declaration key (year, number, contributor
    ''' and object). The columns are the ones the address and surface checks read from tblImmDT. The
    ''' four-column join ties each ENT_TARSUDenunce row to its own ENT_TARSUOggetti row.
    ''' </summary>
    Public Function Elaborazione2OttieniImmobiliDenunceTarsu(ByVal annoDichiarazione As String, ByVal numeroDichiarazione As String, ByVal codiceContribuente As String, ByVal codiceOggetto As String) As DataTable
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        sSQL = "  SELECT DISTINCT  eto.AnnoDichiarazione,eto.NumeroDichiarazione,eto.DataDichiarazione,eto.DescrizioneVia,eto.NumeroCivico,eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale,eto.CodiceCategoriaCatastale,eto.RenditaCatastale,eto.SuperficeCatastale,etd.SuperficieDichiarata,eto.CodiceContribuente,eto.CodiceStradario "
        sSQL &= " FROM   ENT_TARSUDenunce etd "
        sSQL &= "         INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
        sSQL &= "                 AND etd.NumeroDenuncia = eto.NumeroDichiarazione  "
        sSQL &= "                 AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente  "
        sSQL &= "                 AND etd.CodiceOggetto = eto.CodiceOggetto "
        sSQL &= "         INNER JOIN ENT_TARSUAnagraficheContribuenti  etac ON etd.CodiceContribuenteTARSU = etac.CodiceContribuente"
        sSQL &= " WHERE 1=1 "
        sSQL &= "        AND etd.AnnoDenuncia=" & DB.fNum(annoDichiarazione)
        sSQL &= "        AND etd.NumeroDenuncia=" & DB.fNum(numeroDichiarazione)
        sSQL &= "        AND etd.CodiceContribuenteTARSU=" & DB.fNum(codiceContribuente)
        sSQL &= "        AND etd.CodiceOggetto=" & DB.fNum(codiceOggetto)

        ' Newest year and number come first, so row 0, which is the only row the checks read, is
        ' the most recent when several rows match.
        sSQL &= " ORDER BY eto.AnnoDichiarazione DESC, eto.NumeroDichiarazione DESC "

        DB.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Selects the declarations to analyse through DB: those whose object lacks at least one of
    ''' FoglioCatastale, NumeroMappaleCatastale or SubalternoCatastale. NULL counts as empty after
    ''' trimming. Optional filters narrow the set by category, by active status, and by excluding
    ''' objects that lack only the subalterno.
    ''' </summary>
    Public Function Elaborazione2OttieniSoggettiAnalizzareDenunceTarsu(ByVal filtroSoloAttive As Boolean, ByVal filtroCategoria As String, ByVal escludiIdentificativiSoloFoglioNumero As Boolean) As DataTable
        Dim tabella As DataTable = Nothing
        Dim sSQL As String

        sSQL = "  SELECT DISTINCT etc.CodiceFiscale,etc.PartitaIVA,etd.AnnoDenuncia,etd.NumeroDenuncia,etd.CodiceContribuenteTARSU,etd.CodiceOggetto,etd.DataDenuncia,etd.DataVariazioneDenuncia,etd.DataFineDenuncia  "
        sSQL &= "  FROM ((ENT_TARSUDenunce etd"
        sSQL &= "        INNER JOIN ENT_TARSUAnagraficheContribuenti etc ON etd.CodiceContribuenteTARSU=etc.CodiceContribuente) "
        sSQL &= "        INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  "
        sSQL &= "                                       AND etd.NumeroDenuncia = eto.NumeroDichiarazione"
        sSQL &= "                                       AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente "
        sSQL &= "                                       AND etd.CodiceOggetto= eto.CodiceOggetto) "
        sSQL &= " WHERE ("

        sSQL &= "             (" & DB.Trim(DB.IsNULL("eto.FoglioCatastale", "''")) & ")=''"
        sSQL &= "          OR (" & DB.Trim(DB.IsNULL("eto.NumeroMappaleCatastale", "''")) & "='')"
        sSQL &= "          OR (" & DB.Trim(DB.IsNULL("eto.SubalternoCatastale", "''")) & " = '')"

        sSQL &= "       )"

        ' For example, an object with sheet 12, number 340 and no subalterno is kept normally but
        ' dropped when this flag is set. An object missing its sheet stays either way.
        If escludiIdentificativiSoloFoglioNumero Then
            sSQL &= " AND NOT ("
            sSQL &= DB.Trim(DB.IsNULL("eto.FoglioCatastale", "''")) & "<>'' AND "
            sSQL &= DB.Trim(DB.IsNULL("eto.NumeroMappaleCatastale", "''")) & "<>'' AND "
            sSQL &= DB.Trim(DB.IsNULL("eto.SubalternoCatastale", "''")) & "='' "
            sSQL &= " ) "
        End If

        ' filtroCategoria is a comma-separated list that ElencoValoriFiltro turns into DB.fStr
        ' values.
        If filtroCategoria.Trim <> "" Then sSQL &= " AND eto.CodiceCategoriaCatastale IN (" & ElencoValoriFiltro(filtroCategoria) & ")"

        ' A declaration counts as active when DataFineDenuncia is later than the server date from
        ' GETDATE, or is not set.
        If filtroSoloAttive Then sSQL &= " AND (DataFineDenuncia>GETDATE() OR DataFineDenuncia IS NULL)"

        sSQL &= " ORDER BY etc.CodiceFiscale DESC,etc.PartitaIVA"

        DB.ExecQry(sSQL, tabella)

        Return tabella
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into a comma-separated list of DB.fStr values. Each item is
    ''' trimmed, and an item wrapped in single quotes loses them and has doubled quotes collapsed.
    ''' So "A/2, 'C/6'" yields the DB.fStr forms of A/2 and C/6. Splitting happens before quotes are
    ''' examined, so no item can contain a comma.
    ''' </summary>
    Private Function ElencoValoriFiltro(ByVal elenco As String) As String
        Dim valori As New List(Of String)
        For Each voce As String In elenco.Split(","c)
            Dim valore As String = voce.Trim
            ' The minimum length of 2 stops a lone quote character from being treated as a wrapped
            ' value.
            If valore.Length >= 2 AndAlso valore.StartsWith("'") AndAlso valore.EndsWith("'") Then valore = valore.Substring(1, valore.Length - 2).Replace("''", "'")
            valori.Add(DB.fStr(valore))
        Next
        Return String.Join(",", valori.ToArray())
    End Function

#End Region

#End Region

End Class
