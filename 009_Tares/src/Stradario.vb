''' <summary>
''' Builds the street directory table STRD_StradarioDatiMetrici from the Indirizzo addresses, lets
''' users merge and annotate its streets, and writes the result back to Indirizzo.
''' DatiMetriciGeneraStradario deletes every row and inserts one per Toponimo/Denom group, so
''' running it again loses earlier merges, counts, flags and codes.
''' DatiMetriciInizializzaIdentificativi and DatiMetriciVerificaSomiglianze then fill, per street, a
''' suggested section/sheet/number and a count of streets with similar names. The search, merge,
''' reset, toggle and code methods read and change single rows, with fIDStradaUnione naming the
''' street each row is merged into. DatiMetriciStradarioFinalizza copies that column into
''' Indirizzo.fIDStrada, and the two long loops report progress through paired properties and an
''' event raised after each row.
''' </summary>
Public Class Stradario

    ''' <summary>
    ''' Position and total for the similarity pass. Both are reset when
    ''' DatiMetriciVerificaSomiglianze starts and are passed with each progress event.
    ''' </summary>
    Property DatiMetriciVerificaSomiglianzeElementoCorrente As Integer
    Property DatiMetriciVerificaSomiglianzeNumeroElementi As Integer
    Public Delegate Sub DatiMetriciVerificaSomiglianze_Progresso_Delego(ByVal corrente As Integer, ByVal numEle As Integer)
    Event DatiMetriciVerificaSomiglianze_Progresso As DatiMetriciVerificaSomiglianze_Progresso_Delego
    ''' <summary>
    ''' For each directory row, finds the distinct section/sheet/number triples of units whose
    ''' address has exactly that Specifica and Denominazione. When there is at least one, it stores
    ''' the first row returned (the query has no ORDER BY) with leading zeros removed by
    ''' Fn.RimuoviZeroIniziale, plus the count of distinct triples. A street with no match keeps
    ''' whatever suggestion columns it already had.
    ''' </summary>
    Sub DatiMetriciInizializzaIdentificativi()

        Dim sql As String
        Dim dt As DataTable = Nothing
        sql = " SELECT * FROM STRD_StradarioDatiMetrici"
        DBTarsu.ExecQry(sql, dt, Nothing, Nothing)
        For righestr = 0 To dt.Rows.Count - 1
            Dim dt_id As DataTable = Nothing
            sql = "  SELECT DISTINCT oicfid.SezUrb AS SezioneUrbana,oicfid.Foglio,oicfid.Numero"
            sql &= " FROM   Indirizzo oicfin "
            sql &= "            INNER JOIN  Identificativo oicfid  ON oicfin.IDImport = oicfid.IDImport  "
            sql &= "                                   AND oicfin.Uiu_Id = oicfid.Uiu_Id "
            sql &= " WHERE  oicfin.Toponimo=" + DBTarsu.fStr(dt.Rows(righestr)("Specifica").ToString) + " AND oicfin.Denom=" + DBTarsu.fStr(dt.Rows(righestr)("Denominazione").ToString)
            DBTarsu.ExecQry(sql, dt_id, Nothing, Nothing)
            If dt_id.Rows.Count > 0 Then
                sql = " UPDATE STRD_StradarioDatiMetrici SET"
                sql &= "  Sugg_Sez=" + DBTarsu.fStr(Fn.RimuoviZeroIniziale(dt_id.Rows(0)("SezioneUrbana").ToString, -1))
                sql &= " ,Sugg_Fog=" + DBTarsu.fStr(Fn.RimuoviZeroIniziale(dt_id.Rows(0)("Foglio").ToString, -1))
                sql &= " ,Sugg_Num=" + DBTarsu.fStr(Fn.RimuoviZeroIniziale(dt_id.Rows(0)("Numero").ToString, -1))
                ' Sugg_Occorrenze = 3 means three different triples share this address, while only
                ' the first of them is kept in Sugg_Sez, Sugg_Fog and Sugg_Num.
                sql &= " ,Sugg_Occorrenze=" + DBTarsu.fNum(dt_id.Rows.Count.ToString)
                sql &= "  WHERE IDStrada=" + DBTarsu.fNum(dt.Rows(righestr)("IDStrada").ToString)
                DBTarsu.ExecQry(sql)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the whole directory. Every existing row is deleted first, then one row is inserted
    ''' for each Toponimo/Denom group of Indirizzo, with an ID derived from its Uiu_Id.
    ''' </summary>
    Sub DatiMetriciGeneraStradario()
        Try
            Dim sql As String
            sql = " DELETE FROM STRD_StradarioDatiMetrici "
            DBTarsu.ExecQry(sql)
            ' IDStrada is '1', then the part of Uiu_Id before the dash, then '0', then the part
            ' after it: "123-45" gives "1123045". MAX keeps one value per group and compares them
            ' as text. A value already given to another group moves up to the next number that is
            ' no group's own value, so the other streets keep theirs. fIDStradaUnione starts equal
            ' to IDStrada, so every street first maps to itself.
            sql = "    SELECT MAX('1' & MID(Uiu_Id,1,Instr(Uiu_Id,'-')-1) & '0' &  RIGHT(Uiu_Id,LEN(Uiu_id)- Instr(Uiu_Id,'-'))) AS IDBase, Toponimo,Denom "
            sql &= "    FROM Indirizzo "
            sql &= "    GROUP BY Toponimo,Denom"
            Dim dt As DataTable = Nothing
            DBTarsu.ExecQry(sql, dt, Nothing, Nothing)
            ' Every group's own IDBase. A colliding group steps over these numbers, so it never
            ' takes an ID that another group would claim as its own. Example: if two groups both
            ' give 1123045 and 1123046 belongs to a third group, the second of the pair to be read
            ' gets 1123047.
            Dim propri As New HashSet(Of Long)(dt.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("IDBase").ToString)))
            ' IDs already inserted in this run.
            Dim usati As New HashSet(Of Long)
            ' The names go in as parameters, so a missing Toponimo or Denom stays NULL as before.
            Using conn = DBTarsu.GetNewConnection(), cmd = conn.CreateCommand()
                cmd.CommandText = "INSERT INTO STRD_StradarioDatiMetrici(IDStrada,Specifica,Denominazione,fIDStradaUnione) VALUES(@p0,@p1,@p2,@p0)"
                ' The three parameters are created once, and only their values change per row.
                For Each nome In {"@p0", "@p1", "@p2"}
                    Dim p = cmd.CreateParameter()
                    p.ParameterName = nome
                    cmd.Parameters.Add(p)
                Next
                For Each riga As DataRow In dt.Rows
                    Dim id As Long = CLng(riga("IDBase").ToString)
                    ' Add returns False when the id was already inserted. The inner loop then
                    ' moves past every number that is some group's own IDBase, and the outer loop
                    ' tries again in case an earlier collision already took that candidate.
                    While Not usati.Add(id)
                        Do
                            id += 1
                        Loop While propri.Contains(id)
                    End While
                    cmd.Parameters(0).Value = id
                    cmd.Parameters(1).Value = riga("Toponimo")
                    cmd.Parameters(2).Value = riga("Denom")
                    cmd.ExecuteNonQuery()
                Next
            End Using
        Catch ex As Exception
            Throw ex

        End Try
    End Sub


    ''' <summary>
    ''' Stores in NumeroSomiglianze, for each listed street, how many other streets
    ''' DatiMetriciCercaSomiglianze finds for its Denominazione. It writes over counts a user zeroed
    ''' through DatiMetriciEliminaSomiglianzeStrada, but it leaves SomiglianzeAzzerateUtente as it
    ''' was.
    ''' </summary>
    Sub DatiMetriciVerificaSomiglianze()
        ' Empty filters and False flags give the full list. This is still limited to streets that
        ' some row points to through fIDStradaUnione.
        Dim dt As DataTable = DatiMetriciCercaStradario("", "", False, False, "", False, "", "", "", "", False)
        DatiMetriciVerificaSomiglianzeElementoCorrente = 0
        DatiMetriciVerificaSomiglianzeNumeroElementi = dt.Rows.Count
        Dim sql As String
        For righestr As Integer = 0 To dt.Rows.Count - 1
            ' Incremented before the event is raised, so the first event reports 1 and the last
            ' one reports the total.
            DatiMetriciVerificaSomiglianzeElementoCorrente += 1
            Dim idstrada As String = dt.Rows(righestr)("IDStrada").ToString
            Dim denim As String = dt.Rows(righestr)("Denominazione").ToString
            sql = " UPDATE STRD_StradarioDatiMetrici SET NumeroSomiglianze=" + DBTarsu.fNum(DatiMetriciCercaSomiglianze(idstrada, denim, "", False).Rows.Count.ToString) + " WHERE IDStrada=" + DBTarsu.fNum(dt.Rows(righestr)("IDStrada").ToString)
            DBTarsu.ExecQry(sql)
            RaiseEvent DatiMetriciVerificaSomiglianze_Progresso(DatiMetriciVerificaSomiglianzeElementoCorrente, DatiMetriciVerificaSomiglianzeNumeroElementi)
        Next
    End Sub

    ''' <summary>
    ''' Merges IDStradaMappare into IDStradaUtilizzare. The first update points the street itself at
    ''' the target. The second moves every street already merged into IDStradaMappare as well.
    ''' Example: if 5 was merged into 7 and 7 is now merged into 9, rows 7 and 5 both end up with 9.
    ''' </summary>
    Sub DatiMetriciMappaStrade(ByVal IDStradaMappare As String, ByVal IDStradaUtilizzare As String)
        Dim sql As String

        sql = "  UPDATE STRD_StradarioDatiMetrici SET fIDStradaUnione=" + DBTarsu.fNum(IDStradaUtilizzare)
        sql &= " WHERE IDStrada=" + DBTarsu.fNum(IDStradaMappare)
        DBTarsu.ExecQry(sql)

        sql = "  UPDATE STRD_StradarioDatiMetrici SET fIDStradaUnione=" + DBTarsu.fNum(IDStradaUtilizzare)
        sql &= " WHERE fIDStradaUnione=" + DBTarsu.fNum(IDStradaMappare)
        DBTarsu.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' Turns a comma list such as "12, 15" into its items, each trimmed and formatted by
    ''' DBTarsu.fNum and joined again with commas, for use inside IN (...).
    ''' </summary>
    Private Function ListaId(ByVal lista As String) As String
        Return String.Join(",", lista.Split(","c).Select(Function(id) DBTarsu.fNum(id.Trim)))
    End Function

    ''' <summary>
    ''' When filtroIncludiID is given, those streets come first as Priorita 1 whatever the other
    ''' filters say, and the Priorita 2 part excludes them so each appears once. Text filters are
    ''' substring LIKE matches, and blank strings or False flags add no condition. The self-join
    ''' keeps only streets that at least one row points to through fIDStradaUnione, which leaves out
    ''' a street merged into another. DISTINCT drops the repeats that the join makes.
    ''' </summary>
    Function DatiMetriciCercaStradario(ByVal filtroSpecifica As String, ByVal filtroDenominazione As String, ByVal filtroStradeConSomiglianze As Boolean, ByVal filtroStradeConMappature As Boolean, ByVal filtroIncludiID As String, ByVal mostraSuggerimentiIdentificativo As Boolean, ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroCodStradaEnte As String, ByVal filtroConCodStradaEnte As Boolean)
        Dim sql As String = ""
        Dim dt As DataTable = Nothing

        If filtroIncludiID.Trim <> "" Then

            ' The same flag adds the four suggestion columns to both halves of the UNION, so their
            ' column lists always match.
            sql &= " SELECT DISTINCT 1 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita" & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze ", "") & ",stp.CodStradaEnte"
            sql &= " FROM STRD_StradarioDatiMetrici stp "
            sql &= "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
            sql &= " WHERE stp.IDStrada IN (" + ListaId(filtroIncludiID) + ")"
            sql &= " UNION "
        End If

        sql &= "  SELECT DISTINCT 2 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita" & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze ", "") & ",stp.CodStradaEnte"
        sql &= " FROM STRD_StradarioDatiMetrici stp "
        sql &= "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
        sql &= " WHERE 1=1 "
        If filtroSpecifica.Trim <> "" Then sql &= " AND stp.Specifica LIKE " + DBTarsu.fStr("%" & filtroSpecifica & "%")
        If filtroDenominazione.Trim <> "" Then sql &= " AND stp.Denominazione LIKE " + DBTarsu.fStr("%" & filtroDenominazione & "%")
        If filtroStradeConSomiglianze Then sql &= " AND stp.NumeroSomiglianze>0"
        ' A street that is not merged points at itself, so a count above one means at least one
        ' other street is merged into it.
        If filtroStradeConMappature Then sql &= " AND (SELECT COUNT(*) FROM STRD_StradarioDatiMetrici stmp WHERE stmp.fIDStradaUnione=stp.IDStrada)>1 "
        If filtroIncludiID.Trim <> "" Then sql &= " AND stp.IDStrada NOT IN (" + ListaId(filtroIncludiID) + ")"
        If filtroSezione.Trim <> "" Then sql &= " AND stp.Sugg_Sez=" + DBTarsu.fStr(filtroSezione)
        If filtroFoglio.Trim <> "" Then sql &= " AND stp.Sugg_Fog=" + DBTarsu.fStr(filtroFoglio)
        If filtroNumero.Trim <> "" Then sql &= " AND stp.Sugg_Num=" + DBTarsu.fStr(filtroNumero)
        If filtroCodStradaEnte.Trim <> "" Then sql &= " AND stp.CodStradaEnte=" + DBTarsu.fStr(filtroCodStradaEnte)
        ' Excludes both NULL and empty codes.
        If filtroConCodStradaEnte Then sql &= " AND stp.CodStradaEnte IS NOT NULL AND  stp.CodStradaEnte<>'' "
        ' Column 1 is Priorita, so included IDs sort before the filtered results.
        sql &= " ORDER BY 1,stp.Specifica,stp.Denominazione"
        DBTarsu.ExecQry(sql, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Splits the name on hyphen, space, dot, semicolon, comma, quotes, slashes and parentheses.
    ''' Each word of at least lungMin characters that is not in paroleEscluse becomes an OR'd
    ''' substring match on other streets' Denominazione. Example: "VIA GIUSEPPE VERDI" searches
    ''' "GIUSEPPE" and "VERDI", while "VIA" is too short. If no word qualifies, the condition stays
    ''' 1=0 and the Priorita 2 part returns no rows.
    ''' </summary>
    Function DatiMetriciCercaSomiglianze(ByVal idstrada As String, ByVal denominazione As String, ByVal filtroIncludiID As String, ByVal mostraSuggerimentiIdentificativo As Boolean) As DataTable
        Dim dt As DataTable = Nothing
        Dim sql As String = String.Empty
        Dim lungMin As Integer = 4
        Dim paroleEscluse() As String = {"DELLA", "BARI", "PARAL", "PARALL", "PARALLE", "PARALLEL", "PARALLELA", "PROV", "PRIV", "STRAD", "STRADA", "TRAV", "TRAVERSA", "VIALE"}
        Dim denomivett() As String = denominazione.Split(New Char() {Chr(45), Chr(32), Chr(46), Chr(59), Chr(44), Chr(39), Chr(96), Chr(47), Chr(92), Chr(40), Chr(41)})
        If filtroIncludiID.Trim <> "" Then
            sql &= " SELECT DISTINCT 1 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita " & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze", "") & ",stp.CodStradaEnte"
            sql &= " FROM STRD_StradarioDatiMetrici stp "
            sql &= "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
            sql &= " WHERE stp.IDStrada IN (" + ListaId(filtroIncludiID) + ")"
            sql &= " UNION "
        End If
        sql &= " SELECT DISTINCT 2 AS Priorita,stp.IDStrada,stp.Specifica,stp.Denominazione,stp.NumeroSomiglianze,stp.SomiglianzeAzzerateUtente,stp.StradaPredefinita " & IIf(mostraSuggerimentiIdentificativo, ",stp.Sugg_Sez,stp.Sugg_Fog,stp.Sugg_Num,stp.Sugg_Occorrenze", "") & ",stp.CodStradaEnte"
        sql &= " FROM STRD_StradarioDatiMetrici stp "
        sql &= "    INNER JOIN STRD_StradarioDatiMetrici sti ON stp.IDStrada=sti.fIDStradaUnione "
        sql &= " WHERE (1=0 "
        For Each parola In denomivett
            If parola.Trim <> "" Then
                If parola.Trim.Length >= lungMin Then
                    Dim esclusa As Boolean = False
                    For Each parolaEsclusa In paroleEscluse
                        ' Lower-cases both sides, so the comparison ignores case.
                        If parola.Trim.ToLower = parolaEsclusa.Trim.ToLower Then esclusa = True
                    Next
                    If Not esclusa Then sql &= " OR stp.Denominazione LIKE  " + DBTarsu.fStr("%" & parola & "%")
                End If
            End If
        Next
        sql &= "         )"
        ' Excludes the street itself, which would always match its own words.
        sql &= " AND stp.IDStrada<>" + DBTarsu.fNum(idstrada)
        If filtroIncludiID.Trim <> "" Then sql &= " AND stp.IDStrada NOT IN (" + ListaId(filtroIncludiID) + ")"
        sql &= " ORDER BY 1,stp.Specifica,stp.Denominazione"
        DBTarsu.ExecQry(sql, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Zeros the count and marks it as reset by the user, so the street drops out of searches that
    ''' use filtroStradeConSomiglianze. The next DatiMetriciVerificaSomiglianze run writes a new
    ''' count over the zero.
    ''' </summary>
    Sub DatiMetriciEliminaSomiglianzeStrada(ByVal idStrada As String)
        Dim sql As String
        sql = "  UPDATE STRD_StradarioDatiMetrici "
        sql &= "    SET NumeroSomiglianze=0"
        sql &= "       ,SomiglianzeAzzerateUtente='S' "
        sql &= " WHERE IDStrada=" + DBTarsu.fNum(idStrada)
        DBTarsu.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' Toggles the flag inside the database: NULL or 'N' becomes 'S', and any other value becomes
    ''' 'N'.
    ''' </summary>
    Sub DatiMetriciStradaPredefinitaCambia(ByVal idStrada As String)
        Dim sql As String
        sql = "  UPDATE STRD_StradarioDatiMetrici "
        sql &= "    SET StradaPredefinita=" + DBTarsu.IIf("StradaPredefinita IS NULL OR StradaPredefinita='N'", "'S'", "'N'")
        sql &= " WHERE IDStrada=" + DBTarsu.fNum(idStrada)
        DBTarsu.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' Lists the streets merged into idstrada. idstrada itself is left out, because it points to
    ''' itself unless it is merged elsewhere.
    ''' </summary>
    Function DatiMetriciCercaMappature(ByVal idstrada As String) As DataTable
        Dim sql As String
        Dim dt As DataTable = Nothing
        sql = "  SELECT DISTINCT IDStrada,Specifica,Denominazione,Sugg_Sez,Sugg_Fog,Sugg_Num "
        sql &= " FROM STRD_StradarioDatiMetrici  "
        sql &= " WHERE fIDStradaUnione=" + DBTarsu.fNum(idstrada)
        sql &= "         AND IDStrada<>" + DBTarsu.fNum(idstrada)
        sql &= " ORDER BY Specifica,Denominazione "
        DBTarsu.ExecQry(sql, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Only this row changes. Streets that DatiMetriciMappaStrade moved along with it keep pointing
    ''' at the street they were merged into.
    ''' </summary>
    Sub DatiMetriciEliminaMappatura(ByVal idstrada As String)
        Dim sql As String = " UPDATE STRD_StradarioDatiMetrici SET fIDStradaUnione=IDStrada WHERE IDStrada=" + DBTarsu.fNum(idstrada)
        DBTarsu.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' The value is what the filtroCodStradaEnte and filtroConCodStradaEnte filters of
    ''' DatiMetriciCercaStradario test.
    ''' </summary>
    Sub DatiMetriciAssociaCodiceStradaInterna(ByVal idstrada As String, ByVal codiceStrada As String)
        Dim sql As String = " UPDATE STRD_StradarioDatiMetrici SET CodStradaEnte=" + DBTarsu.fStr(codiceStrada) + " WHERE IDStrada=" + DBTarsu.fNum(idstrada)
        DBTarsu.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' Position and total for the finalisation pass, reset at its start and passed with each
    ''' progress event.
    ''' </summary>
    Property DatiMetriciFinalizzazioneStradarioElementoCorrente As Integer
    Property DatiMetriciFinalizzazioneStradarioNumeroElementi As Integer
    Public Delegate Sub DatiMetriciFinalizzazioneStradario_Progresso_Delego(ByVal corrente As Integer, ByVal numEle As Integer)
    Event DatiMetriciFinalizzazioneStradario_Progresso As DatiMetriciFinalizzazioneStradario_Progresso_Delego

    ''' <summary>
    ''' Sets fIDStrada of every Indirizzo row that has this row's Toponimo and Denom to the row's
    ''' fIDStradaUnione, so the addresses of merged streets take the ID of the street they were
    ''' merged into. It runs one update per directory row and raises a progress event after each
    ''' one.
    ''' </summary>
    Sub DatiMetriciStradarioFinalizza()
        Dim dt As DataTable = Nothing
        Dim sql As String = " SELECT * FROM STRD_StradarioDatiMetrici"
        DBTarsu.ExecQry(sql, dt, Nothing, Nothing)
        DatiMetriciFinalizzazioneStradarioElementoCorrente = 0
        DatiMetriciFinalizzazioneStradarioNumeroElementi = dt.Rows.Count
        For righestr As Integer = 0 To dt.Rows.Count - 1
            DatiMetriciFinalizzazioneStradarioElementoCorrente += 1

            sql = "  UPDATE Indirizzo SET fIDStrada=" + DBTarsu.fNum(dt.Rows(righestr)("fIDStradaUnione").ToString)
            sql &= " WHERE Toponimo=" + DBTarsu.fStr(dt.Rows(righestr)("Specifica").ToString)
            sql &= "   AND Denom=" + DBTarsu.fStr(dt.Rows(righestr)("Denominazione").ToString)
            DBTarsu.ExecQry(sql)
            RaiseEvent DatiMetriciFinalizzazioneStradario_Progresso(DatiMetriciFinalizzazioneStradarioElementoCorrente, DatiMetriciFinalizzazioneStradarioNumeroElementi)
        Next
    End Sub

End Class
