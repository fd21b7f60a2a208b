' Builds two statistics queries over attivita joined to utenti twice (as assignee and as
' referente), to attivitatipi and to settori, and returns the results as DataTables. Both assemble
' SQL in three stages. First, user columns prefer the referente when one is set. Second, an
' orepreviste expression depends on which of DataDal and DataAl are non-empty. Third, filters are
' appended after WHERE 1=1, so each can start with AND. The VB IIf returns Object and is
' concatenated into the SQL string, which relies on Option Strict Off.
Option Strict Off
Imports System.Data.OleDb
Public Class StatisticheRicerca


    ''' <summary>
    ''' Yields one row per distinct activity, attributed to the referente when fidutentereferente is
    ''' set and otherwise to the assignee. The null test looks only at the assignee's username, so
    ''' an activity with no assignee shows '(NON ASSEGNATE)' even if a referente exists.
    ''' </summary>
    Function AttivitaUtenti(ByVal DataDal As String, ByVal DataAl As String, ByVal idsettore As String) As DataTable

        Dim DTStatAttUt As New DataTable
        Dim strSQL As String

        strSQL = " SELECT DISTINCT attivita.idattivita, " _
                 & "IIf(utenti.username IS NULL,'(NON ASSEGNATE)',IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.username,utenti.username)) AS username, " _
                 & " IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.idutente,utenti.idutente) AS idutente, " _
                 & "IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.denominazione,utenti.denominazione) AS denominazione, " _
                 & "IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.codicefiscale,utenti.codicefiscale) AS codicefiscale, " _
                  & "IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.partitaiva,utenti.partitaiva) as partitaiva, " _
                  & "IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.cognome,utenti.cognome) as cognome, " _
                  & "IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.nome,utenti.nome) AS nome, " _
                  & "IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.denominazione,utenti.denominazione) & ' ' & " _
                  & "IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.cognome,utenti.cognome) & " _
                  & "' ' & IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.nome,utenti.nome) AS descrizioneutente,"

        ' With no date bounds, the stored orepreviste is taken as is.
        If DataDal = "" And DataAl = "" Then

            strSQL = strSQL & " attivita.orepreviste ,"

        Else

            ' Activities that are non-monthly, or fully inside the range, keep orepreviste.
            ' Monthly ones get oreprevistemediamensile times the month boundaries that
            ' DateDiff('m') counts between the later of dataassegnazione and DataDal and the
            ' earlier of the day after datascadenza and the day after DataAl. Example: 10 hours a
            ' month, assigned 15/01, expiring 30/06, range 01/03 to 31/03. Start is 01/03 and end
            ' is 01/04, giving 1 month and 10 hours.
            If DataDal <> "" And DataAl <> "" Then

                strSQL = strSQL _
                     & " IIF((attivita.datascadenza<=" & DB.fDateCmp(DataAl) & " AND attivita.dataassegnazione>=" & DB.fDateCmp(DataDal) & ") OR flagattivitamensile<>1," & "attivita.orepreviste,"

                strSQL = strSQL _
                     & "attivita.oreprevistemediamensile  * DateDiff( 'm', " _
                     & "IIF(dataassegnazione >" & DB.fDateCmp(DataDal) & ",dataassegnazione," & DB.fDate(DataDal) _
                     & ")," _
                     & " IIF(datascadenza<" & DB.fDateCmp(DataAl) & ",DateAdd('d',1,datascadenza)," _
                     & DB.fDate(Date.Parse(DataAl).AddDays(1).ToShortDateString) & "))" & ") AS orepreviste, "

            ElseIf DataDal <> "" Then

                ' With only a start bound, monthly activities assigned before DataDal count months
                ' from DataDal to the day after datascadenza.
                strSQL = strSQL _
                    & " IIF(attivita.dataassegnazione>=" & DB.fDateCmp(DataDal) & " OR flagattivitamensile<>1," & "attivita.orepreviste,"

                strSQL = strSQL & "attivita.oreprevistemediamensile  * DateDiff('m'," _
                    & DB.fDate(DataDal) & ",DateAdd('d',1,datascadenza))) AS orepreviste, "

            ElseIf DataAl <> "" Then

                ' With only an end bound, monthly activities expiring after DataAl count months
                ' from dataassegnazione to the day after DataAl.
                strSQL = strSQL _
                    & " IIF(attivita.datascadenza<=" & DB.fDateCmp(DataAl) & " OR flagattivitamensile<>1," & "attivita.orepreviste,"

                strSQL = strSQL & "attivita.oreprevistemediamensile  * DateDiff('m',dataassegnazione," _
                    & DB.fDate(Date.Parse(DataAl).AddDays(1).ToShortDateString) & ")) AS orepreviste, "

            End If


        End If

        ' This is a VB-side IIf. Without a sector filter, the sector name is prefixed, as in
        ' "Sector - Type", so types from different sectors stay apart. The outer joins keep
        ' activities lacking an assignee, referente, type or sector.
        strSQL = strSQL _
                 & IIf(idsettore = "", "settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") _
                 & " AS descrizioneattivita," _
                 & " attivitatipi.idtipoattivita " _
                 & " FROM (((attivita " _
                 & "    LEFT OUTER JOIN utenti ON attivita.fidutente = utenti.idutente) " _
                 & "    LEFT OUTER JOIN utenti utentiRefer ON attivita.fidutentereferente = utentiRefer.idutente) " _
                 & "    LEFT OUTER JOIN attivitatipi ON attivita.fidattivitatipo = attivitatipi.idtipoattivita) " _
                 & "    LEFT OUTER JOIN settori ON attivitatipi.fidsettore = settori.idsettore " _
                 & " WHERE 1=1 "

        ' Keeps activities assigned on or after DataDal or expiring on or after it. Together with
        ' the DataAl test, this selects activities overlapping the range.
        If DataDal <> "" Then
            strSQL = strSQL & " AND (attivita.dataassegnazione>=" & DB.fDateCmp(DataDal)
            strSQL = strSQL & " OR attivita.datascadenza >=" & DB.fDateCmp(DataDal) & ")"
        End If

        If DataAl <> "" Then strSQL = strSQL & " AND attivita.dataassegnazione<=" & DB.fDateCmp(DataAl)

        ' Filtering on attivitatipi.fidsettore also drops rows that the left join left without a
        ' type.
        If idsettore <> "" Then
            strSQL = strSQL & " AND attivitatipi.fidsettore=" & DB.fNum(idsettore)
        End If


        DB.ExecQry(strSQL, DTStatAttUt)
        Return DTStatAttUt

    End Function

    ''' <summary>
    ''' Uses the same hour rule as AttivitaUtenti but lists each activity with its type mnemonic,
    ''' optionally restricted to one user. It uses an INNER JOIN on attivitatipi, so activities
    ''' without a type are excluded, and it has no DISTINCT.
    ''' </summary>
    Function DistribuzioneOraAttivita(ByVal idutent As String, ByVal DataDal As String, ByVal DataAl As String, ByVal idsettore As String) As DataTable

        Dim DTStatDistOr As New DataTable

        Dim strSQL As String
        strSQL = " SELECT attivita.idattivita,attivita.fidattivitatipo,"

        ' This orepreviste block duplicates the one in AttivitaUtenti. A change to the hour rule
        ' must be made in both places to keep the two statistics consistent.
        If DataDal = "" And DataAl = "" Then
            strSQL = strSQL & " attivita.orepreviste ,"
        Else


            If DataDal <> "" And DataAl <> "" Then

                strSQL = strSQL _
                    & " IIF((attivita.datascadenza<=" & DB.fDateCmp(DataAl) & " AND attivita.dataassegnazione>=" & DB.fDateCmp(DataDal) & ") OR flagattivitamensile<>1," & "attivita.orepreviste,"

                strSQL = strSQL _
                    & "attivita.oreprevistemediamensile  * DateDiff( 'm', " _
                    & "IIF(dataassegnazione >" & DB.fDateCmp(DataDal) & ",dataassegnazione," & DB.fDate(DataDal) _
                    & ")," _
                    & " IIF(datascadenza<" & DB.fDateCmp(DataAl) & ",DateAdd('d',1,datascadenza)," _
                    & DB.fDate(Date.Parse(DataAl).AddDays(1).ToShortDateString) & "))" & ") AS orepreviste, "


            ElseIf DataDal <> "" Then

                strSQL = strSQL _
                    & " IIF(attivita.dataassegnazione>=" & DB.fDateCmp(DataDal) & " OR flagattivitamensile<>1," & "attivita.orepreviste,"

                strSQL = strSQL & "attivita.oreprevistemediamensile  * DateDiff('m'," _
                    & DB.fDate(DataDal) & ",DateAdd('d',1,datascadenza))) AS orepreviste, "

            ElseIf DataAl <> "" Then

                strSQL = strSQL _
                    & " IIF(attivita.datascadenza<=" & DB.fDateCmp(DataAl) & " OR flagattivitamensile<>1," & "attivita.orepreviste,"

                strSQL = strSQL & "attivita.oreprevistemediamensile  * DateDiff('m',dataassegnazione," _
                    & DB.fDate(Date.Parse(DataAl).AddDays(1).ToShortDateString) & ")) AS orepreviste, "

            End If
        End If

        strSQL = strSQL _
            & IIf(idsettore = "", "settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") _
            & " AS descrizione,attivitatipi.mnemonico,attivitatipi.idtipoattivita, " _
            & "IIf(utenti.username IS NULL,'(NON ASSEGNATE)',IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.username,utenti.username)) AS username, " _
            & " IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.denominazione,utenti.denominazione) AS denominazione," _
            & " IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.codicefiscale,utenti.codicefiscale) AS codicefiscale," _
            & " IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.cognome,utenti.cognome) as cognome," _
            & " IIf(attivita.fidutentereferente IS NOT NULL,utentiRefer.nome,utenti.nome) AS nome " _
            & " FROM (((attivita " _
            & " INNER JOIN attivitatipi ON attivita.fidattivitatipo=attivitatipi.idtipoattivita) " _
            & " LEFT OUTER JOIN utenti ON attivita.fidutente=utenti.idutente) " _
            & " LEFT OUTER JOIN utenti utentiRefer ON attivita.fidutentereferente=utentiRefer.idutente) " _
            & " LEFT OUTER JOIN settori ON attivitatipi.fidsettore=settori.idsettore " _
            & " WHERE 1=1 "

        If DataDal <> "" Then
            strSQL = strSQL & " AND (attivita.dataassegnazione>=" & DB.fDateCmp(DataDal)
            strSQL = strSQL & " OR attivita.datascadenza >=" & DB.fDateCmp(DataDal) & ")"
        End If

        If DataAl <> "" Then strSQL = strSQL & " AND attivita.dataassegnazione<=" & DB.fDateCmp(DataAl)

        ' An activity belongs to idutent when that user is the assignee and there is no referente,
        ' or when that user is the referente. AND binds before OR, and the outer parentheses stop
        ' the OR from bypassing the date and sector filters.
        If idutent <> "" Then
            strSQL = strSQL _
            & " AND (attivita.fidutente=" & DB.fNum(idutent) _
            & " AND attivita.fidutentereferente IS NULL  OR " _
            & " attivita.fidutentereferente=" & DB.fNum(idutent) & ")"
        End If

        If idsettore <> "" Then
            strSQL = strSQL & " AND attivitatipi.fidsettore=" & DB.fNum(idsettore)
        End If

        '********************************************
        'Possibilita di raggruppare risultati
        '********************************************
        strSQL = strSQL & " ORDER BY " & IIf(idsettore = "", "settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") _
        & ",utenti.username "

        'Esecuzione statistica
        DB.ExecQry(strSQL, DTStatDistOr)
        ' Rows are ordered by the same description expression used in the select list, then by the
        ' assignee's username rather than the referente's.
        Return DTStatDistOr
    End Function

End Class
