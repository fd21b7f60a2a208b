' Queries the Ruolo database, where the SQL reads two record sets: intestatario rows joined to
' their accounting lines, and Poste data rows joined to their detail lines. Each method builds a
' SQL string from table names resolved through Sincronizzazione.MappaTabella, appends optional
' filters, combines the two record sets with a UNION and runs the result through DBRuolo.ExecQry.
' The two shared methods list records by tax code and year. RicercaIncrociata returns per-person
' counts in the column layout that RicercaIncrociataRiepilogo merges with the other sources.
Imports AccertaTu
Public Class Ruolo

    '--- definizione costanti
    Public Const PasswordDB As String = "<DB_PASSWORD>"

    ''' <summary>
    ''' Both filters are substring or equality filters, and a blank or whitespace-only value means
    ''' no restriction. Neither argument may be Nothing, because .Trim is called on each.
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal FiltroIntestatarioCodiceFiscale As String, ByVal filtroPeriodoRiferimento As String) As DataTable

        Dim DTRisultato As DataTable = Nothing

        Dim qry As String

        ' Physical table names come from the mapping, so the SQL never hard-codes them. Comuni is
        ' resolved against the Gallarex database rather than Ruolo.
        Dim TabellaIntestatario = Sincronizzazione.MappaTabella("Intestatario", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaDatiContabili = Sincronizzazione.MappaTabella("DatiContabili", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaComuni = Sincronizzazione.MappaTabella("Comuni", Sincronizzazione.BancaDati.Gallarex)
        Dim TabellaTipoTributi = Sincronizzazione.MappaTabella("TipoTributi", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaPosteDati = Sincronizzazione.MappaTabella("PosteDati", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaPosteDettagli = Sincronizzazione.MappaTabella("PosteDettagli", Sincronizzazione.BancaDati.Ruolo)

        ' Denominazione is Cognome + ' ' + Nome when NaturaGiuridica is not 2, and
        ' DenominazioneSocieta otherwise.
        qry = "  SELECT  " & TabellaIntestatario & ".fIDImport," & TabellaIntestatario & ".CodicePartita,IDDatiContabili,AnnoRiferimento," & TabellaIntestatario & ".CFIntestatarioRuolo AS CodiceFiscale," & DBRuolo.IIf(TabellaIntestatario & ".NaturaGiuridica<>2", DBRuolo.Concat(New String() {TabellaIntestatario & ".Cognome", "' '", TabellaIntestatario & ".Nome"}), TabellaIntestatario & ".DenominazioneSocieta") & " AS Denominazione,"
        ' UBIC, CAT and MQ are empty placeholders so that this SELECT has the same number of
        ' columns as the Poste branch, which fills them.
        qry = qry & "        " & TabellaDatiContabili & ".CodiceTributo," & TabellaTipoTributi & ".DescrizioneTributo,Imponibile,Imposta,CodiceReparto,InformazioniCartella AS Descrizione,'' AS UBIC,'' AS CAT,'' AS MQ "
        ' The nested parentheses around each LEFT JOIN chain the joins one at a time. The three
        ' Comuni joins use distinct aliases because the same table is joined three times.
        qry = qry & " FROM ((((" & TabellaIntestatario
        qry = qry & "        LEFT JOIN " & TabellaDatiContabili & " ON " & TabellaIntestatario & ".fIDImport=" & TabellaDatiContabili & ".fIDImport AND " & TabellaIntestatario & ".CodicePartita= " & TabellaDatiContabili & ".CodicePartita) "
        qry = qry & "        LEFT JOIN " & TabellaComuni & " ON " & TabellaIntestatario & ".CodiceBelfiore=" & TabellaComuni & ".codice_catastale) "
        qry = qry & "        LEFT JOIN " & TabellaComuni & " comNas ON " & TabellaIntestatario & ".CodiceBelfioreComuneNascita=comNas.codice_catastale) "
        qry = qry & "        LEFT JOIN " & TabellaComuni & " comAltroRec ON " & TabellaIntestatario & ".AltroRecapitoCodiceBelfiore=comAltroRec.codice_catastale) "
        qry = qry & "       LEFT JOIN " & TabellaTipoTributi & " ON " & TabellaDatiContabili & ".CodiceTributo=" & TabellaTipoTributi & ".CodiceTributo "
        ' WHERE 1 = 1 lets every optional filter be appended with a leading AND.
        qry = qry & " WHERE 1 = 1 "
        ' Both ends are wrapped in %, so the filter matches a tax code anywhere inside
        ' CFIntestatarioRuolo.
        If FiltroIntestatarioCodiceFiscale.Trim <> "" Then
            qry = qry & " AND " & TabellaIntestatario & ".CFIntestatarioRuolo LIKE " & DBRuolo.fStr("%" & FiltroIntestatarioCodiceFiscale & "%")
        End If
        If filtroPeriodoRiferimento.Trim <> "" Then
            qry = qry & " AND AnnoRiferimento =  " & DBRuolo.fNum(filtroPeriodoRiferimento)
        End If
        ' UNION matches columns by position and drops duplicate rows. The result takes its column
        ' names from the first SELECT, so Anno appears as AnnoRiferimento, CODFISC as
        ' CodiceFiscale and NOME1 as Denominazione.
        qry = qry & " UNION "

        ' IDRigaPoste is passed through DB.fCnStr to fill the CodicePartita slot, and IDDettaglio
        ' fills the IDDatiContabili slot. The tributo columns are empty here.
        qry = qry & " SELECT " & TabellaPosteDati & ".fIDImport," & DB.fCnStr("IDRigaPoste") & " AS CodicePartita,IDDettaglio,Anno,CODFISC,NOME1,'' AS CodiceTributo,'' AS DescrizioneTributo,Importo AS Imponibile,'' AS Imposta,'' AS CodiceReparto,CAUSALE AS Descirizione,UBIC,CAT,MQ "
        qry = qry & " FROM " & TabellaPosteDati & " "
        qry = qry & "                INNER JOIN " & TabellaPosteDettagli & " ON " & TabellaPosteDati & ".fIDImport=" & TabellaPosteDettagli & ".fIDImport AND " & TabellaPosteDati & ".IDRigaPoste=" & TabellaPosteDettagli & ".fIDRigaPoste "
        qry = qry & " WHERE 1=1 "
        ' Poste rows with a zero or NULL year are always excluded, whatever the filters.
        qry = qry & "         AND Anno<>0 AND Anno IS NOT NULL "
        If FiltroIntestatarioCodiceFiscale.Trim <> "" Then
            qry = qry & " AND CODFISC LIKE " & DBRuolo.fStr("%" & FiltroIntestatarioCodiceFiscale & "%")
        End If

        If filtroPeriodoRiferimento.Trim <> "" Then
            qry = qry & " AND Anno =  " & DBRuolo.fNum(filtroPeriodoRiferimento)
        End If

        ' ORDER BY positions apply to the whole union. Here column 4 is AnnoRiferimento and column
        ' 3 is IDDatiContabili.
        qry = qry & " ORDER BY 4,3 "

        ' DTRisultato starts as Nothing and is returned as DBRuolo.ExecQry leaves it.
        DBRuolo.ExecQry(qry, DTRisultato)
        Return DTRisultato
    End Function

    ''' <summary>
    ''' Same two-branch query and filters as RicercaCodiceFiscale, with a different column order: an
    ''' empty T column comes first, and UBIC, Descrizione, MQ and CAT come before the tributo
    ''' columns.
    ''' </summary>
    Public Shared Function RicercaIncrociataCodiceFiscale(ByVal FiltroIntestatarioCodiceFiscale As String, ByVal filtroPeriodoRiferimento As String) As DataTable

        Dim DTRisultato As DataTable = Nothing

        Dim qry As String

        Dim TabellaIntestatario = Sincronizzazione.MappaTabella("Intestatario", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaDatiContabili = Sincronizzazione.MappaTabella("DatiContabili", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaComuni = Sincronizzazione.MappaTabella("Comuni", Sincronizzazione.BancaDati.Gallarex)
        Dim TabellaTipoTributi = Sincronizzazione.MappaTabella("TipoTributi", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaPosteDati = Sincronizzazione.MappaTabella("PosteDati", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaPosteDettagli = Sincronizzazione.MappaTabella("PosteDettagli", Sincronizzazione.BancaDati.Ruolo)

        ' Because of the leading T column, positions shift by one compared with
        ' RicercaCodiceFiscale.
        qry = "  SELECT  '' as T," & TabellaIntestatario & ".fIDImport," & TabellaIntestatario & ".CodicePartita,IDDatiContabili,AnnoRiferimento," & TabellaIntestatario & ".CFIntestatarioRuolo AS CodiceFiscale," & DBRuolo.IIf(TabellaIntestatario & ".NaturaGiuridica<>2", DBRuolo.Concat(New String() {TabellaIntestatario & ".Cognome", "' '", TabellaIntestatario & ".Nome"}), TabellaIntestatario & ".DenominazioneSocieta") & " AS Denominazione,'' AS UBIC, InformazioniCartella AS Descrizione,'' AS MQ, '' AS CAT, " & TabellaDatiContabili & ".CodiceTributo," & TabellaTipoTributi & ".DescrizioneTributo,Imponibile,Imposta,CodiceReparto"
        qry = qry & " FROM ((((" & TabellaIntestatario
        qry = qry & "        LEFT JOIN " & TabellaDatiContabili & " ON " & TabellaIntestatario & ".fIDImport=" & TabellaDatiContabili & ".fIDImport AND " & TabellaIntestatario & ".CodicePartita= " & TabellaDatiContabili & ".CodicePartita) "
        qry = qry & "        LEFT JOIN " & TabellaComuni & " ON " & TabellaIntestatario & ".CodiceBelfiore=" & TabellaComuni & ".codice_catastale) "
        qry = qry & "        LEFT JOIN " & TabellaComuni & " comNas ON " & TabellaIntestatario & ".CodiceBelfioreComuneNascita=comNas.codice_catastale) "
        qry = qry & "        LEFT JOIN " & TabellaComuni & " comAltroRec ON " & TabellaIntestatario & ".AltroRecapitoCodiceBelfiore=comAltroRec.codice_catastale) "
        qry = qry & "       LEFT JOIN " & TabellaTipoTributi & " ON " & TabellaDatiContabili & ".CodiceTributo=" & TabellaTipoTributi & ".CodiceTributo "
        qry = qry & " WHERE 1 = 1 "
        If FiltroIntestatarioCodiceFiscale.Trim <> "" Then
            qry = qry & " AND " & TabellaIntestatario & ".CFIntestatarioRuolo LIKE " & DBRuolo.fStr("%" & FiltroIntestatarioCodiceFiscale & "%")
        End If
        If filtroPeriodoRiferimento.Trim <> "" Then
            qry = qry & " AND AnnoRiferimento =  " & DBRuolo.fNum(filtroPeriodoRiferimento)
        End If
        qry = qry & " UNION "

        ' Columns must line up by position with the first SELECT, so CODFISC lands under
        ' CodiceFiscale and NOME1 under Denominazione.
        qry = qry & " SELECT '' as T," & TabellaPosteDati & ".fIDImport," & DB.fCnStr("IDRigaPoste") & " AS CodicePartita,IDDettaglio,Anno,CODFISC,NOME1,UBIC, CAUSALE AS Descirizione,MQ, CAT,'' AS CodiceTributo,'' AS DescrizioneTributo,Importo AS Imponibile,'' AS Imposta,'' AS CodiceReparto"
        qry = qry & " FROM " & TabellaPosteDati & " "
        qry = qry & "                INNER JOIN " & TabellaPosteDettagli & " ON " & TabellaPosteDati & ".fIDImport=" & TabellaPosteDettagli & ".fIDImport AND " & TabellaPosteDati & ".IDRigaPoste=" & TabellaPosteDettagli & ".fIDRigaPoste "
        qry = qry & " WHERE 1=1 "
        qry = qry & "         AND Anno<>0 AND Anno IS NOT NULL "
        If FiltroIntestatarioCodiceFiscale.Trim <> "" Then
            qry = qry & " AND CODFISC LIKE " & DBRuolo.fStr("%" & FiltroIntestatarioCodiceFiscale & "%")
        End If

        If filtroPeriodoRiferimento.Trim <> "" Then
            qry = qry & " AND Anno =  " & DBRuolo.fNum(filtroPeriodoRiferimento)
        End If

        ' With T in position 1, column 4 is IDDatiContabili and column 3 is CodicePartita, so the
        ' order differs from RicercaCodiceFiscale.
        qry = qry & " ORDER BY 4,3 "

        DBRuolo.ExecQry(qry, DTRisultato)


        Return DTRisultato
    End Function

    ''' <summary>
    ''' Produces rows in the summary layout used by RicercaIncrociataRiepilogo, with the cadastral
    ''' fields empty, NumeroRuolo holding COUNT(*) per group and every other counter 0. An instance
    ''' method, unlike the two above.
    ''' </summary>
    Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable

        Dim qry As String = ""
        Dim DTRisultatoRicerca As New DataTable

        Dim TabellaIntestatario = Sincronizzazione.MappaTabella("Intestatario", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaDatiContabili = Sincronizzazione.MappaTabella("DatiContabili", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaComuni = Sincronizzazione.MappaTabella("Comuni", Sincronizzazione.BancaDati.Gallarex)
        Dim TabellaTipoTributi = Sincronizzazione.MappaTabella("TipoTributi", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaPosteDati = Sincronizzazione.MappaTabella("PosteDati", Sincronizzazione.BancaDati.Ruolo)
        Dim TabellaPosteDettagli = Sincronizzazione.MappaTabella("PosteDettagli", Sincronizzazione.BancaDati.Ruolo)

        ' IndirizzoIncrocio is Indirizzo + ' ' + NumeroCivico ('' when NULL), followed by a
        ' backslash and LetteraCivico when the letter is present. For example, Indirizzo VIA X,
        ' civico 5 and letter B give "VIA X 5\B". Because of the LEFT JOIN, COUNT(*) counts
        ' accounting lines, or 1 for an intestatario with none.
        qry = qry & " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno, " & TabellaIntestatario & ".CFIntestatarioRuolo AS CFPIVA," & DBRuolo.IIf(TabellaIntestatario & ".NaturaGiuridica<>2", DBRuolo.Concat(New String() {TabellaIntestatario & ".Cognome", "' '", TabellaIntestatario & ".Nome"}), TabellaIntestatario & ".DenominazioneSocieta") & "  AS Denominazione," & DBRuolo.Concat(New String() {TabellaIntestatario & ".Indirizzo", "' '", DBRuolo.IIf(TabellaIntestatario & ".NumeroCivico IS NULL", "''", DBRuolo.fCnStr(TabellaIntestatario & ".NumeroCivico")), DBRuolo.IIf(TabellaIntestatario & ".LetteraCivico IS NULL OR " & TabellaIntestatario & ".LetteraCivico=''", "''", DBRuolo.Concat(New String() {"'\'", TabellaIntestatario & ".LetteraCivico"}))}) & " AS IndirizzoIncrocio,  0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,COUNT(*) AS NumeroRuolo,0 AS NumeroAnagrafe,0 AS NumeroCatasto  FROM  " & TabellaIntestatario & "        LEFT JOIN " & TabellaDatiContabili & " ON " & TabellaIntestatario & ".fIDImport=" & TabellaDatiContabili & ".fIDImport AND " & TabellaIntestatario & ".CodicePartita= " & TabellaDatiContabili & ".CodicePartita  WHERE 1=1 "
        ' These records carry no cadastral data, so any cadastral filter makes this branch return
        ' no rows.
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or subAlt.Trim <> "" Or denomin.Trim <> "" Then
            qry = qry & " AND 1=0 "
        End If
        If CFPiva.Trim <> "" Then
            qry = qry & " AND CFIntestatarioRuolo LIKE " & DBRuolo.fStr("%" & CFPiva & "%")
        End If
        ' The name filter tests the same computed Denominazione expression as the SELECT, so a
        ' company matches on DenominazioneSocieta.
        If CognDenom.Trim <> "" Then
            qry = qry & " AND  " & DBRuolo.IIf(TabellaIntestatario & ".NaturaGiuridica<>2", DBRuolo.Concat(New String() {TabellaIntestatario & ".Cognome", "' '", TabellaIntestatario & ".Nome"}), TabellaIntestatario & ".DenominazioneSocieta") & " LIKE " & DBRuolo.fStr("%" & CognDenom & "%")
        End If
        If indirizzo.Trim <> "" Then
            qry = qry & " AND " & DBRuolo.Concat(New String() {TabellaIntestatario & ".Indirizzo", "' '", DBRuolo.IIf(TabellaIntestatario & ".NumeroCivico IS NULL", "''", DBRuolo.fCnStr(TabellaIntestatario & ".NumeroCivico")), DBRuolo.IIf(TabellaIntestatario & ".LetteraCivico IS NULL OR " & TabellaIntestatario & ".LetteraCivico=''", "''", DBRuolo.Concat(New String() {"'\'", TabellaIntestatario & ".LetteraCivico"}))}) & " LIKE " & DBRuolo.fStr("%" & indirizzo & "%")
        End If
        ' The GROUP BY repeats the exact SELECT expressions. Changing the name or address
        ' expression in one place requires the same change in the other places, including the
        ' WHERE filters.
        qry = qry & " GROUP BY " & TabellaIntestatario & ".CFIntestatarioRuolo, " & DBRuolo.IIf(TabellaIntestatario & ".NaturaGiuridica<>2", DBRuolo.Concat(New String() {TabellaIntestatario & ".Cognome", "' '", TabellaIntestatario & ".Nome"}), TabellaIntestatario & ".DenominazioneSocieta") & "," & DBRuolo.Concat(New String() {TabellaIntestatario & ".Indirizzo", "' '", DBRuolo.IIf(TabellaIntestatario & ".NumeroCivico IS NULL", "''", DBRuolo.fCnStr(TabellaIntestatario & ".NumeroCivico")), DBRuolo.IIf(TabellaIntestatario & ".LetteraCivico IS NULL OR " & TabellaIntestatario & ".LetteraCivico=''", "''", DBRuolo.Concat(New String() {"'\'", TabellaIntestatario & ".LetteraCivico"}))})
        ' UNION ALL keeps rows from both branches even when they are identical. Rows that share a
        ' key then end up adjacent in the summary, where their counts are added together.
        qry = qry & " UNION ALL "

        ' Splits Indirizzo at the value p returned by DBRuolo.Instr for a comma. With L as the
        ' length, the left part takes p-1 characters and the right part takes L-p-1 characters
        ' from the end, and either drops to 0 when not positive. When p is 0, the left part is the
        ' whole string and the right part is empty. Example: L 11 and p 9 give 8 and 1.
        Dim indirIncrocioLeft As String = "LEFT(Indirizzo," & DBRuolo.IIf(DBRuolo.Instr("indirizzo", "','") & "=0", "LEN(indirizzo)", DBRuolo.IIf(DBRuolo.Instr("indirizzo", "','") & "-1>0", DBRuolo.Instr("indirizzo", "','"), "1") & "-1") & ")"
        Dim indirIncrocioRight As String = "RIGHT(Indirizzo," & DBRuolo.IIf(DBRuolo.Instr("indirizzo", "','") & "=0", "0 ", DBRuolo.IIf("LEN(Indirizzo)-" & DBRuolo.Instr("indirizzo", "','") & " -1>0", "LEN(Indirizzo)-" & DBRuolo.Instr("indirizzo", "','"), "1") & "-1") & ")"

        ' The two parts are joined with a space to form this branch's IndirizzoIncrocio. Under
        ' UNION ALL, CODFISC and NOME1 take the names CFPIVA and Denominazione from the first
        ' SELECT.
        qry = qry & "  SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno,CODFISC,NOME1," & DBRuolo.Concat(New String() {indirIncrocioLeft, "' '", indirIncrocioRight}) & " AS IndirizzoIncrocio, "
        qry = qry & "         0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,COUNT(*) AS NumeroRuolo,0 AS NumeroAnagrafe,0 AS NumeroCatasto   "
        qry = qry & " FROM  " & TabellaPosteDati
        qry = qry & "                INNER JOIN " & TabellaPosteDettagli & " ON " & TabellaPosteDati & ".fIDImport=" & TabellaPosteDettagli & ".fIDImport AND " & TabellaPosteDati & ".IDRigaPoste=" & TabellaPosteDettagli & ".fIDRigaPoste "
        qry = qry & " WHERE 1=1"
        qry = qry & "         AND Anno<>0 AND Anno IS NOT NULL "
        ' Same cadastral short-circuit as the first branch.
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or subAlt.Trim <> "" Or denomin.Trim <> "" Then
            qry = qry & " AND 1=0 "
        End If
        If CFPiva.Trim <> "" Then
            qry = qry & " AND CODFISC LIKE " & DBRuolo.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            ' Poste rows are filtered on NOME1 directly, with no company/person switch.
            qry = qry & " AND  NOME1 LIKE " & DBRuolo.fStr("%" & CognDenom & "%")
        End If
        If indirizzo.Trim <> "" Then
            qry = qry & " AND " & DBRuolo.Concat(New String() {indirIncrocioLeft, "' '", indirIncrocioRight}) & " LIKE " & DBRuolo.fStr("%" & indirizzo & "%")
        End If
        ' Grouping uses the same split-address expression as the SELECT and the filter.
        qry = qry & " GROUP BY CODFISC, NOME1," & DBRuolo.Concat(New String() {indirIncrocioLeft, "' '", indirIncrocioRight})

        ' DTRisultatoRicerca is created empty before the call, and the method returns it as
        ' ExecQry leaves it.
        DBRuolo.ExecQry(qry, DTRisultatoRicerca)

        Return DTRisultatoRicerca
    End Function


End Class
