''' <summary>
''' Marks cadastral properties that also turn up in other data sets, and records in the mapped
''' Sincronizzazione table how far each marking got. The three Sincronizza* methods flag rows of
''' CAT_FabbricatiIdentificativi and CAT_TerrenoDati directly. SincronizzaIncrociCatastoGestionale
''' runs up to five steps on one connection: Step1_2 rebuilds the mapped Incrocio table by merging
''' gestionale and catasto rows, and Steps 3, 4 and 5 only update flags on the rows it wrote. Each
''' run clears its own flags before marking. The status and pesatura it stores are what the shared
''' Catasto*Sincronizzati functions later compare. Callers set the Incrocia* switches, the import
''' ID, the years and SettaProgresso first, and AnnullaOperazione stops the loops early.
''' </summary>
Public Class Sincronizzazione
    'aggiunge tutte le proprieta IncrociaXXXX
    Public Property IncrociaICI As Boolean = False
    ''' <summary>
    ''' Switches Step3IncrocioDocfa on; that step still does nothing without the ArchivioPRA
    ''' license.
    ''' </summary>
    Public Property IncrociaDOCFA As Boolean = False
    ''' <summary>
    ''' Switches Step4IncrocioVecchiePlanimetrie on.
    ''' </summary>
    Public Property IncrociaPlanimetrie As Boolean = False
    ''' <summary>
    ''' Switches Step5IncrociaAltreBancheDati on; what it can check there also depends on the
    ''' license tests inside it.
    ''' </summary>
    Public Property IncrociaAltre As Boolean = False

    ''' <summary>
    ''' True when at least one status row has CatastoGestionaleICISincronizzati = "S". Step1_2
    ''' writes "N" as its first statement and "S" only at the end of a run that was not cancelled,
    ''' so a stopped or failed run reads as False here.
    ''' </summary>
    Public Shared Function CatastoGestionaleICISincronizzati() As Boolean
        Dim dtRis As New DataTable

        DB.ExecQry(" SELECT * FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
                   " WHERE CatastoGestionaleICISincronizzati=" & DB.fStr("S"), dtRis)
        Return dtRis.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Planimetrie status check. st picks the column set: CatastoBancheDati uses the unprefixed
    ''' columns written by SincronizzaCatastoPlanimetrie, and any other value uses the "IncCatGes"
    ''' columns written by Step4. For example, CatastoGestICIBancheDati filters on
    ''' IncCatGesCatastoPlanimetrieSincronizzati and reads IncCatGesPlanimetriePesaturaDati. The
    ''' result is True only when the flag is "S" and the stored pesatura still equals the current
    ''' one, so importing different files makes it False again.
    ''' </summary>
    Public Shared Function CatastoPlanimetrieSincronizzati(st As SyncType) As Boolean
        Dim dtRis As New DataTable

        ' The prefix is pasted in front of the column names in both the WHERE clause and the
        ' column read below, so the two must stay in step.
        Dim TipoSincronizzazione As String = If(st = SyncType.CatastoBancheDati, String.Empty, "IncCatGes")

        DB.ExecQry(" SELECT * FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
                   " WHERE " & TipoSincronizzazione & "CatastoPlanimetrieSincronizzati=" & DB.fStr("S"), dtRis)
        ' No row carries the "S" flag, so there is no stored pesatura to compare.
        If dtRis.Rows.Count = 0 Then
            Return False
        End If
        ' Only the first flagged row counts. Its stored pesatura, as text, must equal what
        ' Planimetrie.OttieniPesaturaFile returns now.
        Return dtRis.Rows(0)(TipoSincronizzazione & "PlanimetriePesaturaDati").ToString = Planimetrie.OttieniPesaturaFile
    End Function

    ''' <summary>
    ''' Docfa status check with the same prefix scheme as the Planimetrie one: the unprefixed
    ''' columns come from SincronizzaCatastoDocfa, and the "IncCatGes" columns come from
    ''' Step3IncrocioDocfa.
    ''' </summary>
    Public Shared Function CatastoDocfaSincronizzati(st As SyncType) As Boolean
        Dim dtRis As New DataTable

        Dim TipoSincronizzazione As String = If(st = SyncType.CatastoBancheDati, String.Empty, "IncCatGes")


        DB.ExecQry(" SELECT * FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
                   " WHERE " & TipoSincronizzazione & "CatastoDocfaSincronizzati=" & DB.fStr("S"), dtRis)
        ' Without a flagged row the Docfa data are treated as not crossed.
        If dtRis.Rows.Count = 0 Then
            Return False
        End If
        ' A changed Docfa pesatura, for example after a new import, turns a previous "S" into
        ' False.
        Return dtRis.Rows(0)(TipoSincronizzazione & "DocfaPesaturaDati").ToString = Docfa.OttieniPesaturaFile
    End Function

    ''' <summary>
    ''' Tares status check with the same prefix scheme. The unprefixed columns are the ones
    ''' SincronizzaCatastoLeggiDatiTares sets.
    ''' </summary>
    Public Shared Function CatastoLeggiDatiTaresSincronizzati(st As SyncType) As Boolean
        Dim dtRis As New DataTable

        Dim TipoSincronizzazione As String = If(st = SyncType.CatastoBancheDati, String.Empty, "IncCatGes")


        DB.ExecQry(" SELECT * FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
                   " WHERE " & TipoSincronizzazione & "CatastoTaresSincronizzati=" & DB.fStr("S"), dtRis)
        If dtRis.Rows.Count = 0 Then
            Return False
        End If
        ' Compares the stored TaresPesaturaDati text with the current Tares pesatura.
        Return dtRis.Rows(0)(TipoSincronizzazione & "TaresPesaturaDati").ToString = Tares.OttieniPesaturaFile
    End Function

    ''' <summary>
    ''' Reads TipoSincronizzazione from the first status row. Step1_2 writes it as
    ''' SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO or SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC. It comes
    ''' back as text, e.g. "1" after a CNC run.
    ''' </summary>
    Public Shared Function OttieniTipoSincronizzazione() As String
        Dim dtRis As New DataTable
        DB.ExecQry(" SELECT * FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto), dtRis)
        If dtRis.Rows.Count > 0 Then
            Return dtRis.Rows(0)("TipoSincronizzazione").ToString
        Else
            ' An empty status table yields an empty string rather than a type code.
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the summary of the last Step5/Step1_2 run: the years saved by Step5, plus a
    ''' FlussoCatasto text assembled in SQL from the import that fIDFlussoCatasto points to. The
    ''' text is TipologiaEstrazione, then " del " and DataElaborazione when DataSelezione is NULL,
    ''' otherwise " al " and DataSelezione, then " (" NumeroRecord " record)". With NumeroRecord 120
    ''' the text ends in " (120 record)". The LEFT JOIN keeps the status row even when no
    ''' CAT_ImportParametri row matches.
    ''' </summary>
    Public Shared Function OttieniDettagliSincronizzazione() As DataTable
        Dim dtRis As DataTable = Nothing
        DB.ExecQry(" SELECT AnnoAnagrafe,AnnoUtenzeElettriche,AnnoUtenzeGas,AnnoVersamentiICI," &
                   DB.Concat("TipologiaEstrazione",
                             DB.IIf("DataSelezione IS NULL",
                                    DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))),
                                    DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('",
                             DB.fCnStr("NumeroRecord"), "' record)'") & " AS FlussoCatasto , AnnoVersamentiTASI " &
                   " FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " LEFT JOIN CAT_ImportParametri ON " &
                   Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & ".fIDFlussoCatasto=CAT_ImportParametri.IDImport ",
                   dtRis)
        Return dtRis
    End Function

    ''' <summary>
    ''' Marks buildings and land parcels that appear in the Docfa unit list. It clears IncrociaDocfa
    ''' everywhere, sets the Docfa status to "N", then sets "S" on rows whose key matches each
    ''' distinct Docfa unit. It finishes by writing status "S" with the current pesatura, the pair
    ''' CatastoDocfaSincronizzati(CatastoBancheDati) checks.
    ''' </summary>
    Public Sub SincronizzaCatastoDocfa()

        ' SettaProgresso is invoked without a Nothing check here and in every other sync method,
        ' so it must be assigned before any of them runs.
        SettaProgresso.Invoke(0, 100, "Leggi Docfa - Estrazione dati per incrocio")
        '-------------------------------------------------------------------------------------
        '------------------ ACCERTORE DEL TRIBUTO CATASTO------------------------------
        '-------------------------------------------------------------------------------------
        'prima inizializzo la propriètà "IncrociaDocfa" del campo IDRiga degli immobili

        Dim sql As String
        ' Every row is reset first, so a property that has left the Docfa data loses its old mark.
        sql = "UPDATE CAT_FabbricatiIdentificativi" & " SET IncrociaDocfa=" & DB.fStr("N")
        DB.ExecQry(sql)

        sql = "UPDATE CAT_TerrenoDati" & " SET IncrociaDocfa=" & DB.fStr("N")
        DB.ExecQry(sql)

        ' The status goes to "N" before any marking, so a run that stops part way is not reported
        ' as synchronized.
        sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoDocfaSincronizzati=" & DB.fStr("N")
        DB.ExecQry(sql)

        Dim Docfa As New Docfa

        Dim dt As DataTable
        ' DISTINCT over the import IDs, the unit ID and the key columns. The list is ordered by
        ' section, foglio, numero, denominatore and subalterno.
        Dim Campi As String = "  DISTINCT UnitaImmobiliari.fIDImport, UnitaImmobiliari.fIDImportIDDocfa," &
                              "UnitaImmobiliari.IDUnitaImmobiliari, UnitaImmobiliari.Sezione, UnitaImmobiliari.Foglio, UnitaImmobiliari.Numero, " &
                              "UnitaImmobiliari.Denominatore, UnitaImmobiliari.Subalterno "
        ' The empty filters ask for every unit, and Nothing is passed as the connection.
        ' Step3IncrocioDocfa passes an open Docfa connection instead.
        dt = Docfa.CercaUnitaImmobiliari(Campi, "", " UnitaImmobiliari.Sezione, UnitaImmobiliari.Foglio, UnitaImmobiliari.Numero, " &
                                       "UnitaImmobiliari.Denominatore, UnitaImmobiliari.Subalterno",
                                       "", "", "", "", "", "", False, Nothing)

        ' One UPDATE for buildings and one for land per Docfa unit. A key matching several rows
        ' marks all of them, and a key matching none changes nothing.
        For i As Integer = 0 To dt.Rows.Count - 1

            ' Progress runs from 0 to Count-1, so with 50 units the last call reports 49 of 49.
            ' The Step methods report i+1 of Count instead.
            SettaProgresso.Invoke(i, dt.Rows.Count - 1, "Incrocio DOCFA")


            ' The WHERE clause compares five key columns, each built the same way from the table
            ' side and from the trimmed Docfa value.
            sql = "  UPDATE CAT_FabbricatiIdentificativi" & " SET IncrociaDocfa=" & DB.fStr("S")

            ' On the table side, DB.IsNumeric chooses between the fCnLng/fCnStr form and the raw
            ' column, and DB.ValueIfNull wraps the result with '' as its second argument.
            ' SezioneUrbana is compared with the Docfa Sezione.
            sql &= " WHERE " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.SezioneUrbana"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.SezioneUrbana")),
                              "CAT_FabbricatiIdentificativi.SezioneUrbana"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Sezione").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Foglio"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Foglio")),
                              "CAT_FabbricatiIdentificativi.Foglio"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Foglio").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Numero"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Numero")),
                              "CAT_FabbricatiIdentificativi.Numero"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Numero").ToString.Trim)

            ' Only the denominator gets the extra DB.ValueIfValue step with '0' and ''. Any change
            ' to how denominators are stored must keep this side and the Docfa side comparable.
            sql &= "    AND " &
                   DB.ValueIfValue(
                       DB.ValueIfNull(
                           DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Denominatore"),
                                  DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Denominatore")),
                                  "CAT_FabbricatiIdentificativi.Denominatore"), "''", True), "'0'", "''") & "=" &
                   DB.fStr(dt.Rows(i)("Denominatore").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Subalterno"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Subalterno")),
                              "CAT_FabbricatiIdentificativi.Subalterno"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Subalterno").ToString.Trim)

            DB.ExecQry(sql)

            ' Land rows have no section column in this match.
            sql = "  UPDATE CAT_TerrenoDati" & " SET IncrociaDocfa=" & DB.fStr("S")

            ' The constant '' stands in for the section. Land rows can therefore only be marked by
            ' a Docfa unit whose trimmed section is empty; a unit with section "A" never marks a
            ' land parcel.
            sql &= " WHERE " &
                   "''" & "=" &
                   DB.fStr(dt.Rows(i)("Sezione").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Foglio"),
                              DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Foglio")),
                              "CAT_TerrenoDati.Foglio"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Foglio").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Numero"),
                              DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Numero")),
                              "CAT_TerrenoDati.Numero"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Numero").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfValue(
                       DB.ValueIfNull(
                           DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Denominatore"),
                                  DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Denominatore")),
                                  "CAT_TerrenoDati.Denominatore"), "''", True), "'0'", "''") & "=" &
                   DB.fStr(dt.Rows(i)("Denominatore").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Subalterno"),
                              DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Subalterno")),
                              "CAT_TerrenoDati.Subalterno"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Subalterno").ToString.Trim)

            ' Runs the land update, which has the same shape as the building one minus the section
            ' column.
            DB.ExecQry(sql)

            ' Cancelling leaves the sub before the final update, so the status stays "N" and the
            ' marks set so far remain.
            If AnnullaOperazione Then Exit Sub
        Next

        'segnalo la data sincronizzazione e la pesatura dei files importati di PRA nei files di sincronizzazione
        sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoDocfaSincronizzati=" & DB.fStr("S") &
              ",DocfaPesaturaDati=" & DB.fNum(Docfa.OttieniPesaturaFile)
        ' Stores "S" and the current Docfa pesatura; later status checks compare against this
        ' value.
        DB.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' Copies Tares metric data onto the matching buildings and land parcels. It clears the two
    ''' metric columns and IncrociaTares on all rows and sets the Tares status to "N". For each
    ''' property from Tares.OttieniImmobili it sets IncrociaTares = "S" and copies surface and room
    ''' count where given. It ends with status "S" and the current Tares pesatura.
    ''' </summary>
    Public Sub SincronizzaCatastoLeggiDatiTares()

        SettaProgresso.Invoke(0, 100, "Leggi Dati Tares - Estrazioni dati per incrocio")
        '-------------------------------------------------------------------------------------
        '------------------ ACCERTORE DEL TRIBUTO CATASTO------------------------------
        '-------------------------------------------------------------------------------------
        'prima inizializzo la propriètà "IncrociaTares" del campo IDRiga degli immobili

        Dim sql As String

        ' The NULL reset keeps stale surfaces from a previous run off rows that no longer match,
        ' or whose Tares figures are blank.
        sql = "UPDATE CAT_FabbricatiIdentificativi" & " SET IncrocioTaresSupCalpestabile=NULL,IncrocioTaresTotAmbienti=NULL," &
              "IncrociaTares=" & DB.fStr("N")
        DB.ExecQry(sql)

        sql = "UPDATE CAT_TerrenoDati" & " SET IncrocioTaresSupCalpestabile=NULL,IncrocioTaresTotAmbienti=NULL," &
              "IncrociaTares=" & DB.fStr("N")
        DB.ExecQry(sql)

        sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoTaresSincronizzati=" & DB.fStr("N")
        DB.ExecQry(sql)

        ' The Tares columns used below are SezUrb, Foglio, Numero, Denominatore, Sub,
        ' SuperficieTotale and TotAmb.
        Dim dt As DataTable = Tares.OttieniImmobili

        For i As Integer = 0 To dt.Rows.Count - 1

            ' Same progress scale as the Docfa loop: i of Count-1.
            SettaProgresso.Invoke(i, dt.Rows.Count - 1, "Incrocio Dati Metrici Tares")


            sql = "  UPDATE CAT_FabbricatiIdentificativi" & " SET IncrociaTares=" & DB.fStr("S")
            ' Blank or whitespace-only figures are left out of the SET list, so the column keeps
            ' what it had. With two Tares rows for one key, the first carrying 80 and the second
            ' blank, the row ends with 80. Two non-blank values leave the later one.
            If Not String.IsNullOrWhiteSpace(dt.Rows(i)("SuperficieTotale").ToString) Then
                sql &= ",IncrocioTaresSupCalpestabile=" & DB.fNum(dt.Rows(i)("SuperficieTotale").ToString)
            End If
            If Not String.IsNullOrWhiteSpace(dt.Rows(i)("TotAmb").ToString) Then
                sql &= ",IncrocioTaresTotAmbienti=" & DB.fNum(dt.Rows(i)("TotAmb").ToString)
            End If
            ' The building key is built exactly as in SincronizzaCatastoDocfa, with the Tares
            ' SezUrb and Sub columns on the other side.
            sql &= " WHERE " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.SezioneUrbana"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.SezioneUrbana")),
                              "CAT_FabbricatiIdentificativi.SezioneUrbana"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("SezUrb").ToString.Trim)
            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Foglio"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Foglio")),
                              "CAT_FabbricatiIdentificativi.Foglio"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Foglio").ToString.Trim)
            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Numero"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Numero")),
                              "CAT_FabbricatiIdentificativi.Numero"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Numero").ToString.Trim)

            ' Denominatore again passes through DB.ValueIfValue with '0' and '', as in the Docfa
            ' matching.
            sql &= "    AND " &
                   DB.ValueIfValue(
                       DB.ValueIfNull(
                           DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Denominatore"),
                                  DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Denominatore")),
                                  "CAT_FabbricatiIdentificativi.Denominatore"), "''", True), "'0'", "''") & "=" &
                   DB.fStr(dt.Rows(i)("Denominatore").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_FabbricatiIdentificativi.Subalterno"),
                              DB.fCnStr(DB.fCnLng("CAT_FabbricatiIdentificativi.Subalterno")),
                              "CAT_FabbricatiIdentificativi.Subalterno"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Sub").ToString.Trim)
            DB.ExecQry(sql)

            ' Land rows get the same flag and metric values as the buildings with that key.
            sql = "  UPDATE CAT_TerrenoDati" & " SET IncrociaTares=" & DB.fStr("S")
            If Not String.IsNullOrWhiteSpace(dt.Rows(i)("SuperficieTotale").ToString) Then
                sql &= ",IncrocioTaresSupCalpestabile=" & DB.fNum(dt.Rows(i)("SuperficieTotale").ToString)
            End If
            If Not String.IsNullOrWhiteSpace(dt.Rows(i)("TotAmb").ToString) Then
                sql &= ",IncrocioTaresTotAmbienti=" & DB.fNum(dt.Rows(i)("TotAmb").ToString)
            End If
            ' With the '' constant for the section, only Tares rows with an empty SezUrb can reach
            ' land parcels.
            sql &= " WHERE " &
                   "''" & "=" &
                   DB.fStr(dt.Rows(i)("SezUrb").ToString.Trim)
            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Foglio"),
                              DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Foglio")),
                              "CAT_TerrenoDati.Foglio"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Foglio").ToString.Trim)
            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Numero"),
                              DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Numero")),
                              "CAT_TerrenoDati.Numero"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Numero").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfValue(
                       DB.ValueIfNull(
                           DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Denominatore"),
                                  DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Denominatore")),
                                  "CAT_TerrenoDati.Denominatore"), "''", True), "'0'", "''") & "=" &
                   DB.fStr(dt.Rows(i)("Denominatore").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull(
                       DB.IIf(DB.IsNumeric("CAT_TerrenoDati.Subalterno"),
                              DB.fCnStr(DB.fCnLng("CAT_TerrenoDati.Subalterno")),
                              "CAT_TerrenoDati.Subalterno"), "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Sub").ToString.Trim)
            DB.ExecQry(sql)


            ' Cancelling exits before the status update, leaving CatastoTaresSincronizzati at "N".
            If AnnullaOperazione Then Exit Sub
        Next

        'segnalo la data sincronizzazione e la pesatura dei files importati di Tares nei files di sincronizzazione
        sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoTaresSincronizzati=" & DB.fStr("S") &
              ",TaresPesaturaDati=" & DB.fNum(Tares.OttieniPesaturaFile)
        ' The stored pesatura is what CatastoLeggiDatiTaresSincronizzati compares on the next
        ' check.
        DB.ExecQry(sql)
    End Sub


    ''' <summary>
    ''' Marks buildings and land parcels that have a row in CAT_Planimetrie. It resets
    ''' IncrociaPlanimetria on both tables, then marks rows matching each plan on foglio, numero,
    ''' denominatore and subalterno. It ends with status "S" and the current Planimetrie pesatura.
    ''' AnnullaOperazione is not read in this sub, so it always runs through every plan.
    ''' </summary>
    Public Sub SincronizzaCatastoPlanimetrie()
        Dim sql As String
        Dim dt As New DataTable

        SettaProgresso.Invoke(0, 100, "Planimetrie - Estrazioni dati per incrocio")
        '-------------------------------------------------------------------------------------
        '------------------ ACCERTORE DEL TRIBUTO CATASTO------------------------------
        '-------------------------------------------------------------------------------------
        'prima inizializzo la propriètà "IncrociaPlanimetria" del campo IDRiga degli immobili
        sql = "UPDATE CAT_FabbricatiIdentificativi SET IncrociaPlanimetria=" & DB.fStr("N")
        ' Resetting first drops marks from plans that are no longer present.
        DB.ExecQry(sql)
        sql = "UPDATE CAT_TerrenoDati SET IncrociaPlanimetria=" & DB.fStr("N")
        DB.ExecQry(sql)

        ' Reads every plan in one query. The columns used are Foglio, Numero, Denominatore and
        ' Subalterno, with no section.
        sql = " SELECT * FROM CAT_Planimetrie"
        DB.ExecQry(sql, dt)

        For i As Integer = 0 To dt.Rows.Count - 1

            SettaProgresso.Invoke(i, dt.Rows.Count - 1, "Incrocio planimetrie")


            sql = "  UPDATE CAT_FabbricatiIdentificativi SET IncrociaPlanimetria=" & DB.fStr("S")

            ' The column names are unqualified, so they refer to the table being updated. Without
            ' a section condition, units that share foglio, numero and subalterno in different
            ' sections are all marked.
            sql &= " WHERE " &
                   DB.ValueIfNull("Foglio", "''", True) & "=" & DB.fStr(dt.Rows(i)("Foglio").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull("Numero", "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Numero").ToString.Trim)

            ' The denominator is matched differently from the other keys. An empty value becomes
            ' "IS NULL", while a value such as "3" becomes "= " plus DB.fNum("3"), a numeric
            ' comparison rather than text.
            sql &= "    AND Denominatore " &
                   IIf(dt.Rows(i)("Denominatore").ToString.Trim = "", " IS NULL ",
                       "=" & DB.fNum(dt.Rows(i)("Denominatore").ToString.Trim))

            sql &= "    AND " &
                   DB.ValueIfNull("Subalterno", "''", True) & "=" & DB.fStr(dt.Rows(i)("Subalterno").ToString.Trim)
            ' Updates the buildings for this plan.
            DB.ExecQry(sql)


            '--------------------------- TERRENI -------------------------------------------

            sql = "  UPDATE CAT_TerrenoDati SET IncrociaPlanimetria=" & DB.fStr("S")

            ' Land parcels use the same four conditions as the buildings.
            sql &= " WHERE " &
                   DB.ValueIfNull("Foglio", "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Foglio").ToString.Trim)

            sql &= "    AND " &
                   DB.ValueIfNull("Numero", "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Numero").ToString.Trim)

            ' Same denominator rule as for buildings: empty means IS NULL, otherwise a numeric
            ' equality.
            sql &= "    AND Denominatore " &
                   IIf(dt.Rows(i)("Denominatore").ToString.Trim = "", " IS NULL ",
                       "=" & DB.fNum(dt.Rows(i)("Denominatore").ToString.Trim))

            sql &= "    AND " &
                   DB.ValueIfNull("Subalterno", "''", True) & "=" &
                   DB.fStr(dt.Rows(i)("Subalterno").ToString.Trim)
            DB.ExecQry(sql)
        Next

        'segnalo la data sincronizzazione e la pesatura dei files importati di Catasto nei parametri di sincronizzazione
        sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
              " SET CatastoPlanimetrieSincronizzati=" & DB.fStr("S") &
              ",PlanimetriePesaturaDati=" & DB.fNum(Planimetrie.OttieniPesaturaFile)
        ' Stores "S" and the current Planimetrie pesatura for CatastoPlanimetrieSincronizzati.
        DB.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' Progress callback signature: current position, maximum, and a text for the stage.
    ''' </summary>
    Public Delegate Sub SettaProgressoDelegato(corrente As Integer, max As Integer, descrizione As String)

    ''' <summary>
    ''' Invoked directly with .Invoke in each sync and step method, so it must be set before they
    ''' run.
    ''' </summary>
    Public Property SettaProgresso As SettaProgressoDelegato

    ''' <summary>
    ''' The code only tests whether a value equals CatastoBancheDati. Any other value selects the
    ''' "IncCatGes" status columns.
    ''' </summary>
    Public Enum SyncType
        CatastoBancheDati = 0
        CatastoGestICIBancheDati = 1
    End Enum
    ''' <summary>
    ''' Upper bound on the distinct tax codes Step5 checks for one property; extra codes past the
    ''' first 20 are dropped.
    ''' </summary>
    Public Const MAX_SOGGETTI_INCROCIARE As Integer = 20
    ''' <summary>
    ''' Stored in TipoSincronizzazione when the gestionale side comes from ENT_ICIOggetti.
    ''' </summary>
    Public Const SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO As Integer = 0
    ''' <summary>
    ''' Stored in TipoSincronizzazione when the gestionale side comes from
    ''' CAT_TracciatoCNC_Immobili.
    ''' </summary>
    Public Const SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC As Integer = 1

    ''' <summary>
    ''' Only used in the progress texts, as the "of 5" in "Passaggio n di 5".
    ''' </summary>
    Public Const MAX_STEP As Integer = 5

    ''' <summary>
    ''' Checked inside the loops to stop a run early. Nothing in this class sets it back to False,
    ''' so once set, every later run on the same instance stops at its first check.
    ''' </summary>
    Public Property AnnullaOperazione As Boolean = False

    ''' <summary>
    ''' The catasto import whose buildings Step1_2 reads. It is also passed to the Catasto detail
    ''' lookups and saved as fIDFlussoCatasto. It goes into SQL through DB.fNum, so it must hold a
    ''' number.
    ''' </summary>
    Public Property IDImportFlussoFabbricatiIncrociare As String
    ''' <summary>
    ''' Year for the electricity check in Step5. The check is skipped when the year is blank, but
    ''' .Trim is called on it, so it must not be Nothing when the license branch runs.
    ''' </summary>
    Public Property AnnoUtenzeElettricheIncrociare As String
    ''' <summary>
    ''' Year for the gas check in Step5, with the same blank rule and the same need for a
    ''' non-Nothing value.
    ''' </summary>
    Public Property AnnoUtenzeGasIncrociare As String
    ''' <summary>
    ''' Year passed to AnagrafeResidenti for both the family expansion and the residence check in
    ''' Step5.
    ''' </summary>
    Public Property AnnoAnagrafeResidentiIncrociare As String
    ''' <summary>
    ''' Only saved to AnnoVersamentiICI at the end of Step5; the ICI presence check there does not
    ''' take a year.
    ''' </summary>
    Public Property AnnoVersamentiICIIncrociare As String
    ''' <summary>
    ''' Only saved to AnnoVersamentiTASI at the end of Step5, like the ICI year.
    ''' </summary>
    Public Property AnnoVersamentiTASIIncrociare As String

    ''' <summary>
    ''' The values follow the step numbers, and steps 1 and 2 share the value 1, so there is no
    ''' member with value 2.
    ''' </summary>
    Public Enum Passaggi
        Tutti = 0
        Step1_2_EstrazioneSalvataggioDati = 1
        Step3_IncrocioDocfa = 3
        Step4_IncrocioVecchiePlanimetrie = 4
        Step5_IncrocioAltreBancheDati = 5
    End Enum
    Public Property PassaggiEffettuare As Passaggi

    ''' <summary>
    ''' Set by SincronizzaIncrociCatastoGestionale before any step. It picks the gestionale query in
    ''' Step1_2 and the gestionale detail method in Step5 and DettagliSettaConfrontiIncrocio, so
    ''' callers that run a step on its own must set it first.
    ''' </summary>
    Public Property SincronizzazioneAnciCNC As Boolean = False

    ''' <summary>
    ''' Runs the enabled steps in the fixed order 1-2, 3, 4, 5 on one shared connection. The order
    ''' matters because Steps 3 to 5 update rows that Step1_2 inserts into the Incrocio table. The
    ''' connection is disposed at the end of the Using block, even when a step throws.
    ''' </summary>
    Public Sub SincronizzaIncrociCatastoGestionale()


        Try
            Using connCat As System.Data.Common.DbConnection = DB.GetNewConnection
                ' Decided before Step1_2 because it chooses which gestionale table the extraction
                ' and later detail lookups use.
                SincronizzazioneAnciCNC = VerificaBancaDatiGestionaleICIAnciCNC(connCat)

                'PASSO 1 E 2: IN QUESTO PASSAGGIO PULISCO L'ARCHIVIO DI INCROCIO, ESTRAGGO I SINGOLI FABBRICATI dall'UNIONE
                '             DEI DATI DEL Gestionale, CATATO, TARES, RIFIUTI, TASI E ICI (PER UNIFICARE L'ELENCO DI SEGNALAZIONE)
                If IncrociaICI Then Step1_2EstrazioneSalvataggioDati(connCat)

                'IN QUESTO PASSAGGIO LEGGO  LE PRATICHE DOCFA ED IN TERMINI PLANIMETRICI PER FABBRICATO / PER TEREN0
                'E LO SEGNALO NELL'ARCHIVIO DI INCROCIO ORA ESISTENTE
                'SE POSSESSO LICENZA
                If IncrociaDOCFA Then Step3IncrocioDocfa(connCat)

                'INCROCIO CON LA BANCA DATI DELLE VECCHIE PLANIMETRIE
                If IncrociaPlanimetrie Then Step4IncrocioVecchiePlanimetrie(connCat)

                'PASSAGGIO 5: PER OGNI FABBRICATO PUO' ESSERE PRESENTE IN ANAGRAFE,TIA-TARSU o ALTRE BANCHE DATI
                '             CHE POSSONO ESSERE PRESENTI MANUALMENTE NELL'ARCHIVIO DEGLI INCROCI
                If IncrociaAltre Then Step5IncrociaAltreBancheDati(connCat)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the gestionale source by comparing row counts. It is True only when
    ''' CAT_TracciatoCNC_Immobili holds more rows than ENT_ICIOggetti, e.g. 120 against 80. Equal
    ''' counts, including two empty tables, give False and the ENT_ICIOggetti layout.
    ''' </summary>
    Public Function VerificaBancaDatiGestionaleICIAnciCNC(con As System.Data.Common.DbConnection) As Boolean

        Dim sql As String
        Dim dtANCI As DataTable = Nothing
        Dim dtOrdinario As DataTable = Nothing


        ' Only IDImmobile is selected, because the rows are just counted.
        sql = "  SELECT IDImmobile "
        sql &= " FROM CAT_TracciatoCNC_Immobili "
        DB.ExecQry(sql, dtANCI, con)

        sql = "  SELECT IDImmobile "
        sql &= " FROM ENT_ICIOggetti "
        DB.ExecQry(sql, dtOrdinario, con)

        Return dtANCI.Rows.Count > dtOrdinario.Rows.Count

    End Function


    ''' <summary>
    ''' Rebuilds the Incrocio table. It unions gestionale rows with the catasto rows of the chosen
    ''' import and sorts them by key. Consecutive rows with the same key are merged into one
    ''' comparison row, and rent, category, address and owners are compared once both sources are
    ''' present. It then empties the table and inserts every merged row with a new IDRiga and all
    ''' later-step flags set to "N".
    ''' </summary>
    Public Sub Step1_2EstrazioneSalvataggioDati(connCat As System.Data.Common.DbConnection)

        '-------------------------------------------------------------------------------------
        '------------------ ACCERTORE DEL TRIBUTO CATASTO------------------------------
        '-------------------------------------------------------------------------------------
        'pulisco l'archivio degli incroci e imposto il TipoSincronizzazione


        Dim sql As String
        ' Status "N" and the layout type are written first, so an interrupted run reads as not
        ' synchronized.
        sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
              " SET CatastoGestionaleICISincronizzati=" & DB.fStr("N") &
              ",TipoSincronizzazione=" & DB.fNum(If(SincronizzazioneAnciCNC, SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC, SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO))
        DB.ExecQry(sql, connCat)

        Dim dtConfrontoCatastoImmobili As DataTable

        Dim dtFabbricati As DataTable = Nothing

        '//////////////////////////////////////////////////////////////////////////////////////////////
        '////////////////////////////////////////////////////////////////////////////  PASSAGGI 1 e 2 ///
        '//////////////////////////////////////////////////////////////////////////////////////////////

        dtConfrontoCatastoImmobili = New DataTable

        ' Rows.Add further down passes its 20 values by position in this column order, so adding
        ' or moving a column means changing that call too.
        dtConfrontoCatastoImmobili.Columns.Add("SezioneCatastale", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("FoglioCatastale", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("Mappale", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("Subalterno", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("IndirizzoGestionale", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("IndirizzoCatasto", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("CategoriaGestionale", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("CategoriaCatasto", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("CategoriaDifferente", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("RenditaGestionale", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("RenditaCatasto", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("RenditaDifferente", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("Gestionale", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("Catasto", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("IndirizzoDifferente", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("CFPIVADifferente", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("PercPossessoDifferente", GetType(String))
        dtConfrontoCatastoImmobili.Columns.Add("DenominazioneDifferente", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("AnniDataRegistrazione", GetType(String))

        dtConfrontoCatastoImmobili.Columns.Add("AbitazionePrincipale", GetType(String))

        ' Progress is reset to 0 of 100 before the extraction query, which can take a while.
        SettaProgresso.Invoke(0, 100, String.Format("Passaggio 1 di {0}: Estrazioni dati per incrocio", MAX_STEP))

        sql = String.Empty

        ' Both branches return the same column list. Gestionale rows carry Gestionale "S", Catasto
        ' "N" and identificativoimmobile -1; catasto rows carry the reverse flags and their real
        ' identifier. UNION drops rows that are identical in every column.
        If SincronizzazioneAnciCNC Then
            sql = "  SELECT Sezione AS SezioneCatastale, Foglio AS FoglioCatastale, Numero AS Mappale, Subalterno," &
                  "Indirizzo AS IndirizzoGestionale, '' AS IndirizzoCatasto," &
                  "Categoria AS CategoriaGestionale,'' AS CategoriaCatasto, " &
                  DB.fDblR("Rendita") & " AS RenditaGestionale,NULL AS RenditaCatasto," &
                  DB.fStr("S") & " AS Gestionale," & DB.fStr("N") &
                  " AS Catasto, -1 as identificativoimmobile, '' as AbitazionePrincipale  "
            ' CNC branch: the gestionale data come from CAT_TracciatoCNC_Immobili, and
            ' AbitazionePrincipale is returned as '' for every row.
            sql &= " FROM CAT_TracciatoCNC_Immobili "
            sql &= " UNION "
            ' The catasto rent is RenditaEuro when RenditaLire is NULL. Otherwise it is
            ' RenditaLire divided by 1936.27 through DB.fDblR; 1,936,270 in that column gives
            ' 1000.
            sql &= " SELECT CAT_FabbricatiIdentificativi.SezioneUrbana AS SezioneCatastale, CAT_FabbricatiIdentificativi.Foglio AS FoglioCatastale," &
                   " CAT_FabbricatiIdentificativi.Numero AS Mappale, CAT_FabbricatiIdentificativi.Subalterno, '' AS IndirizzoGestionale," &
                   DB.Concat("CAT_Toponimi.DescrizioneToponimo",
                             "' '",
                             "CAT_FabbricatiIndirizzi.Indirizzo",
                             "' '",
                             "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoCatasto,''" &
                   " AS CategoriaGestionale,Categoria AS CategoriaCatasto,NULL AS RenditaGestionale," &
                   DB.IIf("RenditaLire IS NULL", "RenditaEuro",
                          DB.fDblR("RenditaLire/1936.27")) &
                   " AS RenditaCatasto," & DB.fStr("N") & " AS Gestionale," & DB.fStr("S") &
                   " AS Catasto, CAT_FabbricatiIdentificativi.[IdentificativoImmobile] as identificativoimmobile, '' as AbitazionePrincipale "
            ' The LEFT JOINs keep buildings that have no data or address row; their catasto
            ' address and category then come through empty or NULL.
            sql &= " FROM ((CAT_FabbricatiIdentificativi "
            sql &=
                "                LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile AND CAT_FabbricatiDati.fIDImport=CAT_FabbricatiIdentificativi.fIDImport) "
            sql &=
                "                LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport) "
            sql &=
                "                LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
            ' Only the catasto side is limited to the chosen import; every gestionale row takes
            ' part.
            sql &= " WHERE CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(IDImportFlussoFabbricatiIncrociare)
            ' Sorting by the four key columns puts rows for the same property next to each other,
            ' which the merge loop depends on.
            sql &= " ORDER BY 1,2,3,4 "

        Else
            ' Proprietary branch: the address is DenominazioneVia, a space and the civic number,
            ' and AbitazionePrincipale is taken from ENT_ICIOggetti.
            sql = "  SELECT SezioneCatastale,FoglioCatastale,Mappale,Subalterno," &
                  DB.Concat("DenominazioneVia", "' '", DB.fCnStr("NumeroCivico")) &
                  " AS IndirizzoGestionale ,'' AS IndirizzoCatasto,CodiceCategoriaCatastale" &
                  " AS CategoriaGestionale,'' AS CategoriaCatasto," &
                  DB.fDblR("RenditaDichiarata") & " AS RenditaGestionale,NULL AS RenditaCatasto," &
                  DB.fStr("S") & " AS Gestionale," & DB.fStr("N") & " AS Catasto, -1 as identificativoimmobile, AbitazionePrincipale "
            sql &= " FROM ENT_ICIOggetti "
            sql &= " UNION "
            sql &= " SELECT CAT_FabbricatiIdentificativi.SezioneUrbana AS SezioneCatastale, CAT_FabbricatiIdentificativi.Foglio AS FoglioCatastale," &
                   " CAT_FabbricatiIdentificativi.Numero AS Mappale, CAT_FabbricatiIdentificativi.Subalterno, '' AS IndirizzoGestionale," &
                   DB.Concat("CAT_Toponimi.DescrizioneToponimo",
                             "' '",
                             "CAT_FabbricatiIndirizzi.Indirizzo",
                             "' '",
                             "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoCatasto,''" &
                   " AS CategoriaGestionale,Categoria AS CategoriaCatasto,NULL AS RenditaGestionale," &
                   DB.IIf("RenditaLire IS NULL", "RenditaEuro",
                          DB.fDblR("RenditaLire/1936.27")) &
                   " AS RenditaCatasto," & DB.fStr("N") & " AS Gestionale," & DB.fStr("S") &
                   " AS Catasto, CAT_FabbricatiIdentificativi.[IdentificativoImmobile] as identificativoimmobile, '' as AbitazionePrincipale  "
            sql &= " FROM ((CAT_FabbricatiIdentificativi "
            sql &=
                "                LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile AND CAT_FabbricatiDati.fIDImport=CAT_FabbricatiIdentificativi.fIDImport) "
            sql &=
                "                LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport) "
            sql &=
                "                LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
            ' The catasto half is identical to the CNC branch and must be kept that way.
            sql &= " WHERE CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(IDImportFlussoFabbricatiIncrociare)
            sql &= " ORDER BY 1,2,3,4 "
        End If

        DB.ExecQry(sql, dtFabbricati, connCat)

        ' Key of the row that started the current merged row; the next row is compared against it.
        Dim sez As String = ""
        Dim fog As String = ""
        Dim num As String = ""
        Dim suba As String = ""
        Dim ind As String = ""
        Dim indcat As String = ""
        Dim cat As String = ""
        Dim catcat As String = ""
        Dim rend As String = ""
        Dim rendCat As String = ""
        Dim gest As String = ""
        Dim cata As String = ""

        Dim identificativoimmobile As String = ""

        Dim AnniDataRegistrazione As String = ""
        Dim AbitazionePrincipale As String = ""

        ' The merged row being filled; later rows with the same key update it in place.
        Dim rigaConfrontoAggiunta As DataRow = Nothing

        For i As Integer = 0 To dtFabbricati.Rows.Count - 1

            ' A cancel here still lets the DELETE below run, and the insert loop then stops at its
            ' first check, so the table ends up empty and the status stays "N".
            If AnnullaOperazione Then Exit For

            SettaProgresso.Invoke(i + 1, dtFabbricati.Rows.Count, _
                                  String.Format("Passaggio 1 di {0}: Incrocio in corso dati catasto e gestionale", MAX_STEP))

            'per non fare problemi di unicità con il prossimoid.... NON FACCIO USCIRE MAI LO STESSO 
            'FABBRICATO DUE VOLTE NELLA TABELLA DI SELEZIONE... PER ORA LO FACCIO ANCHE NELLE GESTIONI COMUNI
            'AD UNO CATASTO E UNO COMUNANZA

            If dtFabbricati.Rows(i)("SezioneCatastale").ToString.Trim <> sez Or dtFabbricati.Rows(i)("FoglioCatastale").ToString.Trim <> fog Or
                dtFabbricati.Rows(i)("Mappale").ToString.Trim <> num Or dtFabbricati.Rows(i)("Subalterno").ToString.Trim <> suba _
                Or (dtFabbricati.Rows(i)("FoglioCatastale").ToString.Trim = "" And dtFabbricati.Rows(i)("Mappale").ToString.Trim = "" _
                And dtFabbricati.Rows(i)("Subalterno").ToString.Trim = "") Then

                ' A new merged row starts when any trimmed key part differs from the previous one,
                ' or when foglio, mappale and subalterno are all blank, so blank-key rows are
                ' never merged. Comparison is on trimmed text: " 12" and "12" merge, "012" and
                ' "12" do not.
                sez = dtFabbricati.Rows(i)("SezioneCatastale").ToString.Trim
                fog = dtFabbricati.Rows(i)("FoglioCatastale").ToString.Trim
                num = dtFabbricati.Rows(i)("Mappale").ToString.Trim
                suba = dtFabbricati.Rows(i)("Subalterno").ToString.Trim
                ind = dtFabbricati.Rows(i)("IndirizzoGestionale").ToString.Trim
                indcat = dtFabbricati.Rows(i)("IndirizzoCatasto").ToString.Trim
                gest = dtFabbricati.Rows(i)("Gestionale").ToString
                cata = dtFabbricati.Rows(i)("Catasto").ToString
                cat = dtFabbricati.Rows(i)("CategoriaGestionale").ToString
                catcat = dtFabbricati.Rows(i)("CategoriaCatasto").ToString
                rend = dtFabbricati.Rows(i)("RenditaGestionale").ToString
                rendCat = dtFabbricati.Rows(i)("RenditaCatasto").ToString

                identificativoimmobile = dtFabbricati.Rows(i)("identificativoimmobile").ToString

                ' Only gestionale rows carry AbitazionePrincipale; a row that starts from catasto
                ' gets "".
                AbitazionePrincipale = If(gest = "S", dtFabbricati.Rows(i)("abitazioneprincipale").ToString, "")
                ' Registration years are looked up only for catasto rows with a real identifier;
                ' -1 marks the gestionale rows.
                AnniDataRegistrazione = If(cata = "S" AndAlso identificativoimmobile <> "-1",
                                           Catasto.OttieniAnniDataRegistrazione(
                                               IDImportFlussoFabbricatiIncrociare,
                                               identificativoimmobile, connCat), "")

                ' A new row starts with every Differente flag at "N". A row that is never merged
                ' keeps them, since the comparisons run only in the merge branch.
                rigaConfrontoAggiunta = dtConfrontoCatastoImmobili.Rows.Add(sez, fog, num, suba, ind, indcat, cat, catcat,
                                                                            "N", rend, rendCat, "N", gest, cata,
                                                                            "N", "N",
                                                                            "N", "N", AnniDataRegistrazione, AbitazionePrincipale)

            Else
                ' A following gestionale row fills in gestionale fields, but only with non-blank
                ' values, so an earlier value is never wiped by a blank. With several gestionale
                ' rows for one key, the last non-blank value wins.
                If dtFabbricati.Rows(i)("Gestionale").ToString = "S" Then
                    rigaConfrontoAggiunta("Gestionale") = "S"
                    If dtFabbricati.Rows(i)("IndirizzoGestionale").ToString.Trim <> "" Then _
                        rigaConfrontoAggiunta("IndirizzoGestionale") = dtFabbricati.Rows(i)(
                            "IndirizzoGestionale").ToString.Trim
                    If dtFabbricati.Rows(i)("CategoriaGestionale").ToString.Trim <> "" Then _
                        rigaConfrontoAggiunta("CategoriaGestionale") = dtFabbricati.Rows(i)(
                            "CategoriaGestionale").ToString.Trim
                    If dtFabbricati.Rows(i)("RenditaGestionale").ToString.Trim <> "" Then _
                        rigaConfrontoAggiunta("RenditaGestionale") = dtFabbricati.Rows(i)(
                            "RenditaGestionale").ToString.Trim

                    If dtFabbricati.Rows(i)("abitazioneprincipale").ToString.Trim <> "" Then _
                        rigaConfrontoAggiunta("AbitazionePrincipale") = dtFabbricati.Rows(i)(
                            "abitazioneprincipale").ToString.Trim

                ElseIf dtFabbricati.Rows(i)("Catasto").ToString = "S" Then
                    ' A following catasto row fills in the catasto fields the same way.
                    rigaConfrontoAggiunta("Catasto") = "S"
                    If dtFabbricati.Rows(i)("IndirizzoCatasto").ToString.Trim <> "" Then _
                        rigaConfrontoAggiunta("IndirizzoCatasto") = dtFabbricati.Rows(i)("IndirizzoCatasto").ToString.Trim
                    If dtFabbricati.Rows(i)("CategoriaCatasto").ToString.Trim <> "" Then _
                        rigaConfrontoAggiunta("CategoriaCatasto") = dtFabbricati.Rows(i)("CategoriaCatasto").ToString.Trim
                    If dtFabbricati.Rows(i)("RenditaCatasto").ToString.Trim <> "" Then _
                        rigaConfrontoAggiunta("RenditaCatasto") = dtFabbricati.Rows(i)("RenditaCatasto").ToString.Trim

                    identificativoimmobile = dtFabbricati.Rows(i)("identificativoimmobile").ToString
                    ' Recomputed for this row's identifier, so with several catasto rows per key
                    ' the last one's years are kept.
                    rigaConfrontoAggiunta("AnniDataRegistrazione") = If(identificativoimmobile <> "-1",
                                                                        Catasto.OttieniAnniDataRegistrazione(
                                                                            IDImportFlussoFabbricatiIncrociare,
                                                                            identificativoimmobile, connCat), "")
                End If
                ' Owners and differences are compared only once the merged row has both sources.
                ' The check runs again each time another row with the same key is merged in. For
                ' rendita, values that read as numbers are compared as numbers: "516.40"
                ' and "516.4" count as equal, while "100" and "1" do not. A row found in only one
                ' source gets every Differente flag set to "N".
                If rigaConfrontoAggiunta("Gestionale").ToString = "S" And rigaConfrontoAggiunta("Catasto").ToString = "S" Then
                    'Verifico se la rendita è differente... in quel caso segnalo...
                    rigaConfrontoAggiunta("RenditaDifferente") =
                        If(NormalizzaRendita(rigaConfrontoAggiunta("RenditaCatasto").ToString) <>
                           NormalizzaRendita(rigaConfrontoAggiunta("RenditaGestionale").ToString), "S", "N")

                    'Verifico se la categoria è differente... in quel caso segnalo...
                    rigaConfrontoAggiunta("CategoriaDifferente") = If(
                        rigaConfrontoAggiunta("CategoriaCatasto").ToString.Trim <>
                        rigaConfrontoAggiunta("CategoriaGestionale").ToString.Trim, "S", "N")

                    'Verifico se l'indirizzo è differente... in quel caso segnalo...
                    rigaConfrontoAggiunta("IndirizzoDifferente") =
                        If(rigaConfrontoAggiunta("IndirizzoCatasto").ToString.Trim <>
                           rigaConfrontoAggiunta("IndirizzoGestionale").ToString.Trim, "S", "N")

                    ' Owner checks need both sources, and this call looks them up itself, passing
                    ' Nothing instead of connCat as the connection.
                    DettagliSettaConfrontiIncrocio(rigaConfrontoAggiunta("SezioneCatastale").ToString,
                                                   rigaConfrontoAggiunta("FoglioCatastale").ToString,
                                                   rigaConfrontoAggiunta("Mappale").ToString,
                                                   rigaConfrontoAggiunta("Subalterno").ToString,
                                                   rigaConfrontoAggiunta("IndirizzoGestionale").ToString,
                                                   rigaConfrontoAggiunta("IndirizzoCatasto").ToString,
                                                   rigaConfrontoAggiunta)
                Else
                    'Setto tutti i confronti a "N"
                    rigaConfrontoAggiunta("RenditaDifferente") = "N"
                    rigaConfrontoAggiunta("CategoriaDifferente") = "N"
                    rigaConfrontoAggiunta("IndirizzoDifferente") = "N"
                    rigaConfrontoAggiunta("CFPIVADifferente") = "N"
                    rigaConfrontoAggiunta("PercPossessoDifferente") = "N"
                    rigaConfrontoAggiunta("DenominazioneDifferente") = "N"
                End If
            End If

        Next


        ' The whole mapped Incrocio table is emptied. Marks set by Steps 3 to 5 on the old rows go
        ' with it, so those steps have to run again after this one.
        DB.ExecQry("DELETE FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto), connCat)

        For i As Integer = 0 To dtConfrontoCatastoImmobili.Rows.Count - 1
            If AnnullaOperazione Then Exit For
            ' Progress here counts merged rows, which can be fewer than the extracted rows.
            SettaProgresso.Invoke(i + 1, dtConfrontoCatastoImmobili.Rows.Count, _
                                  String.Format("Passaggio 2 di {0}: Salvataggio dei risultati in corso", MAX_STEP))

            ' IDRiga comes from DB.ProssimoID on connCat for each row. The rents go through
            ' DB.fNum and everything else through DB.fStr. The Docfa, plan, registry and utility
            ' flags start at "N". IncrociaLocazioni, IncrociaTarsu, IncrociaVersamentiICI and
            ' IncrociaVersamentiTASI are not in the list; Step5 writes them.
            sql = " INSERT INTO " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) &
                  "(IDRiga                                                                    ," &
                  "fIDImport                                                        ," &
                  "Sezione                                                                          ," &
                  "Foglio                                                                          ," &
                  "Numero                                                                  ," &
                  "Subalterno                                                                       ," &
                  "IndirizzoGestionale                                                              ," &
                  "IndirizzoCatasto                                                              ," &
                  "Gestionale                                                                 ," &
                  "Catasto                                                                 ," &
                  "CategoriaGestionale                                                                 ," &
                  "CategoriaCatasto                                                                 ," &
                  "CategoriaDifferente                                                                  ," &
                  "RenditaGestionale                                                                ," &
                  "RenditaCatasto                                                                 ," &
                  "RenditaDifferente                                                                 ," &
                  "IndirizzoDifferente                                                                ," &
                  "CFPIVADifferente                                                                  ," &
                  "PercPossessoDifferente                                                                 ," &
                  "DenominazioneDifferente                                                                ," &
                  "AnniDataRegistrazione                                                                 ," &
                  "IncrociaDocfa                                        ," &
                  "IncrociaPlanimetrie                                  ," &
                  "IncrociaAnagrafe                                     ," &
                  "IncrociaUtenzeElettriche                             ," &
                  "IncrociaUtenzeGas                                      , AbitazionePrincipale) " &
                  " VALUES (" &
                  DB.fNum(DB.ProssimoID("IDRiga", Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto), connCat, Nothing)) &
                  "          ," &
                  DB.fNum(IDImportFlussoFabbricatiIncrociare) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("SezioneCatastale").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("FoglioCatastale").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("Mappale").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("Subalterno").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("IndirizzoGestionale").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("IndirizzoCatasto").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("Gestionale").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("Catasto").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("CategoriaGestionale").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("CategoriaCatasto").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("CategoriaDifferente").ToString) &
                  "," &
                  DB.fNum(dtConfrontoCatastoImmobili.Rows(i)("RenditaGestionale").ToString) &
                  "," &
                  DB.fNum(dtConfrontoCatastoImmobili.Rows(i)("RenditaCatasto").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("RenditaDifferente").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("IndirizzoDifferente").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("CFPIVADifferente").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("PercPossessoDifferente").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("DenominazioneDifferente").ToString) &
                  "," &
                  DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("AnniDataRegistrazione").ToString) &
                  "," &
                  DB.fStr("N") &
                  "," &
                  DB.fStr("N") &
                  "," &
                  DB.fStr("N") &
                  "," &
                  DB.fStr("N") &
                  "," &
                  DB.fStr("N") & "," & DB.fStr(dtConfrontoCatastoImmobili.Rows(i)("AbitazionePrincipale").ToString) & ")"
            ' One INSERT per merged row; IDs are fetched just before each one.
            DB.ExecQry(sql, connCat)
        Next

        ' Status "S", the import ID and the layout type are stored only after a complete run.
        ' OttieniDettagliSincronizzazione joins on the stored import ID.
        If Not AnnullaOperazione Then
            'segnalo la data sincronizzazione e la pesatura dei files importati di Catasto nei parametri di sincronizzazione
            DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
                       " SET CatastoGestionaleICISincronizzati=" & DB.fStr("S") &
                       ",fIDFlussoCatasto=" & DB.fNum(IDImportFlussoFabbricatiIncrociare) & ",TipoSincronizzazione=" &
                       DB.fNum(If(SincronizzazioneAnciCNC, SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC, SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO)), connCat)
        End If

    End Sub

    ''' <summary>
    ''' Marks Incrocio rows that match a Docfa unit on section, foglio, numero and subalterno; the
    ''' denominator is not part of this match. Without the ArchivioPRA license the sub does nothing,
    ''' not even the reset, so earlier marks stay as they were.
    ''' </summary>
    Public Sub Step3IncrocioDocfa(connCat As System.Data.Common.DbConnection)
        '-------------------------------------------------------------------------------------
        '------------------ ACCERTORE DEL TRIBUTO CATASTO------------------------------
        '-------------------------------------------------------------------------------------
        'prima inizializzo la propriètà "IncrociaDocfa" del campo IDRiga degli immobili
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.ArchivioPRA) Then

            ' The Docfa units are read through their own connection, while the updates go to the
            ' Incrocio table on connCat.
            Using con As System.Data.Common.DbConnection = DBDocfa.GetNewConnection
                ' Resetting first means only units found in this run keep "S".
                DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) &
                           " SET IncrociaDocfa=" & DB.fStr("N"), connCat)

                Dim Docfa As New Docfa

                Dim dt As DataTable
                Dim Campi As String = "  DISTINCT UnitaImmobiliari.fIDImport, UnitaImmobiliari.fIDImportIDDocfa," &
                                      "UnitaImmobiliari.IDUnitaImmobiliari, UnitaImmobiliari.Sezione, UnitaImmobiliari.Foglio, UnitaImmobiliari.Numero, " &
                                      "UnitaImmobiliari.Denominatore, UnitaImmobiliari.Subalterno "
                ' Same unit list and ordering as SincronizzaCatastoDocfa, read over the Docfa
                ' connection.
                dt = Docfa.CercaUnitaImmobiliari(Campi, "",
                                                 " UnitaImmobiliari.Sezione, UnitaImmobiliari.Foglio, UnitaImmobiliari.Numero, " &
                                                 "UnitaImmobiliari.Denominatore, UnitaImmobiliari.Subalterno",
                                                 "", "", "", "", "", "", False, con)

                Dim sql As String
                For i As Integer = 0 To dt.Rows.Count - 1
                    If AnnullaOperazione Then Exit For
                    SettaProgresso.Invoke(i + 1, dt.Rows.Count, _
                                          String.Format("Passaggio 3 di {0}: Incrocio con i DOCFA in corso", MAX_STEP))

                    ' A unit is skipped only when both foglio and numero are blank. One with
                    ' foglio "5" and an empty numero is still matched.
                    If Not (dt.Rows(i)("Foglio").ToString.Trim = "" And dt.Rows(i)("Numero").ToString.Trim = "") Then
                        ' Each key column on the Incrocio side goes through DB.ValueIfNull with
                        ' '', and each is compared with the trimmed Docfa text.
                        sql = _
                            "  UPDATE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " SET IncrociaDocfa=" &
                            DB.fStr("S") & " WHERE " &
                            DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Sezione", "''", True) & "=" &
                            DB.fStr(dt.Rows(i)("Sezione").ToString.Trim) &
                            "    AND " &
                            DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Foglio", "''", True) & "=" &
                            DB.fStr(dt.Rows(i)("Foglio").ToString.Trim) &
                            "    AND " &
                            DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Numero", "''", True) & "=" &
                            DB.fStr(dt.Rows(i)("Numero").ToString.Trim) &
                            "    AND " &
                            DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Subalterno", "''", True) & "=" &
                            DB.fStr(dt.Rows(i)("Subalterno").ToString.Trim)
                        DB.ExecQry(sql, connCat)
                    End If
                Next

                'segnalo la data sincronizzazione e la pesatura dei files importati di Catasto nei parametri di sincronizzazione
                ' After a cancel the rows are only partly crossed, so the flag is written as "N".
                sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
                      " SET IncCatGesCatastoDocfaSincronizzati=" &
                      DB.fStr(If(AnnullaOperazione, "N", "S")) &
                      ",IncCatGesDocfaPesaturaDati=" & DB.fNum(Docfa.OttieniPesaturaFile)
                ' After a cancel the status is "N" but the pesatura is still stored.
                DB.ExecQry(sql)
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Marks Incrocio rows that have an old plan on section, foglio, numero and subalterno. No
    ''' license is checked, and Planimetrie.Ricerca reads the plans on connCat.
    ''' </summary>
    Public Sub Step4IncrocioVecchiePlanimetrie(connCat As System.Data.Common.DbConnection)
        '-------------------------------------------------------------------------------------
        '------------------ ACCERTORE DEL TRIBUTO INCROCIO ------------------------------
        '-------------------------------------------------------------------------------------
        'prima inizializzo la propriètà "IncrociaPlanimetrie" del campo IDRiga degli immobili
        Dim sql As String = "UPDATE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " SET IncrociaPlanimetrie=" &
                            DB.fStr("N")

        ' All marks are cleared before the plans are read.
        DB.ExecQry(sql, connCat)

        Dim dt As DataTable = Planimetrie.Ricerca("Sezione,Foglio,Numero,Subalterno", connCat)

        For i As Integer = 0 To dt.Rows.Count - 1
            If AnnullaOperazione Then Exit For
            SettaProgresso.Invoke(i + 1, dt.Rows.Count, String.Format("Passaggio 4 di {0}: Incrocio con le Planimetrie in corso", MAX_STEP))

            ' Unlike Step3, both foglio and numero must be non-blank: a plan with foglio "5" and
            ' an empty numero is skipped here.
            If dt.Rows(i)("Foglio").ToString.Trim <> "" AndAlso dt.Rows(i)("Numero").ToString.Trim <> "" Then
                sql = "  UPDATE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " SET IncrociaPlanimetrie=" &
                                DB.fStr("S") & " WHERE " &
                                DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Sezione", "''", True) & "=" &
                                DB.fStr(dt.Rows(i)("Sezione").ToString.Trim) &
                                "    AND " &
                                DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Foglio", "''", True) & "=" &
                                DB.fStr(dt.Rows(i)("Foglio").ToString.Trim) &
                                "    AND " &
                                DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Numero", "''", True) & "=" &
                                DB.fStr(dt.Rows(i)("Numero").ToString.Trim) &
                                "    AND " &
                                DB.ValueIfNull(Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & ".Subalterno", "''", True) & "=" &
                                DB.fStr(dt.Rows(i)("Subalterno").ToString.Trim)
                DB.ExecQry(sql, connCat)
            End If
        Next

        'segnalo la data sincronizzazione e la pesatura dei files importati di Catasto nei parametri di sincronizzazione
        ' After a cancel the rows are only partly crossed, so the flag is written as "N".
        sql = "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET IncCatGesCatastoPlanimetrieSincronizzati=" &
              DB.fStr(If(AnnullaOperazione, "N", "S")) & ",IncCatGesPlanimetriePesaturaDati=" & DB.fNum(Planimetrie.OttieniPesaturaFile)
        ' Like Step3, a cancel still writes the pesatura, with status "N".
        DB.ExecQry(sql)
    End Sub

    ''' <summary>
    ''' Checks each Incrocio row against the registry, utilities, leases, TARSU and ICI/TASI
    ''' payments. It collects the owners' tax codes from catasto, gestionale ICI and TASI, looks
    ''' them up in the other data sets as far as the license allows, and writes seven S/N flags on
    ''' that row. The years used are saved to the status only after a full run.
    ''' </summary>
    Public Sub Step5IncrociaAltreBancheDati(connCat As System.Data.Common.DbConnection)

        'CANCELLO PRECEDENTI SELEZIONI
        DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) &
                   " SET AnnoAnagrafe=NULL,AnnoUtenzeElettriche=NULL,AnnoUtenzeGas=NULL,AnnoVersamentiICI=NULL,AnnoVersamentiTASI=NULL",
                   connCat)

        ' All seven flags go to "N" first. Rows that are skipped, and checks the license does not
        ' allow, therefore end as "N" rather than keeping old values.
        DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " SET IncrociaAnagrafe=" & DB.fStr("N") &
                   ", IncrociaUtenzeElettriche=" & DB.fStr("N") &
                   ",IncrociaUtenzeGas=" & DB.fStr("N") &
                   ",IncrociaLocazioni=" & DB.fStr("N") &
                   ",IncrociaVersamentiICI=" & DB.fStr("N") &
                   ",IncrociaTarsu=" & DB.fStr("N") &
                   ",IncrociaVersamentiTASI=" & DB.fStr("N"), connCat)

        Dim dt As DataTable = Nothing

        ' The rows are loaded once, so the loop sees the table as Step1_2 left it.
        DB.ExecQry("SELECT * FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto), dt, connCat)

        ' connGallarex is opened only with the TARSU/TARES license or CatastoEnterprise, and is
        ' Nothing otherwise. The same condition guards every use of connGallarex below.
        Using connGallarex As System.Data.Common.DbConnection = If(LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.ArchivioTARSUTARES) = True _
        OrElse LicenseManager.ProductConfiguration.Current.CatastoEnterprise, DBGallarex.GetNewConnection, Nothing)

            ' Each row's lookups and its single UPDATE are independent of the other rows.
            For i As Integer = 0 To dt.Rows.Count - 1

                ' The jump leaves both the loop and the Using block, so connGallarex is still
                ' disposed.
                If AnnullaOperazione Then GoTo SALTAIFINECICLO

                SettaProgresso.Invoke(i + 1, dt.Rows.Count, _
                                      String.Format("Passaggio 5 di {0}: Incrocio con le altre banche dati (Anagrafe, Utenze, Locazioni, ecc.) in corso", _
                                                    MAX_STEP))

                Try
                    ' No Trim here, unlike Steps 3 and 4, so a foglio made of spaces counts as
                    ' present.
                    If Not (dt.Rows(i)("Foglio").ToString = "" And dt.Rows(i)("Numero").ToString = "") Then

                        Dim DatiCatasto As DataTable = Nothing
                        Dim DatiGestionale As DataTable = Nothing
                        Dim DatiVersamentiTasi As DataTable = Nothing

                        ' Catasto owners are fetched only for rows that exist in the catasto
                        ' extraction.
                        If dt.Rows(i)("Catasto").ToString = "S" Then
                            DatiCatasto = Catasto.OttieniDettaglioCatasto(IDImportFlussoFabbricatiIncrociare,
                                                                          dt.Rows(i)("Sezione").ToString,
                                                                          dt.Rows(i)("Foglio").ToString,
                                                                          dt.Rows(i)("Numero").ToString,
                                                                          dt.Rows(i)("Subalterno").ToString,
                                                                          dt.Rows(i)("IndirizzoCatasto").ToString, connCat,
                                                                          False)
                        End If

                        ' Gestionale owners come from the CNC or the proprietary layout, matching
                        ' the choice made in Step1_2.
                        If dt.Rows(i)("Gestionale").ToString = "S" Then
                            DatiGestionale = If(SincronizzazioneAnciCNC,
                                             Catasto.OttieniDettaglioGestionaleICI_TracciatoAnciCNC(
                                                 dt.Rows(i)("Sezione").ToString, dt.Rows(i)("Foglio").ToString,
                                                 dt.Rows(i)("Numero").ToString,
                                                 dt.Rows(i)("Subalterno").ToString,
                                                 dt.Rows(i)("IndirizzoGestionale").ToString, connCat,
                                                 False),
                                             Catasto.OttieniDettaglioGestionaleICI_TracciatoProprietario(
                                                 dt.Rows(i)("Sezione").ToString, dt.Rows(i)("Foglio").ToString,
                                                 dt.Rows(i)("Numero").ToString,
                                                 dt.Rows(i)("Subalterno").ToString,
                                                 dt.Rows(i)("IndirizzoGestionale").ToString, connCat,
                                                False))
                        End If

                        ' TASI owners are fetched when the row is in catasto, with the gestionale
                        ' address as the address argument.
                        If dt.Rows(i)("Catasto").ToString = "S" Then
                            DatiVersamentiTasi = Catasto.OttieniDettaglioGestionaleTASI_TracciatoProprietario(
                                dt.Rows(i)("Sezione").ToString, dt.Rows(i)("Foglio").ToString, dt.Rows(i)("Numero").ToString,
                                dt.Rows(i)("Subalterno").ToString,
                                dt.Rows(i)("IndirizzoGestionale").ToString, connCat)
                        End If

                        ' Holds the tax codes in order: catasto first, then gestionale, then TASI.
                        Dim ListaCodiciFiscali As New List(Of String)

                        If DatiCatasto IsNot Nothing Then _
                            ListaCodiciFiscali.AddRange(Fn.DatatableToList(DatiCatasto, "CodiceFiscale"))
                        If DatiGestionale IsNot Nothing Then _
                            ListaCodiciFiscali.AddRange(Fn.DatatableToList(DatiGestionale, "CodiceFiscale"))
                        If DatiVersamentiTasi IsNot Nothing Then _
                            ListaCodiciFiscali.AddRange(Fn.DatatableToList(DatiVersamentiTasi, "CodiceFiscale"))

                        ' Distinct keeps the first occurrence of each code. With 15 catasto codes
                        ' and 10 new gestionale codes, the cap below keeps all 15 and the first 5
                        ' gestionale ones.
                        ListaCodiciFiscali = ListaCodiciFiscali.Distinct.ToList

                        ' Caps the list at MAX_SOGGETTI_INCROCIARE before any lookup.
                        If ListaCodiciFiscali.Count > MAX_SOGGETTI_INCROCIARE Then _
                            ListaCodiciFiscali = ListaCodiciFiscali.GetRange(0, MAX_SOGGETTI_INCROCIARE)

                        ' These stay False when the license blocks below are skipped, which is how
                        ' a row ends up with "N".
                        Dim PresenzaUtenzeElettriche As Boolean = False
                        Dim PresenzaUtenzeGas As Boolean = False
                        Dim PresenzaAnagrafe As Boolean = False
                        Dim PresenzaLocazioni As Boolean = False
                        Dim PresenzaTarsu As Boolean = False
                        Dim PresenzaVersamentiIci As Boolean = False
                        Dim PresenzaVersamentiTasi As Boolean = False
                        ' Stays Nothing unless the registry block below runs.
                        Dim ListaFamigliariAnagrafici As List(Of String) = Nothing

                        ' Same condition as the one that opened connGallarex, so inside this block
                        ' that connection is never Nothing.
                        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.ArchivioTARSUTARES) = True _
                        OrElse LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
                            'ANAGRAFE
                            'POPOLO LISTA FAMIGLIARI ANAGRAFICI SOLO SE ALMENO UNA DELLE ALTRE BANCHE DATI
                            'ANAGRAFICHE RICHIEDE GLI ASSOCIATI
                            ListaFamigliariAnagrafici = AnagrafeResidenti.IntegraFamiliari(
                                AnnoAnagrafeResidentiIncrociare,
                                ListaCodiciFiscali, connGallarex)

                            ' A blank year skips the electricity check and leaves it False.
                            If AnnoUtenzeElettricheIncrociare.Trim <> "" Then
                                ' Electricity and gas are checked against the family-expanded
                                ' list, not just the owners' codes.
                                PresenzaUtenzeElettriche = UtenzeElettriche.PresenzaBancaDati(
                                    AnnoUtenzeElettricheIncrociare,
                                    ListaFamigliariAnagrafici,
                                    connGallarex)
                            Else
                                PresenzaUtenzeElettriche = False
                            End If

                            ' Same rule for gas: no year, no check.
                            If AnnoUtenzeGasIncrociare.Trim <> "" Then
                                PresenzaUtenzeGas = UtenzeGas.PresenzaBancaDati(AnnoUtenzeGasIncrociare,
                                                                                ListaFamigliariAnagrafici, connGallarex)
                            Else
                                PresenzaUtenzeGas = False
                            End If

                            ' Residence is checked on the owners' codes only.
                            PresenzaAnagrafe = AnagrafeResidenti.PresenzaBancaDati(AnnoAnagrafeResidentiIncrociare,
                                                                                   ListaCodiciFiscali, connGallarex)

                            ' Leases are checked on the owners' codes with the light lookup.
                            PresenzaLocazioni = Locazioni.PresenzaBancaDatiLight(ListaCodiciFiscali, connGallarex)

                        End If

                        ' Its condition is part of the block above's condition, so whenever this
                        ' runs, ListaFamigliariAnagrafici has already been filled for the Tarsu
                        ' lookup.
                        If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
                            'TARSU/TARES
                            PresenzaTarsu = Tarsu.PresenzaBancaDati(ListaFamigliariAnagrafici, connCat)
                            ' When no family member has a TARSU record, the cadastral key itself
                            ' is tried.
                            If Not PresenzaTarsu Then
                                PresenzaTarsu = Tarsu.PresenzaBancaDati(dt.Rows(i)("Sezione").ToString,
                                                                        dt.Rows(i)("Foglio").ToString,
                                                                        dt.Rows(i)("Numero").ToString,
                                                                        dt.Rows(i)("Subalterno").ToString, connCat)
                            End If

                            'ICI
                            PresenzaVersamentiIci = ICIGestionaleImportPiuTipologie.PresenzaBancaDati(ListaCodiciFiscali, connCat)

                            'TASI
                            PresenzaVersamentiTasi = TASIGestionaleImportPiuTipologie.PresenzaBancaDati(ListaCodiciFiscali, connCat)
                        End If

                        'SCRIVO IL RISULTATO

                        DB.ExecQry(String.Format("UPDATE {0} SET IncrociaAnagrafe=", Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto)) & DB.fStr(If(PresenzaAnagrafe, "S", "N")) &
                                   ", IncrociaUtenzeElettriche=" & DB.fStr(If(PresenzaUtenzeElettriche, "S", "N")) &
                                   ", IncrociaUtenzeGas=" & DB.fStr(If(PresenzaUtenzeGas, "S", "N")) &
                                   ", IncrociaTarsu=" & DB.fStr(If(PresenzaTarsu, "S", "N")) &
                                   ", IncrociaLocazioni=" & DB.fStr(If(PresenzaLocazioni, "S", "N")) &
                                   ", IncrociaVersamentiICI=" & DB.fStr(If(PresenzaVersamentiIci, "S", "N")) &
                                   ", IncrociaVersamentiTASI=" & DB.fStr(If(PresenzaVersamentiTasi, "S", "N")) &
                                   " WHERE IDRiga=" & DB.fNum(dt.Rows(i)("IDRiga").ToString), connCat)
                    End If
                Catch ex As Exception
                    ' Any failure on a row ends the whole step; the flags already written for
                    ' earlier rows remain.
                    Throw ex
                End Try
            Next
' Cancelling jumps here, which also leaves the Using block and disposes connGallarex. With
' AnnullaOperazione set, the years below are not saved.
SALTAIFINECICLO:
        End Using

        ' Saves the years only after a full run. They were set to NULL at the start, so a
        ' cancelled run leaves them empty.
        If Not AnnullaOperazione Then
            'segnalo la data sincronizzazione e la pesatura dei files importati di Catasto nei parametri di sincronizzazione
            DB.ExecQry(
                "UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET AnnoAnagrafe=" &
                DB.fNum(AnnoAnagrafeResidentiIncrociare) & ",AnnoUtenzeElettriche=" &
                DB.fNum(AnnoUtenzeElettricheIncrociare) & ",AnnoUtenzeGas=" & DB.fNum(AnnoUtenzeGasIncrociare) &
                ",AnnoVersamentiICI=" & DB.fNum(AnnoVersamentiICIIncrociare) & ",AnnoVersamentiTASI=" & DB.fNum(AnnoVersamentiTASIIncrociare),
                connCat)
        End If

    End Sub


    ''' <summary>
    ''' Compares rents as numbers when possible. Text that Double.TryParse accepts is turned back
    ''' into text through Double.ToString, so differences in trailing zeros disappear. Anything else
    ''' is compared as trimmed text. Parsing and formatting both follow the current culture.
    ''' </summary>
    Private Shared Function NormalizzaRendita(valore As String) As String
        Dim numero As Double
        If Double.TryParse(valore.Trim, numero) Then Return numero.ToString
        Return valore.Trim
    End Function

    ''' <summary>
    ''' Compares the owners on each side of one property and sets the CFPIVADifferente,
    ''' DenominazioneDifferente and PercPossessoDifferente flags on the merged row. Both detail
    ''' lookups get Nothing as the connection. The catasto table must already contain CodiceFiscale,
    ''' Denominazione and Quota columns.
    ''' </summary>
    Private Sub DettagliSettaConfrontiIncrocio(sez As String, fog As String, num As String, suba As String, indirizzoGest As String, indirizzoCAT As String, ByRef rigaAggiunta As DataRow)

        Dim dtCAT As DataTable = LeggiCatasto.Catasto.OttieniDettaglioCatasto(IDImportFlussoFabbricatiIncrociare,
                                                                              sez, fog, num, suba,
                                                                              indirizzoCAT, Nothing, False)


        ' The gestionale owners come from the layout chosen by SincronizzazioneAnciCNC, the same
        ' one used to build the merged rows.
        Dim dtGEST As DataTable = If(SincronizzazioneAnciCNC,
                                     LeggiCatasto.Catasto.OttieniDettaglioGestionaleICI_TracciatoAnciCNC(sez, fog, num, suba,
                                                                                                         indirizzoGest, Nothing, False),
                                     LeggiCatasto.Catasto.OttieniDettaglioGestionaleICI_TracciatoProprietario(sez, fog, num, suba,
                                                                                                              indirizzoGest, Nothing, False))

        dtGEST.Columns("CodiceFiscale").ColumnName = "CodiceFiscale"
        dtGEST.Columns("Denominazione").ColumnName = "Denominazione"
        ' The gestionale quota column is renamed so both tables can be sorted and compared on
        ' Quota below.
        dtGEST.Columns("Possesso").ColumnName = "Quota"

        ' When both sides have the same number of owners, codes and names are each sorted on their
        ' own and compared position by position. Quotas are sorted by CodiceFiscale first, so they
        ' are paired by person. With catasto A=30, B=70 and gestionale A=70, B=30, the difference
        ' is flagged. Two empty tables also count as equal, which leaves all three
        ' flags "N".
        If dtCAT.Rows.Count = dtGEST.Rows.Count Then

            'SE I SOGGETTI COLLEGATI AL FABBRICATO HANNO LO STESSO NUMERO, LE VERIFICHE SARANNO DIVERSE
            rigaAggiunta("CFPIVADifferente") = "N"
            rigaAggiunta("PercPossessoDifferente") = "N"
            rigaAggiunta("DenominazioneDifferente") = "N"

            ' Sorting through DefaultView and ToTable gives new tables in code order, so row i of
            ' one lines up with row i of the other.
            dtCAT.DefaultView.Sort = "CodiceFiscale"
            dtCAT = dtCAT.DefaultView.ToTable
            dtGEST.DefaultView.Sort = "CodiceFiscale"
            dtGEST = dtGEST.DefaultView.ToTable

            For i As Integer = 0 To dtCAT.Rows.Count - 1
                ' Any single mismatch sets "S", and the loop never sets it back.
                If dtCAT.Rows(i)("CodiceFiscale").ToString.Trim <> dtGEST.Rows(i)("CodiceFiscale").ToString.Trim Then
                    rigaAggiunta("CFPIVADifferente") = "S"
                End If
            Next

            ' Names are sorted on their own, so a name paired with a different code on each side
            ' still counts as matching here.
            dtCAT.DefaultView.Sort = "Denominazione"
            dtCAT = dtCAT.DefaultView.ToTable
            dtGEST.DefaultView.Sort = "Denominazione"
            dtGEST = dtGEST.DefaultView.ToTable

            For i As Integer = 0 To dtCAT.Rows.Count - 1
                If dtCAT.Rows(i)("Denominazione").ToString.Trim <> dtGEST.Rows(i)("Denominazione").ToString.Trim Then
                    rigaAggiunta("DenominazioneDifferente") = "S"
                End If
            Next

            ' Sorting on code, then quota, pairs each person's quotas, so a swap between two
            ' owners is caught.
            dtCAT.DefaultView.Sort = "CodiceFiscale, Quota"
            dtCAT = dtCAT.DefaultView.ToTable
            dtGEST.DefaultView.Sort = "CodiceFiscale, Quota"
            dtGEST = dtGEST.DefaultView.ToTable

            For i As Integer = 0 To dtCAT.Rows.Count - 1
                ' Quotas are compared as trimmed text of whatever the columns hold.
                If dtCAT.Rows(i)("Quota").ToString.Trim <> dtGEST.Rows(i)("Quota").ToString.Trim Then
                    rigaAggiunta("PercPossessoDifferente") = "S"
                End If
            Next
        Else
            ' A different owner count, e.g. two owners against three, sets all three flags without
            ' looking at the contents.
            rigaAggiunta("CFPIVADifferente") = "S"
            rigaAggiunta("PercPossessoDifferente") = "S"
            rigaAggiunta("DenominazioneDifferente") = "S"
        End If
    End Sub

End Class
