' Loads cadastral ownership files into CAT_Titolarita and runs the searches that read those rows
' back, together with building, address, subject and cross-check tables. ImportTitolarita turns
' each pipe-separated line of a .TIT file into one INSERT tagged with the caller's import ID.
' RicercaCodiceFiscale and OttieniDettaglioCatasto then join ownership rows to subjects and
' buildings on that same fIDImport plus the subject or property identifier.
' RicercaIncrociGestionale only filters the cross-check table named by Enterprise.MappaTabella.
' Each search builds its SQL text by concatenation and returns the rows as a DataTable, with no
' state kept between calls.
Imports Anagrafe
Imports System.IO
Imports Orm
Imports AccertaTu.Data

Partial Public Class Catasto

#Region "Import"
    ''' <summary>
    ''' Handles every file in path whose name starts with nomeFile and ends in .TIT, in the order
    ''' GetFiles returns them; if none match, nothing happens. Each line runs as its own INSERT on
    ''' conn with no transaction. If a later line fails, rows already written stay in the table, and
    ''' the exception stops the whole import, including any remaining files.
    ''' </summary>
    Public Sub ImportTitolarita(ByVal path As DirectoryInfo, ByVal nomeFile As String, ByVal IDImport As String, ByVal conn As Common.DbConnection)
        Dim sql As String
        Dim sqlValue As String
        Dim sr As StreamReader
        Dim buffer As String
        Dim res As String = String.Empty
        Dim conta As Integer
        ' NumRighe is counted ahead of reading and is used only as the total in the progress
        ' message.
        Dim NumRighe As Integer

        'trova il file di titolarita
        For Each fi As FileInfo In path.GetFiles(nomeFile & "*.TIT")
            'apre il file e inizializza la classe
            NumRighe = Fn.FileOttieniNumeroRighe(fi.FullName)
            ' One reader per file; it is closed at end of file or in the Catch before rethrowing,
            ' so the file is not left open either way.
            sr = New StreamReader(fi.FullName)
            ' Reset per file, so progress and error line numbers count from 1 within each file.
            conta = 0
            'legge riga per riga tutto il file
            While sr.EndOfStream = False
                Try

                    ' Incremented before the read so the error message names the 1-based line
                    ' being processed; a failure on the third line reports "riga 3".
                    conta += 1
                    ' Raised once per line before the read, e.g. "riga 5 di 120"; handlers run
                    ' synchronously, so slow handlers slow the import.
                    RaiseEvent MessaggioImport("Import File Titolarita riga " & conta.ToString & " di " & NumRighe, nomeFile, path.Name)

                    buffer = sr.ReadLine
                    sql = "  INSERT INTO CAT_Titolarita (" & Tracciato_Titolarita_ID_TABELLA & ",fIDImport"
                    ' The key value is requested from DB.ProssimoID on conn once per line, while
                    ' fIDImport is the same IDImport for every row of this call, which is what the
                    ' searches join on.
                    sqlValue = " VALUES (" & DB.fNum(DB.ProssimoID(Tracciato_Titolarita_ID_TABELLA, Tracciato_Titolarita_NOME_TABELLA, conn, Nothing)) & "," & DB.fNum(IDImport)
                    ' Column names and values are appended in the same iteration, so the column
                    ' list and the VALUES list stay aligned in Tracciato_Titolarita order.
                    For Each fld In Tracciato_Titolarita
                        sql &= "," & fld.Nome
                        sqlValue &= "," & fld.OttieniValorePosizionaleDB(buffer, False, "|", 0, 1, False)
                    Next
                    ' res lives outside the loop so the Catch can append the statement text. If a
                    ' line fails before this point, res still holds the previous line's statement,
                    ' or is empty on the first line.
                    res = sql & ")" & sqlValue & ")"
                    DB.ExecQry(res, conn, Nothing)
                Catch ex As Exception
                    ' The reader is closed before the new exception is thrown. Only the message
                    ' text of the original exception is carried over, not the exception itself.
                    sr.Close()
                    Throw New Exception("Errore durante l'importazione del file titolarita, riga " & conta.ToString & ":" & ex.Message & res)
                End Try
            End While
            sr.Close()
        Next
    End Sub
#End Region
#Region "Funzioni statiche"

    ''' <summary>
    ''' True only when both parts contain non-blank text, e.g. ("12", " ") gives False. And
    ''' evaluates both sides, so a Nothing argument fails on Trim.
    ''' </summary>
    Shared Function IdentificativoValido(ByVal fog As String, ByVal num As String) As Boolean
        Return fog.Trim <> "" And num.Trim <> ""
    End Function

    ''' <summary>
    ''' Declared without an As clause, so callers receive the DataTable typed as Object. Persons
    ''' (CAT_SoggettiPF) and legal entities (CAT_SoggettiPG) whose fiscal code contains the filter
    ''' are combined. Because every join is a LEFT JOIN, a subject with no ownership still appears
    ''' once, with null building columns.
    ''' </summary>
    Shared Function RicercaCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)
        Dim dt As New DataTable
        Dim sSQL As String

        ' For persons, Denominazione is built from Cognome and Nome, so both UNION branches expose
        ' the same column.
        sSQL = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "CAT_SoggettiPF.Nome") & " Denominazione, "
        sSQL &= "        CAT_SoggettiPF.DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        ' Quota is NULL when either part is missing, otherwise numerator divided by denominator
        ' times 100; a 1/2 share gives 50.
        sSQL &= "        " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota  "
        sSQL &= " FROM CAT_SoggettiPF "
        ' Joining on both fIDImport and IdentificativoSoggetto keeps a subject matched only to
        ' ownership rows from the same import.
        sSQL &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        sSQL &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        sSQL &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        sSQL &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        sSQL &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        sSQL &= " WHERE CAT_SoggettiPF.CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
        ' UNION also drops identical rows. Both SELECTs must keep the same column count and order,
        ' which is why the entity branch supplies a placeholder DataNascita.
        sSQL &= "  UNION "
        sSQL &= "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        ' Entities have no birth date, so an empty string fills the column to keep the UNION
        ' aligned.
        sSQL &= "         '' AS DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        sSQL &= "         " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota  "
        sSQL &= " FROM CAT_SoggettiPG "
        sSQL &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        sSQL &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        sSQL &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        sSQL &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        sSQL &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        sSQL &= " WHERE CAT_SoggettiPG.CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
        ' The ORDER BY applies to the combined result. Subjects without buildings sort by null
        ' identifiers, and where nulls fall depends on the database.
        sSQL &= " ORDER BY "
        sSQL &= "      CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "

        DB.ExecQry(sSQL, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Every filter adds an AND clause only when it is non-empty, or for the integer selectors only
    ''' when it matches a listed case; any other integer, such as 0, adds nothing. All clauses are
    ''' ANDed, so conflicting filters return no rows. The result is whatever DB.ExecQry leaves in
    ''' res.
    ''' </summary>
    Shared Function RicercaIncrociGestionale(ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String, ByVal filtroIndirizzoGestionale As String, ByVal filtroIndirizzoCatasto As String,
                                             ByVal filtroIncrocio As Integer, ByVal filtroIdentificativoVuoto As Integer, ByVal filtroBancaDati As Integer, ByVal filtroCategoriaGestionale As String, ByVal filtroCategoriaCatasto As String,
                                             ByVal filtroDiffCategoria As String, ByVal filtroDiffCodFiscale As String, ByVal filtroDiffDenominazione As String, ByVal filtroDiffIndirizzo As String, ByVal filtroDiffPossesso As String, ByVal filtroDiffRendita As String, ByVal filtroTolleranzaRendita As String, ByVal filtroDOCFA As String, ByVal filtroAnnoDataReg As String, ByVal filtroPlanimetrie As String, ByVal filtroUtenzeElettriche As String, ByVal filtroAnagrafeResidenti As String, ByVal filtroUtenzeGas As String, ByVal filtroLocazioni As String, ByVal filtroVersamentiICI As String, ByVal filtroGestionaleTarsu As String, ByVal filtroVersamentiTASI As String) As DataTable
        Dim res As DataTable = Nothing
        Dim sql As String
        Dim SqlDiffRendita As String
        ' The cross-check table name is resolved again for each qualified column. The two rendita
        ' values are passed through DB.fDblR and aliased RendGest and RendCat.
        sql = "  SELECT fIDImport,Sezione,Foglio,Numero,Subalterno, " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaDocfa, " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaPlanimetrie, " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaAnagrafe," & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaUtenzeElettriche," & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaUtenzeGas," & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaLocazioni," & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaVersamentiICI," & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaVersamentiTASI ," & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaTarsu,IndirizzoGestionale,IndirizzoCatasto,IndirizzoDifferente," & DB.fDblR("RenditaGestionale") & " AS RendGest," & DB.fDblR("RenditaCatasto") & " AS RendCat,RenditaDifferente,CategoriaGestionale,CategoriaCatasto,CategoriaDifferente,Gestionale,Catasto,CFPIVADifferente,PercPossessoDifferente,DenominazioneDifferente, AbitazionePrincipale "
        sql &= " FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto)
        ' "1=1" lets every optional filter start with AND, whichever ones are present.
        sql &= " WHERE 1=1 "
        ' Identifier filters require exact equality, while the two address filters below match a
        ' substring.
        If Not filtroSez = "" Then
            sql &= " AND Sezione=" & DB.fStr(filtroSez)
        End If
        If Not filtroFog = "" Then
            sql &= " AND Foglio=" & DB.fStr(filtroFog)
        End If
        If Not filtroNum = "" Then
            sql &= " AND Numero=" & DB.fStr(filtroNum)
        End If
        If Not filtroSub = "" Then
            sql &= " AND Subalterno=" & DB.fStr(filtroSub)
        End If
        If Not filtroIndirizzoGestionale = "" Then
            sql &= " AND IndirizzoGestionale LIKE " & DB.fStr("%" & filtroIndirizzoGestionale & "%")
        End If
        If Not filtroIndirizzoCatasto = "" Then
            sql &= " AND IndirizzoCatasto LIKE " & DB.fStr("%" & filtroIndirizzoCatasto & "%")
        End If
        ' These flag filters compare the column with BoolFilter of the caller's value. The rendita
        ' flag is handled separately, because a tolerance changes its meaning.
        If Not filtroDiffCategoria = "" Then
            sql &= " AND CategoriaDifferente=" & DB.fStr(BoolFilter(filtroDiffCategoria))
        End If
        If Not filtroDiffCodFiscale = "" Then
            sql &= " AND CFPIVADifferente=" & DB.fStr(BoolFilter(filtroDiffCodFiscale))
        End If
        If Not filtroDiffDenominazione = "" Then
            sql &= " AND DenominazioneDifferente=" & DB.fStr(BoolFilter(filtroDiffDenominazione))
        End If
        If Not filtroDiffIndirizzo = "" Then
            sql &= " AND IndirizzoDifferente=" & DB.fStr(BoolFilter(filtroDiffIndirizzo))
        End If
        If Not filtroDiffPossesso = "" Then
            sql &= " AND PercPossessoDifferente=" & DB.fStr(BoolFilter(filtroDiffPossesso))
        End If
        If Not filtroDOCFA = "" Then
            sql &= " AND " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaDocfa= " & DB.fStr(BoolFilter(filtroDOCFA))
        End If
        If Not filtroPlanimetrie = "" Then
            sql &= " AND " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaPlanimetrie= " & DB.fStr(BoolFilter(filtroPlanimetrie))
        End If
        If Not filtroUtenzeElettriche = "" Then
            ' "SI" requires the flag to equal 'S'; any other non-empty value wraps the comparison
            ' in NOT. Rows where the flag is NULL satisfy neither form, because NOT of an unknown
            ' comparison is still unknown.
            sql &= " AND " & IIf(filtroUtenzeElettriche = "SI", "", " NOT ") & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaUtenzeElettriche= " & DB.fStr("S")
        End If
        If Not filtroUtenzeGas = "" Then
            sql &= " AND " & IIf(filtroUtenzeGas = "SI", "", " NOT ") & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaUtenzeGas= " & DB.fStr("S")
        End If
        If Not filtroAnagrafeResidenti = "" Then
            sql &= " AND " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaAnagrafe= " & DB.fStr(BoolFilter(filtroAnagrafeResidenti))
        End If
        If Not filtroLocazioni = "" Then
            sql &= " AND " & IIf(filtroLocazioni = "SI", "", " NOT ") & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaLocazioni= " & DB.fStr("S")
        End If
        If Not filtroVersamentiICI = "" Then
            sql &= " AND " & IIf(filtroVersamentiICI = "SI", "", " NOT ") & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaVersamentiICI= " & DB.fStr("S")
        End If
        If Not filtroVersamentiTASI = "" Then
            sql &= " AND " & IIf(filtroVersamentiTASI = "SI", "", " NOT ") & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaVersamentiTASI= " & DB.fStr("S")
        End If
        If Not filtroGestionaleTarsu = "" Then
            sql &= " AND " & IIf(filtroGestionaleTarsu = "SI", "", " NOT ") & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".IncrociaTarsu= " & DB.fStr("S")
        End If
        ' Without a tolerance the stored RenditaDifferente flag is used. With one, the difference
        ' is computed here instead and the stored flag is ignored.
        If filtroTolleranzaRendita.Trim = "" Then
            If Not filtroDiffRendita = "" Then
                sql &= " AND RenditaDifferente=" & DB.fStr(BoolFilter(filtroDiffRendita))
            End If
        Else
            Dim tolleranza As Double
            ' TryParse uses the current culture; an unparsable value leaves the tolerance at 0, so
            ' any non-zero difference counts.
            Double.TryParse(filtroTolleranzaRendita.Trim, tolleranza)
            ' Invariant formatting keeps a decimal point in the SQL, so 2.5 is written "2.5" even
            ' under a culture that would print "2,5".
            Dim tolleranzaSql As String = tolleranza.ToString(Globalization.CultureInfo.InvariantCulture)
            ' The percentage difference is 100 minus gestionale over catasto times 100: gestionale
            ' 90 against catasto 100 gives 10, which exceeds a tolerance of 5. A zero catasto
            ' value yields 0 to avoid dividing by zero.
            SqlDiffRendita = DB.IIf("RenditaCatasto = 0", "0", "(100-(RenditaGestionale/RenditaCatasto * 100))")
            ' A missing value on only one side, or catasto 0 with gestionale not 0, also counts as
            ' a difference, since the percentage alone cannot show it.
            SqlDiffRendita = "  (" & SqlDiffRendita & "< -" & tolleranzaSql & " OR " & SqlDiffRendita & " > " & tolleranzaSql & ") OR (RenditaGestionale IS NULL AND RenditaCatasto IS NOT NULL) OR (RenditaGestionale IS NOT NULL AND RenditaCatasto IS NULL) OR (RenditaCatasto = 0 AND RenditaGestionale <> 0)"
            ' The difference only counts for rows present in both sources. With "NO", the whole
            ' condition is negated, so rows missing from either source are kept. Any other value,
            ' including empty, adds no rendita clause even when a tolerance is given.
            SqlDiffRendita = "(" & SqlDiffRendita & ") AND Gestionale=" & DB.fStr("S") & " AND Catasto=" & DB.fStr("S")
            If filtroDiffRendita = "SI" Then
                sql &= " AND (" & SqlDiffRendita & ")"
            ElseIf filtroDiffRendita = "NO" Then
                sql &= " AND NOT (" & SqlDiffRendita & ")"
            End If
        End If

        'filtro aggiuntivo, sul tipo di incrocio (nessuno, solo gestionale, solo catasto, entrambi
        Select Case filtroIncrocio
            ' Selects the presence pattern; case 3 repeats the presence condition the tolerance
            ' clause already applies.
            Case 1
                'solo gestionale
                sql &= " AND Gestionale=" & DB.fStr("S") & " AND Catasto=" & DB.fStr("N")
            Case 2
                'solo catasto
                sql &= " AND Gestionale=" & DB.fStr("N") & " AND Catasto=" & DB.fStr("S")
            Case 3
                'entrambi
                sql &= " AND Gestionale=" & DB.fStr("S") & " AND Catasto=" & DB.fStr("S")

        End Select

        'filtro sugli identificativi vuoti, o parzialmente vuoti
        Select Case filtroIdentificativoVuoto
            ' Every identifier part is empty or NULL.
            Case 1
                'tutti
                sql &= " AND (Sezione='' OR Sezione IS NULL) AND (Foglio='' OR Foglio IS NULL) AND (Numero='' OR Numero IS NULL) AND (Subalterno='' OR Subalterno IS NULL) "
            ' At least one part is non-empty; a NULL part makes its own comparison unknown, so
            ' only the populated parts decide.
            Case 2
                'a popolati
                sql &= " AND (Sezione<>'' OR Foglio<>'' OR Numero<>'' OR Subalterno<>'') "
            ' The six branches list specific fill patterns of sezione, foglio, numero and
            ' subalterno. Case 3 keeps rows matching any of them, and case 4 keeps the rest. For
            ' example, Sezione '' with Foglio '12', Numero '34' and no Subalterno matches the
            ' first branch, so case 3 includes it and case 4 excludes it.
            Case 3, 4
                'a parzialmente vuoti o popolati
                sql &= " AND "
                If filtroIdentificativoVuoto = 4 Then
                    sql &= " NOT "
                End If
                sql &= "    ("
                sql &= "        ((Sezione='' OR Sezione IS NULL) AND Foglio IS NOT NULL AND Foglio<>'' AND Numero IS NOT NULL AND Numero<>'' AND (Subalterno='' OR Subalterno IS NULL)) "
                sql &= "     OR ((Sezione='' OR Sezione IS NULL) AND Foglio IS NOT NULL AND Foglio<>'' AND Numero IS NOT NULL AND Numero<>'' AND Subalterno IS NOT NULL AND Subalterno<>'') "
                sql &= "     OR (Sezione IS NOT NULL AND Sezione<>'' AND (Foglio='' OR Foglio IS NULL) AND Numero IS NOT NULL AND Numero<>'' AND Subalterno IS NOT NULL AND Subalterno<>'') "
                sql &= "     OR (Sezione IS NOT NULL AND Sezione<>'' AND Foglio IS NOT NULL AND Foglio<>'' AND (Numero='' OR Numero IS NULL) AND Subalterno IS NOT NULL AND Subalterno<>'') "
                sql &= "     OR (Sezione IS NOT NULL AND Sezione<>'' AND Foglio IS NOT NULL AND Foglio<>'' AND Numero IS NOT NULL AND Numero<>'' AND (Subalterno='' OR Subalterno IS NULL)) "
                sql &= "     OR (Sezione IS NOT NULL AND Sezione<>'' AND Foglio IS NOT NULL AND Foglio<>'' AND Numero IS NOT NULL AND Numero<>'' AND Subalterno IS NOT NULL AND Subalterno<>'') "
                sql &= "     )"
        End Select

        ' Requires presence in one source only, leaving the other free; combined with
        ' filtroIncrocio 1, case 1 gives Catasto='N' AND Catasto='S', so no rows are returned.
        Select Case filtroBancaDati
            Case 1
                sql &= " AND Catasto=" & DB.fStr("S")
            Case 2
                sql &= " AND Gestionale=" & DB.fStr("S")
        End Select

        If filtroCategoriaCatasto.Trim <> "" Then
            ' The list is split on commas without trimming, so "A/2, A/3" passes " A/3" with its
            ' leading space.
            sql &= " AND " & DB.InFilter(filtroCategoriaCatasto.Split(",").ToList, "CategoriaCatasto", True, False)
        End If

        If filtroCategoriaGestionale.Trim <> "" Then
            sql &= " AND " & DB.InFilter(filtroCategoriaGestionale.Split(",").ToList, "CategoriaGestionale", True, False)
        End If

        ' Unlike the other text filters, this one tolerates Nothing. The year is matched as a
        ' substring of AnniDataRegistrazione.
        If Not String.IsNullOrWhiteSpace(filtroAnnoDataReg) Then
            sql &= " AND AnniDataRegistrazione LIKE " & DB.fStr("%" & filtroAnnoDataReg & "%")
        End If

        sql &= " ORDER BY Sezione,Foglio,Numero,Subalterno"
        DB.ExecQry(sql, res, Nothing, Nothing)
        Return res
    End Function

    ''' <summary>
    ''' Returns one row per ownership record of a single building unit within one import, with the
    ''' owner taken from VistaCatastoPersone. Identifiers are compared after NULL becomes '' and
    ''' both sides are trimmed, so a unit with no sezione is found by passing "".
    ''' </summary>
    Shared Function OttieniDettaglioCatasto(ByVal fIDImport As String,
                                            ByVal sez As String, ByVal foglio As String, ByVal num As String, ByVal subalt As String,
                                            ByVal indirizzo As String,
                                            Optional ByVal connCat As Common.DbConnection = Nothing,
                                            Optional ByVal EscludiSoggettiSenzaCF As Boolean = False) As DataTable
        Dim res As DataTable = Nothing
        Dim sql As String
        sql = "  SELECT  " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota,Soggetti.CodiceFiscale, Soggetti.Denominazione, "
        ' Rendita divides RenditaLire by a fixed factor and rounds to two decimals. Quota follows
        ' the same NULL rule and percentage as the fiscal-code search.
        sql &= "        Soggetti.DatNas,  CAT_FabbricatiIdentificativi.IncrocioTaresTotAmbienti,CAT_FabbricatiIdentificativi.IncrocioTaresSupCalpestabile,CAT_FabbricatiDati.Categoria,ROUND(RenditaLire/1936.27,2) AS Rendita," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota,CAT_DirittiTipi.DescrizioneDirittto  "
        ' Each join wraps the previous ones in parentheses, so adding a join means adding one more
        ' opening parenthesis here.
        sql &= " FROM (((((CAT_FabbricatiIdentificativi"
        sql &= "            LEFT JOIN CAT_FabbricatiDati ON (CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiDati.IdentificativoImmobile) AND (CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiDati.fIDImport)) "
        sql &= "            LEFT JOIN CAT_FabbricatiIndirizzi ON (CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile) AND (CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport)) "
        sql &= "            LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        sql &= "            LEFT JOIN CAT_Titolarita ON (CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_Titolarita.IdentificativoImmobile) AND (CAT_FabbricatiIdentificativi.fIDImport = CAT_Titolarita.fIDImport)) "
        sql &= "            LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)"
        ' The select list and join conditions refer to Soggetti, so VistaCatastoPersone must yield
        ' a source with that alias and the columns used here.
        sql &= "            LEFT JOIN " & VistaCatastoPersone() & " ON (CAT_Titolarita.IdentificativoSoggetto = Soggetti.IdentificativoSoggetto) AND (CAT_Titolarita.fIDImport = Soggetti.fIDImport) "
        sql &= " WHERE 1=1 "
        sql &= "            AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(fIDImport)
        ' ValueIfNull turns a NULL part into '' before trimming, which lets an empty parameter
        ' match a missing value.
        sql &= "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.SezioneUrbana", "''", True)) & "=" & DB.fStr(sez)
        sql &= "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.Foglio", "''", True)) & "=" & DB.fStr(foglio)
        sql &= "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.Numero", "''", True)) & "=" & DB.fStr(num)
        sql &= "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.Subalterno", "''", True)) & "=" & DB.fStr(subalt)
        ' The caller's indirizzo must equal the trimmed toponym, address and civic number joined
        ' by single spaces, e.g. "VIA ROMA 12".
        sql &= "            AND " & DB.Trim(DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1")) & "=" & DB.fStr(indirizzo)
        ' This check sits in the WHERE after a LEFT JOIN, so ownership rows with no matching
        ' subject are dropped as well.
        If EscludiSoggettiSenzaCF Then
            sql &= " AND Soggetti.CodiceFiscale IS NOT NULL AND LTRIM(RTRIM(Soggetti.CodiceFiscale)) <> '' "
        End If
        ' Positional ordering sorts by DataReg, then by NumNota.
        sql &= " ORDER BY 1,2 "

        ' When connCat is omitted, Nothing is passed on to DB.ExecQry unchanged.
        DB.ExecQry(sql, res, connCat, Nothing)
        Return res
    End Function
#End Region
End Class
