''' <summary>
''' Builds a cross-search summary with one row per distinct combination of cadastral reference
''' (Sezione, Foglio, Numero, Denominatore, Subalterno), tax code and address, holding a count of
''' matching records from each data source. Ricerca passes the same eight filters to each source's
''' RicercaIncrociata, and each source returns rows in a shared column layout where only its own
''' counter column is non-zero. Six sources run only when LicenseManager reports a valid product
''' connection, and the other six always run. The partial tables are merged, sorted on the grouping
''' key and collapsed in one pass that sums the counters of adjacent rows with equal keys.
''' </summary>
Public Class RicercaIncrociataRiepilogo


    ''' <summary>
    ''' Every argument is handed unchanged to each source, so however a source treats empty or
    ''' Nothing filters also applies here. The result has the columns declared below and one row per
    ''' key group found across all the sources.
    ''' </summary>
    Function Ricerca(ByVal CF As String, ByVal DenominazioneCognome As String, ByVal ind As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denom As String, ByVal subAlt As String) As DataTable

        ' Output schema: the key and descriptive fields are strings, and the twelve counters are
        ' Long so the per-source counts can be summed.
        Dim DTRisultatiIncrocio As New DataTable
        DTRisultatiIncrocio.Columns.Add("Sezione", GetType(String))
        DTRisultatiIncrocio.Columns.Add("Foglio", GetType(String))
        DTRisultatiIncrocio.Columns.Add("Numero", GetType(String))
        DTRisultatiIncrocio.Columns.Add("Denominatore", GetType(String))
        DTRisultatiIncrocio.Columns.Add("Subalterno", GetType(String))
        DTRisultatiIncrocio.Columns.Add("CFPIVA", GetType(String))
        DTRisultatiIncrocio.Columns.Add("Denominazione", GetType(String))
        DTRisultatiIncrocio.Columns.Add("IndirizzoIncrocio", GetType(String))
        DTRisultatiIncrocio.Columns.Add("NumeroTarsu", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroGas", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroAcqua", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroElettriche", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroLocazioni", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroSuccessioni", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroRedditi", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroICI", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroDocfa", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroRuolo", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroAnagrafe", GetType(Long))
        DTRisultatiIncrocio.Columns.Add("NumeroCatasto", GetType(Long))
        ' Tables for the license-gated sources start as Nothing so that the merge step can tell a
        ' skipped source from one that returned no rows.
        Dim DTRisultatiIncrocioICI As DataTable = Nothing
        Dim DTRisultatiIncrocioTarsu As DataTable = Nothing
        Dim DTRisultatiIncrocioReddito As DataTable = Nothing
        Dim DTRisultatiGas As DataTable
        Dim DTRisultatiAcqua As DataTable
        Dim DTRisultatiElettriche As DataTable
        Dim DTRisultatiSuccessioni As DataTable
        Dim DTRisultatiLocazioni As DataTable
        Dim DTRisultatiDOCFA As DataTable = Nothing
        Dim DTRisultatiRuolo As DataTable = Nothing
        Dim DTRisultatiAnagrafe As DataTable = Nothing
        Dim DTRisultatiCatasto As DataTable = Nothing

        Dim RicICI As New ICI
        Dim RicTarsu As New Tarsu
        Dim RicReddito As New DichiarazioniRedditiSintetiche
        Dim RicGas As New UtenzeGas
        Dim RicAcqua As New UtenzeAcquaImportTracciatoMinisteriale
        Dim RicElettriche As New UtenzeElettriche
        Dim RicSuccessioni As New Successioni
        Dim RicLocazioni As New Locazioni
        Dim RicDOCFA As New Docfa
        Dim RicRuolo As New Ruolo
        Dim RicCatasto As New Catasto
        Dim RicAnagrafe As New AnagrafeResidentiFilesAnnuali

        ' Each gated source is queried only when its product connection is valid; otherwise its
        ' table stays Nothing and contributes nothing.
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.ICI) Then
            DTRisultatiIncrocioICI = RicICI.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        End If

        ' The Tarsu search is gated by the IMU product type.
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.IMU) Then
            DTRisultatiIncrocioTarsu = RicTarsu.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        End If

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Redditi) Then
            DTRisultatiIncrocioReddito = RicReddito.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        End If

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DOCFA) Then
            DTRisultatiDOCFA = RicDOCFA.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        End If

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Ruolo) Then
            DTRisultatiRuolo = RicRuolo.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        End If

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Catasto) Then
            DTRisultatiCatasto = RicCatasto.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        End If

        ' These six sources are queried with no license check and merged with no Nothing check, so
        ' each must return a table.
        DTRisultatiGas = RicGas.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        DTRisultatiAcqua = RicAcqua.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        DTRisultatiElettriche = RicElettriche.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        DTRisultatiSuccessioni = RicSuccessioni.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        DTRisultatiLocazioni = RicLocazioni.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)
        DTRisultatiAnagrafe = RicAnagrafe.RicercaIncrociata(CF, DenominazioneCognome, ind, sez, fog, num, denom, subAlt)


        ' DTOrdinamento starts with no columns: the first Merge copies the incoming schema, and
        ' later merges append rows and add any missing columns, stacking every source into one
        ' table.
        Dim DTOrdinamento = New DataTable
        If DTRisultatiIncrocioICI IsNot Nothing Then
            DTOrdinamento.Merge(DTRisultatiIncrocioICI)
        End If

        If DTRisultatiIncrocioTarsu IsNot Nothing Then
            DTOrdinamento.Merge(DTRisultatiIncrocioTarsu)
        End If

        If DTRisultatiIncrocioReddito IsNot Nothing Then
            DTOrdinamento.Merge(DTRisultatiIncrocioReddito)
        End If

        If DTRisultatiDOCFA IsNot Nothing Then
            DTOrdinamento.Merge(DTRisultatiDOCFA)
        End If

        If DTRisultatiRuolo IsNot Nothing Then
            DTOrdinamento.Merge(DTRisultatiRuolo)
        End If

        If DTRisultatiCatasto IsNot Nothing Then
            DTOrdinamento.Merge(DTRisultatiCatasto)
        End If

        DTOrdinamento.Merge(DTRisultatiGas)
        DTOrdinamento.Merge(DTRisultatiAcqua)
        DTOrdinamento.Merge(DTRisultatiElettriche)
        DTOrdinamento.Merge(DTRisultatiSuccessioni)
        DTOrdinamento.Merge(DTRisultatiLocazioni)
        DTOrdinamento.Merge(DTRisultatiAnagrafe)


        ' Sorting on the seven key columns puts rows with equal keys next to each other, which the
        ' single-pass grouping below depends on. Denominazione is not part of the key. ToTable
        ' returns a new, sorted table.
        DTOrdinamento = (New DataView(DTOrdinamento) With {.Sort = "Sezione,Foglio,Numero,Denominatore,Subalterno,CFPIVA,IndirizzoIncrocio "}).ToTable

        ' Key of the group being filled. A change in any of the seven fields opens a new output
        ' row.
        Dim SezionePrecedente As String = ""
        Dim FoglioPrecedente As String = ""
        Dim NumeroPrecedente As String = ""
        Dim DenominatorePrecedente As String = ""
        Dim SubalternoPrecedente As String = ""
        Dim CodiceFiscalePrecedente As String = ""
        Dim IndirizzoIncrocioPrecedente As String = ""

        Dim DRx As DataRow = Nothing
        For Each DR As DataRow In DTOrdinamento.Rows
            ' Every comparison goes through ToString, so DBNull and an empty string count as the
            ' same value.
            If (DR("Sezione").ToString <> SezionePrecedente) Or (DR("Foglio").ToString <> FoglioPrecedente) Or (DR("Numero").ToString <> NumeroPrecedente) _
            Or (DR("Denominatore").ToString <> DenominatorePrecedente) Or (DR("Subalterno").ToString <> SubalternoPrecedente) _
            Or (DR("CFPIVA").ToString <> CodiceFiscalePrecedente) Or (DR("IndirizzoIncrocio").ToString <> IndirizzoIncrocioPrecedente) Then

                ' The new row is added to the output straight away and then filled through DRx in
                ' this iteration and in later iterations of the same group.
                DRx = DTRisultatiIncrocio.NewRow

                DTRisultatiIncrocio.Rows.Add(DRx)
                SezionePrecedente = DR("Sezione").ToString
                FoglioPrecedente = DR("Foglio").ToString
                CodiceFiscalePrecedente = DR("CFPIVA").ToString
                IndirizzoIncrocioPrecedente = DR("IndirizzoIncrocio").ToString
                NumeroPrecedente = DR("Numero").ToString
                DenominatorePrecedente = DR("Denominatore").ToString
                SubalternoPrecedente = DR("Subalterno").ToString

                ' Counters are zeroed so that the additions below start from 0 for each new group.
                DRx.Item("NumeroTarsu") = 0
                DRx.Item("NumeroGas") = 0
                DRx.Item("NumeroAcqua") = 0
                DRx.Item("NumeroElettriche") = 0
                DRx.Item("NumeroLocazioni") = 0
                DRx.Item("NumeroSuccessioni") = 0
                DRx.Item("NumeroRedditi") = 0
                DRx.Item("NumeroICI") = 0
                DRx.Item("NumeroDocfa") = 0
                DRx.Item("NumeroRuolo") = 0
                DRx.Item("NumeroAnagrafe") = 0
                DRx.Item("NumeroCatasto") = 0

            End If

            ' Key and descriptive fields are rewritten for every row of the group, so
            ' Denominazione ends up as that of the group's last row in sort order.
            DRx.Item("Sezione") = DR("Sezione").ToString
            DRx.Item("Foglio") = DR("Foglio").ToString
            DRx.Item("Numero") = DR("Numero").ToString
            DRx.Item("Denominatore") = DR("Denominatore").ToString
            DRx.Item("Subalterno") = DR("Subalterno").ToString

            DRx.Item("CFPIVA") = DR("CFPIVA").ToString
            DRx.Item("Denominazione") = DR("Denominazione").ToString
            DRx.Item("IndirizzoIncrocio") = DR("IndirizzoIncrocio").ToString
            ' Each source row's counter is added to the group total. Example: a Ruolo row with
            ' NumeroRuolo 3 and a Gas row with NumeroGas 2 that share a key give one output row
            ' with NumeroRuolo 3 and NumeroGas 2. A further Ruolo row with count 1 raises
            ' NumeroRuolo to 4.
            DRx.Item("NumeroTarsu") += DR("NumeroTarsu").ToString
            DRx.Item("NumeroGas") += DR("NumeroGas").ToString
            DRx.Item("NumeroAcqua") += DR("NumeroAcqua").ToString
            DRx.Item("NumeroElettriche") += DR("NumeroElettriche").ToString
            DRx.Item("NumeroLocazioni") += DR("NumeroLocazioni").ToString
            DRx.Item("NumeroSuccessioni") += DR("NumeroSuccessioni").ToString
            DRx.Item("NumeroRedditi") += DR("NumeroRedditi").ToString
            DRx.Item("NumeroICI") += DR("NumeroICI").ToString
            DRx.Item("NumeroDocfa") += DR("NumeroDocfa").ToString
            DRx.Item("NumeroRuolo") += DR("NumeroRuolo").ToString
            DRx.Item("NumeroAnagrafe") += DR("NumeroAnagrafe").ToString
            DRx.Item("NumeroCatasto") += DR("NumeroCatasto").ToString
        Next


        ' Groups come out in the sort order of the key columns.
        Return DTRisultatiIncrocio
    End Function

End Class
