''' <summary>
''' Reads a cadastral database of building units (Uiu) and their holders, and deletes whole import
''' batches (flussi) identified by IDImport. Every SQL statement is built as text and run through
''' Dichiarazioni.DBTarsu.ExecQry, which fills the DataTable it is given. The search methods share
''' one column layout: the cadastral key (SezUrb, Foglio, Numero, Denominatore, Sub), category,
''' surface totals, address and position. RimuoviFabbricatiDoppioni keeps one row per key and only
''' works on tables already sorted by that key. The holder lookups (SoggettiOttieniUiuId) produce
''' Uiu_Id lists that the search methods turn into IN filters.
''' </summary>
Public Class Tarsu

    Public Const PasswordDB = "<DB_PASSWORD>"

    '''<summary>
    '''Ritorna il numero dei fabbricati dopo aver rimosso i doppioni
    '''</summary>
    Public Function FabbricatiConteggio() As Integer
        Dim Qry As String
        Dim tbl As DataTable = Nothing

        ' The sort uses the raw key fields, which is enough for RimuoviFabbricatiDoppioni: all it
        ' needs is for equal keys to sit on adjacent rows.
        Qry = "  SELECT Uiu.Uiu_Id,Identificativo.SezUrb,Identificativo.Foglio,Identificativo.Numero,Identificativo.Denominatore,Identificativo.Sub " _
            & " FROM  Uiu " _
            & "        LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id  " _
            & " ORDER BY Identificativo.SezUrb,Identificativo.Foglio,Identificativo.Numero,Identificativo.Denominatore,Identificativo.Sub "

        ' tbl starts as Nothing, so reading Rows.Count below depends on ExecQry filling it.
        Dichiarazioni.DBTarsu.ExecQry(Qry, tbl)

        RimuoviFabbricatiDoppioni(tbl)

        ' The count is taken after duplicate removal, so a unit listed once per import or once per
        ' joined row counts once per cadastral key.
        Return tbl.Rows.Count

    End Function

    ''' <summary>
    ''' With a blank cf, the units are not filtered and the whole Uiu table is listed. Otherwise
    ''' only the units linked to a holder with that fiscal code are listed.
    ''' </summary>
    Public Function SoggettiFabbricatiRicerca(ByVal cf As String) As DataTable
        Dim TableSoggetti As DataTable = Nothing
        If cf.Trim <> "" Then
            TableSoggetti = SoggettiOttieniUiuId(cf)
        End If

        ' Each key field that looks numeric goes through CLng, so "007" and "7" both become 7, and
        ' the rows sort as numbers. A Denominatore of 0 is shown as an empty string.
        Dim Qry As String = " SELECT DISTINCT Uiu.Uiu_Id, Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb) AS SezUrb, IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio) AS Foglio, IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero) AS Numero, IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)) AS Denominatore, IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub) AS Sub, Identificativo.IDImport,  Uiu.Superficie"
        ' Each subquery returns Null when the unit has no DatiMetrici rows for that Ambiente.
        ' Example: A=50 and B=10 with no C or H rows gives TotAmb 60, TotA 50, TotB 10, and TotC
        ' and TotH Null.
        Qry &= ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND (Ambiente='A' OR Ambiente='B' OR Ambiente='C' OR Ambiente='H')) AS TotAmb" _
        & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='A') AS TotA" _
        & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='B') AS TotB" _
        & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='C') AS TotC" _
        & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='H') AS TotH"

        ' In Access SQL, & joins the address parts into one string.
        Qry &= ", Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato,Indirizzo.Localita, Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala "
        Qry &= " FROM (((Uiu  LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id) " _
        & " LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id) " _
        & " LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID) " _
        & " LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id "

        If cf.Trim <> "" Then
            ' The Uiu_Id list is copied into the query text here, before TableSoggetti is reused
            ' below to hold the result.
            Qry &= " WHERE Uiu.Uiu_Id IN " & Dichiarazioni.DBTarsu.JoinResults(TableSoggetti, True)
        End If

        ' The ORDER BY repeats the SELECT expressions, so rows with the same displayed key are
        ' adjacent. This adjacency is what the duplicate removal relies on.
        Qry &= " ORDER BY IIf(IsNumeric(Identificativo.SezUrb), CLng(Identificativo.SezUrb),Identificativo.SezUrb),"
        Qry &= "          IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio),"
        Qry &= "          IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero), "
        Qry &= "          IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)), "
        Qry &= "          IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub), "
        ' Within one key, the row with the highest IDImport comes first, so that is the row
        ' RimuoviFabbricatiDoppioni keeps.
        Qry &= "          Identificativo.IDImport DESC "

        ' The same variable now receives the building rows, replacing the Uiu_Id list it held
        ' before.
        Dichiarazioni.DBTarsu.ExecQry(Qry, TableSoggetti)

        RimuoviFabbricatiDoppioni(TableSoggetti)

        Return TableSoggetti
    End Function

    ''' <summary>
    ''' The table is changed in place: a row is removed when its key equals the last kept row's key.
    ''' Only adjacent rows are compared, so the input must be sorted by key. Example: keys
    ''' (1,10,5,,2) with IDImport 9, then (1,10,5,,2) with IDImport 4 leaves only the row with
    ''' IDImport 9.
    ''' </summary>
    Public Sub RimuoviFabbricatiDoppioni(ByRef tbl As DataTable)
        Dim PrecSez As String = ""
        Dim PrecFog As String = ""
        Dim PrecNum As String = ""
        Dim PrecDen As String = ""
        Dim PrecSub As String = ""
        Dim PrecUiu As String = ""

        ' A VB For loop evaluates its upper bound once. Removing rows therefore makes the original
        ' bound point past the end of the table.
        For i As Integer = 0 To tbl.Rows.Count - 1

            ' This guard stops the loop once removals have shrunk the table below the original
            ' bound.
            If i >= tbl.Rows.Count Then Exit For

            ' Values are compared as text, so DBNull counts as "". A row whose five fields are all
            ' empty has no cadastral key, so it is a duplicate only of the row before it for the
            ' same unit (the joins give one row per floor or holder).
            If ((tbl.Rows(i)("SezUrb").ToString & tbl.Rows(i)("Foglio").ToString & tbl.Rows(i)("Numero").ToString & tbl.Rows(i)("Denominatore").ToString & tbl.Rows(i)("Sub").ToString) = "" And tbl.Rows(i)("Uiu_Id").ToString <> PrecUiu) _
                Or tbl.Rows(i)("SezUrb").ToString <> PrecSez Or tbl.Rows(i)("Foglio").ToString <> PrecFog Or tbl.Rows(i)("Numero").ToString <> PrecNum _
                Or tbl.Rows(i)("Denominatore").ToString <> PrecDen Or tbl.Rows(i)("Sub").ToString <> PrecSub Then
                ' Only kept rows update the Prec values, so each later row is compared with the
                ' last row that stayed.
                PrecSez = tbl.Rows(i)("SezUrb").ToString
                PrecFog = tbl.Rows(i)("Foglio").ToString
                PrecNum = tbl.Rows(i)("Numero").ToString
                PrecDen = tbl.Rows(i)("Denominatore").ToString
                PrecSub = tbl.Rows(i)("Sub").ToString
                PrecUiu = tbl.Rows(i)("Uiu_Id").ToString
            Else
                'Rimuovo i sub doppioni!
                tbl.Rows.RemoveAt(i)
                ' After RemoveAt, the next row has moved into index i. Stepping back makes Next
                ' visit that same index again.
                i -= 1
            End If

        Next

    End Sub

    ''' <summary>
    ''' Unlike the single-argument overload, this version neither sorts nor removes duplicates, and
    ''' it has no IDImport column. Every matched unit appears once per distinct joined row.
    ''' </summary>
    Public Function SoggettiFabbricatiRicerca(ByVal flagGiuridica As Boolean, ByVal cf As String, ByVal denominazione As String, ByVal nome As String, ByVal sesso As String, ByVal datanasc As String,
                                              ByVal com As String, aggiungiColonnaDocfa As Boolean) As DataTable

        ' The holder must match on every given field at once. The resulting Uiu_Id list becomes
        ' the IN filter below.
        Dim TableSoggetti As DataTable = SoggettiOttieniUiuId(flagGiuridica, cf, denominazione, nome, sesso, datanasc, com)

        ' When aggiungiColonnaDocfa is True, an empty DocfaPresente column is inserted before the
        ' address columns, and the caller fills it. The other columns match the other search
        ' methods.
        Dim Qry As String = " SELECT DISTINCT Uiu.Uiu_Id, Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb) AS SezUrb, IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio) AS Foglio, IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero) AS Numero, IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)) AS Denominatore, IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub) AS Sub, Uiu.Superficie" _
                    & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND (Ambiente='A' OR Ambiente='B' OR Ambiente='C' OR Ambiente='H')) AS TotAmb" _
                    & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='A') AS TotA" _
                    & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='B') AS TotB" _
                    & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='C') AS TotC" _
                    & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='H') AS TotH" _
                    & IIf(aggiungiColonnaDocfa, " ,'' AS DocfaPresente", "") _
                    & ", Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato,Indirizzo.Localita, Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala " _
                    & " FROM (((Uiu " _
                    & " LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id) " _
                    & " LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id) " _
                    & " LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID) " _
                    & " LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id " _
                    & " WHERE Uiu.Uiu_Id IN " & Dichiarazioni.DBTarsu.JoinResults(TableSoggetti, True)

        ' As in the other overload, the ID list is already in Qry, so TableSoggetti can receive
        ' the result.
        Dichiarazioni.DBTarsu.ExecQry(Qry, TableSoggetti)

        Return TableSoggetti

    End Function


    ''' <summary>
    ''' The same fiscal code is looked up among both Pnf and Pf holders. UNION merges the two lists,
    ''' so a unit linked through both tables appears once.
    ''' </summary>
    Public Function SoggettiOttieniUiuId(ByVal cf As String) As DataTable
        Dim table As DataTable = Nothing
        Dim Qry As String

        Qry = "  SELECT DISTINCT Soggetti.Uiu_Id "
        Qry &= " FROM Soggetti "
        Qry &= "        INNER JOIN Pnf ON Soggetti.Soggetti_Id=Pnf.Soggetti_Id"
        Qry &= " WHERE Pnf.CF=" & Dichiarazioni.DB.fStr(cf)

        Qry &= "        UNION "

        Qry &= " SELECT DISTINCT Soggetti.Uiu_Id "
        Qry &= " FROM Soggetti "
        Qry &= "        INNER JOIN Pf ON Soggetti.Soggetti_Id=Pf.Soggetti_Id"
        Qry &= " WHERE Pf.CF=" & Dichiarazioni.DBTarsu.fStr(cf)

        Dichiarazioni.DBTarsu.ExecQry(Qry, table)

        Return table
    End Function

    ''' <summary>
    ''' Finds the units of one exact holder. flagGiuridica chooses between the Pnf table, matched on
    ''' CF, Denominazione and Sede (com), and the Pf table.
    ''' </summary>
    Public Function SoggettiOttieniUiuId(ByVal flagGiuridica As Boolean, ByVal cf As String, ByVal denominazione As String, ByVal nome As String, ByVal sesso As String, ByVal datanasc As String, ByVal com As String) As DataTable
        Dim tbl As DataTable = Nothing
        Dim Qry As String
        If flagGiuridica = True Then

            Qry = " SELECT DISTINCT Soggetti.Uiu_Id " _
                & " FROM Soggetti " _
                & " INNER JOIN Pnf ON Soggetti.Soggetti_Id=Pnf.Soggetti_Id" _
                & " WHERE Pnf.CF=" & Dichiarazioni.DBTarsu.fStr(cf) & " AND Pnf.Denominazione=" & Dichiarazioni.DBTarsu.fStr(denominazione) & " AND Pnf.Sede=" & Dichiarazioni.DBTarsu.fStr(com)

        Else

            ' For Pf, denominazione is matched against Cognome. A blank sesso requires Sesso to be
            ' Null, and any other value is compared through fNum. Slashes are removed from the
            ' birth date, so "01/02/1980" is compared as "01021980".
            Qry = "SELECT DISTINCT Soggetti.Uiu_Id " _
                & " FROM Soggetti " _
                & " INNER JOIN Pf ON Soggetti.Soggetti_Id=Pf.Soggetti_Id" _
                & " WHERE Pf.CF=" & Dichiarazioni.DBTarsu.fStr(cf) & " AND Pf.Cognome=" & Dichiarazioni.DBTarsu.fStr(denominazione) & " AND Pf.Nome=" & Dichiarazioni.DBTarsu.fStr(nome) & " AND Pf.Sesso" _
                & IIf(sesso = "", " IS NULL ", "=" & Dichiarazioni.DBTarsu.fNum(sesso)) _
                & " AND Pf.DataNascita=" & Dichiarazioni.DBTarsu.fStr(datanasc.Replace("/", "")) _
                & " AND Pf.Comune=" & Dichiarazioni.DBTarsu.fStr(com)

        End If
        Dichiarazioni.DBTarsu.ExecQry(Qry, tbl)

        Return tbl

    End Function

    ''' <summary>
    ''' Lists every fiscal code or VAT number held in Pnf or Pf. UNION removes values that appear in
    ''' both tables or more than once.
    ''' </summary>
    Public Function SoggettiOttieniCodiceFiscalePIVA() As DataTable
        Dim tbl As DataTable = Nothing
        Dim Qry As String

        Qry = " SELECT Pnf.CF FROM Pnf UNION SELECT Pf.CF FROM Pf "
        Dichiarazioni.DBTarsu.ExecQry(Qry, tbl)

        Return tbl

    End Function


    ''' <summary>
    ''' Searches units by any mix of cadastral key parts and holder codes. Blank arguments add no
    ''' condition. rimuoviDoppioni chooses whether the result keeps one row per key.
    ''' </summary>
    Public Function FabbricatoRicerca(ByVal filtrocf As String, ByVal filtropiva As String, ByVal sezione As String, ByVal foglio As String, ByVal numero As String _
                                         , ByVal denomin As String, ByVal subalterno As String, ByVal rimuoviDoppioni As Boolean) As DataTable

        Dim t As New DataTable
        Dim Qry As String

        ' The first half joins natural-person holders (Pf). Soggetti and Pf are matched on
        ' IDImport as well as the ID, so a holder is only linked to a unit from the same import.
        Qry = " SELECT DISTINCT Uiu.Uiu_Id, Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb) AS SezUrb, IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio) AS Foglio, IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero) AS Numero, IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)) AS Denominatore, IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub) AS Sub, Identificativo.IDImport,  Uiu.Superficie" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND (Ambiente='A' OR Ambiente='B' OR Ambiente='C' OR Ambiente='H')) AS TotAmb" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='A') AS TotA" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='B') AS TotB" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='C') AS TotC" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='H') AS TotH" _
            & ", Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato,Indirizzo.Localita, Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala,Pf.CF " _
            & " FROM (((((Uiu " _
            & " LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id) " _
            & " LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id) " _
            & " LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID) " _
            & " LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id) " _
            & " LEFT JOIN Soggetti ON Soggetti.Uiu_Id = Uiu.Uiu_Id AND Soggetti.IDImport = Uiu.IDImport) " _
            & " LEFT JOIN Pf ON Soggetti.Soggetti_Id = Pf.Soggetti_Id AND Soggetti.IDImport = Pf.IDImport " _
            & " WHERE 1=1 "


        ' WHERE 1=1 lets each optional filter start with AND. Each filter compares the same
        ' converted expression that the SELECT shows.
        If sezione.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb)=" & Dichiarazioni.DB.fStr(sezione)
        End If

        If foglio.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio)=" & Dichiarazioni.DB.fStr(foglio)
        End If

        If numero.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero)=" & Dichiarazioni.DB.fStr(numero)
        End If

        If denomin.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)=" & Dichiarazioni.DB.fStr(denomin)
        End If

        If subalterno.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub)=" & Dichiarazioni.DB.fStr(subalterno)
        End If

        ' The two codes form an IN list of one or two values. A separating comma is added only
        ' when filtrocf was also given.
        If filtropiva.Trim <> "" Or filtrocf.Trim <> "" Then
            Qry &= "AND Pf.CF IN ("
            If filtrocf.Trim <> "" Then
                Qry &= Dichiarazioni.DBTarsu.fStr(filtrocf)
            End If

            If filtropiva.Trim <> "" Then
                Qry &= IIf(filtrocf.Trim <> "", ",", "") & Dichiarazioni.DBTarsu.fStr(filtropiva)
            End If
            Qry &= " )"
        End If

        ' UNION removes only fully identical rows. Without a code filter, a unit can appear once
        ' with a Pf code and again with a Pnf code or a Null CF.
        Qry &= "  UNION "

        ' The second half repeats the first, with the same filters, but for Pnf holders, so both
        ' kinds of holder share the CF column.
        Qry &= " SELECT DISTINCT Uiu.Uiu_Id, Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb) AS SezUrb, IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio) AS Foglio, IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero) AS Numero, IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)) AS Denominatore, IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub) AS Sub, Identificativo.IDImport,  Uiu.Superficie" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND (Ambiente='A' OR Ambiente='B' OR Ambiente='C' OR Ambiente='H')) AS TotAmb" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='A') AS TotA" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='B') AS TotB" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='C') AS TotC" _
            & ",(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='H') AS TotH" _
            & ", Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato,Indirizzo.Localita, Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala,Pnf.CF " _
            & " FROM (((((Uiu " _
            & " LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id) " _
            & " LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id) " _
            & " LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID) " _
            & " LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id) " _
            & " LEFT JOIN Soggetti ON Soggetti.Uiu_Id = Uiu.Uiu_Id AND Soggetti.IDImport = Uiu.IDImport) " _
            & " LEFT JOIN Pnf ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id AND Soggetti.IDImport = Pnf.IDImport " _
            & " WHERE 1=1 "

        If sezione.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb)=" & Dichiarazioni.DB.fStr(sezione)
        End If

        If foglio.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio)=" & Dichiarazioni.DB.fStr(foglio)
        End If

        If numero.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero)=" & Dichiarazioni.DB.fStr(numero)
        End If

        If denomin.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)=" & Dichiarazioni.DB.fStr(denomin)
        End If

        If subalterno.Trim <> "" Then
            Qry &= " AND IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub)=" & Dichiarazioni.DB.fStr(subalterno)
        End If

        If filtropiva.Trim <> "" Or filtrocf.Trim <> "" Then
            Qry &= "AND Pnf.CF IN ("
            If filtrocf.Trim <> "" Then
                Qry &= Dichiarazioni.DBTarsu.fStr(filtrocf)
            End If

            If filtropiva.Trim <> "" Then
                Qry &= IIf(filtrocf.Trim <> "", ",", "") & Dichiarazioni.DBTarsu.fStr(filtropiva)
            End If
            Qry &= " )"
        End If

        ' Positions 4 to 8 are SezUrb, Foglio, Numero, Denominatore and Sub in ascending order,
        ' and position 9 is IDImport in descending order. Only that last column is descending.
        Qry &= " ORDER BY 4,5,6,7,8,9 DESC "


        Dichiarazioni.DBTarsu.ExecQry(Qry, t)

        ' The first row of each key group is kept, which is the one with the highest IDImport.
        ' Among rows with equal IDImport, which CF survives is not fixed by the ORDER BY.
        If rimuoviDoppioni Then
            RimuoviFabbricatiDoppioni(t)
        End If

        Return t

    End Function


    ''' <summary>Elimina un flusso in base all'ID</summary>
    Public Sub EliminaFlusso(ByVal IDImport As String)
        Dim Qry As String

        ' Every table loaded by an import is cleared of rows with this IDImport, one DELETE per
        ' table. IDImport is embedded through fNum.
        Qry = "DELETE FROM DatiAtto WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM DatiMetrici WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM DatiOut WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM DatiRichiesta WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM EsitiAgenzia WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM EsitiComune WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Identificativo WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Indirizzo WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Pf WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Pnf WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Quadratura WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Repertorio WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Riepilogo WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Soggetti WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        Qry = "DELETE FROM Ubicazione WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
        ' Uiu rows go last, after every table that refers to Uiu_Id. The Comuni lookup table is
        ' not touched.
        Qry = "DELETE FROM Uiu WHERE IDImport=" & Dichiarazioni.DBTarsu.fNum(IDImport)
        Dichiarazioni.DBTarsu.ExecQry(Qry)
    End Sub

    ''' <summary>
    ''' Gives one row per import, and its IDImport is the value EliminaFlusso takes.
    ''' </summary>
    Public Function OttieniRiepilogoFlussi() As DataTable

        Dim qry As String
        Dim t As New DataTable

        ' DatiOut and DatiRichiesta must both have the import. The RIGHT JOIN keeps imports whose
        ' DatiOut.Comune code is missing from Comuni, with comune, provincia and cap left Null.
        qry = " SELECT DatiRichiesta.IDImport, DatiRichiesta.DataIniziale, DatiRichiesta.N_File, DatiRichiesta.N_File_Tot, Comuni.comune, Comuni.provincia, Comuni.cap " _
            & " FROM Comuni RIGHT JOIN (DatiOut INNER JOIN DatiRichiesta ON DatiOut.IDImport = DatiRichiesta.IDImport) ON Comuni.codice_catastale = DatiOut.Comune "

        Dichiarazioni.DBTarsu.ExecQry(qry, t)

        Return t

    End Function

End Class
