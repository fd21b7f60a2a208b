' Two independent helpers for the Tarsu data-cleanup report. One derives a taxed surface from the
' first row of a cadastral metric table as a percentage of its Superficie. The other builds and
' runs a query on the Docfa database that lists filed properties with their holders and variation
' description, limited to a given list of tax codes.
Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    Public Function Elaborazione2ImmobiliSupArt15D1201(ByVal tblImmobiliDatiMetriciSister As DataTable) As String
        Dim SuperficieTassata As String = ""

        ' Only the first row is read, and an absent table, no rows or a blank Superficie all yield
        ' an empty string rather than zero.
        If tblImmobiliDatiMetriciSister Is Nothing OrElse tblImmobiliDatiMetriciSister.Rows.Count = 0 OrElse tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString.Trim = "" Then
            Return ""
        End If


        'calcola Superficie Tassata
        SuperficieTassata = Fn.FormattaVirgola(CStr(Fn.cnDbl(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString) / 100 * PERCENTUALE_SUPERFICIE_TASSARE))

        ' Superficie divided by 100 and multiplied by PERCENTUALE_SUPERFICIE_TASSARE: with 120 and
        ' a percentage of 80, 120 / 100 * 80 gives 96, returned in comma-decimal form.
        Return SuperficieTassata
    End Function

    'Carica i dati degli intestatari dalla tabella Docfa
    Public Function Elaborazione2DocfaRicercaIntestatario(ByVal cfpiva As List(Of String)) As DataTable

        Dim sSQL As String

        Dim tblImmobili As DataTable = Nothing

        ' Table names are kept in variables so every column prefix and join in the SQL text uses
        ' the same spelling.
        Dim DocfaIndicizzazione As String = "DocfaIndicizzazione"
        Dim TipoVariazione As String = "TipoVariazione"
        Dim Intestati As String = "Intestati"

        ' DISTINCT drops repeated rows, and a null Denominatore is turned into an empty string.
        sSQL = "  SELECT DISTINCT " &
        DocfaIndicizzazione & ".Sezione, " &
        DocfaIndicizzazione & ".Foglio, " &
        DocfaIndicizzazione & ".Numero," &
        Dichiarazioni.DBDocfa.ValueIfNull(DocfaIndicizzazione & ".Denominatore", "''", False) & ", " &
        DocfaIndicizzazione & ".Subalterno, " &
        Dichiarazioni.DBDocfa.Concat(DocfaIndicizzazione & ".Indirizzo", "' '", Dichiarazioni.DBDocfa.ValueIfNull(DocfaIndicizzazione & ".Civico", "''", True)) & " AS IndirizzoIncrocio ," &
        Intestati & ".CodiceFiscale AS CFPIVA," &
        Intestati & ".Denominazione," &
        TipoVariazione & ".DescrizioneVariazione, " &
        DocfaIndicizzazione & ".Categoria," &
        DocfaIndicizzazione & ".SuperficieCatastale," &
        DocfaIndicizzazione & ".PeriodoRiferimento," &
        DocfaIndicizzazione & ".ProtocolloDOCFA " &
        " FROM ( " & DocfaIndicizzazione & _
        "        LEFT JOIN " & TipoVariazione & _
        "  ON " & DocfaIndicizzazione & ".TipoOperazione = " & TipoVariazione & ".CodiceVariazione) " & _
        "        LEFT JOIN " & Intestati & _
        "       ON " & DocfaIndicizzazione & ".fIDImportIDDocfa = " & Intestati & ".fIDImportIDDocfa "

        ' The always-true condition lets each following filter start with AND.
        sSQL += " WHERE 1=1 "

        ' The list is matched against the index's IntestatariCF column, and CFPIVA comes from
        ' Intestati joined by import id, so Intestati.CodiceFiscale is filtered too and each
        ' matching filing returns rows only for the listed holders.
        sSQL += "        AND " & PreparaFiltroCF(cfpiva, DocfaIndicizzazione & ".IntestatariCF", True)
        sSQL += "        AND " & PreparaFiltroCF(cfpiva, Intestati & ".CodiceFiscale", True)

        ' tblImmobili goes in as Nothing and is returned as ExecQry leaves it.
        Dichiarazioni.DBDocfa.ExecQry(sSQL, tblImmobili, Nothing, Nothing)

        Return tblImmobili

    End Function

End Class
