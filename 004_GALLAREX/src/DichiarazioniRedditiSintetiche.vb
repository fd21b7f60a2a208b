''' <summary>
''' Queries an income-tax declarations database and reduces the results to summaries for search
''' screens and household income checks. Each query method builds SQL text with the
''' Dichiarazioni.DBRedditi/DB helpers, which supply functions such as IIf, Concat and IsNumeric. It
''' fills a DataTable through ExecQry and passes it by reference to a filter that swaps in a rebuilt
''' table. Ricerca feeds FiltroRedditiPerRiepilogo, RicercaPioritaTotaleImponibile feeds
''' PrioritaTotaleImponibile, and OttieniRedditi runs OttieniRedditiPriorità730Unico before
''' OttieniRedditiUltimeDichiarazioni. Several filters depend on their query's ORDER BY to keep
''' related rows adjacent or in declaration order. FiltraRedditiImponibili takes a table shaped like
''' the output of OttieniRedditi and sums the lines that count as taxable for one year.
''' </summary>
Public Class DichiarazioniRedditiSintetiche

#Region "Strutture di classe e Enumerazioni"
    ''' <summary>
    ''' Key used by OttieniRedditiUltimeDichiarazioni for one declarant and withholding-agent pair,
    ''' holding the telematic identifier of the latest row seen for that pair; when created, all
    ''' three values are trimmed and upper-cased.
    ''' </summary>
    Class DatiUltimaDichiarazione
        Public CFSoggetto As String
        Public IdentificativoTelematico As String
        Public CFSostitutoImposta As String
    End Class
    ''' <summary>
    ''' Model codes as stored in the TipoModello column; only OttieniRedditiPriorità730Unico reads
    ''' these constants, while FiltraRedditiImponibili compares the same literals "3", "U" and "S"
    ''' directly, so a change here does not reach that method.
    ''' </summary>
    Structure TipoDichiarazione
        Public Const UnicoPersoneFisiche As String = "U"
        Public Const Modello730 As String = "3"
        Public Const Modello770S As String = "S"
    End Structure
#End Region

#Region "Metodi"
    Public Const PasswordDB As String = "<DB_PASSWORD>"

    ''' <summary>
    ''' Returns one row per distinct declarant code, display name and current address, where
    ''' NumeroRedditi is the COUNT(*) of declarations in that group and every other Numero column
    ''' and cadastral column is a fixed 0 or empty string; every parameter is Trimmed, so none may
    ''' be Nothing.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable

        Dim SQL As String = ""
        Dim tbl As New DataTable

        ' The mapped name prefixes every column reference below, so it must be usable as-is inside
        ' SQL text.
        Dim TblDich As String = Sincronizzazione.MappaTabella("Dichiarazioni", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)

        SQL &= " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno, "
        SQL &= TblDich & ".CodiceFiscaleDichiarante AS CFPIVA,"
        ' Display name rule: when trimmed "Cognome Nome" is empty, as for a declarant with only
        ' Denominazione filled, Denominazione is shown instead; the same expression is repeated in
        ' the WHERE and GROUP BY and must stay identical to this one for the grouping to be valid.
        SQL &= Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(New String() {TblDich & ".Cognome", "' '", TblDich & ".Nome"}) & "))= ''", TblDich & ".Denominazione", Dichiarazioni.DBRedditi.Concat(New String() {TblDich & ".Cognome", "' '", TblDich & ".Nome"})) & "  AS Denominazione,"
        SQL &= "IndirizzoAttuale AS IndirizzoIncrocio,  0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,"
        SQL &= "COUNT(*) AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto  "
        SQL &= " FROM " & TblDich
        SQL &= " WHERE 1=1 "

        ' This table carries no cadastral data, so any cadastral filter adds the always-false 1=0
        ' and the query returns no rows instead of silently ignoring that filter.
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or subAlt.Trim <> "" Or denomin.Trim <> "" Then
            SQL &= " AND 1=0 "
        End If

        ' Each text filter is a substring match with % on both sides, passed through fStr; a blank
        ' value adds no condition, so with all inputs blank every declaration is grouped.
        If CFPiva.Trim <> "" Then
            SQL &= " AND CodiceFiscaleDichiarante LIKE " & Dichiarazioni.DBRedditi.fStr("%" & CFPiva & "%")
        End If

        If CognDenom.Trim <> "" Then
            SQL &= " AND  " & Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(New String() {TblDich & ".Cognome", "' '", TblDich & ".Nome"}) & "))= ''", TblDich & ".Denominazione", Dichiarazioni.DBRedditi.Concat(New String() {TblDich & ".Cognome", "' '", TblDich & ".Nome"})) & "  LIKE " & Dichiarazioni.DBRedditi.fStr("%" & CognDenom & "%")
        End If

        If indirizzo.Trim <> "" Then
            SQL &= " AND IndirizzoAttuale LIKE " & Dichiarazioni.DBRedditi.fStr("%" & indirizzo & "%")
        End If

        ' A declarant who appears with two different addresses yields two rows, each with its own
        ' NumeroRedditi count.
        SQL &= " GROUP BY CodiceFiscaleDichiarante, " & Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(New String() {TblDich & ".Cognome", "' '", TblDich & ".Nome"}) & "))= ''", TblDich & ".Denominazione", Dichiarazioni.DBRedditi.Concat(New String() {TblDich & ".Cognome", "' '", TblDich & ".Nome"})) & ",IndirizzoAttuale "
        Dichiarazioni.DBRedditi.ExecQry(SQL, tbl, Nothing, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' SQL-side twin of ReplacePrefissoQuadro: it emits an expression that keeps the rightmost 8
    ''' characters when the column is longer than 8, so query results carry the bare codes that
    ''' FiltroRedditiPerRiepilogo compares against.
    ''' </summary>
    Shared Function ReplacePrefissoQuadroDb(ByVal campo As String) As String
        Return Dichiarazioni.DBRedditi.IIf("Len(" & campo & ")>8", "Right(" & campo & ",8)", campo)
    End Function
    ''' <summary>
    ''' Example: "U-2007-RN004001" (15 characters) becomes "RN004001", and a code of 8 characters or
    ''' fewer is returned unchanged; campo must not be Nothing.
    ''' </summary>
    Shared Function ReplacePrefissoQuadro(ByVal campo As String) As String
        Return IIf(campo.Length > 8, Right(campo, 8), campo)
    End Function

    ''' <summary>
    ''' No return type is declared, so callers receive an Object holding the DataTable of
    ''' declaration lines for the code, and optionally the year, that survived
    ''' FiltroRedditiPerRiepilogo.
    ''' </summary>
    Public Shared Function Ricerca(ByVal codFisca As String, ByVal anno As String)
        Dim SQL As String = ""
        Dim tbl As New DataTable

        Dim TblDichiarazioni As String = Sincronizzazione.MappaTabella("Dichiarazioni", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblDichiarazioniQuadri As String = Sincronizzazione.MappaTabella("DichiarazioniQuadri", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblQuadri As String = Sincronizzazione.MappaTabella("Quadri", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblFlussi As String = Sincronizzazione.MappaTabella("Flussi", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblModelli As String = Sincronizzazione.MappaTabella("Modelli", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblCodiciQuadriFiltriModello As String = Sincronizzazione.MappaTabella("CodiciQuadriFiltriModello", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)

        ' Column positions matter: 1 IDDichiarazione, 2 Campo, 3 Anno, 4 CodiceFiscaleDichiarante,
        ' which the positional ORDER BY 3,4 below relies on.
        SQL &= " SELECT  " & TblDichiarazioni & ".IDDichiarazione,NumeroOrdine AS Campo," & TblFlussi & ".Anno," & TblDichiarazioni & ".CodiceFiscaleDichiarante," & Dichiarazioni.DBRedditi.IIf("Ltrim(Rtrim(" & Dichiarazioni.DBRedditi.Concat(New String() {TblDichiarazioni & ".Cognome", "' '", TblDichiarazioni & ".Nome"}) & "))= ''", TblDichiarazioni & ".Denominazione", Dichiarazioni.DBRedditi.Concat(New String() {TblDichiarazioni & ".Cognome", "' '", TblDichiarazioni & ".Nome"})) & " AS Denominazione," & TblModelli & ".Descrizione AS Modello," & TblQuadri & ".DescrizioneQuadro,"
        ' Numeric ValoreContabile text is converted with fCnLng, and any other value stays as
        ' stored text.
        SQL &= Dichiarazioni.DBRedditi.IIf(Dichiarazioni.DBRedditi.IsNumeric(TblDichiarazioniQuadri & ".ValoreContabile"), Dichiarazioni.DBRedditi.fCnLng(TblDichiarazioniQuadri & ".ValoreContabile"), TblDichiarazioniQuadri & ".ValoreContabile") & " AS ValoreContabile , "
        SQL &= ReplacePrefissoQuadroDb(TblQuadri & ".CodiceQuadro") & " AS CodiceQuadro," & TblQuadri & ".Descrizione  "
        ' LEFT JOINs keep a declaration that has no quadri as one row with empty quadro columns;
        ' FiltroRedditiPerRiepilogo then drops it because its empty CodiceQuadro is in neither
        ' list.
        SQL &= " FROM (((" & TblDichiarazioni
        SQL &= "            LEFT JOIN " & TblDichiarazioniQuadri & " ON " & TblDichiarazioni & ".IDDichiarazione = " & TblDichiarazioniQuadri & ".fIDDichiarazione) "
        SQL &= "            LEFT JOIN " & TblQuadri & " ON " & TblDichiarazioniQuadri & ".CodiceQuadro = " & TblQuadri & ".CodiceQuadro) "
        SQL &= "            LEFT JOIN " & TblFlussi & " ON " & TblDichiarazioni & ".fIDFlusso=" & TblFlussi & ".IDFlusso) "
        SQL &= "            LEFT JOIN " & TblModelli & " ON " & TblDichiarazioni & ".TipoModello=" & TblModelli & ".CodiceModello "

        ' The code filter is always applied: an empty codFisca becomes '%%', which matches every
        ' non-null code; anno is Trimmed, so it must not be Nothing.
        SQL &= " WHERE CodiceFiscaleDichiarante LIKE " & Dichiarazioni.DBRedditi.fStr("%" & codFisca & "%")

        If anno.Trim <> "" Then
            SQL &= " AND " & TblFlussi & ".Anno=" & Dichiarazioni.DBRedditi.fStr(anno)
        End If

        ' Sorts by Anno and then CodiceFiscaleDichiarante, but FiltroRedditiPerRiepilogo reverses
        ' the row order afterwards.
        SQL &= " ORDER BY 3,4"
        Dichiarazioni.DBRedditi.ExecQry(SQL, tbl, Nothing, Nothing)

        ' tbl is passed ByRef and comes back as a different, filtered table.
        FiltroRedditiPerRiepilogo(tbl)

        Return tbl
    End Function

    ''' <summary>
    ''' Same joins as Ricerca, plus CognomeRicerca (Cognome, or Denominazione when Cognome is blank
    ''' or null), NomeRicerca and the unshortened CodiceQuadroDB; PrioritaTotaleImponibile then
    ''' reduces the result to total lines per declaration group.
    ''' </summary>
    Public Shared Function RicercaPioritaTotaleImponibile(ByVal codFisca As String, ByVal anno As String)
        Dim SQL As String
        Dim tbl As New DataTable
        Dim TblDichiarazioni As String = Sincronizzazione.MappaTabella("Dichiarazioni", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblDichiarazioniQuadri As String = Sincronizzazione.MappaTabella("DichiarazioniQuadri", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblQuadri As String = Sincronizzazione.MappaTabella("Quadri", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblFlussi As String = Sincronizzazione.MappaTabella("Flussi", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblModelli As String = Sincronizzazione.MappaTabella("Modelli", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)
        Dim TblCodiciQuadriFiltriModello As String = Sincronizzazione.MappaTabella("CodiciQuadriFiltriModello", GALLAREX.Sincronizzazione.BancaDati.DichiarazioniRedditi)

        ' CodiceQuadroDB keeps the full stored code because the totali list holds prefixed entries
        ' such as "U-2007-RN004001", which the 8-character CodiceQuadro can no longer match.
        SQL = " SELECT " & TblDichiarazioni & ".IDDichiarazione," & TblModelli & ".Descrizione AS Modello," & TblDichiarazioniQuadri & ".NumeroOrdine AS Campo," & _
            TblFlussi & ".Anno," & TblDichiarazioni & ".CodiceFiscaleDichiarante," & _
            Dichiarazioni.DBRedditi.IIf("LTRIM(RTRIM(" & Dichiarazioni.DBRedditi.Concat(New String() {TblDichiarazioni & ".Cognome ", "' '", TblDichiarazioni & ".Nome"}) & "))= ''", TblDichiarazioni & ".Denominazione", Dichiarazioni.DB.Concat(New String() {TblDichiarazioni & ".Cognome ", "' '", TblDichiarazioni & ".Nome"})) & _
            " AS Denominazione," & Dichiarazioni.DB.IIf(("Ltrim(Rtrim(" & TblDichiarazioni & ".Cognome))" & "= '' OR " & TblDichiarazioni & ".Cognome IS NULL"), TblDichiarazioni & ".Denominazione", TblDichiarazioni & ".Cognome") & " AS CognomeRicerca," & TblDichiarazioni & ".Nome AS NomeRicerca,  " & TblQuadri & ".DescrizioneQuadro," & _
            Dichiarazioni.DBRedditi.IIf(Dichiarazioni.DBRedditi.IsNumeric(TblDichiarazioniQuadri & ".ValoreContabile"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DBRedditi.fCnLng(TblDichiarazioniQuadri & ".ValoreContabile")), TblDichiarazioniQuadri & ".ValoreContabile") & " AS ValoreContabile, " & _
            ReplacePrefissoQuadroDb(TblQuadri & ".CodiceQuadro") & " AS CodiceQuadro," & TblQuadri & ".Descrizione," & _
            TblQuadri & ".CodiceQuadro AS CodiceQuadroDB "
        SQL &= " FROM (((" & TblDichiarazioni & " "
        SQL &= "        LEFT JOIN " & TblDichiarazioniQuadri & _
        " ON " & TblDichiarazioni & ".IDDichiarazione=" & TblDichiarazioniQuadri & ".fIDDichiarazione) "
        SQL &= "        LEFT JOIN " & TblQuadri & " ON " & TblDichiarazioniQuadri & ".CodiceQuadro = " & TblQuadri & ".CodiceQuadro) "
        SQL &= "        LEFT JOIN " & TblFlussi & " ON " & TblDichiarazioni & ".fIDFlusso=" & TblFlussi & ".IDFlusso) "
        SQL &= "        LEFT JOIN " & TblModelli & " ON " & TblDichiarazioni & ".TipoModello=" & TblModelli & ".CodiceModello "
        SQL &= " WHERE CodiceFiscaleDichiarante LIKE " & Dichiarazioni.DBRedditi.fStr("%" & codFisca & "%")

        If anno.Trim <> "" Then
            SQL &= " AND " & TblFlussi & ".Anno=" & Dichiarazioni.DBRedditi.fStr(anno)
        End If

        ' This is a positional sort: 4 is Anno, 5 CodiceFiscaleDichiarante, 2 Modello, 9
        ' DescrizioneQuadro. Inserting or moving SELECT columns changes the sort silently.
        SQL &= " ORDER BY 4,5,2,9," & Dichiarazioni.DB.fPad(TblDichiarazioniQuadri & ".ValoreContabile", 12, False)
        ' The sort places rows with equal Anno, CodiceFiscaleDichiarante and Modello next to each
        ' other, and PrioritaTotaleImponibile needs that adjacency to form its groups.
        Dichiarazioni.DBRedditi.ExecQry(SQL, tbl, Nothing, Nothing)

        PrioritaTotaleImponibile(tbl)

        Return tbl

    End Function



    ''' <summary>
    ''' Walks up from the last row, treating each maximal run of adjacent rows with equal Anno,
    ''' declarant code and Modello as one group. When any rows in the group have a CodiceQuadroDB in
    ''' totali, all of those rows are kept; otherwise only the group's last row is kept. Example:
    ''' rows r0..r3 form one group and r1 and r2 match, giving r1 and r2; with no match the output
    ''' is r3 alone.
    ''' </summary>
    Public Shared Sub PrioritaTotaleImponibile(ByRef tbl As DataTable)
        Dim tblTmp As DataTable = tbl.Clone
        ' Matching is exact equality against CodiceQuadroDB, so both the prefixed forms and the
        ' bare 8-character codes in this list can match.
        Dim totali As List(Of String) = New  _
            String() {"8-2007-RN016001", "S-2007-DB001002", "6-2007-RN006002", "U-2007-RN004001", "DB001019", "3-2007-PL009001", "RN016001", _
            "S-2007-DB001001", "3-2007-PL009002", "RN005002", "PL011001", "RN006001", "PL011002", "3-2009-PL014001", "S-2009-DB001001", "8-2009-RN016001", _
            "U-2009-RN004001", "6-2009-RN006002", "3-2007-PL009001", "PL011001", "3-2007-PL009002", "3-2009-PL014001", "PL011002", "6-2007-RN006002", _
            "6-2009-RN006002", "RN005002", "8-2009-RN016001", "8-2007-RN016001", "RN016001", "DB001019", "S-2009-DB001001", "S-2007-DB001002", _
            "S-2007-DB001001", "RN006001", "U-2007-RN004001", "U-2009-RN004001"}.ToList

        Dim ind As Integer
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            ' j starts at i, so the first comparison always succeeds and ind is at least i; the
            ' loop stops at the first differing row, leaving ind on the topmost row of the run.
            ' Null fields compare as "" because DBNull.ToString is empty.
            For j As Integer = i To 0 Step -1
                If Not (tbl.Rows(i)("Anno").ToString = tbl.Rows(j)("Anno").ToString And _
                        tbl.Rows(i)("CodiceFiscaleDichiarante").ToString = tbl.Rows(j)("CodiceFiscaleDichiarante").ToString And _
                        tbl.Rows(i)("Modello").ToString = tbl.Rows(j)("Modello").ToString) Then Exit For
                ind = j
            Next
            Dim trovatoTmp As Boolean = False
            ' Kept rows are inserted at index 0 while k walks upward, and groups are handled from
            ' the bottom, so the output keeps the input order.
            For k As Integer = i To ind Step -1
                If totali.Contains(tbl.Rows(k)("CodiceQuadroDB").ToString) Then
                    trovatoTmp = True
                    tblTmp.Rows.InsertAt(tblTmp.NewRow, 0)
                    Fn.DatatableDuplicaRiga(tbl.Rows(k), tblTmp.Rows(0))
                End If
            Next
            ' When no row in the group is a total line, the group's last row (i) stands in for the
            ' whole group.
            If Not trovatoTmp Then
                tblTmp.Rows.InsertAt(tblTmp.NewRow, 0)
                Fn.DatatableDuplicaRiga(tbl.Rows(i), tblTmp.Rows(0))
            End If
            ' i jumps to the group's first row, and Next then steps to the row just above it,
            ' which belongs to the previous group.
            i = ind
        Next
        ' ByRef lets the caller's variable receive the new table, which has the same columns as
        ' the original because it was built from tbl.Clone.
        tbl = tblTmp
    End Sub

    ''' <summary>
    ''' Keeps only summary lines whose CodiceQuadro is an exact match in the list for the row's
    ''' year, so it needs the shortened 8-character codes that Ricerca produces. Every kept row is
    ''' inserted at index 0 while the loop walks forward, which reverses the order: rows a, b, c all
    ''' kept come out as c, b, a.
    ''' </summary>
    Public Shared Sub FiltroRedditiPerRiepilogo(ByRef tbl As DataTable)
        Dim tblTmp As DataTable = tbl.Clone
        Dim chkAnniFIno2011 As List(Of String) = New  _
            String() {"PL002001", "PL001001", "PL003001", "PL004001", "PL014001", "DB001001", _
             "RA011009", "RA011010", "RB011008", "RC005002", "RN004001", "RA052009", _
            "RA052010", "RB035009", "RN016001", "RN006002", "RA052009", "RA052010", _
            "RB035008", "RF055002", "RG030002"}.ToList
        Dim chkAnniFinoDopo2012 As List(Of String) = New  _
            String() {"PL002001", "PL001001", "PL003001", "PL004001", "PL014001", "DB001001", "RA011010", "RA011011", "RB010013", "RC005003", "RN004001", _
            "RB035009", "RN016001", "RN006002", "RA027011", "RB010008", "RF055005", "RG030005"}.ToList

        For Each Riga As DataRow In tbl.Rows
            ' Anno is converted by Fn.cnInt; a value of 2011 or lower selects the first list, and
            ' any higher value selects the second.
            If Fn.cnInt(Riga("Anno").ToString) <= 2011 Then
                If chkAnniFIno2011.Contains(Riga("CodiceQuadro").ToString) Then
                    tblTmp.Rows.InsertAt(tblTmp.NewRow, 0)
                    Fn.DatatableDuplicaRiga(Riga, tblTmp.Rows(0))
                End If
            Else
                If chkAnniFinoDopo2012.Contains(Riga("CodiceQuadro").ToString) Then
                    tblTmp.Rows.InsertAt(tblTmp.NewRow, 0)
                    Fn.DatatableDuplicaRiga(Riga, tblTmp.Rows(0))
                End If
            End If
        Next
        tbl = tblTmp
    End Sub

    ''' <summary>
    ''' Expects the columns produced by OttieniRedditi (TipoModello, CodiceQuadro, AnnoNascita,
    ''' ValoreContabile, CodiceFiscaleDichiarante, Cognome, Nome, DescrizioneModello). somma is
    ''' never reset and each counted value is added to whatever the caller passed in, so it must
    ''' start at 0 to give a total for this call alone.
    ''' </summary>
    Public Shared Function FiltraRedditiImponibili(ByVal tblNucleoFamiliareRedditi As DataTable, ByVal anno As String, ByRef somma As Integer) As DataTable
        Dim tblRedditiImponibili As DataTable = New DataTable
        tblRedditiImponibili.Columns.Add("AnnoImposta", GetType(String))
        tblRedditiImponibili.Columns.Add("CodiceFiscale", GetType(String))
        tblRedditiImponibili.Columns.Add("Cognome", GetType(String))
        tblRedditiImponibili.Columns.Add("Nome", GetType(String))
        tblRedditiImponibili.Columns.Add("DescrizioneModello", GetType(String))
        tblRedditiImponibili.Columns.Add("CodiceQuadro", GetType(String))
        tblRedditiImponibili.Columns.Add("ValoreQuadro", GetType(String))
        tblRedditiImponibili.Columns.Add("TipoModello", GetType(String))

        ' u730 is set from TipoModello "3", u770 from "U" and u74 from "S" (case-insensitive);
        ' each flag is then narrowed by the selected year's list of codes.
        Dim u770, u730, u74 As Boolean
        For i As Integer = 0 To tblNucleoFamiliareRedditi.Rows.Count - 1
            u730 = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "3"
            u770 = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "U"
            u74 = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "S"
            ' Select Case compares the string exactly, so only "2005", "2006" and "2010" to "2014"
            ' are accepted; values such as "2008" or " 2010" throw on the first row, while an
            ' empty input table throws nothing and returns an empty result.
            Select Case anno
                Case "2005"

                    ' Contains is a substring test, so a prefixed code such as "3-2005-PL001001"
                    ' also counts as "PL001001".
                    u730 = u730 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005002"))

                    u770 = u770 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011009") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011010") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RB011008") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC005002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC009001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RD016001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE021001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE022002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RF054001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RG032001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RH016001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL003002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL018001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL021002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL029001"))

                    u74 = u74 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001"))

                ' The 2006 lists are the same as the 2005 lists.
                Case "2006"
                    u730 = u730 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004002") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005002"))

                    u770 = u770 _
                        And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011009") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011010") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RB011008") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC005002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC009001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RD016001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE021001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE022002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RF054001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RG032001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RH016001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL003002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL018001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL021002") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL029001"))

                    u74 = u74 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001"))

                ' From 2010 on, single total codes are checked: PL014001/PL014002, RN004001 and
                ' DB001001/DB001002; the cases for 2010 to 2014 are identical.
                Case "2010"
                    u730 = u730 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014001") _
                    Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014002"))

                    u770 = u770 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RN004001"))

                    u74 = u74 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") _
                        Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))

                Case "2011"
                    u730 = u730 _
                 And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014001") _
                 Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014002"))

                    u770 = u770 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RN004001"))


                    u74 = u74 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") _
                    Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))
                Case "2012"
                    u730 = u730 _
                 And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014001") _
                 Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014002"))

                    u770 = u770 _
                     And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RN004001"))

                    u74 = u74 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") _
                     Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))
                Case "2013"
                    u730 = u730 _
                 And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014001") _
                 Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014002"))

                    u770 = u770 _
                     And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RN004001"))

                    u74 = u74 _
                    And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") _
                     Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))
                Case "2014"
                    u730 = u730 _
                            And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014001") _
                            Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014002"))

                    u770 = u770 _
                           And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RN004001"))

                    u74 = u74 _
                          And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") _
                         Or tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))

                ' Any year without code lists stops the whole call rather than returning a partial
                ' sum.
                Case Else
                    Throw New Exception("Impossibile verificare i redditi imponibili totali dalle dichiarazioni dei redditi sintetiche per l'anno " & anno.Trim)
            End Select
            ' Adult check: for anno "2012", AnnoNascita "1994" gives 18 and the row counts, while
            ' "1995" gives 17 and the row is skipped. AndAlso means the age is only evaluated for
            ' rows that already passed a model flag.
            If (u770 Or u730 Or u74) AndAlso (Fn.cnInt(anno) - Fn.cnInt(tblNucleoFamiliareRedditi.Rows(i)("AnnoNascita").ToString) >= 18) Then
                somma += Fn.cnInt(tblNucleoFamiliareRedditi.Rows(i)("ValoreContabile").ToString)
                ' Values are added by position and must follow the column order defined at the top
                ' of this method.
                tblRedditiImponibili.Rows.Add(anno, tblNucleoFamiliareRedditi.Rows(i)("CodiceFiscaleDichiarante").ToString, _
                                              tblNucleoFamiliareRedditi.Rows(i)("Cognome").ToString.ToUpper, _
                                              tblNucleoFamiliareRedditi.Rows(i)("Nome").ToString.ToUpper, _
                                              tblNucleoFamiliareRedditi.Rows(i)("DescrizioneModello").ToString, _
                                              tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString, _
                                              tblNucleoFamiliareRedditi.Rows(i)("ValoreContabile").ToString, _
                                              tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper)
            End If
        Next
        Return tblRedditiImponibili
    End Function

    ''' <summary>
    ''' Ottiene la tabella delle dichiarazioni dei redditi filtrate con: somma imponibili, coerenza anno, 730 e redditi Unico
    ''' </summary>
    ''' <param name="lisCF">Lista di CF da cercare sul tabulato redditi</param>
    ''' <param name="anno">Anno da verificare per l'esistenza dei redditi a tale imposta</param>
    ''' <param name="rimosseDichiarazioni">Imposta la variabile su true se sono state rimosse delle dichiarazioni</param>
    ''' <param name="rimossi770">Imposta la variabile su true se sono stati filtrati dei redditi 770 a favore di quelli 730 o Unico</param>
    ''' <returns>Ritorna il datatable contebnente le dichiarazioni dei redditi</returns>
    ''' <remarks>Un 770 sarà utilizzabile solo se questo è l'unica tipologia di dichiarazione presentate da un contribuente
    ''' Una dichiarazione può essere la seguente solo se nominativo e identificativo telematico risultano aggiornati
    ''' sulle istanze presenti nel database userlib</remarks>
    Public Shared Function OttieniRedditi(ByVal lisCF As List(Of String), ByVal anno As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean) As DataTable
        ' Uses the fixed RDT_ table names directly instead of resolving them through
        ' Sincronizzazione.MappaTabella.
        Dim tblRedditi As DataTable = Nothing
        Dim SQL As String
        ' AnnoNascita is the first four characters of DataNascita, and FiltraRedditiImponibili
        ' subtracts it from the year to test age.
        SQL = "  SELECT " & _
        "RDT_Dichiarazioni.IDDichiarazione," & _
        "RDT_Flussi.Anno," & _
        "RDT_Dichiarazioni.CodiceFiscaleDichiarante," & _
        Dichiarazioni.DBRedditi.Mid("RDT_Dichiarazioni.DataNascita", 1, 4) & " AS AnnoNascita ," & _
        "RDT_Dichiarazioni.TipoModello," & _
        "RDT_Modelli.Descrizione AS DescrizioneModello," & _
        "RDT_DichiarazioniQuadri.CodiceQuadro," & _
         Dichiarazioni.DBRedditi.IIf(Dichiarazioni.DBRedditi.IsNumeric("RDT_DichiarazioniQuadri.ValoreContabile"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DBRedditi.fCnLng("RDT_DichiarazioniQuadri.ValoreContabile")), "RDT_DichiarazioniQuadri.ValoreContabile") & "  AS ValoreContabile," & _
        "RDT_DichiarazioniQuadri.NumeroOrdine," & _
        "RDT_Dichiarazioni.IdentificativoTelematico," & _
        "CodiceFiscaleSostituto," & _
        "RDT_Dichiarazioni.Cognome," & _
        "RDT_Dichiarazioni.Nome "
        SQL &= " FROM RDT_Flussi"
        ' INNER JOINs drop declarations that have no quadri, and the LEFT JOIN on models keeps
        ' rows whose TipoModello has no description.
        SQL &= "     INNER JOIN RDT_Dichiarazioni ON RDT_Flussi.IDFlusso = RDT_Dichiarazioni.fIDFlusso"
        SQL &= "     INNER JOIN RDT_DichiarazioniQuadri ON RDT_Dichiarazioni.IDDichiarazione=RDT_DichiarazioniQuadri.fIDDichiarazione  "
        SQL &= "     LEFT JOIN  RDT_Modelli ON RDT_Dichiarazioni.TipoModello = RDT_Modelli.CodiceModello"
        SQL &= " WHERE   RDT_Flussi.Anno= " & Dichiarazioni.DB.fStr(anno)
        ' Only rows for the codes in lisCF are returned, through the condition built by OrFilter.
        SQL &= "        AND " & Dichiarazioni.DB.OrFilter(lisCF, "RDT_Dichiarazioni.CodiceFiscaleDichiarante")
        ' OttieniRedditiUltimeDichiarazioni treats the last identifier seen for each declarant and
        ' agent pair as current, so this order (IDDichiarazione within each code) decides which
        ' declaration survives.
        SQL &= " ORDER BY   RDT_Dichiarazioni.CodiceFiscaleDichiarante,IDDichiarazione,IdentificativoTelematico,RDT_DichiarazioniQuadri.NumeroOrdine "
        ' tblRedditi is passed as Nothing, and the following calls rely on ExecQry leaving a table
        ' in it.
        Dichiarazioni.DB.ExecQry(SQL, tblRedditi, Nothing, Nothing)

        ' 770 rows are pruned before the latest declarations are picked; each called method resets
        ' its own flag to False before working.
        OttieniRedditiPriorità730Unico(tblRedditi, rimossi770)
        OttieniRedditiUltimeDichiarazioni(tblRedditi, rimosseDichiarazioni)

        Return tblRedditi
    End Function

    ''' <summary>
    ''' Dato un Datatable (modificato per ref e quindi ritornato con l'uso del refetimento del prametro) 
    ''' rimuove i redditi complessivi 770 se sono presenti redditi della stessa persona 730 o Unici
    ''' </summary>
    ''' <param name="tbl">Datatable che deve essere modificato per ref (parametro ritornobajo il datatable epurato (per valore))</param>
    ''' <remarks>Il Datatable deve avere delle colonne particolari: TipoModello deve essere presente per poter selezionare i 770 tramite tbl.Rows(i)("TipoModello").ToString = TipoDichiarazione.Modello770S</remarks>
    Public Shared Sub OttieniRedditiPriorità730Unico(ByRef tbl As DataTable, ByRef rimossi770 As Boolean)
        ' Works on rows, not whole declarations: each "S" row is removed when any "3" or "U" row
        ' exists with the same declarant code (exact, case-sensitive). Example: rows S, S, 3 for
        ' one code lose both S rows and set rimossi770; a code with only S rows is left as it is.
        rimossi770 = False
        ' Walking down from the end means RemoveAt(i) shifts only rows already processed.
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            If tbl.Rows(i)("TipoModello").ToString = TipoDichiarazione.Modello770S Then
                For j As Integer = 0 To tbl.Rows.Count - 1
                    If (tbl.Rows(j)("TipoModello").ToString = TipoDichiarazione.Modello730 _
                    Or tbl.Rows(j)("TipoModello").ToString = TipoDichiarazione.UnicoPersoneFisiche) _
                    And tbl.Rows(j)("CodiceFiscaleDichiarante").ToString = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString Then
                        tbl.Rows.RemoveAt(i)
                        rimossi770 = True
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Dato un Datatable (modificato per ref e quindi ritornato con l'uso del refetimento del prametro) 
    ''' ottiene l'ultima dichiarazione dei redditi validi per ogni codice fiscale di una data persona fisica
    ''' </summary>
    ''' <param name="tbl">Datatable che deve essere modificato per ref (parametro ritornobajo il datatable epurato (per valore))</param>
    ''' <remarks>Il Datatable deve avere le colonne CodiceFiscaleDichiarante, CodiceFiscaleSostituto, IdentificativoTelematico e IDDichiarazione</remarks>
    Public Shared Sub OttieniRedditiUltimeDichiarazioni(ByRef tbl As DataTable, ByRef rimosseDichiarazioni As Boolean)
        ' Runs three passes: record the last identifier per declarant and agent pair, drop rows
        ' that do not carry it, then drop earlier declarations that share both identifier and
        ' code. Only the second pass sets rimosseDichiarazioni.
        rimosseDichiarazioni = False
        Dim lisUltimeDichiarazioni As New List(Of DatiUltimaDichiarazione)
        Dim datiUltimaDich As DatiUltimaDichiarazione
        'Popolo una lista di dati necessari asd individuare l'ultima dichiarazione
        For Each riga As DataRow In tbl.Rows
            Dim trovato As Boolean = False
            For i As Integer = 0 To lisUltimeDichiarazioni.Count - 1
                If lisUltimeDichiarazioni(i).CFSoggetto.ToUpper = riga("CodiceFiscaleDichiarante").ToString.Trim.ToUpper _
                And lisUltimeDichiarazioni(i).CFSostitutoImposta.ToUpper = riga("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    ' The overwritten identifier is upper-cased but not trimmed, unlike at
                    ' creation; the second pass trims both sides, so matching is unaffected.
                    lisUltimeDichiarazioni(i).IdentificativoTelematico = riga("IdentificativoTelematico").ToString.ToUpper
                    trovato = True
                End If
            Next
            If Not trovato Then
                datiUltimaDich = New DatiUltimaDichiarazione
                datiUltimaDich.CFSoggetto = riga("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
                datiUltimaDich.IdentificativoTelematico = riga("IdentificativoTelematico").ToString.Trim.ToUpper
                datiUltimaDich.CFSostitutoImposta = riga("CodiceFiscaleSostituto").ToString.Trim.ToUpper
                lisUltimeDichiarazioni.Add(datiUltimaDich)
            End If
        Next
        'Rimuove le dichiarazioni non più pubbliche
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            Dim trovato As Boolean = False
            For Each dich As DatiUltimaDichiarazione In lisUltimeDichiarazioni
                If dich.CFSoggetto.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString.Trim.ToUpper _
                And dich.IdentificativoTelematico.Trim.ToUpper = tbl.Rows(i)("IdentificativoTelematico").ToString.Trim.ToUpper _
                And dich.CFSostitutoImposta.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    trovato = True
                End If
            Next
            If Not trovato Then
                tbl.Rows.RemoveAt(i)
                rimosseDichiarazioni = True
            End If
        Next
        'Rimuove code fiscali inseriti due volte
        'Rimuove codici fiscali apparentemenete uguali
        'che risultano essere uguali e associati a
        'Identificativi telematici uguali
        'ad ogni soggetto DEVE corrispondere un solo cod fiscale
        'Ex: un 1978 viene registratro nel database come 78 e anche come 1978
        'Io rimuovo solo quello col codice fiscale in formato breve se è presente, questo
        'per le regole sotto descritte
        'ESEMPIO:
        'Il contribuente presenta due dichiarazioni aveti medesimo identificativo telematico (CF AABBCC70A01C123B), 
        'una con data di nascita 1970 e l'altra 70. Esclude le dichiarazione che ha la colonna CodiceFiscaleDichiarante
        'con dati errati (può succedere che il campo CodiceFiscaleDichiarante abbia anni di nascita di 2 cifre quando il codice
        'fiscale ne richiede 4) che terminano con un numero inferiore ai 10 (caratteri [CF5 e CF6]:  
        'CF  C  C  o  f  i  s  c  a  l  e
        '0  1  2  3  4  5  6  7  8  9 10 11 12 13 14 15
        'A  A  B  B  C  C  7  0  A  1  C  1  2  3  B
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            For j As Integer = i - 1 To 0 Step -1
                If tbl.Rows(i)("IdentificativoTelematico").ToString = tbl.Rows(j)("IdentificativoTelematico").ToString _
                And tbl.Rows(i)("CodiceFiscaleDichiarante").ToString = tbl.Rows(j)("CodiceFiscaleDichiarante").ToString _
                And tbl.Rows(i)("IDDichiarazione").ToString <> tbl.Rows(j)("IDDichiarazione").ToString Then
                    tbl.Rows.RemoveAt(j)
                    ' Removing row j above i moves row i up one place, so i is decremented to keep
                    ' comparing the same row; j keeps descending within the bound fixed when its
                    ' loop started.
                    i -= 1
                End If
            Next
        Next
    End Sub

#End Region

End Class
