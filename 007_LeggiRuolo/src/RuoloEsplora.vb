' Lists, searches, prints and deletes imported tax-roll data of three import kinds, and records
' how the taxpayers in that data cross with the Tarsu data. The summary and delete methods tell
' the kinds apart by the three description constants, which travel in the TipoImport column from
' the summary back into the delete call. The search methods build SQL text from their filters. The
' two HTML print methods call those searches one after another, write the rows into a fixed file
' under a Temp folder next to the entry assembly, and return its path. Crossing results are saved
' in one transaction together with the current Tarsu counts in Sincronizzazione;
' RuoloTarsuSincronizzati compares those stored counts with fresh ones, and deleting an import
' zeroes them through CancellaSincronizzazione.
Imports System.IO

''' <summary>
''' Holds no instance fields, so the instance methods keep no state between calls; the Shared
''' members work through DB, Tarsu and the database tables.
''' </summary>
Public Class RuoloEsplora

    ''' <summary>
    ''' Each description is both the label written into the TipoImport column of the summary and the
    ''' value EliminaFlusso compares against, so renaming one changes both. The text is placed
    ''' between single quotes inside the summary SQL, so it must not contain a quote character.
    ''' </summary>
    Private Const DESCRIZIONE_FILE_POSTE As String = "File POSTEL"
    Private Const DESCRIZIONE_FILE_L290 As String = "File L290"
    ''' <summary>
    ''' Marks imports whose Testata row has FlagFileGestionaleTarsu set to S. These use the L290
    ''' tables and are deleted through the same branch, but they are summarised by their own query.
    ''' </summary>
    Private Const DESCRIZIONE_FILE_UNICO_EXCEL_GESTIONALE_TARSU As String = "File UNICO EXCEL GEST. TARSU"


    ''' <summary>
    ''' Builds one summary row per import: first the L290 imports, grouped from one query row per
    ''' role, then every PosteImport row, then the Testata imports flagged S. Every column is typed
    ''' String so that grouped values such as "2, 4" fit, and values absent from a source end up as
    ''' empty text through ToString.
    ''' </summary>
    Public Function OttieniRiepilogoFlussi() As DataTable

        Dim dt As New DataTable

        dt.Columns.Add("TipoImport", GetType(System.String))
        dt.Columns.Add("IDImport", GetType(System.String))
        dt.Columns.Add("NumeroRuoli", GetType(System.String))
        dt.Columns.Add("DescrizioneTipoRuolo", GetType(System.String))
        dt.Columns.Add("DataInvioFornitura", GetType(System.String))
        dt.Columns.Add("CodiceEnteImpositore", GetType(System.String))
        dt.Columns.Add("NumeroRate", GetType(System.String))
        dt.Columns.Add("TotaleImposta", GetType(System.String))
        dt.Columns.Add("TotaleRecords", GetType(System.String))
        dt.Columns.Add("NomeFile", GetType(System.String))
        dt.Columns.Add("DataImport", GetType(System.String))


        ' The three tables start as Nothing and are read right after being passed to DB.ExecQry,
        ' so that call must leave each one holding a table.
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        Dim dt3 As DataTable = Nothing
        Dim sSQl As String

        ' Returns one row per role of each import not flagged S. InizioRuolo and FineRuolo are
        ' paired on both fIDImport and ProgressivoMinuta. TipoRuolo is a left join, so a role with
        ' an unknown type still appears with an empty description. The inner join to FineFile
        ' leaves out any import without a FineFile row. ProgressivoMinuta is selected to order the
        ' rows; the summary counts roles instead of showing it.
        sSQl = "  SELECT '" & DESCRIZIONE_FILE_L290 & "' AS TipoImport,Testata.fIDImport,InizioRuolo.ProgressivoMinuta,TipoRuolo.DescrizioneTipoRuolo," & DB.fDateR("Testata.DataInvioFornitura") & " AS DataInvioFornitura,Testata.CodiceEnteImpositore,NumeroRate,FineRuolo.TotaleImposta,FineRuolo.TotaleRecords,NULL AS NomeFile," & DB.fDateR("Testata.DataImport") & " AS DataImport "
        sSQl &= " FROM (((Testata "
        sSQl &= "        INNER JOIN InizioRuolo ON Testata.fIDImport=InizioRuolo.fIDImport) "
        sSQl &= "        LEFT JOIN  TipoRuolo ON InizioRuolo.TipoRuolo=TipoRuolo.IDTipoRuolo) "
        sSQl &= "        INNER JOIN FineRuolo ON Testata.fIDImport=FineRuolo.fIDImport AND InizioRuolo.ProgressivoMinuta=FineRuolo.ProgressivoMinuta) "
        sSQl &= "        INNER JOIN FineFile  ON Testata.fIDImport=FineFile.fIDImport "
        ' The IS NULL test is needed because a comparison with NULL is never true in SQL; without
        ' it, Testata rows with no flag at all would be dropped. Rows flagged S are summarised by
        ' the third query instead.
        sSQl &= " WHERE (Testata.FlagFileGestionaleTarsu IS NULL OR Testata.FlagFileGestionaleTarsu<>" & DB.fStr("S") & ")"
        ' Ordering by label, fIDImport and ProgressivoMinuta keeps all roles of one import next to
        ' each other. The grouping loop below depends on this, because it compares each row only
        ' with the previous one.
        sSQl &= " ORDER BY 1,2,3"
        DB.ExecQry(sSQl, dt2)
        ' Holds the fIDImport of the summary row being built. A row with a different value opens a
        ' new summary row, and a row with the same value is merged into the last one. Example:
        ' rows (import 7, type A, 2 rates, 10 records) and (import 7, type B, 4 rates, 5 records)
        ' give one row with NumeroRuoli 2, DescrizioneTipoRuolo "A, B", NumeroRate "2, 4" and
        ' TotaleRecords "10, 5".
        Dim sUltimofIDImport As String = ""
        For Each dr As DataRow In dt2.Rows
            If sUltimofIDImport <> dr("fIDImport").ToString Then
                sUltimofIDImport = dr("fIDImport").ToString
                ' Opens the summary row with NumeroRuoli "1". The values must follow the column
                ' order declared at the top, since the array is matched to the columns by
                ' position.
                dt.Rows.Add(New Object() {dr("TipoImport").ToString, dr("fIDImport").ToString, "1", dr("DescrizioneTipoRuolo").ToString, dr("DataInvioFornitura").ToString, dr("CodiceEnteImpositore").ToString, dr("NumeroRate").ToString, dr("TotaleImposta").ToString, dr("TotaleRecords").ToString, dr("NomeFile").ToString, dr("DataImport").ToString})
            Else
                ' Each later role of the same import appends its values to the last row after a
                ' comma separator, so these columns hold lists in role order rather than sums.
                dt.Rows(dt.Rows.Count - 1).Item("DescrizioneTipoRuolo") &= ", " & dr("DescrizioneTipoRuolo").ToString
                ' NumeroRuoli is kept as text, so it is parsed with CInt, incremented and stored
                ' back; the String column turns the integer into text again.
                dt.Rows(dt.Rows.Count - 1).Item("NumeroRuoli") = CInt(dt.Rows(dt.Rows.Count - 1).Item("NumeroRuoli").ToString) + 1
                dt.Rows(dt.Rows.Count - 1).Item("NumeroRate") &= ", " & dr("NumeroRate").ToString
                dt.Rows(dt.Rows.Count - 1).Item("TotaleRecords") &= ", " & dr("TotaleRecords").ToString
                dt.Rows(dt.Rows.Count - 1).Item("TotaleImposta") &= ", " & dr("TotaleImposta").ToString
            End If
        Next
        ' PosteImport has no role data, so the missing columns are selected as NULL under the same
        ' names. This lets the loop below read every column by name, and ToString turns each NULL
        ' into empty text, so NumeroRuoli stays empty for these rows.
        sSQl = " SELECT '" & DESCRIZIONE_FILE_POSTE & "' AS TipoImport,PosteImport.IDImport,NULL AS ProgressivoMinuta,NULL AS DescrizioneTipoRuolo,NULL as DataInvioFornitura,NULL AS CodiceEnteImpositore,NULL AS NumeroRate,NULL AS TotaleImposta,NULL AS TotaleRecords,PosteImport.NomeFile,PosteImport.DataImport "
        sSQl &= " FROM  PosteImport "
        sSQl &= " ORDER BY 1,2,3"
        DB.ExecQry(sSQl, dt1)
        For Each dr As DataRow In dt1.Rows
            ' The ProgressivoMinuta value, NULL in this query, fills the NumeroRuoli position, and
            ' the import key comes from IDImport rather than fIDImport.
            dt.Rows.Add(New Object() {dr("TipoImport").ToString, dr("IDImport").ToString, dr("ProgressivoMinuta").ToString, dr("DescrizioneTipoRuolo").ToString, dr("DataInvioFornitura").ToString, dr("CodiceEnteImpositore").ToString, dr("NumeroRate").ToString, dr("TotaleImposta").ToString, dr("TotaleRecords").ToString, dr("NomeFile").ToString, dr("DataImport").ToString})
        Next

        ' Flagged imports carry only a total, a date and a file name; selecting just those columns
        ' means the loop fills the rest with empty text. The inner join to FineFile leaves out
        ' flagged imports without a FineFile row. With no ORDER BY, their order is whatever the
        ' database returns.
        sSQl = "  SELECT '" & DESCRIZIONE_FILE_UNICO_EXCEL_GESTIONALE_TARSU & "' AS TipoImport,Testata.fIDImport,FineFile.TotaleRecords," & DB.fDateR("Testata.DataImport") & " AS DataImport,NomeFileGestionaleTarsu AS NomeFile "
        sSQl &= " FROM (Testata "
        sSQl &= "        INNER JOIN FineFile  ON Testata.fIDImport=FineFile.fIDImport) "
        sSQl &= " WHERE (Testata.FlagFileGestionaleTarsu=" & DB.fStr("S") & ")"
        DB.ExecQry(sSQl, dt3)
        For Each dr As DataRow In dt3.Rows
            dt.Rows.Add(New Object() {dr("TipoImport").ToString, dr("fIDImport").ToString, "", "", "", "", "", "", dr("TotaleRecords").ToString, dr("NomeFile").ToString, dr("DataImport").ToString})
        Next

        ' The rows come out grouped by source in query order: L290, then Poste, then flagged Excel
        ' imports.
        Return dt
    End Function

    ''' <summary>
    ''' Deletes every row of one import, choosing the tables by tipoImport, which is expected to be
    ''' one of the description constants as shown in the summary's TipoImport column. Any other
    ''' text, including the Poste description, takes the Poste branch. The statements run one by one
    ''' with no transaction here, so a failure partway leaves the earlier tables already emptied for
    ''' that import.
    ''' </summary>
    Public Sub EliminaFlusso(ByVal IDImport As String, ByVal tipoImport As String)

        ' L290 and flagged Excel imports share the Testata family of tables, so both are deleted
        ' the same way: the detail tables are emptied first and Testata last.
        If tipoImport = DESCRIZIONE_FILE_L290 Or tipoImport = DESCRIZIONE_FILE_UNICO_EXCEL_GESTIONALE_TARSU Then
            DB.ExecQry("DELETE FROM Cointestatario WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM DatiContabili WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM Intestatario WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM FineFile WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM FineRuolo WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM InizioRuolo WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM Testata WHERE fIDImport=" & DB.fNum(IDImport))
        Else
            ' In the Poste family only PosteImport is keyed by IDImport; the other tables point to
            ' it through fIDImport.
            DB.ExecQry("DELETE FROM PosteDati WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM PosteDettagli WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM PosteImport WHERE IDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM PosteRate WHERE fIDImport=" & DB.fNum(IDImport))
        End If
        ' Zeroing the stored Tarsu counts makes RuoloTarsuSincronizzati report a mismatch whenever
        ' Tarsu has any subject or building, so a new crossing has to be saved before the data
        ' count as synchronised again.
        RuoloEsplora.CancellaSincronizzazione()
    End Sub

    ''' <summary>
    ''' Searches PosteDati rows with the given filters. A filter left blank or holding only white
    ''' space adds no condition, and WHERE 1=1 lets every clause start with AND. filtroRuolo is an
    ''' import key compared as a number, and the rows come back in no set order.
    ''' </summary>
    Public Function IntestatarioRicercaPostel(ByVal filtroCodiceFiscale As String, ByVal filtroDenominazione As String, ByVal filtroTipoPersona As String, ByVal filtroRPIndirizzo As String, ByVal filtroRPCivico As String, ByVal filtroRPComune As String, ByVal filtroRuolo As String, ByVal filtroIncrocio As String, ByVal filtroCatDatiMetriciTARSU As String) As DataTable
        Dim dt As DataTable = Nothing
        Dim sSQL As String

        Dim sCampoIncrocioCodFisc As String
        ' The three crossing columns are selected only when LicenseManager reports the
        ' AccertamentoTarsu_Base product connection as valid; without it the result lacks
        ' INCROCIOCF, INCROCIOINDIRIZZO and IncUnImmobile, and callers must not read them.
        ' IncUnImmobile is built by DB.IIf from the test NumeroImmobiliIncrociati=1 with the texts
        ' SI and NO.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.AccertamentoTarsu_Base) = True) Then
            sCampoIncrocioCodFisc = ",IIF(INCROCIOCODFISC='S','SI','') AS INCROCIOCF,INCROCIOINDIRIZZO," & DB.IIf("PosteDati.NumeroImmobiliIncrociati=1", DB.fStr("SI"), DB.fStr("NO")) & " AS IncUnImmobile"
        Else
            sCampoIncrocioCodFisc = ""
        End If

        ' Indirizzo holds street and number in one text, and the two expressions split it at the
        ' first comma. For "VIA ROMA, 12" (length 12, comma at 9) the left part takes 8
        ' characters, giving "VIA ROMA", and the right part takes 12-9-1 = 2, giving "12". The
        ' right part takes one character fewer than what follows the comma, expecting a space
        ' after it. With no comma, the whole text is the street and the number is empty; with the
        ' comma first, the street is empty.
        sSQL = "  SELECT fIDImport,IDRigaPoste" & sCampoIncrocioCodFisc & ",CODFISC,NOME1,LEFT(Indirizzo,IIF(INSTR(indirizzo,',')=0,LEN(indirizzo),IIF(INSTR(indirizzo,',')-1>0,INSTR(indirizzo,','),1)-1)) AS IndirizzoDenominazione,RIGHT(Indirizzo,IIF(INSTR(indirizzo,',')=0,0, IIF(LEN(Indirizzo)-INSTR(indirizzo,',') -1>0,LEN(Indirizzo)-INSTR(indirizzo,','),1) -1)) AS IndirizzoCivico,CAP,DEST,PROV "
        sSQL &= " FROM PosteDati "
        sSQL &= " WHERE 1=1 "

        ' "1" keeps codes of exactly 16 characters after trimming, the length of a natural
        ' person's codice fiscale, and "2" keeps all others. Any other value adds no condition.
        Select Case filtroTipoPersona
            Case "1"
                sSQL &= " AND LEN(LTRIM(RTRIM(CODFISC)))=16"
            Case "2"
                sSQL &= " AND LEN(LTRIM(RTRIM(CODFISC)))<>16"
        End Select


        ' Only the emptiness test uses Trim. The filter text itself is sent untrimmed and wrapped
        ' in % on both sides, so LIKE matches it anywhere in the column.
        If filtroCodiceFiscale.Trim <> "" Then
            sSQL &= " AND CODFISC LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
        End If

        If filtroDenominazione.Trim <> "" Then
            sSQL &= " AND NOME1 LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        End If

        If filtroRPIndirizzo.Trim <> "" Then
            ' A WHERE clause cannot refer to the IndirizzoDenominazione alias, so the split
            ' expression is repeated here and must stay identical to the one in the SELECT list.
            sSQL &= " AND LEFT(Indirizzo,IIF(INSTR(indirizzo,',')=0,LEN(indirizzo),IIF(INSTR(indirizzo,',')-1>0,INSTR(indirizzo,','),1)-1)) LIKE " & DB.fStr("%" & filtroRPIndirizzo & "%")
        End If

        If filtroRPCivico.Trim <> "" Then
            ' The number is compared with = rather than LIKE, so it must match the extracted civic
            ' text exactly.
            sSQL &= " AND RIGHT(Indirizzo,IIF(INSTR(indirizzo,',')=0,0, IIF(LEN(Indirizzo)-INSTR(indirizzo,',') -1>0,LEN(Indirizzo)-INSTR(indirizzo,','),1) -1)) = " & DB.fStr(filtroRPCivico)
        End If

        If filtroRPComune.Trim <> "" Then
            sSQL &= " AND DEST LIKE " & DB.fStr("%" & filtroRPComune & "%")
        End If

        If filtroRuolo.Trim <> "" Then
            sSQL &= " AND  fIDImport=" & DB.fNum(filtroRuolo)
        End If

        ' These filter columns are used whether or not the license-dependent columns are selected.
        If filtroCatDatiMetriciTARSU.Trim <> "" Then
            sSQL &= " AND INCROCIO_CAT_DATI_METRICI LIKE " & DB.fStr("%" & filtroCatDatiMetriciTARSU & "%")
        End If

        ' "1" keeps crossed rows, flagged S. "2" keeps rows whose flag is empty or NULL, which
        ' matches the cleared state SalvaIncrocioTarsu writes.
        Select Case filtroIncrocio.Trim
            Case "1"
                sSQL &= " AND INCROCIOCODFISC='S' "
            Case "2"
                sSQL &= " AND (INCROCIOCODFISC='' OR INCROCIOCODFISC IS NULL)"
        End Select


        DB.ExecQry(sSQL, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Searches taxpayers as a UNION of two SELECTs with the same column list. NaturaGiuridica 1
    ''' rows show Cognome and Nome and a birth town; NaturaGiuridica 2 rows show
    ''' DenominazioneSocieta with an empty birth town. Every filter is applied to both halves, and a
    ''' filter that cannot hold for one half appends AND 1=0 so that half returns nothing. UNION
    ''' also drops rows that are identical in every column.
    ''' </summary>
    Public Function IntestatarioRicercaL290(ByVal filtroCodiceFiscale As String, ByVal filtroDenominazione As String, ByVal filtroDataNascita As String, ByVal filtroComuneNascita As String, ByVal filtroTipoPersone As String, ByVal filtroRPIndirizzo As String, ByVal filtroRPCivico As String, ByVal filtroRPComune As String, ByVal filtroRSIndirizzo As String, ByVal filtroRSCivico As String, ByVal filtroRSComune As String, ByVal filtroRuolo As String, ByVal filtroProgressivoMinuta As String, ByVal filtroIncrocio As String, ByVal filtroCatDatiMetriciTARSU As String) As DataTable
        Dim dt As DataTable = Nothing
        Dim sSQL As String

        Dim sCampoIncrocioCodFisc As String
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.AccertamentoTarsu_Base) = True) Then
            ' These are the same license-dependent columns as in the Postel search. The text goes
            ' into both halves, which keeps their column counts equal as UNION requires.
            sCampoIncrocioCodFisc = ",IIF(INCROCIOCODFISC='S','SI','') AS INCROCIOCF,INCROCIOINDIRIZZO," & DB.IIf("Intestatario.NumeroImmobiliIncrociati=1", DB.fStr("SI"), DB.fStr("NO")) & " AS IncUnImmobile"
        Else
            sCampoIncrocioCodFisc = ""
        End If

        ' Civico joins number and letter with a backslash, so 12 and B give "12\B", and an absent
        ' number leaves just the letter part. DataNascita is returned as dd/mm/yyyy text, and
        ' RecapitoComune as the comune followed by the province in brackets when there is one.
        sSQL = "  SELECT " & _
        "Intestatario.fIDImport," & _
        "Intestatario.CodicePartita" & sCampoIncrocioCodFisc & "," & _
        "Intestatario.CFIntestatarioRuolo," & _
        "Intestatario.Cognome & ' ' & Intestatario.Nome AS Denominazione," & _
        "Intestatario.Sesso," & _
        "Format(Intestatario.DataNascita,'dd/mm/yyyy') AS DataNascita," & _
        "comNas.comune AS comuneNascita," & _
        "Intestatario.Indirizzo," & _
        "IIF(Intestatario.NumeroCivico IS NULL,'',CStr(Intestatario.NumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.LetteraCivico='','','\' & Intestatario.LetteraCivico) AS Civico, " & _
                "Intestatario.CAP," & _
        "Comuni.comune & IIF(Comuni.provincia IS NOT NULL,' (','') & Comuni.provincia & IIF(Comuni.provincia IS NOT NULL,')','') AS RecapitoComune," & _
        "Localita," & _
        "AltroRecapitoIndirizzo," & _
                "IIF(Intestatario.AltroRecapitoNumeroCivico IS NULL,'',CStr(Intestatario.AltroRecapitoNumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.AltroRecapitoLetteraCivico='','','\' & Intestatario.AltroRecapitoLetteraCivico) AS AltroRecapitoCivico," & _
        "AltroRecapitoCAP," & _
                "comAltroRec.comune & IIF(comAltroRec.provincia IS NOT NULL,' (','') & comAltroRec.provincia & IIF(comAltroRec.provincia IS NOT NULL,')','')  AS AltroRecapitoComune," & _
                "AltroRecapitoLocalita "
        ' Comuni is joined three times under different aliases, for the address, the birth town
        ' and the other address, each by Belfiore code. Left joins keep taxpayers whose code has
        ' no match. The nested parentheses are the form this SQL dialect needs for chained joins.
        sSQL &= " FROM ((Intestatario "
        sSQL &= "        LEFT JOIN Comuni ON Intestatario.CodiceBelfiore=Comuni.codice_catastale) "
        sSQL &= "        LEFT JOIN Comuni comNas ON Intestatario.CodiceBelfioreComuneNascita=comNas.codice_catastale) "
        sSQL &= "        LEFT JOIN Comuni comAltroRec ON Intestatario.AltroRecapitoCodiceBelfiore=comAltroRec.codice_catastale "
        sSQL &= " WHERE Intestatario.NaturaGiuridica = 1 "

        If filtroCodiceFiscale.Trim <> "" Then
            sSQL &= " AND Intestatario.CFIntestatarioRuolo LIKE  " & DB.fStr("%" & filtroCodiceFiscale & "%")
        End If

        If filtroDenominazione.Trim <> "" Then
            sSQL &= " AND Intestatario.Cognome & ' ' & Intestatario.Nome  LIKE  " & DB.fStr("%" & filtroDenominazione & "%")
        End If

        ' The birth date filter counts as given only when Fn.MaskDataRimuovi returns non-empty
        ' text for it; the comparison is then an exact match on DataNascita.
        If Fn.MaskDataRimuovi(filtroDataNascita) <> "" Then
            sSQL &= " AND DataNascita= " & DB.fDateCmp(filtroDataNascita)
        End If

        ' Combined with the matching test in the second half: "1" keeps only persons, "2" only
        ' companies, empty keeps both, and any other value empties both halves.
        If filtroTipoPersone <> "1" And filtroTipoPersone <> "" Then
            sSQL &= " AND 1=0 "
        End If

        If filtroComuneNascita.Trim <> "" Then
            sSQL &= " AND comNas.comune LIKE " & DB.fStr("%" & filtroComuneNascita & "%")
        End If

        If filtroRPIndirizzo.Trim <> "" Then
            sSQL &= " AND  Intestatario.Indirizzo LIKE " & DB.fStr("%" & filtroRPIndirizzo & "%")
        End If

        ' The civic filter repeats the Civico expression, since the alias cannot be used in WHERE.
        ' Unlike the Postel search, it matches with LIKE anywhere in the text.
        If filtroRPCivico.Trim <> "" Then
            sSQL &= " AND IIF(Intestatario.NumeroCivico IS NULL,'',CStr(Intestatario.NumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.LetteraCivico='','','\' & Intestatario.LetteraCivico) LIKE " & DB.fStr("%" & filtroRPCivico & "%")
        End If

        If filtroRPComune.Trim <> "" Then
            ' The address town filter matches the bare comune name, while the other-address town
            ' filter below matches the whole "comune (province)" text.
            sSQL &= " AND Comuni.comune  LIKE " & DB.fStr("%" & filtroRPComune & "%")
        End If

        If filtroRSIndirizzo.Trim <> "" Then
            sSQL &= " AND  AltroRecapitoIndirizzo LIKE " & DB.fStr("%" & filtroRSIndirizzo & "%")
        End If

        If filtroRSCivico.Trim <> "" Then
            sSQL &= " AND IIF(Intestatario.AltroRecapitoNumeroCivico IS NULL,'',CStr(Intestatario.AltroRecapitoNumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.AltroRecapitoLetteraCivico='','','\' & Intestatario.AltroRecapitoLetteraCivico)  LIKE " & DB.fStr("%" & filtroRSCivico & "%")
        End If

        ' The filter matches the full text including the bracketed province, so a filter such as
        ' "(RM)" selects by province.
        If filtroRSComune.Trim <> "" Then
            sSQL &= " AND  comAltroRec.comune & IIF(comAltroRec.provincia IS NOT NULL,' (','') & comAltroRec.provincia & IIF(comAltroRec.provincia IS NOT NULL,')','') LIKE " & DB.fStr("%" & filtroRSComune & "%")
        End If

        ' filtroRuolo is the import key and filtroProgressivoMinuta the role number within it;
        ' both are compared as numbers.
        If filtroRuolo.Trim <> "" Then
            sSQL &= " AND Intestatario.fIDImport=" & DB.fNum(filtroRuolo)
        End If

        If filtroProgressivoMinuta.Trim <> "" Then
            sSQL &= " AND Intestatario.ProgressivoMinuta=" & DB.fNum(filtroProgressivoMinuta)
        End If

        If filtroCatDatiMetriciTARSU.Trim <> "" Then
            sSQL &= " AND INCROCIO_CAT_DATI_METRICI LIKE " & DB.fStr("%" & filtroCatDatiMetriciTARSU & "%")
        End If

        Select Case filtroIncrocio.Trim
            Case "1"
                sSQL &= " AND INCROCIOCODFISC='S' "
            Case "2"
                sSQL &= " AND (INCROCIOCODFISC='' OR INCROCIOCODFISC IS NULL)"
        End Select

        sSQL &= " UNION "

        ' In the companies half, the select list must keep the same number and order of columns as
        ' the persons half, so birth town is an empty placeholder.
        sSQL &= "  SELECT " & _
   "Intestatario.fIDImport," & _
   "Intestatario.CodicePartita" & sCampoIncrocioCodFisc & "," & _
   "Intestatario.CFIntestatarioRuolo," & _
    "Intestatario.DenominazioneSocieta AS Denominazione," & _
   "Intestatario.Sesso," & _
   "Format(Intestatario.DataNascita,'dd/mm/yyyy') AS DataNascita," & _
   "'' AS comuneNascita," & _
   "Intestatario.Indirizzo," & _
              "IIF(Intestatario.NumeroCivico IS NULL,'',CStr(Intestatario.NumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.LetteraCivico='','','\' & Intestatario.LetteraCivico) AS Civico, " & _
                         "Intestatario.CAP," & _
   "Comuni.comune & IIF(Comuni.provincia IS NOT NULL,' (','') & Comuni.provincia & IIF(Comuni.provincia IS NOT NULL,')','') AS RecapitoComune," & _
   "Localita," & _
   "AltroRecapitoIndirizzo," & _
              "IIF(Intestatario.AltroRecapitoNumeroCivico IS NULL,'',CStr(Intestatario.AltroRecapitoNumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.AltroRecapitoLetteraCivico='','','\' & Intestatario.AltroRecapitoLetteraCivico) AS AltroRecapitoCivico," & _
   "AltroRecapitoCAP," & _
                         "comAltroRec.comune & IIF(comAltroRec.provincia IS NOT NULL,' (','') & comAltroRec.provincia & IIF(comAltroRec.provincia IS NOT NULL,')','')  AS AltroRecapitoComune," & _
                         "AltroRecapitoLocalita "
        ' There is no birth-town join here, because this half never selects or filters on birth
        ' town.
        sSQL &= " FROM (Intestatario "
        sSQL &= "        LEFT JOIN Comuni ON Intestatario.CodiceBelfiore=Comuni.codice_catastale) "
        sSQL &= "        LEFT JOIN Comuni comAltroRec ON Intestatario.AltroRecapitoCodiceBelfiore=comAltroRec.codice_catastale "
        sSQL &= " WHERE Intestatario.NaturaGiuridica = 2 "


        If filtroCodiceFiscale.Trim <> "" Then
            sSQL &= " AND Intestatario.CFIntestatarioRuolo LIKE  " & DB.fStr("%" & filtroCodiceFiscale & "%")
        End If

        If filtroDenominazione.Trim <> "" Then
            sSQL &= " AND Intestatario.DenominazioneSocieta LIKE  " & DB.fStr("%" & filtroDenominazione & "%")
        End If

        ' Companies carry no birth data in this query, so a birth date or birth town filter rules
        ' out every company.
        If Fn.MaskDataRimuovi(filtroDataNascita) <> "" Then
            sSQL &= " AND 1=0 "
        End If

        If filtroTipoPersone <> "2" And filtroTipoPersone <> "" Then
            sSQL &= " AND 1=0 "
        End If

        If filtroComuneNascita.Trim <> "" Then
            sSQL &= " AND 1=0 "
        End If

        If filtroRPIndirizzo.Trim <> "" Then
            sSQL &= " AND  Intestatario.Indirizzo LIKE " & DB.fStr("%" & filtroRPIndirizzo & "%")
        End If

        If filtroRPCivico.Trim <> "" Then
            sSQL &= " AND IIF(Intestatario.NumeroCivico IS NULL,'',CStr(Intestatario.NumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.LetteraCivico='','','\' & Intestatario.LetteraCivico) LIKE " & DB.fStr("%" & filtroRPCivico & "%")
        End If

        If filtroRPComune.Trim <> "" Then
            sSQL &= " AND Comuni.comune  LIKE " & DB.fStr("%" & filtroRPComune & "%")
        End If

        If filtroRSIndirizzo.Trim <> "" Then
            sSQL &= " AND  AltroRecapitoIndirizzo LIKE " & DB.fStr("%" & filtroRSIndirizzo & "%")
        End If

        If filtroRSCivico.Trim <> "" Then
            sSQL &= " AND IIF(Intestatario.AltroRecapitoNumeroCivico IS NULL,'',CStr(Intestatario.AltroRecapitoNumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.AltroRecapitoLetteraCivico='','','\' & Intestatario.AltroRecapitoLetteraCivico)  LIKE " & DB.fStr("%" & filtroRSCivico & "%")
        End If

        If filtroRSComune.Trim <> "" Then
            sSQL &= " AND  comAltroRec.comune & IIF(comAltroRec.provincia IS NOT NULL,' (','') & comAltroRec.provincia & IIF(comAltroRec.provincia IS NOT NULL,')','') LIKE " & DB.fStr("%" & filtroRSComune & "%")
        End If

        If filtroRuolo.Trim <> "" Then
            sSQL &= " AND Intestatario.fIDImport=" & DB.fNum(filtroRuolo)
        End If

        If filtroProgressivoMinuta.Trim <> "" Then
            sSQL &= " AND Intestatario.ProgressivoMinuta=" & DB.fNum(filtroProgressivoMinuta)
        End If

        If filtroCatDatiMetriciTARSU.Trim <> "" Then
            sSQL &= " AND INCROCIO_CAT_DATI_METRICI LIKE " & DB.fStr("%" & filtroCatDatiMetriciTARSU & "%")
        End If

        Select Case filtroIncrocio.Trim
            Case "1"
                sSQL &= " AND INCROCIOCODFISC='S' "
            Case "2"
                sSQL &= " AND (INCROCIOCODFISC='' OR INCROCIOCODFISC IS NULL)"
        End Select

        ' The ordinal applies to the whole UNION. Without the license columns, column 4 is
        ' Denominazione. With them, the three extra columns come after CodicePartita, and column 4
        ' becomes INCROCIOINDIRIZZO.
        sSQL &= " ORDER BY 4"

        DB.ExecQry(sSQL, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Returns the accounting rows of one partita within one import. TipoTributi is left-joined, so
    ''' a row whose tribute code is not in TipoTributi still appears with an empty description. No
    ''' ORDER BY is given.
    ''' </summary>
    Public Function DatiContabiliRicercaL290(ByVal fIDImport As String, ByVal codicePartita As String) As DataTable
        Dim sSQl As String
        Dim dt As DataTable = Nothing

        sSQl = "  SELECT fIDImport,IDDatiContabili,AnnoRiferimento,DatiContabili.CodiceTributo,TipoTributi.DescrizioneTributo,Imponibile,Imposta,NumeroSemestriCalcoloInteressi,DataDecorrenzaInteressi,CodiceReparto,InformazioniCartella "
        sSQl &= " FROM DatiContabili "
        sSQl &= "       LEFT JOIN TipoTributi ON DatiContabili.CodiceTributo=TipoTributi.CodiceTributo "
        sSQl &= " WHERE fIDImport=" & DB.fNum(fIDImport)
        sSQl &= "         AND CodicePartita=" & DB.fStr(codicePartita)

        DB.ExecQry(sSQl, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Returns the detail lines of one PosteDati row, identified by import and row key, in
    ''' NumeroOrdine order. Lines whose Anno is 0 or NULL are left out.
    ''' </summary>
    Public Function DatiContabiliRicercaPostel(ByVal fIDImport As String, ByVal fIDRigaPoste As String) As DataTable
        Dim sSQl As String
        Dim dt As DataTable = Nothing

        sSQl = "  SELECT fIDImport,IDDettaglio,Anno,Importo,CAUSALE,UBIC,CAT,MQ "
        sSQl &= " FROM PosteDettagli "
        sSQl &= " WHERE fIDImport=" & DB.fNum(fIDImport)
        sSQl &= "         AND fIDRigaPoste=" & DB.fNum(fIDRigaPoste)
        sSQl &= "         AND Anno<>0 AND Anno IS NOT NULL "
        sSQl &= " ORDER BY NumeroOrdine "
        DB.ExecQry(sSQl, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Returns the co-holders of one partita within one import. It joins Comuni three times and
    ''' uses the same address and civic formatting as the L290 taxpayer search.
    ''' </summary>
    Public Function CointestatariRicercaL290(ByVal fIDImport As String, ByVal codicePartita As String) As DataTable
        Dim sSQl As String
        Dim dt As DataTable = Nothing

        sSQl = "  SELECT fIDImport,IDCointestatario,Cointestatario.CodiceFiscaleDebitore,Cointestatario.Cognome,Cointestatario.Nome,Cointestatario.Sesso,Cointestatario.DataNascita,comNas.comune AS comuneNascita "
        sSQl &= "        ,Cointestatario.Indirizzo,IIF(Cointestatario.NumeroCivico IS NULL,'',CStr(Cointestatario.NumeroCivico)) & IIf(Cointestatario.LetteraCivico IS NULL OR Cointestatario.LetteraCivico='','','\' & Cointestatario.LetteraCivico) AS Civico, "
        sSQl &= "        Cointestatario.CAP,Comuni.comune & IIF(Comuni.provincia IS NOT NULL,' (','') & Comuni.provincia & IIF(Comuni.provincia IS NOT NULL,')','') AS RecapitoComune,Localita,AltroRecapitoIndirizzo,IIF(Cointestatario.AltroRecapitoNumeroCivico IS NULL,'',CStr(Cointestatario.AltroRecapitoNumeroCivico)) & IIf(Cointestatario.LetteraCivico IS NULL OR Cointestatario.AltroRecapitoLetteraCivico='','','\' & Cointestatario.AltroRecapitoLetteraCivico) AS AltroRecapitoCivico,AltroRecapitoCAP,comAltroRec.comune & IIF(comAltroRec.provincia IS NOT NULL,' (','') & comAltroRec.provincia & IIF(comAltroRec.provincia IS NOT NULL,')','')  AS AltroRecapitoComune,AltroRecapitoLocalita"
        sSQl &= " FROM ((Cointestatario "
        sSQl &= "        LEFT JOIN Comuni ON Cointestatario.CodiceBelfiore=Comuni.codice_catastale) "
        sSQl &= "        LEFT JOIN Comuni comNas ON Cointestatario.CodiceBelfioreComuneNascita=comNas.codice_catastale) "
        sSQl &= "        LEFT JOIN Comuni comAltroRec ON Cointestatario.AltroRecapitoCodiceBelfiore=comAltroRec.codice_catastale "
        sSQl &= " WHERE fIDImport=" & DB.fNum(fIDImport)
        sSQl &= "       AND CodicePartita=" & DB.fStr(codicePartita)
        DB.ExecQry(sSQl, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Writes a printable HTML summary of one L290 taxpayer and returns its path. The taxpayer is
    ''' looked up by code and import, the accounting and co-holder sections by import and partita,
    ''' and the Tarsu section by code. The output name is fixed, so each call overwrites the
    ''' previous summary. When no taxpayer matches, the file holds only an empty body.
    ''' </summary>
    Public Function SoggettoStampaDettaglioL290(ByVal codFisc As String, ByVal codiceRuolo As String, ByVal codicePartita As String) As String

        ' The Temp folder beside the entry assembly is created on first use; the same path
        ' expression is rebuilt for the writer and for the return value.
        If Directory.Exists(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") = False Then
            Directory.CreateDirectory(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If

        Dim dt As New DataTable

        ' verso sul file html le righe da emettere in stampa
        Dim sw As StreamWriter = File.CreateText(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\riepsogg.html")
        sw.WriteLine("<html>")
        ' File.CreateText writes UTF-8, which is the charset this meta tag declares.
        sw.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        sw.WriteLine("<style>")
        sw.WriteLine(".testo{font-size:13px;width:720px;}")
        sw.WriteLine("</style>")
        sw.WriteLine("</head>")
        sw.WriteLine("<body>")

        ' Only the code and import filters are set. The code is matched with LIKE around %, so a
        ' code contained in a longer one can match too, and the partita is not part of this
        ' search. The section below shows only the first returned row.
        dt = IntestatarioRicercaL290(codFisc, "", "", "", "", "", "", "", "", "", "", codiceRuolo, "", "", "")
        ' Every section depends on finding the taxpayer; with no row, only the closing tags are
        ' written.
        If dt.Rows.Count > 0 Then
            sw.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
            sw.WriteLine("<tr><td>")

            sw.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div><br><b>-DATI SOGGETTO:</b>")
            sw.WriteLine("<table width=""100%"" class=""testo"">")
            sw.WriteLine("<tr>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Cod.Fisc</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Cognome/Denominazione e Nome</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Data nasc.</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Luogo nasc.</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Sesso</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Indirizzo</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Civico</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Cap</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Comune</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("CFIntestatarioRuolo").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("Denominazione").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("DataNascita").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("ComuneNascita").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("Sesso").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("Indirizzo").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("Civico").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("CAP").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("RecapitoComune").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("</tr>")

            sw.WriteLine("</table>")

            sw.WriteLine("<hr align='center' height='1'>")

            sw.WriteLine("<br><b>-DATI CONTABILI:</b><br>")
            ' codiceRuolo is passed as the import key and codicePartita selects the partita whose
            ' accounting rows are listed.
            dt = DatiContabiliRicercaL290(codiceRuolo, codicePartita)
            ' An empty result writes a message instead of a table. The row loop then runs zero
            ' times and the closing tag below is skipped, so the table tags stay paired.
            If dt.Rows.Count = 0 Then
                sw.WriteLine("<b>Nessun dato presente</b><br>")
            Else
                sw.WriteLine("<table width=""100%"" class=""testo"">")
                sw.WriteLine("<tr>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Anno riferimento</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Informazioni cartella</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Imponibile</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Imposta</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Cod.Tributo</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Descrizione tributo</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("</tr>")
            End If
            ' Writes one table row per accounting row; every column read here must exist in the
            ' DatiContabiliRicercaL290 select list.
            For IndiceRiga As Integer = 0 To dt.Rows.Count - 1
                sw.WriteLine("<tr>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("AnnoRiferimento").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("InformazioniCartella").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Imponibile").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Imposta").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("CodiceTributo").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("DescrizioneTributo").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("</tr>")
            Next
            ' Closes the table only when one was opened above.
            If dt.Rows.Count > 0 Then
                sw.WriteLine("</table>")
            End If

            ' dt is reused for each section, and each query replaces the previous table.
            dt = CointestatariRicercaL290(codiceRuolo, codicePartita)

            sw.WriteLine("<br><b>-DATI COINTESTATARI:</b><br>")
            If dt.Rows.Count = 0 Then
                sw.WriteLine("<b>Nessun dato presente</b><br>")
            Else
                sw.WriteLine("<table width=""100%"" class=""testo"">")
                sw.WriteLine("<tr>")
                sw.WriteLine("<td>")
                sw.WriteLine("<b>Cod.Fisc</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Cognome/Denominazione e Nome</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Data nasc.</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Luogo nasc.</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Sesso</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Indirizzo</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Civico</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Cap</b>")
                sw.WriteLine("</td>")


                sw.WriteLine("<td>")
                sw.WriteLine("<b>Comune</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("</tr>")
            End If
            For IndiceRiga As Integer = 0 To dt.Rows.Count - 1
                sw.WriteLine("<tr>")
                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("CodiceFiscaleDebitore").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                ' Co-holder names come as separate columns, so Cognome and Nome are joined here
                ' with a space.
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Cognome").ToString & " " & dt.Rows(IndiceRiga).Item("Nome").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("DataNascita").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("ComuneNascita").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Sesso").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Indirizzo").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Civico").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("CAP").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("RecapitoComune").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("</tr>")
            Next

            If dt.Rows.Count > 0 Then
                sw.WriteLine("</table>")
            End If

            ' The Tarsu section appears only with a valid AccertamentoTarsu_Base product
            ' connection, the same license test the searches use. Its rows come from
            ' Tarsu.SoggettiFabbricatiRicerca and must carry every column read below, from
            ' Categoria to Scala.
            If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.AccertamentoTarsu_Base) = True Then
                Dim oTarsu As New Tarsu

                sw.WriteLine("<br><b>-DATI METRICI TARSU:</b><br>")

                ' The code is passed as received, without the Trim applied in ValoriIncrocioTarsu.
                dt = oTarsu.SoggettiFabbricatiRicerca(codFisc)

                If dt.Rows.Count = 0 Then
                    sw.WriteLine("<b>Nessun dato presente</b><br>")
                Else
                    sw.WriteLine("<table width=""100%"" class=""testo"">")
                    sw.WriteLine("<tr>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Cat.</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Descrizione Cat.</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Sup.Catastale</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Sup.Ambiente</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Sezione</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Foglio</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Numero</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Denominatore</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Subalterno</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.A</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.B</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.C</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.H</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Localita</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Indirizzo</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Piano</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Interno</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Scala</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("</tr>")
                End If


                For IndiceRiga As Integer = 0 To dt.Rows.Count - 1
                    sw.WriteLine("<tr>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Categoria").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("DescrizioneCategoria").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Superficie").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotAmb").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("SezUrb").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Foglio").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Numero").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Denominatore").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Sub").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotA").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotB").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotC").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotH").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Localita").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("IndirizzoFabbricato").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Piano").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Interno").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Scala").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("</tr>")
                Next

                If dt.Rows.Count > 0 Then
                    sw.WriteLine("</table>")
                End If
            End If

        End If


        ' The closing tags are written on every path, including when no taxpayer was found. Close
        ' flushes the writer before the path is returned.
        sw.WriteLine("</body>")
        sw.WriteLine("</html>")
        sw.Close()
        ' The returned path is rebuilt from the same parts used to create the file.
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\riepsogg.html"
    End Function

    ''' <summary>
    ''' This is the Postel counterpart of the L290 print, writing to its own fixed file. Here
    ''' codicePartita is the PosteDati row key: it is passed on as fIDRigaPoste, while the taxpayer
    ''' is found by code and import only. The section order, the handling of empty results and the
    ''' license-dependent Tarsu section follow the L290 version.
    ''' </summary>
    Public Function SoggettoStampaDettaglioPostel(ByVal codFisc As String, ByVal codiceRuolo As String, ByVal codicePartita As String) As String

        If Directory.Exists(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") = False Then
            Directory.CreateDirectory(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If

        Dim dt As New DataTable

        ' verso sul file html le righe da emettere in stampa
        Dim sw As StreamWriter = File.CreateText(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\riepsoggpostel.html")
        sw.WriteLine("<html>")
        sw.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        sw.WriteLine("<style>")
        sw.WriteLine(".testo{font-size:13px;width:720px;}")
        sw.WriteLine("</style>")
        sw.WriteLine("</head>")
        sw.WriteLine("<body>")

        ' By position, the arguments are the code as the code filter and codiceRuolo as the import
        ' filter, with every other filter blank.
        dt = IntestatarioRicercaPostel(codFisc, "", "", "", "", "", codiceRuolo, "", "")
        If dt.Rows.Count > 0 Then
            sw.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
            sw.WriteLine("<tr><td>")

            sw.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div><br><b>-DATI SOGGETTO:</b>")
            sw.WriteLine("<table width=""100%"" class=""testo"">")
            sw.WriteLine("<tr>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Cod.Fisc</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Cognome/Denominazione e Nome</b>")
            sw.WriteLine("</td>")


            sw.WriteLine("<td>")
            sw.WriteLine("<b>Indirizzo</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Civico</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Cap</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine("<b>Comune</b>")
            sw.WriteLine("</td>")

            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")

            sw.WriteLine("<td>")
            ' CODFISC and NOME1 are the Postel columns for code and name; street and number are
            ' the parts split out by IntestatarioRicercaPostel.
            sw.WriteLine(dt.Rows(0).Item("CODFISC").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("NOME1").ToString)
            sw.WriteLine("</td>")


            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("IndirizzoDenominazione").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("IndirizzoCivico").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            sw.WriteLine(dt.Rows(0).Item("CAP").ToString)
            sw.WriteLine("</td>")

            sw.WriteLine("<td>")
            ' The town is DEST followed by the trimmed PROV in brackets when PROV is not blank, so
            ' ROMA and RM give "ROMA(RM)", and a blank PROV leaves DEST alone.
            sw.WriteLine(dt.Rows(0).Item("DEST").ToString & IIf(dt.Rows(0).Item("PROV").ToString.Trim <> "", "(" & dt.Rows(0).Item("PROV").ToString.Trim & ")", ""))
            sw.WriteLine("</td>")

            sw.WriteLine("</tr>")

            sw.WriteLine("</table>")

            sw.WriteLine("<hr align='center' height='1'>")

            sw.WriteLine("<br><b>-DATI CONTABILI:</b><br>")
            dt = DatiContabiliRicercaPostel(codiceRuolo, codicePartita)
            If dt.Rows.Count = 0 Then
                sw.WriteLine("<b>Nessun dato presente</b><br>")
            Else
                sw.WriteLine("<table width=""100%"" class=""testo"">")
                sw.WriteLine("<tr>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Anno riferimento</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Importo</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Causale</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Ubicazione</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>Cat</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine("<b>MQ</b>")
                sw.WriteLine("</td>")

                sw.WriteLine("</tr>")
            End If


            For IndiceRiga As Integer = 0 To dt.Rows.Count - 1
                sw.WriteLine("<tr>")

                sw.WriteLine("<td>")
                ' "Causale" differs in case from the CAUSALE column selected. A DataRow lookup by
                ' name falls back to a case-insensitive match, so it still finds the column.
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Anno").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Importo").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("Causale").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("UBIC").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("CAT").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("<td>")
                sw.WriteLine(dt.Rows(IndiceRiga).Item("MQ").ToString)
                sw.WriteLine("</td>")

                sw.WriteLine("</tr>")
            Next
            If dt.Rows.Count > 0 Then
                sw.WriteLine("</table>")
            End If

            ' This is the same Tarsu section as in the L290 print, keyed on the code passed in.
            If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.AccertamentoTarsu_Base) = True Then
                Dim oTarsu As New Tarsu

                sw.WriteLine("<br><b>-DATI METRICI TARSU:</b><br>")

                dt = oTarsu.SoggettiFabbricatiRicerca(codFisc)

                If dt.Rows.Count = 0 Then
                    sw.WriteLine("<b>Nessun dato presente</b><br>")
                Else

                    sw.WriteLine("<table width=""100%"" class=""testo"">")
                    sw.WriteLine("<tr>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Cat.</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Descrizione Cat.</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Sup.Catastale</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Sup.Ambiente</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Sezione</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Foglio</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Numero</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Denominatore</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Subalterno</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.A</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.B</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.C</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Tot.H</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Localita</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Indirizzo</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Piano</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Interno</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine("<b>Scala</b>")
                    sw.WriteLine("</td>")

                    sw.WriteLine("</tr>")
                End If


                For IndiceRiga As Integer = 0 To dt.Rows.Count - 1
                    sw.WriteLine("<tr>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Categoria").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("DescrizioneCategoria").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Superficie").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotAmb").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("SezUrb").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Foglio").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Numero").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Denominatore").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Sub").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotA").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotB").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotC").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("TotH").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Localita").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("IndirizzoFabbricato").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Piano").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Interno").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("<td>")
                    sw.WriteLine(dt.Rows(IndiceRiga)("Scala").ToString)
                    sw.WriteLine("</td>")

                    sw.WriteLine("</tr>")
                Next
                If dt.Rows.Count > 0 Then
                    sw.WriteLine("</table>")
                End If
            End If
        End If


        sw.WriteLine("</body>")
        sw.WriteLine("</html>")
        sw.Close()
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\riepsoggpostel.html"
    End Function

    ''' <summary>
    ''' Resets both stored Tarsu counts on every Sincronizzazione row, as there is no WHERE clause;
    ''' RuoloTarsuSincronizzati then compares the current counts against zeros.
    ''' </summary>
    Public Shared Sub CancellaSincronizzazione()
        DB.ExecQry("UPDATE Sincronizzazione SET NumeroRecordSoggettiTarsu=0,NumeroRecordFabbricatiTarsu=0")
    End Sub

    ''' <summary>
    ''' Writes the crossing worked out by the explorer (IncrocioTarsu "SI" on the taxpayers whose
    ''' code is a Tarsu subject): a crossed taxpayer gets INCROCIOCODFISC "S", the number of its
    ''' Tarsu buildings, their categories and their addresses; the others are cleared. The current
    ''' Tarsu counts are then stored, so RuoloTarsuSincronizzati holds until the Tarsu data change.
    ''' </summary>
    Public Shared Sub SalvaIncrocioTarsu(ByVal tblL290 As DataTable, ByVal tblPostel As DataTable)
        Dim oTarsu As New Tarsu
        Dim sSQL As String
        ' One connection and one transaction carry every update. If any statement throws, Commit
        ' is never reached and disposing the uncommitted transaction rolls it back, so flags and
        ' counts are saved all together or not at all. BeginTransaction needs an open connection,
        ' so the connection obtained here must already be open.
        Using conn As Common.DbConnection = DB.GetNewConnection, trans = conn.BeginTransaction
            ' The placeholders appear in the same order as the array from ValoriIncrocioTarsu, @p0
            ' to @p4, so the values line up whether the provider binds by name or by position.
            sSQL = "UPDATE Intestatario SET INCROCIOCODFISC=@p0,NumeroImmobiliIncrociati=@p1,INCROCIO_CAT_DATI_METRICI=@p2,INCROCIOINDIRIZZO=@p3 WHERE IDIntestatario=@p4"
            For Each dr As DataRow In tblL290.Rows
                ' tblL290 must carry IncrocioTarsu, CFIntestatarioRuolo and IDIntestatario. The
                ' key is passed as the stored object, which keeps its type.
                EseguiConParametri(sSQL, conn, trans, ValoriIncrocioTarsu(oTarsu, dr("IncrocioTarsu").ToString, dr("CFIntestatarioRuolo").ToString, dr("IDIntestatario")))
            Next
            sSQL = "UPDATE PosteDati SET INCROCIOCODFISC=@p0,NumeroImmobiliIncrociati=@p1,INCROCIO_CAT_DATI_METRICI=@p2,INCROCIOINDIRIZZO=@p3 WHERE IDRigaPoste=@p4"
            For Each dr As DataRow In tblPostel.Rows
                ' Postel rows use CODFISC as the code and IDRigaPoste as the key, with the same
                ' value layout.
                EseguiConParametri(sSQL, conn, trans, ValoriIncrocioTarsu(oTarsu, dr("IncrocioTarsu").ToString, dr("CODFISC").ToString, dr("IDRigaPoste")))
            Next
            ' Storing the counts taken now, in the same transaction as the flags, is what lets
            ' RuoloTarsuSincronizzati report a match until the number of Tarsu subjects or
            ' buildings changes.
            EseguiConParametri("UPDATE Sincronizzazione SET NumeroRecordSoggettiTarsu=@p0,NumeroRecordFabbricatiTarsu=@p1", conn, trans,
                               {oTarsu.SoggettiOttieniCodiceFiscalePIVA.Rows.Count, oTarsu.FabbricatiConteggio})
            ' Nothing is kept until this commit, which comes after every row and both counts are
            ' written.
            trans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' The values of one taxpayer's crossing columns (@p0-@p3) and its key (@p4); a taxpayer whose
    ''' IncrocioTarsu is not "SI" gets no flag, no categories, no addresses and 0 buildings.
    ''' </summary>
    Private Shared Function ValoriIncrocioTarsu(ByVal oTarsu As Tarsu, ByVal incrocioTarsu As String, ByVal codiceFiscale As String, ByVal id As Object) As Object()
        ' This is the default layout for a taxpayer that is not crossed: NULL flag, 0 buildings,
        ' NULL categories and NULL addresses, followed by the key for @p4.
        Dim valori As Object() = {DBNull.Value, 0, DBNull.Value, DBNull.Value, id}
        ' The comparison is exact and case-sensitive, so only the text SI marks a crossing.
        If incrocioTarsu = "SI" Then
            ' The code is trimmed before the Tarsu lookup, and the returned rows are read three
            ' times below.
            Dim fabbricati = oTarsu.SoggettiFabbricatiRicerca(codiceFiscale.Trim).Rows.Cast(Of DataRow)()
            valori(0) = "S"
            ' The count covers every returned building, including those with a blank or repeated
            ' category or address.
            valori(1) = fabbricati.Count
            ' Categories are trimmed, blanks are dropped and repeats removed, then the rest are
            ' joined with ", " and cut to 100 characters. Example: A/2, A/2, C/6 and a blank give
            ' "A/2, C/6", while the count above is 4. The cut can end in the middle of an entry.
            valori(2) = Left(String.Join(", ", fabbricati.Select(Function(f) f("Categoria").ToString.Trim).Where(Function(c) c <> "").Distinct()), 100)
            ' Addresses follow the same rule, joined with "; " and cut to 255 characters.
            valori(3) = Left(String.Join("; ", fabbricati.Select(Function(f) f("IndirizzoFabbricato").ToString.Trim).Where(Function(c) c <> "").Distinct()), 255)
        End If
        Return valori
    End Function

    Private Shared Sub EseguiConParametri(ByVal sql As String, ByVal conn As Common.DbConnection, ByVal trans As Common.DbTransaction, ByVal valori As Object())
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            ' Tying the command to the transaction makes it run inside that transaction and roll
            ' back with it.
            cmd.Transaction = trans
            For i = 0 To valori.Length - 1
                Dim p = cmd.CreateParameter()
                p.ParameterName = "@p" & i
                p.Value = valori(i)
                cmd.Parameters.Add(p)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Reports whether the stored Tarsu counts equal the current ones, namely the number of rows
    ''' from SoggettiOttieniCodiceFiscalePIVA and the building count. Only the first
    ''' Sincronizzazione row is read, and with no row at all dt.Rows(0) throws. Example: stored 120
    ''' and 340 against current 120 and 341 gives False. After CancellaSincronizzazione, the stored
    ''' 0 and 0 give True only when Tarsu has no subjects and no buildings.
    ''' </summary>
    Public Shared Function RuoloTarsuSincronizzati() As Boolean
        Dim dt As DataTable = Nothing
        Dim sSQL As String
        Dim bRisultato As Boolean

        Dim oRuoloTarsu As New Tarsu

        Dim conteggioSoggettiTarsu As Integer = oRuoloTarsu.SoggettiOttieniCodiceFiscalePIVA.Rows.Count
        Dim conteggioFabbricatiTarsu As Integer = oRuoloTarsu.FabbricatiConteggio

        sSQL = "SELECT * FROM Sincronizzazione"
        DB.ExecQry(sSQL, dt)
        Dim numeroRecordSoggettiRuolo As Integer
        ' A NULL count reads as empty text through ToString and is taken as 0. Any other text must
        ' parse as an integer, or Integer.Parse throws.
        If dt.Rows(0).Item("NumeroRecordSoggettiTarsu").ToString = "" Then
            numeroRecordSoggettiRuolo = 0
        Else
            numeroRecordSoggettiRuolo = Integer.Parse(dt.Rows(0).Item("NumeroRecordSoggettiTarsu").ToString)
        End If
        Dim numeroRecordFabbricatiRuolo As Integer
        If dt.Rows(0).Item("NumeroRecordFabbricatiTarsu").ToString = "" Then
            numeroRecordFabbricatiRuolo = 0
        Else
            numeroRecordFabbricatiRuolo = Integer.Parse(dt.Rows(0).Item("NumeroRecordFabbricatiTarsu").ToString)
        End If

        ' Both counts must match, so a change in either the subject count or the building count
        ' makes the result False.
        bRisultato = ((numeroRecordSoggettiRuolo = conteggioSoggettiTarsu) And (numeroRecordFabbricatiRuolo = conteggioFabbricatiTarsu))

        Return bRisultato

    End Function

End Class
