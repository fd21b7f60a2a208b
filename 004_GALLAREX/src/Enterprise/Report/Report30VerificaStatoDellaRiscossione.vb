' Produces a three-file CSV check of debtor records. It selects R7A debtor rows and, for each one,
' gathers header, article, registry and FR1–FR4 event data, then writes the row to the NO, UNO or
' MOLTI SDR output according to the distinct FR1 notice identifiers found. AvviaVerifica drives
' the run. It opens the shared connection that the query helpers read and resets the counters. For
' each row it loads the tables, applies the payment filter, classifies the row with
' OttieniCasisticaReport and hands the tables to one of three Render methods. Each Render method
' writes one R7A summary record followed by detail records built from the nested record classes.
' Progress, skip and error counters are updated during the loop and announced through
' AvanzamentoElaborazione.
Imports System.Data.Common
Imports System.ComponentModel.DataAnnotations
Imports System.IO
Imports DataExporter.Engine

Namespace Enterprise.Report
''' <summary>
''' One instance holds the state of a single verification run. The connection, the cancellation flag
''' and every counter are instance members shared by AvviaVerifica and the helpers it calls, so two
''' runs started on the same instance at the same time would read and overwrite each other's values.
''' </summary>
Public Class Report30VerificaStatoDellaRiscossione
#Region "Variabili e proprieta'"
    ''' <summary>
    ''' Connection passed to DB.ExecQry by RicercaRecordR7ADaVerificare, OttieniRecordR7E and
    ''' OttieniRecordFR1. AvviaVerifica replaces it with a new connection from DB.GetNewConnection
    ''' before its first query, and closes it at the end or on cancellation. Calls to those helpers
    ''' made outside a run use whatever value the property holds at that moment.
    ''' </summary>
    Public Property ConnessionUtilizzare As DbConnection
    ''' <summary>
    ''' Written by Annulla and by AvviaVerifica, which resets it to False at its start. It is read
    ''' through ElaborazioneAnnullata inside the row loop.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property
    ''' <summary>
    ''' Number of rows in the current run whose processing threw an exception. Each such row also
    ''' gets one line in the run's error log.
    ''' </summary>
    Public Property NumeroErrori As Integer
    ''' <summary>
    ''' Annulla only raises the flag. The loop notices it after it has rendered a record, then
    ''' closes the log, the three outputs and the connection, and returns. Records written before
    ''' that point stay in the output files.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True

    End Sub
    ''' <summary>
    ''' Rows left out by the payment filter. They add to ProgressoCorrente but to none of the three
    ''' progressive counters, so they leave no gap in the numbering of any output.
    ''' </summary>
    Public Property NumeroRecordSaltati As Integer
    ''' <summary>
    ''' One-based index of the row being processed. It is incremented before the progress event is
    ''' raised, so a handler sees 1 for the first row. Skipped and failing rows are counted too, so
    ''' at the end of a complete run it equals NumeroRecordElaborare.
    ''' </summary>
    Public Property ProgressoCorrente As Integer
    ''' <summary>
    ''' Total rows returned by the debtor query, set once before the loop. Together with
    ''' ProgressoCorrente it gives the progress fraction.
    ''' </summary>
    Public Property NumeroRecordElaborare As Integer
    ''' <summary>
    ''' Each of these three running numbers belongs to one output file. AvviaVerifica increments the
    ''' matching one just before calling the Render method, which copies it into
    ''' ProgressivoVerifica, so the first record written to each file is numbered 1.
    ''' </summary>
    Public Property ProgressivoVerificaNoSdr As Integer
    Public Property ProgressivoVerificaUnoSdr As Integer
    Public Property ProgressivoVerificaMoltiSdr As Integer
    ''' <summary>
    ''' Raised at the start of each row, before any data for that row is loaded. RaiseEvent calls
    ''' the handlers synchronously on the loop's thread, so a handler can read the counters or call
    ''' Annulla, and a slow handler delays the whole run.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    ''' <summary>
    ''' Result of OttieniCasisticaReport. It selects the output file and the Render method that a
    ''' row goes to.
    ''' </summary>
    Public Enum CasisticaReport
        NoSDR = 0
        UnoSDR = 1
        MoltiSDR = 2
    End Enum
    ''' <summary>
    ''' Payment filter for AvviaVerifica. NonSelezionato keeps every row, ConPagamenti keeps only
    ''' rows where hasPagamenti is True, and SenzaPagamenti keeps only rows where it is False.
    ''' </summary>
    Public Enum FiltroPagamento
        NonSelezionato = 0
        ConPagamenti = 1
        SenzaPagamenti = 2
    End Enum
#End Region


    ''' <summary>
    ''' Counts the distinct AnnoNumeroRuolo values among R7A rows whose CodiceFiscale or PartitaIVA
    ''' equals either of the two given identifiers. A subject is therefore found whichever column
    ''' holds either code. No return type is declared, so the result is an Object holding the count
    ''' as text, which the Render methods store in ConteggioRuoli. It runs once per written summary
    ''' record and passes Nothing as the connection rather than ConnessionUtilizzare.
    ''' </summary>
    Public Function ConteggioRuoliSoggetto(ByVal cf As String, ByVal piva As String)
        Dim tbl As DataTable = Nothing
        ' WHERE 1=0 matches nothing, so each non-empty identifier can add OR alternatives without
        ' special cases. With cf X and piva empty the clause becomes 1=0 OR CodiceFiscale=X OR
        ' PartitaIVA=X. With both empty it stays 1=0 and the count is 0.
        Dim sql As String = " SELECT COUNT(DISTINCT AnnoNumeroRuolo) FROM ENT_Riscossione_R7A_AnagraficaDebitore WHERE 1=0"
        ' Trimming is used only for the emptiness test; the untrimmed value is the one placed in
        ' the condition.
        If cf.Trim <> "" Then
            sql = sql & " OR CodiceFiscale=" & DB.fStr(cf) & " OR PartitaIVA=" & DB.fStr(cf)
        End If
        If piva.Trim <> "" Then
            sql = sql & " OR CodiceFiscale=" & DB.fStr(piva) & " OR PartitaIVA=" & DB.fStr(piva)
        End If
        DB.ExecQry(sql, tbl, Nothing, Nothing)
        ' A COUNT without GROUP BY always returns one row, so Rows(0)(0) exists even when no row
        ' matches.
        Return tbl.Rows(0)(0).ToString

    End Function

    ''' <summary>
    ''' Returns the R7A debtor rows that the run will verify. Each argument adds an AND condition
    ''' only when it is not blank, so all-blank arguments return every R7A row. None of the
    ''' arguments may be Nothing, because each one is trimmed.
    ''' </summary>
    Public Function RicercaRecordR7ADaVerificare(ByVal annoNumRuolo As String, ByVal tipoCodUfficio As String, ByVal annoRif As String, ByVal cfPiva As String,
                                                 ByVal filtroCodiciEntrata As String) As DataTable
        Dim query As String
        Dim tbl As DataTable = Nothing
        ' DISTINCT is added only together with the R7E join. Without it, a debtor with several
        ' articles matching the entry-code filter would appear once per matching article.
        query = "     SELECT " & If(filtroCodiciEntrata.Trim <> "", "DISTINCT ", "") & "ENT_Riscossione_R7A_AnagraficaDebitore.*       " &
                "FROM ENT_Riscossione_R7A_AnagraficaDebitore "
        If filtroCodiciEntrata.Trim <> "" Then
            query = query &
                    " INNER JOIN ENT_Riscossione_R7E_Articolo ON ENT_Riscossione_R7A_AnagraficaDebitore.fIDImportRiscossione=ENT_Riscossione_R7E_Articolo.fIDImportRiscossione " &
                    "                                        AND ENT_Riscossione_R7A_AnagraficaDebitore.CodicePartita=ENT_Riscossione_R7E_Articolo.CodicePartita "
        End If
        ' WHERE 1=1 lets every optional filter below start with AND, whichever of them apply.
        query = query &
                "    WHERE 1=1 "

        If annoNumRuolo.Trim <> "" Then
            ' The roll list is split on commas. Each item is trimmed and stripped of surrounding
            ' single quotes, blank items are dropped, and the rest go through DB.fStr. For
            ' example, " '2019001', 2019002 ,," yields the two values 2019001 and 2019002 in the
            ' IN list.
            query = query & " AND ENT_Riscossione_R7A_AnagraficaDebitore.AnnoNumeroRuolo IN (" & String.Join(",", annoNumRuolo.Split(","c).Select(Function(ruolo) ruolo.Trim.Trim("'"c)).Where(Function(ruolo) ruolo <> "").Select(Function(ruolo) DB.fStr(ruolo))) & ")"
        End If
        If tipoCodUfficio.Trim <> "" Then
            ' The office filter is compared with TipoUfficio and CodiceUfficio joined by
            ' DB.Concat, so the caller passes both parts as one string. This is the same
            ' concatenation the Render methods write into Ufficio.
            query = query & " AND " & DB.Concat(New String() {"ENT_Riscossione_R7A_AnagraficaDebitore.TipoUfficio", "ENT_Riscossione_R7A_AnagraficaDebitore.CodiceUfficio"}) & "=" & DB.fStr(tipoCodUfficio)
        End If
        If annoRif.Trim <> "" Then
            query = query & " AND ENT_Riscossione_R7A_AnagraficaDebitore.AnnoRiferimento=" & DB.fNum(annoRif)
        End If
        If cfPiva.Trim <> "" Then
            ' DB.IIf picks CodiceFiscale when it is not an empty string and PartitaIVA otherwise.
            ' One value thus matches a person by tax code or a company by VAT number, the same
            ' choice the Render methods make for CFPIVADebitore.
            query = query & " AND " & DB.IIf("ENT_Riscossione_R7A_AnagraficaDebitore.CodiceFiscale<>''", "ENT_Riscossione_R7A_AnagraficaDebitore.CodiceFiscale", "ENT_Riscossione_R7A_AnagraficaDebitore.PartitaIVA") & "=" & DB.fStr(cfPiva)
        End If
        If filtroCodiciEntrata.Trim <> "" Then
            ' All spaces are removed before splitting on commas, so "A1, B2" becomes the two codes
            ' A1 and B2. Unlike the roll list, blank items are not dropped here.
            query = query & " AND ENT_Riscossione_R7E_Articolo.CodiceEntrata IN (" & String.Join(",", filtroCodiciEntrata.Replace(" ", "").Split(","c).Select(Function(codice) DB.fStr(codice))) & ")"
        End If

        ' The query runs on ConnessionUtilizzare, which AvviaVerifica assigns just before calling
        ' this method.
        DB.ExecQry(query, tbl, ConnessionUtilizzare, Nothing)

        Return tbl


    End Function
    ''' <summary>
    ''' Loads every R7E article row that shares the debtor's import id and CodicePartita, the same
    ''' pair of columns the join in RicercaRecordR7ADaVerificare uses. These rows feed the
    ''' carried-amount total and the R7E detail records of all three outputs.
    ''' </summary>
    Public Function OttieniRecordR7E(ByVal fidImportRiscossione As String, ByVal codicePartita As String) As DataTable
        Dim query As String
        Dim tbl As DataTable = Nothing
        query = "  SELECT *  "
        query &= " FROM ENT_Riscossione_R7E_Articolo "
        query &= " WHERE 1=1 "
        ' The import id goes through DB.fNum and the partita code through DB.fStr, matching the
        ' numeric and text formatting used for these columns elsewhere in this class.
        query = query & "    AND fIDImportRiscossione=" & DB.fNum(fidImportRiscossione)
        query = query & "    AND CodicePartita=" & DB.fStr(codicePartita)

        DB.ExecQry(query, tbl, ConnessionUtilizzare, Nothing)


        Return tbl


    End Function

    ''' <summary>
    ''' Loads one debtor's FR1 events, oldest first. AvviaVerifica passes the first four characters
    ''' of AnnoNumeroRuolo as annoDaNumeroRuolo, so only events from that year on are kept. For
    ''' example, a roll value beginning with 2018 keeps events dated 2018 or later.
    ''' </summary>
    Public Function OttieniRecordFR1(ByVal cf As String, ByVal piva As String, ByVal annoDaNumeroRuolo As String, ByVal annoRiferimento As String) As DataTable

        Dim query As String
        Dim tbl As DataTable = Nothing
        query = "  SELECT * "
        query &= " FROM ENT_Riscossione_FR1_AvvisiCartelle  "
        ' Only the CodiceFiscale column is searched. When cf is blank, the VAT number is looked up
        ' in that same column.
        query = query & " WHERE CodiceFiscale=" & DB.fStr(If(cf.Trim <> "", cf, piva))

        If annoDaNumeroRuolo.Trim <> "" Then
            query = query & " AND YEAR(DataEvento)>=" & DB.fNum(annoDaNumeroRuolo)
        End If
        If annoRiferimento.Trim <> "" Then
            ' Rows with a null AnnoRiferimento pass this filter, so events without a reference
            ' year are kept whatever year is requested.
            query = query & " AND (AnnoRiferimento IS NULL OR AnnoRiferimento=" & DB.fNum(annoRiferimento) & ")"
        End If
        ' The Render methods sort again with LINQ for their computed fields, but they iterate the
        ' FR1 detail rows in table order. This ORDER BY therefore fixes the order of FR1 lines in
        ' the output.
        query &= " ORDER BY DataEvento "
        DB.ExecQry(query, tbl, ConnessionUtilizzare, Nothing)


        Return tbl


    End Function


    ''' <summary>
    ''' Runs the whole verification. numeroAnniSegnalaNonMovimentato and diffImportiEntroSoglia are
    ''' used only by the UNO output, and dataPresaCaricoRuolo is copied as text into UNO and MOLTI
    ''' records. fileOutput must end with a four-character extension such as .csv, because each
    ''' output name is built by inserting a suffix before the last four characters. Errors inside a
    ''' row are logged and counted; errors before the loop propagate to the caller.
    ''' </summary>
    Public Sub AvviaVerifica(ByVal numeroAnniSegnalaNonMovimentato As String, ByVal diffImportiEntroSoglia As String, ByVal annoNumRuolo As String,
                             ByVal tipoCodUfficio As String, ByVal annoRif As String, ByVal filtroCodiceFiscale As String,
                             ByVal filtroPosizionePagamenti As FiltroPagamento, ByVal dataPresaCaricoRuolo As String, ByVal filtroCodEntrata As String, ByVal fileOutput As String)
        ' The connection is opened first because RicercaRecordR7ADaVerificare, called a few lines
        ' below, reads it.
        ConnessionUtilizzare = DB.GetNewConnection
        Dim result, resultR7E, resultFR1, resultFR2, resultFR3, resultFR4, resultElencoPagamenti As DataTable
        Dim providerDataNonSdr, ProviderDataUnoSdr, ProviderDataMoltiSdr As ExportProvider
        Dim logStream As System.IO.StreamWriter
        Dim pathDestErrLogs As String
        ' The flag is cleared here, before the debtor query, so an Annulla call made while it runs
        ' is kept. A call made before AvviaVerifica starts has no effect on this run.
        mElaborazioneAnnullata = False
        result = RicercaRecordR7ADaVerificare(annoNumRuolo, tipoCodUfficio, annoRif,
                                             filtroCodiceFiscale, filtroCodEntrata)
        ' For fileOutput report.csv the files are report_UNO_sdr.csv, report_NO_sdr.csv and
        ' report_MOLTI_sdr.csv. A name shorter than four characters makes Insert throw before the
        ' log is opened.
        ProviderDataUnoSdr = New CsvExportProvider(fileOutput.Insert(fileOutput.Length - 4, "_UNO_sdr"))
        providerDataNonSdr = New CsvExportProvider(fileOutput.Insert(fileOutput.Length - 4, "_NO_sdr"))
        ProviderDataMoltiSdr = New CsvExportProvider(fileOutput.Insert(fileOutput.Length - 4, "_MOLTI_sdr"))
        ' The log name has a timestamp and no directory, so one file per run is created in the
        ' process's current directory.
        pathDestErrLogs = String.Format("report30Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
        ' If the log cannot be created, the three outputs already opened are closed before the
        ' exception is rethrown to the caller.
        Try
            logStream = New StreamWriter(pathDestErrLogs)
        Catch
            ProviderDataUnoSdr.Close()
            providerDataNonSdr.Close()
            ProviderDataMoltiSdr.Close()
            Throw
        End Try

        ' Counters are reset only after the debtor rows are known and the outputs and log are
        ' open. A run that fails to start therefore leaves the previous run's figures in place.
        ProgressoCorrente = 0
        NumeroRecordSaltati = 0
        NumeroErrori = 0
        NumeroRecordElaborare = result.Rows.Count
        ProgressivoVerificaNoSdr = 0
        ProgressivoVerificaUnoSdr = 0
        ProgressivoVerificaMoltiSdr = 0

        ' Each debtor row is handled inside its own Try, so a failing lookup or Render call costs
        ' only that row. Records already written for that row before the failure remain in the
        ' output.
        For i As Integer = 0 To result.Rows.Count - 1
            Try

                ' The increment and the event come before any lookup, so rows that are later
                ' skipped or fail still advance the progress.
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()

                ' ottengo dati di testata documento
                Dim tblR3A As DataTable = RiscossioneRuolo750.RicercaR3A("*", "", result(i).Item("fIDImportRiscossione").ToString, result(i).Item("CodiceEnteCreditore").ToString, result(i).Item("CodiceAmbito").ToString)

                ' ottengo dati dl dettaglio documento
                Dim tblR7E = OttieniRecordR7E(result(i).Item("fIDImportRiscossione").ToString, result(i).Item("CodicePartita").ToString)

                'ottengo avvisi cartelle
                Dim tblFR1 As DataTable = OttieniRecordFR1(result(i).Item("CodiceFiscale").ToString, result(i).Item("PartitaIVA").ToString, result(i).Item("AnnoNumeroRuolo").ToString.Substring(0, 4), result(i).Item("AnnoRiferimento").ToString)


                'controllo se esiste una sola partita in FR1. Allora prendo un solo id
                Dim unicaCartella As Boolean = tblFR1.DefaultView.ToTable(True, "IdentificativoAvvisoCartella").Rows.Count = 1


                ' The tax code is used, or the VAT number when the tax code is empty. This key
                ' drives the FR2 and FR3 searches in both branches below.
                Dim cfDeb = If(result(i).Item("CodiceFiscale").ToString <> "", result(i).Item("CodiceFiscale").ToString, result(i).Item("PartitaIVA").ToString)

                ' FR4 is searched only in the single-notice branch. For MOLTI rows it stays
                ' Nothing, which is why RenderMoltiSDR takes no FR4 table.
                Dim tblFR2 As DataTable = Nothing
                Dim tblFR3 As DataTable = Nothing
                Dim tblFR4 As DataTable = Nothing

                ' unicaCartella, computed above, is True when the FR1 rows carry exactly one
                ' distinct IdentificativoAvvisoCartella; zero FR1 rows or two different ids give
                ' False. With a single notice, FR2 and FR3 are searched by its partita id together
                ' with the tax code, and FR4 by the partita id. Otherwise FR2 and FR3 are searched
                ' by tax code and roll only.
                If unicaCartella Then
                    ' Takes the first non-blank IdentifiativoPartita among the FR1 rows, in FR1
                    ' table order. If every value is blank the result is Nothing, and that is what
                    ' the three searches receive.
                    Dim idPartita = (From x In tblFR1 Where x.Field(Of String)("IdentifiativoPartita").Trim <> "" Select x.Field(Of String)("IdentifiativoPartita")).FirstOrDefault
                    tblFR2 = RiscossioneStato.RicercaFR2("*", "", idPartita, cfDeb, result(i).Item("AnnoNumeroRuolo").ToString, RiscossioneStato.TipoRicercaDettagli.CodiceFiscaleIdentificativoPartita)
                    tblFR3 = RiscossioneStato.RicercaFR3("*", "", idPartita, cfDeb, result(i).Item("AnnoNumeroRuolo").ToString, RiscossioneStato.TipoRicercaDettagli.CodiceFiscaleIdentificativoPartita)
                    tblFR4 = RiscossioneStato.RicercaFR4("*", "", idPartita)
                Else
                    tblFR2 = RiscossioneStato.RicercaFR2("*", "", "", cfDeb, result(i).Item("AnnoNumeroRuolo").ToString, RiscossioneStato.TipoRicercaDettagli.CodiceFiscale)
                    tblFR3 = RiscossioneStato.RicercaFR3("*", "", "", cfDeb, result(i).Item("AnnoNumeroRuolo").ToString, RiscossioneStato.TipoRicercaDettagli.CodiceFiscale)
                End If

                ' Registry data are looked up only for a non-blank tax code, so VAT-only debtors
                ' get an empty death date and address. The last row returned by
                ' RicercaCodiceFiscale is used, in the order that method returns them.
                Dim lastAnagrafica As DataRow = Nothing
                If result(i).Item("CodiceFiscale").ToString.Trim <> "" Then
                    Dim rowsAnagrafico As DataTable = AnagrafeResidentiFilesAnnuali.RicercaCodiceFiscale(result(i).Item("CodiceFiscale").ToString, "")
                    If rowsAnagrafico.Rows.Count > 0 Then
                        lastAnagrafica = rowsAnagrafico.AsEnumerable.Last
                    End If

                End If

                ' True when FR2 exists and holds at least one event whose TipoEvento is neither A
                ' nor D. hasPagamenti then adds any FR3 row. Example: an FR2 with only a D event
                ' and an empty FR3 make hasPagamenti False, so the row is skipped under
                ' ConPagamenti and kept under SenzaPagamenti.
                Dim hasFR1Evento As Boolean = If(tblFR2 IsNot Nothing, (From x In tblFR2 Where (x.Field(Of String)("TipoEvento") <> "A" And x.Field(Of String)("TipoEvento") <> "D")).Count > 0, False)

                Dim hasPagamenti As Boolean = hasFR1Evento Or (tblFR3 IsNot Nothing AndAlso tblFR3.Rows.Count > 0)

                ' Rows rejected here go to Continue For after all their lookups have already been
                ' done, and only NumeroRecordSaltati increases. NonSelezionato has no Case and
                ' keeps every row.
                Select Case filtroPosizionePagamenti
                    Case FiltroPagamento.ConPagamenti
                        If hasPagamenti = False Then
                            NumeroRecordSaltati += 1
                            Continue For
                        End If
                    Case FiltroPagamento.SenzaPagamenti
                        If hasPagamenti Then
                            NumeroRecordSaltati += 1
                            Continue For
                        End If

                End Select

                ' NoSDR requires FR1, FR2, FR3 and FR4 all to be empty or Nothing. Otherwise a
                ' single notice id gives UnoSDR and anything else gives MoltiSDR. For instance, a
                ' debtor with no FR1 rows but an FR3 payment found by tax code goes to MOLTI. Each
                ' counter is raised before the Render call reads it.
                Select Case OttieniCasisticaReport(tblFR1, unicaCartella, tblFR2, tblFR3, tblFR4)
                    Case CasisticaReport.NoSDR
                        ProgressivoVerificaNoSdr += 1
                        RenderNoSDR(providerDataNonSdr, result(i), tblR3A, tblR7E, lastAnagrafica)
                    Case CasisticaReport.UnoSDR
                        ProgressivoVerificaUnoSdr += 1
                        RenderUnoSDR(ProviderDataUnoSdr, result(i), tblR3A, tblR7E, tblFR1, tblFR2, tblFR3, tblFR4, numeroAnniSegnalaNonMovimentato, diffImportiEntroSoglia, dataPresaCaricoRuolo, lastAnagrafica)
                    Case CasisticaReport.MoltiSDR
                        ProgressivoVerificaMoltiSdr += 1
                        RenderMoltiSDR(ProviderDataMoltiSdr, result(i), tblR3A, tblR7E, tblFR1, tblFR2, tblFR3, dataPresaCaricoRuolo, lastAnagrafica)
                End Select


                ' Cancellation is checked here, after a record has been rendered. Everything is
                ' closed and the method returns without reaching the closing block after the loop.
                If ElaborazioneAnnullata Then
                    logStream.Close()
                    ProviderDataUnoSdr.Close()
                    ProviderDataMoltiSdr.Close()
                    providerDataNonSdr.Close()
                    ConnessionUtilizzare.Close()
                    Return
                End If

            Catch ex As Exception
                ' The log line records the zero-based row index, the tax code, the VAT number and
                ' the exception message. The row is otherwise abandoned and the loop moves on to
                ' the next one.
                NumeroErrori += 1
                logStream.WriteLine("Errore durante l'elaborazione della riga " & i.ToString & ", C.F.: " & result.Rows(i).Item("CodiceFiscale").ToString & ", P.IVA: " & result.Rows(i).Item("PartitaIVA").ToString & ", Err:" & ex.Message)
            End Try

        Next
        ' On normal completion the log, the three outputs and the connection are closed, the same
        ' set that the cancellation branch closes.
        logStream.Close()
        ProviderDataUnoSdr.Close()
        ProviderDataMoltiSdr.Close()
        providerDataNonSdr.Close()
        ConnessionUtilizzare.Close()

    End Sub
    ''' <summary>
    ''' Writes a debtor that has no FR data: one R7A summary record, then one R7E record per
    ''' article. Amounts come only from the R7E rows, and identity fields from the R7A row.
    ''' rigaUltimiDatiAnagrafici may be Nothing, in which case the death date and address are empty.
    ''' </summary>
    Public Sub RenderNoSDR(ByVal sw As ExportProvider, ByVal rowR7A As DataRow, ByVal tblR3A As DataTable, ByVal tblR7E As DataTable, ByVal rigaUltimiDatiAnagrafici As DataRow)

        Dim NoSDRRowR7A As New NoSDRRecordR7A
        Dim nosdrR7ER As New List(Of NoSDRRecordR7E)
        Try
            NoSDRRowR7A.TipoRecord = "R7A"
            NoSDRRowR7A.ProgressivoVerifica = ProgressivoVerificaNoSdr

            ' For each article, ImportoCarico is used when present and ImportoArticoloRuolo
            ' otherwise; the sum is then divided by 100. Example: one article with a null
            ' ImportoCarico and an ImportoArticoloRuolo of 12050, plus another with an
            ' ImportoCarico of 3000, give (12050 + 3000) / 100 = 150.5.
            NoSDRRowR7A.TotImportoCarico = (From x In tblR7E Select If(Not x.Field(Of Long?)("ImportoCarico").HasValue, x.Field(Of Long)("ImportoArticoloRuolo"), x.Field(Of Long)("ImportoCarico"))).Sum / 100
            NoSDRRowR7A.PresenzaSDR = "NO"

            ' Without an R3A header row, the column carries the text Inf.Testata mancanti instead
            ' of a delivery date.
            NoSDRRowR7A.DataSottoscrizioneRuolo = If(tblR3A.Rows.Count > 0, tblR3A.Rows(0).Item("DataConsegnaRuoli"), "Inf.Testata mancanti")

            ' The tax code is preferred over the VAT number, and Cognome over Denominazione,
            ' whenever the first is not empty. The other two Render methods make the same choices.
            NoSDRRowR7A.CFPIVADebitore = If(rowR7A.Item("CodiceFiscale").ToString <> "", rowR7A.Item("CodiceFiscale").ToString, rowR7A.Item("PartitaIVA").ToString)
            NoSDRRowR7A.CognomeDenominazione = If(rowR7A.Item("Cognome").ToString <> "", rowR7A.Item("Cognome").ToString, rowR7A.Item("Denominazione").ToString)
            NoSDRRowR7A.Nome = rowR7A.Item("Nome").ToString
            NoSDRRowR7A.AnnoRiferimento = rowR7A.Item("AnnoRiferimento").ToString
            NoSDRRowR7A.Ufficio = rowR7A.Item("TipoUfficio").ToString & rowR7A.Item("CodiceUfficio").ToString
            NoSDRRowR7A.AnnoNumeroRuolo = rowR7A.Item("AnnoNumeroRuolo").ToString

            ' A single distinct entry code is written as it is, or Nothing when there are no
            ' articles. Two or more distinct codes are replaced by 99999. Example: codes A and A
            ' give A; codes A and B give 99999.
            NoSDRRowR7A.CodEntrata = If((From x In tblR7E Select x.Field(Of String)("CodiceEntrata")).Distinct.Count <= 1, (From x In tblR7E Select x.Field(Of String)("CodiceEntrata")).Distinct.FirstOrDefault, "99999")

            ' This runs a separate count query for every written summary record.
            NoSDRRowR7A.ConteggioRuoli = ConteggioRuoliSoggetto(rowR7A.Item("CodiceFiscale").ToString, rowR7A.Item("PartitaIVA").ToString)
            NoSDRRowR7A.DataDecesso = If(rigaUltimiDatiAnagrafici IsNot Nothing, rigaUltimiDatiAnagrafici.Item("FANA_DATA_MOR").ToString, "")
            ' The address is the street and the house number joined by one space, taken from the
            ' registry row chosen in AvviaVerifica.
            NoSDRRowR7A.IndirizzoResidenzaAttuale = If(rigaUltimiDatiAnagrafici IsNot Nothing, rigaUltimiDatiAnagrafici.Item("ANA_INDIRIZZO").ToString & " " & rigaUltimiDatiAnagrafici.Item("ANA_NUM_CIVICO").ToString, "")

            ' The summary is written before the details, so each file shows a debtor's summary
            ' line followed by that debtor's detail lines.
            sw.WriteRecord(NoSDRRowR7A)

            For Each queryRecR7E As DataRow In tblR7E.Rows
                Dim nosdrRecR7E As New NoSDRRecordR7E
                ' CopiaRecord is called first and the record's own fields are set afterwards.
                ' TipoRecord and the detail values assigned below are therefore what end up in the
                ' row, whatever CopiaRecord sets.
                ReportRecord.CopiaRecord(NoSDRRowR7A, nosdrRecR7E)
                nosdrRecR7E.TipoRecord = "R7E"
                ' CONDIZIONI PER LA DIVISIONE NECESSARIA PER LA VIRGOLA DECIMALE
                nosdrRecR7E.ImportoArticoloRuolo = If(queryRecR7E("ImportoArticoloRuolo") Is DBNull.Value, "", queryRecR7E("ImportoArticoloRuolo") / 100)
                nosdrRecR7E.ImportoCarico = If(queryRecR7E("ImportoCarico") Is DBNull.Value, "", queryRecR7E("ImportoCarico") / 100)
                nosdrRecR7E.CodEntrata = queryRecR7E("CodiceEntrata").ToString
                nosdrRecR7E.AnnoRiferimento = queryRecR7E("AnnoRiferimento").ToString
                nosdrRecR7E.Ufficio = queryRecR7E("TipoUfficio").ToString & queryRecR7E("CodiceUfficio").ToString
                nosdrRecR7E.NumRate = queryRecR7E("NumeroRate").ToString

                nosdrR7ER.Add(nosdrRecR7E)
            Next
            ' All article records go out in a single WriteRecord call that takes the whole list.
            sw.WriteRecord(nosdrR7ER)
        Catch ex As Exception
            ' Any failure is passed back to AvviaVerifica, which counts it and logs it against the
            ' row.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Writes a debtor whose FR1 rows carry one notice id: an R7A summary of computed indicators,
    ''' then R7E, FR1, FR2, FR3 and FR4 details in that order. All FR tables are counted and
    ''' iterated, so none may be Nothing; AvviaVerifica calls this only on the single-notice path,
    ''' where all are searched. Soglia compares TotImportoCarico with diffImportiEntroSoglia when
    ''' both are numeric per Fn.isDouble. For example, 150.5 against 200 gives &lt;=200, while
    ''' non-numeric text gives an empty value.
    ''' </summary>
    Public Sub RenderUnoSDR(ByVal sw As ExportProvider, ByVal rowR7A As DataRow, ByVal tblR3A As DataTable, ByVal tblR7E As DataTable,
                        ByVal tblFR1 As DataTable, ByVal tblFR2 As DataTable, ByVal tblFR3 As DataTable, ByVal tblFR4 As DataTable,
                        ByVal numeroAnniSegnalaNonMovimentato As String, ByVal diffImportiEntroSoglia As String, ByVal dataPresaCaricoRuolo As String, ByVal rigaUltimiDatiAnagrafici As DataRow)

        ' creazione delle istanze sui singoli record da esportare
        Dim UnoSDRRowR7A As New UnoSDRRecordR7A
        Dim UnoSDRR7E As New List(Of UnoSDRRecordR7E)
        Dim unoSdrFR1Rows As New List(Of UnoSDRRecordFR1)
        Dim unoSdrFR2Rows As New List(Of UnoSDRRecordFR2)
        Dim unoSdrFR3Rows As New List(Of UnoSDRRecordFR3)
        Dim unosdrFR4Rows As New List(Of UnoSDRRecordFR4)
        Try
            UnoSDRRowR7A.TipoRecord = "R7A"
            UnoSDRRowR7A.ProgressivoVerifica = ProgressivoVerificaUnoSdr

            ''''''''''''''''''''totimportocarico'''''''''''''''''

            Dim tblfr1_95 = (From x In tblFR1 Order By x.Field(Of DateTime)("DataEvento") Descending Where x.Field(Of Double?)("ImportoCarico").HasValue).FirstOrDefault
            ' The latest FR1 event that has an ImportoCarico wins. The R7E sum, computed as in
            ' RenderNoSDR, is used only when no FR1 row has an amount. Example: an older event
            ' with 5000 and a newer one with none give 50, taken from the older row.
            UnoSDRRowR7A.TotImportoCarico = If(tblfr1_95 Is Nothing, (From x In tblR7E Select If(Not x.Field(Of Long?)("ImportoCarico").HasValue, x.Field(Of Long)("ImportoArticoloRuolo"), x.Field(Of Long)("ImportoCarico"))).Sum / 100, tblfr1_95("ImportoCarico") / 100)


            ''''''''''''''''''''TotImportoCaricoRiscosso''''''''''''''''''
            Dim tblfr3_112 = (From x In tblFR3 Select x.Field(Of Double?)("ImportoCaricoRiscosso")).Sum / 100
            ' Summing the nullable values skips nulls and yields 0 when there are no rows.
            ' Example: 2500, null and 1500 give 4000 / 100 = 40.
            UnoSDRRowR7A.TotImportoCaricoRiscosso = tblfr3_112

            ''''''''''''''''''' RuoloDataSottoscrizioneNonConformeDataNotifica'''''''''''''''''''
            Dim tblfr1_120 = (From x In tblFR1 Order By x.Field(Of Date?)("DataEvento") Select x.Field(Of Date?)("DataEvento")).FirstOrDefault
            ' DateDiff with DateInterval.Year counts calendar-year boundaries crossed between the
            ' R3A delivery date and the earliest FR1 event, so the last day of one year to the
            ' first day of the next counts 1. A result above the threshold gives SI, otherwise NO.
            ' With no R3A row or no dated event the text is Inf.mancanti. NumeroAnni, set below,
            ' stores the same difference.
            UnoSDRRowR7A.RuoloDataSottoscrizioneNonConformeDataNotifica = If(tblR3A.Rows.Count > 0 And tblfr1_120.HasValue, If(DateDiff(DateInterval.Year, tblR3A.Rows(0).Item("DataConsegnaRuoli"), tblfr1_120.Value) > numeroAnniSegnalaNonMovimentato, "SI", "NO"), "Inf.mancanti")

            '''''''''''''''''''''''''' '136 presenza Evento_N '''''''''''''''''''
            UnoSDRRowR7A.PresenzaEventoN = If((From x In tblFR1 Where x.Field(Of String)("TipoEvento").Trim = "N").Count > 0, "SI", "NO")

            ''''''''''''''''''''''''''' 137 PresenzaEventoE'''''''''''''''''
            UnoSDRRowR7A.PresenzaEventoE = If((From x In tblFR1 Where x.Field(Of String)("TipoEvento").Trim = "E").Count > 0, "SI", "NO")

            ''''''''''''''''' 135 Segnalato SOGLIE """""""""""""
            UnoSDRRowR7A.Soglia = If(Fn.isDouble(UnoSDRRowR7A.TotImportoCarico) And Fn.isDouble(diffImportiEntroSoglia), If(Fn.cnDouble(UnoSDRRowR7A.TotImportoCarico) <= Fn.cnDouble(diffImportiEntroSoglia), "<=" & diffImportiEntroSoglia, ">" & diffImportiEntroSoglia), "")

            ''''''''''''''''''''''''''''''137 Num ANNI''''''''''''''''''''''''''
            UnoSDRRowR7A.NumeroAnni = If(tblR3A.Rows.Count > 0 And tblfr1_120.HasValue, DateDiff(DateInterval.Year, tblR3A.Rows(0).Item("DataConsegnaRuoli"), tblfr1_120.Value), "Inf.mancanti")

            ''''''''''''''''''''''''''''''138 Presenza SDR'''''''''''''''''''''''''''''''
            UnoSDRRowR7A.PresenzaSDR = "SI"

            '''''''''''''''''''''''''''''''' 139 DataSottoscrizioneRuolo '''''
            UnoSDRRowR7A.DataSottoscrizioneRuolo = If(tblR3A.Rows.Count > 0, tblR3A.Rows(0).Item("DataConsegnaRuoli"), "Inf.Testata mancanti")

            '''''''''''''''''''''''''''    DataPresaCaricoRuolo ''''''''''''''''''''''''''''
            UnoSDRRowR7A.DataPresaCaricoRuolo = dataPresaCaricoRuolo

            '''''''''''''''''''''''''''' EventoNDataPrimaNotifica '''''''''''''''''''''''
            Dim tblEvento_N_DataPrimaNotifica = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "N" Order By x.Field(Of Date?)("DataEvento") Select x.Field(Of Date?)("DataEvento")).FirstOrDefault
            ' The earliest N event date, formatted with ToShortDateString in the current culture,
            ' or empty when no N event has a date. MMDataPresaCaricoPrimaNotificaN later parses
            ' this text back.
            UnoSDRRowR7A.EventoNDataPrimaNotifica = If(Not tblEvento_N_DataPrimaNotifica.HasValue, "", tblEvento_N_DataPrimaNotifica.Value.ToShortDateString)

            ''' EventoNDataUltimaNotifica;'''''''''''''''''''''''''''''
            Dim tblEvento_N_DataUltimoNotifica = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "N" Order By x.Field(Of Date?)("DataEvento") Descending Select x.Field(Of Date?)("DataEvento")).FirstOrDefault
            ' The latest N event date, in the same format. It is read back by
            ' MMDataUltimaNotificaNDataPrimaNotificaE.
            UnoSDRRowR7A.EventoNDataUltimaNotifica = If(Not tblEvento_N_DataUltimoNotifica.HasValue, "", tblEvento_N_DataUltimoNotifica.Value.ToShortDateString)


            ''''''''''''''''''''''''' 151 Cod.Fisc/P.IVA debitore ''''''
            UnoSDRRowR7A.CFPIVADebitore = If(rowR7A.Item("CodiceFiscale").ToString <> "", rowR7A.Item("CodiceFiscale").ToString, rowR7A.Item("PartitaIVA").ToString)

            '''''''''''''''''''''''''''''''152 Cognome/Denominazione'''''''''''''''''''''

            UnoSDRRowR7A.CognomeDenominazione = If(rowR7A.Item("Cognome").ToString <> "", rowR7A.Item("Cognome").ToString, rowR7A.Item("Denominazione").ToString)

            '''''''''''''''''''''''''''   153'Nome;'''''''''''''''''''''''''''''
            UnoSDRRowR7A.Nome = rowR7A.Item("Nome").ToString

            '''''''''''''''''''''''''''''''''' 154 'AnnoRiferimento;'''''''''''''''''''
            UnoSDRRowR7A.AnnoRiferimento = rowR7A.Item("AnnoRiferimento").ToString

            '''''''''''''''''''''''''''''   155'Ufficio;'''''''''''''''''''''
            UnoSDRRowR7A.Ufficio = rowR7A.Item("TipoUfficio").ToString & rowR7A.Item("CodiceUfficio").ToString

            '''''''''''''''''''''''''''''''''''156 AnnoNumeroRuolo;''''''''''''''
            UnoSDRRowR7A.AnnoNumeroRuolo = rowR7A.Item("AnnoNumeroRuolo").ToString

            '''''''''''''''''''''''''''''''''''' riep Cod.Ent'''''''''''''''''''
            UnoSDRRowR7A.RiepCodEntrata = If((From x In tblFR1 Select x.Field(Of String)("CodiceEntrata")).Distinct.Count <= 1, (From x In tblFR1 Select x.Field(Of String)("CodiceEntrata")).Distinct.FirstOrDefault, "99999")


            '''''''''''''''''''''''''''''''''''''''  158 ImportoCaricoUltimoRecordFR1 ''''''''''''''''
            Dim tblFR1_158 = (From x In tblFR1 Order By x.Field(Of Date?)("DataEvento") Descending Select x.Field(Of Double?)("ImportoCarico")).FirstOrDefault
            ' Unlike TotImportoCarico, this takes the latest FR1 row even when its ImportoCarico
            ' is null, which gives an empty string. Example: an older event with 5000 and a newer
            ' one with none give an empty value here but 50 in TotImportoCarico.
            UnoSDRRowR7A.ImportoCaricoUltimoRecordFR1 = If(tblFR1_158.HasValue, tblFR1_158.Value / 100, "")

            ''''''''''''''''''''''''''' 162 RuoloSenzaFR3InizioRiscossione'''''

            UnoSDRRowR7A.RuoloSenzaFR3InizioRiscossione = If(tblFR3.Rows.Count > 0, "Presente FR3", "NON Presente FR3")

            ''''''''''''''''''''''''''''''' 166 NumFR1TipoN'''''''''''''''''''''

            UnoSDRRowR7A.NumFR1TipoN = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "N").Count

            '''''''''''''''''''''''''''''''167 EsitoNotifica ''''''''''''''''
            UnoSDRRowR7A.EsitoNotifica = RiepilogoEsitoNotificaFR1(tblFR1)


            '''''''''''''''''''''''''''   'NumFR1TipoE;'''''''''''''
            UnoSDRRowR7A.NumFR1TipoE = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "E").Count

            '"EventoEDataPrimaNotifica;"
            Dim tblFr1Evento_E_dataPrimaNotifica = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "E" Order By x.Field(Of Date?)("DataEvento") Select x.Field(Of Date?)("DataEvento")).FirstOrDefault

            ' The first and last E dates are formatted the same way as the N dates. The
            ' month-difference fields below parse them back.
            UnoSDRRowR7A.EventoEDataPrimaNotifica = If(Not tblFr1Evento_E_dataPrimaNotifica.HasValue, "", tblFr1Evento_E_dataPrimaNotifica.Value.ToShortDateString)
            ''''EventoEDataUltimaNotifica;'''''''''''''

            Dim tblFr1Evento_E_dataUltimaNotifica = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "E" Order By x.Field(Of Date?)("DataEvento") Descending Select x.Field(Of Date?)("DataEvento")).FirstOrDefault
            ' The two MM fields below call Fn.DifferenzaMesi only when both date texts pass
            ' Fn.IsDate with FormatoData.Completo, and are empty otherwise. They read the string
            ' properties set above, so they must stay after these date assignments. Inesigibilita
            ' is SI when FR2 has an M event and FR3 is empty. Discarichi is SI when FR2 has any A
            ' or D event.
            UnoSDRRowR7A.EventoEDataUltimaNotifica = If(Not tblFr1Evento_E_dataUltimaNotifica.HasValue, "", tblFr1Evento_E_dataUltimaNotifica.Value.ToShortDateString)

            ''''''''''''''''''''''avvisi cartelle'''''''''''''''''''''''''''''''''"

            ''''''''''''''''''189'Provvedimenti;'''''''''''''''''''''''''''''''''''
            UnoSDRRowR7A.Provvedimenti = tblFR2.Rows.Count


            ''''''''''''''''''''''''''''' '193'Inesigibilita'''''''''''''''''
            UnoSDRRowR7A.Inesigibilita = If((From x In tblFR2 Where x.Field(Of String)("TipoEvento") = "M").Count > 0 And tblFR3.Rows.Count = 0, "SI", "NO")

            '''''''''''''''''''' '17DATI RIEPILOGATIVI-Discarichi'''''''''''''''
            UnoSDRRowR7A.Discarichi = If((From x In tblFR2 Where x.Field(Of String)("TipoEvento") = "A" Or x.Field(Of String)("TipoEvento") = "D").Count > 0, "SI", "NO")

            '''''''''''''''Dati di book'''''''''''
            '''''''''''''''''''192 IdPartita:'''''''''''''
            UnoSDRRowR7A.IdPartita = (From x In tblFR1 Where x.Field(Of String)("IdentifiativoPartita").Trim <> "" Select x.Field(Of String)("IdentifiativoPartita")).FirstOrDefault

            ''''''''''''''''''''''''''171 MMDataPresaCaricoPrimaNotificaN;
            UnoSDRRowR7A.MMDataPresaCaricoPrimaNotificaN = If(Fn.IsDate(UnoSDRRowR7A.DataPresaCaricoRuolo, Fn.FormatoData.Completo) And Fn.IsDate(UnoSDRRowR7A.EventoNDataPrimaNotifica, Fn.FormatoData.Completo), Fn.DifferenzaMesi(Fn.cnDate(UnoSDRRowR7A.EventoNDataPrimaNotifica), Fn.cnDate(UnoSDRRowR7A.DataPresaCaricoRuolo)), "")

            ''''''''''''''''''''''''''173 MMDataUltimaNotificaNDataPrimaNotificaE'''''''''''''
            UnoSDRRowR7A.MMDataUltimaNotificaNDataPrimaNotificaE = If(Fn.IsDate(UnoSDRRowR7A.EventoNDataUltimaNotifica, Fn.FormatoData.Completo) And Fn.IsDate(UnoSDRRowR7A.EventoEDataPrimaNotifica, Fn.FormatoData.Completo), Fn.DifferenzaMesi(Fn.cnDate(UnoSDRRowR7A.EventoEDataPrimaNotifica), Fn.cnDate(UnoSDRRowR7A.EventoNDataUltimaNotifica)), "")

            ''''''''''''''''''''''''''175 ConteggioRuoli''''''''''

            UnoSDRRowR7A.ConteggioRuoli = ConteggioRuoliSoggetto(rowR7A.Item("CodiceFiscale").ToString, rowR7A.Item("PartitaIVA").ToString)

            ' The registry fields come from the row chosen in AvviaVerifica. DataDecesso is the
            ' stored FANA_DATA_MOR value as text, empty when there is no registry row.
            UnoSDRRowR7A.DataDecesso = If(rigaUltimiDatiAnagrafici IsNot Nothing, rigaUltimiDatiAnagrafici.Item("FANA_DATA_MOR").ToString, "")
            UnoSDRRowR7A.IndirizzoResidenzaAttuale = If(rigaUltimiDatiAnagrafici IsNot Nothing, rigaUltimiDatiAnagrafici.Item("ANA_INDIRIZZO").ToString & " " & rigaUltimiDatiAnagrafici.Item("ANA_NUM_CIVICO").ToString, "")
            ' The summary is written first, so each file shows the summary row followed by its
            ' R7E, FR1, FR2, FR3 and FR4 rows.
            sw.WriteRecord(UnoSDRRowR7A)

            For Each queryRecR7E As DataRow In tblR7E.Rows
                Dim unosdrRecR7E As New UnoSDRRecordR7E
                ' As in RenderNoSDR, the assignments after CopiaRecord determine the detail values
                ' that end up in the row.
                ReportRecord.CopiaRecord(UnoSDRRowR7A, unosdrRecR7E)
                unosdrRecR7E.TipoRecord = "R7E"
                ' CONDIZIONI PER LA DIVISIONE NECESSARIA PER LA VIRGOLA DECIMALE

                unosdrRecR7E.ImportoArticoloRuolo = If(queryRecR7E("ImportoArticoloRuolo") Is DBNull.Value, "", queryRecR7E("ImportoArticoloRuolo") / 100)
                unosdrRecR7E.ImportoCarico = If(queryRecR7E("ImportoCarico") Is DBNull.Value, "", queryRecR7E("ImportoCarico") / 100)
                unosdrRecR7E.CodEntrata = queryRecR7E("CodiceEntrata").ToString
                unosdrRecR7E.AnnoRiferimento = queryRecR7E("AnnoRiferimento").ToString
                unosdrRecR7E.Ufficio = queryRecR7E("TipoUfficio").ToString & queryRecR7E("CodiceUfficio").ToString
                unosdrRecR7E.NumRate = queryRecR7E("NumeroRate").ToString

                UnoSDRR7E.Add(unosdrRecR7E)
            Next
            sw.WriteRecord(UnoSDRR7E)

            ' FR1 details follow the table order, which is DataEvento order from OttieniRecordFR1.
            For Each queryRecFR1 As DataRow In tblFR1.Rows
                Dim unoSdrRecFR1 As New UnoSDRRecordFR1
                ReportRecord.CopiaRecord(UnoSDRRowR7A, unoSdrRecFR1)

                unoSdrRecFR1.TipoRecord = "FR1"
                unoSdrRecFR1.AnnoNumeroRuolo = queryRecFR1.Item("AnnoNumeroRuolo").ToString
                ' DataEvento is formatted late-bound with ToShortDateString, and a null date
                ' becomes an empty string. FR2 and FR3 dates below are handled the same way.
                unoSdrRecFR1.DataEvento = If(queryRecFR1.Item("DataEvento") Is DBNull.Value, "", queryRecFR1.Item("DataEvento").ToShortDateString)
                unoSdrRecFR1.AnnoRiferimento = queryRecFR1.Item("AnnoRiferimento").ToString
                unoSdrRecFR1.Ufficio = queryRecFR1.Item("TipoUfficio").ToString & queryRecFR1.Item("CodiceUfficio").ToString
                unoSdrRecFR1.TipoEvento = queryRecFR1.Item("TipoEvento").ToString
                unoSdrRecFR1.EsitoNotificaDettaglio = queryRecFR1.Item("EsitoNotifica").ToString
                unoSdrRecFR1.IdPartita = queryRecFR1.Item("IdentifiativoPartita").ToString
                unoSdrRecFR1.IdAvviso = queryRecFR1.Item("IdentificativoAvvisoCartella").ToString
                ' CONDIZIONI PER LA DIVISIONE NECESSARIA PER LA VIRGOLA DECIMALE

                unoSdrRecFR1.ImportoCarico = If(queryRecFR1.Item("ImportoCarico") Is DBNull.Value, "", queryRecFR1.Item("ImportoCarico") / 100)
                unoSdrRecFR1.CodiceEntrata = queryRecFR1.Item("CodiceEntrata").ToString

                unoSdrFR1Rows.Add(unoSdrRecFR1)
            Next
            sw.WriteRecord(unoSdrFR1Rows)


            ' One FR2 record per row of the search made with the partita id and tax code.
            For Each queryRecFR2 As DataRow In tblFR2.Rows
                Dim unosdrRecFR2 As New UnoSDRRecordFR2
                ReportRecord.CopiaRecord(UnoSDRRowR7A, unosdrRecFR2)
                unosdrRecFR2.TipoRecord = "FR2"
                unosdrRecFR2.AnnoNumeroRuolo = queryRecFR2.Item("AnnoNumeroRuolo").ToString
                unosdrRecFR2.DataEvento = If(queryRecFR2.Item("DataEvento") Is DBNull.Value, "", queryRecFR2.Item("DataEvento").ToShortDateString)
                unosdrRecFR2.CodiceEntrata = queryRecFR2.Item("CodiceEntrata").ToString
                unosdrRecFR2.TipoEvento = queryRecFR2.Item("TipoEvento").ToString
                unosdrRecFR2.NumRate = queryRecFR2.Item("NumeroRate").ToString
                unosdrRecFR2.IdPartita = queryRecFR2.Item("IdentifiativoPartita").ToString
                unosdrRecFR2.ImportoCarico = If(queryRecFR2.Item("ImportoCarico") Is DBNull.Value, "", queryRecFR2.Item("ImportoCarico") / 100)
                unoSdrFR2Rows.Add(unosdrRecFR2)
            Next
            sw.WriteRecord(unoSdrFR2Rows)

            ' One FR3 record per payment row. The same rows were summed into
            ' TotImportoCaricoRiscosso above.
            For Each queryRecFR3 As DataRow In tblFR3.Rows
                Dim unosdrRecFR3 As New UnoSDRRecordFR3
                ReportRecord.CopiaRecord(UnoSDRRowR7A, unosdrRecFR3)
                unosdrRecFR3.TipoRecord = "FR3"
                unosdrRecFR3.AnnoNumeroRuolo = queryRecFR3.Item("AnnoNumeroRuolo").ToString
                unosdrRecFR3.DataEvento = If(queryRecFR3.Item("DataEvento") Is DBNull.Value, "", queryRecFR3.Item("DataEvento").ToShortDateString)
                unosdrRecFR3.CodiceEntrata = queryRecFR3.Item("CodiceEntrata").ToString
                unosdrRecFR3.ModalitaPagamento = queryRecFR3.Item("ModalitaPagamento").ToString
                ' ImportoCaricoOriginario is copied as stored, through ToString, without the
                ' division by 100 applied to ImportoCaricoRiscosso.
                unosdrRecFR3.ImportoCaricoOriginario = queryRecFR3.Item("ImportoCaricoOriginario").ToString
                unosdrRecFR3.IdPartita = queryRecFR3.Item("IdentifiativoPartita").ToString
                unosdrRecFR3.ImportoCaricoRiscosso = If(queryRecFR3.Item("ImportoCaricoRiscosso") Is DBNull.Value, "", queryRecFR3.Item("ImportoCaricoRiscosso") / 100)
                unoSdrFR3Rows.Add(unosdrRecFR3)
            Next
            sw.WriteRecord(unoSdrFR3Rows)

            ' FR4 rows come from the search made by partita id alone, so they are not restricted
            ' by tax code.
            For Each queryRecFR4 As DataRow In tblFR4.Rows
                Dim unosdrRecFR4 As New UnoSDRRecordFR4
                ReportRecord.CopiaRecord(UnoSDRRowR7A, unosdrRecFR4)
                unosdrRecFR4.TipoRecord = "FR4"
                unosdrRecFR4.AnnoNumeroRuolo = queryRecFR4.Item("AnnoNumeroRuolo").ToString
                unosdrRecFR4.DataRiversamento = If(queryRecFR4.Item("DataRiversamento") Is DBNull.Value, "", queryRecFR4.Item("DataRiversamento").ToShortDateString)
                ' The office here combines TipoUfficio with CodiceUfficioBeneficiario rather than
                ' CodiceUfficio.
                unosdrRecFR4.Ufficio = queryRecFR4.Item("TipoUfficio").ToString & queryRecFR4.Item("CodiceUfficioBeneficiario").ToString
                unosdrRecFR4.ImportoCarico = If(queryRecFR4.Item("ImportoCarico") Is DBNull.Value, "", queryRecFR4.Item("ImportoCarico") / 100)
                unosdrRecFR4.ImportoVersare = If(queryRecFR4.Item("ImportoVersare") Is DBNull.Value, "", queryRecFR4.Item("ImportoVersare") / 100)
                unosdrRecFR4.IdPartita = queryRecFR4.Item("IdentifiativoPartita").ToString
                unosdrFR4Rows.Add(unosdrRecFR4)
            Next
            sw.WriteRecord(unosdrFR4Rows)

        Catch ex As Exception
            ' The failure goes back to AvviaVerifica, which counts and logs it. The detail lists
            ' already written for this debtor stay in the file.
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Writes a debtor that has FR data but not exactly one FR1 notice id. It outputs a summary
    ''' with a subset of the UNO indicators, then R7E, FR1, FR2 and FR3 details. FR2 and FR3 must
    ''' not be Nothing, because their Rows are counted and iterated. No thresholds, N dates or month
    ''' differences are computed here. Inesigibilita and Discarichi follow the same FR2 and FR3
    ''' rules as in RenderUnoSDR.
    ''' </summary>
    Public Sub RenderMoltiSDR(sw As ExportProvider, ByVal rowR7A As DataRow, ByVal tblR3A As DataTable, ByVal tblR7E As DataTable, ByVal tblFR1 As DataTable, ByVal tblFR2 As DataTable, ByVal tblFR3 As DataTable,
                              ByVal dataPresaCaricoRuolo As String, ByVal rigaUltimiDatiAnagrafici As DataRow)
        Dim MoltiRowR7A As New MoltiSDRRecordR7A()
        Dim MoltiR7E As New List(Of MoltiSDRRecordR7E)
        Dim moltiRowFR1 As New List(Of MoltiSDRRecordFR1)
        Dim moltiRowFr2 As New List(Of MoltiSDRRecordFR2)
        Dim moltiRowFr3 As New List(Of MoltiSDRRecordFR3)
        Try
            MoltiRowR7A.TipoRecord = "R7A"
            MoltiRowR7A.ProgressivoVerifica = ProgressivoVerificaMoltiSdr
            ''''''''''''''1 Tot. Importo carico'''''''''''''''''''
            '.5+.1
            Dim tblfr1_95 = (From x In tblFR1 Order By x.Field(Of DateTime)("DataEvento") Descending Where x.Field(Of Double?)("ImportoCarico").HasValue).FirstOrDefault
            ' The rule matches RenderUnoSDR: the latest FR1 event with an amount, else the R7E
            ' sum, divided by 100. Here the FR1 rows can belong to several notices, so the amount
            ' is taken from whichever notice has the latest dated amount.
            MoltiRowR7A.TotImportoCarico = If(tblfr1_95 Is Nothing, (From x In tblR7E Select If(Not x.Field(Of Long?)("ImportoCarico").HasValue, x.Field(Of Long)("ImportoArticoloRuolo"), x.Field(Of Long)("ImportoCarico"))).Sum / 100, tblfr1_95("ImportoCarico") / 100)


            '''''''''''''''''2 .15 Tot. Importo carico riscosso'''
            Dim tblfr3_112 = (From x In tblFR3 Select x.Field(Of Double?)("ImportoCaricoRiscosso")).Sum / 100
            ' The collected amounts of all FR3 rows found by tax code and roll, with nulls
            ' skipped, divided by 100. An empty FR3 gives 0.
            MoltiRowR7A.TotImportoCaricoRiscosso = tblfr3_112
            ''''''''''''''''''''''3 .16 PresenzaSDR'''''''''
            MoltiRowR7A.PresenzaSDR = "SI"

            '''''''''''''''''''''''4 .17 DataSottoscrizioneRuolo'''''''''''''''
            MoltiRowR7A.DataSottoscrizioneRuolo = If(tblR3A.Rows.Count > 0, tblR3A.Rows(0).Item("DataConsegnaRuoli"), "Inf.Testata mancanti")

            '''''''''''''''''''''''5 .17a DataPresaCaricoRuolo'''''''
            MoltiRowR7A.DataPresaCaricoRuolo = dataPresaCaricoRuolo

            ''''''''''''''''''''''6 .18 '''''''''''''''''''''''''''
            MoltiRowR7A.CFPIVADebitore = If(rowR7A.Item("CodiceFiscale").ToString <> "", rowR7A.Item("CodiceFiscale").ToString, rowR7A.Item("PartitaIVA").ToString)
            '7 .19'/Denominazione'''''''''''''''''''
            MoltiRowR7A.CognomeDenominazione = If(rowR7A.Item("Cognome").ToString <> "", rowR7A.Item("Cognome").ToString, rowR7A.Item("Denominazione").ToString)
            '.20 Nome
            MoltiRowR7A.Nome = rowR7A.Item("Nome").ToString
            '.21AnnoRiferimento
            MoltiRowR7A.AnnoRiferimento = rowR7A.Item("AnnoRiferimento").ToString
            '8 .22 Ufficio
            MoltiRowR7A.Ufficio = rowR7A.Item("TipoUfficio").ToString & rowR7A.Item("CodiceUfficio").ToString
            '9 .23 AnnoNumeroRuolo;''''''''''
            MoltiRowR7A.AnnoNumeroRuolo = rowR7A.Item("AnnoNumeroRuolo").ToString
            'riep cod ENT FR1
            MoltiRowR7A.RiepCodEntrata = If((From x In tblFR1 Select x.Field(Of String)("CodiceEntrata")).Distinct.Count <= 1, (From x In tblFR1 Select x.Field(Of String)("CodiceEntrata")).Distinct.FirstOrDefault, "99999")
            '.25 RuoloSenzaFR3InizioRiscossione'''''''
            MoltiRowR7A.RuoloSenzaFR3InizioRiscossione = If(tblFR3.Rows.Count > 0, "Presente FR3", "NON Presente FR3")
            '.28NumFR1TipoN;
            MoltiRowR7A.NumFR1TipoN = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "N").Count
            '.29 EsitoNotifica
            MoltiRowR7A.EsitoNotifica = RiepilogoEsitoNotificaFR1(tblFR1)
            '.30 NumFR1TipoE
            MoltiRowR7A.NumFR1TipoE = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "E").Count

            '''' EventoEDataUltimaNotifica;'''''''

            Dim tblFr1Evento_E_dataUltimaNotifica = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "E" Order By x.Field(Of Date?)("DataEvento") Descending Select x.Field(Of Date?)("DataEvento")).FirstOrDefault
            ' The MOLTI summary reports only the latest E date, formatted with ToShortDateString
            ' or left empty.
            MoltiRowR7A.EventoEDataUltimaNotifica = If(Not tblFr1Evento_E_dataUltimaNotifica.HasValue, "", tblFr1Evento_E_dataUltimaNotifica.Value.ToShortDateString)
            ''''35 Provvedimenti;

            MoltiRowR7A.Provvedimenti = tblFR2.Rows.Count
            'InesigibilitaPresenzaSDR
            MoltiRowR7A.Inesigibilita = If((From x In tblFR2 Where x.Field(Of String)("TipoEvento") = "M").Count > 0 And tblFR3.Rows.Count = 0, "SI", "NO")

            ''38 DATI RIEPILOGATIVI-Discarichi'''

            MoltiRowR7A.Discarichi = If((From x In tblFR2 Where x.Field(Of String)("TipoEvento") = "A" Or x.Field(Of String)("TipoEvento") = "D").Count > 0, "SI", "NO")
            'ConteggioRuoli
            MoltiRowR7A.ConteggioRuoli = ConteggioRuoliSoggetto(rowR7A.Item("CodiceFiscale").ToString, rowR7A.Item("PartitaIVA").ToString)
            ' Registry fields are filled as in the other outputs and stay empty without a registry
            ' row.
            MoltiRowR7A.DataDecesso = If(rigaUltimiDatiAnagrafici IsNot Nothing, rigaUltimiDatiAnagrafici.Item("FANA_DATA_MOR").ToString, "")
            MoltiRowR7A.IndirizzoResidenzaAttuale = If(rigaUltimiDatiAnagrafici IsNot Nothing, rigaUltimiDatiAnagrafici.Item("ANA_INDIRIZZO").ToString & " " & rigaUltimiDatiAnagrafici.Item("ANA_NUM_CIVICO").ToString, "")
            ' As in the other outputs, the summary precedes the detail lists.
            sw.WriteRecord(MoltiRowR7A)

            ' Scrittura delle righe vere e proprie della R7E per la gestione revisione
            For Each queryRecR7E As DataRow In tblR7E.Rows
                Dim moltiRecR7E As New MoltiSDRRecordR7E
                ' The record's own fields are assigned after CopiaRecord, so those values are the
                ' ones written.
                ReportRecord.CopiaRecord(MoltiRowR7A, moltiRecR7E)
                moltiRecR7E.TipoRecord = "R7E"
                ' CONDIZIONI PER LA DIVISIONE NECESSARIA PER LA VIRGOLA DECIMALE
                moltiRecR7E.ImportoArticoloRuolo = If(queryRecR7E("ImportoArticoloRuolo") Is DBNull.Value, "", queryRecR7E("ImportoArticoloRuolo") / 100)
                moltiRecR7E.ImportoCarico = If(queryRecR7E("ImportoCarico") Is DBNull.Value, "", queryRecR7E("ImportoCarico") / 100)
                moltiRecR7E.CodEntrata = queryRecR7E("CodiceEntrata").ToString
                moltiRecR7E.AnnoRiferimento = queryRecR7E("AnnoRiferimento").ToString
                moltiRecR7E.Ufficio = queryRecR7E("TipoUfficio").ToString & queryRecR7E("CodiceUfficio").ToString
                moltiRecR7E.NumRate = queryRecR7E("NumeroRate").ToString
                MoltiR7E.Add(moltiRecR7E)
            Next
            sw.WriteRecord(MoltiR7E)

            ' FR1 rows of every notice are listed, each with its own IdAvviso. This shows which
            ' notice each event belongs to.
            For Each queryRecFR1 As DataRow In tblFR1.Rows
                Dim moltiRowRecFR1 As New MoltiSDRRecordFR1
                ReportRecord.CopiaRecord(MoltiRowR7A, moltiRowRecFR1)
                moltiRowRecFR1.TipoRecord = "FR1"
                moltiRowRecFR1.AnnoNumeroRuolo = queryRecFR1.Item("AnnoNumeroRuolo").ToString
                moltiRowRecFR1.DataEvento = If(queryRecFR1.Item("DataEvento") Is DBNull.Value, "", queryRecFR1.Item("DataEvento").ToShortDateString)
                moltiRowRecFR1.AnnoRiferimento = queryRecFR1.Item("AnnoRiferimento").ToString
                moltiRowRecFR1.Ufficio = queryRecFR1.Item("TipoUfficio").ToString & queryRecFR1.Item("CodiceUfficio").ToString
                moltiRowRecFR1.TipoEvento = queryRecFR1.Item("TipoEvento").ToString
                moltiRowRecFR1.EsitoNotificaDettaglio = queryRecFR1.Item("EsitoNotifica").ToString
                moltiRowRecFR1.IdPartita = queryRecFR1.Item("IdentifiativoPartita").ToString
                moltiRowRecFR1.IdAvviso = queryRecFR1.Item("IdentificativoAvvisoCartella").ToString
                ' CONDIZIONI PER LA DIVISIONE NECESSARIA PER LA VIRGOLA DECIMALE
                moltiRowRecFR1.ImportoCarico = If(queryRecFR1.Item("ImportoCarico") Is DBNull.Value, "", queryRecFR1.Item("ImportoCarico") / 100)
                moltiRowRecFR1.CodiceEntrata = queryRecFR1.Item("CodiceEntrata").ToString
                moltiRowFR1.Add(moltiRowRecFR1)
            Next
            sw.WriteRecord(moltiRowFR1)

            ' One FR2 record per row of the search made by tax code and roll.
            For Each queryRec As DataRow In tblFR2.Rows
                Dim moltiRowRecFR2 As New MoltiSDRRecordFR2
                ReportRecord.CopiaRecord(MoltiRowR7A, moltiRowRecFR2)
                moltiRowRecFR2.TipoRecord = "FR2"
                moltiRowRecFR2.AnnoNumeroRuolo = queryRec.Item("AnnoNumeroRuolo").ToString
                moltiRowRecFR2.DataEvento = If(queryRec.Item("DataEvento") Is DBNull.Value, "", queryRec.Item("DataEvento").ToShortDateString)
                moltiRowRecFR2.CodiceEntrata = queryRec.Item("CodiceEntrata").ToString
                moltiRowRecFR2.TipoEvento = queryRec.Item("TipoEvento").ToString
                moltiRowRecFR2.NumRate = queryRec.Item("NumeroRate").ToString
                moltiRowRecFR2.IdPartita = queryRec.Item("IdentifiativoPartita").ToString
                moltiRowRecFR2.ImportoCarico = If(queryRec.Item("ImportoCarico") Is DBNull.Value, "", queryRec.Item("ImportoCarico") / 100)
                moltiRowFr2.Add(moltiRowRecFR2)
            Next
            sw.WriteRecord(moltiRowFr2)

            ' One FR3 record per payment row. ImportoCaricoOriginario is again copied without
            ' division, while ImportoCaricoRiscosso is divided by 100.
            For Each queryRec As DataRow In tblFR3.Rows
                Dim moltiRowRecFR3 As New MoltiSDRRecordFR3
                ReportRecord.CopiaRecord(MoltiRowR7A, moltiRowRecFR3)
                moltiRowRecFR3.TipoRecord = "FR3"
                moltiRowRecFR3.AnnoNumeroRuolo = queryRec.Item("AnnoNumeroRuolo").ToString
                moltiRowRecFR3.DataEvento = If(queryRec.Item("DataEvento") Is DBNull.Value, "", queryRec.Item("DataEvento").ToShortDateString)
                moltiRowRecFR3.CodiceEntrata = queryRec.Item("CodiceEntrata").ToString
                moltiRowRecFR3.ModalitaPagamento = queryRec.Item("ModalitaPagamento").ToString
                moltiRowRecFR3.ImportoCaricoOriginario = queryRec.Item("ImportoCaricoOriginario").ToString
                moltiRowRecFR3.IdPartita = queryRec.Item("IdentifiativoPartita").ToString
                moltiRowRecFR3.ImportoCaricoRiscosso = If(queryRec.Item("ImportoCaricoRiscosso") Is DBNull.Value, "", queryRec.Item("ImportoCaricoRiscosso") / 100)
                moltiRowFr3.Add(moltiRowRecFR3)
            Next
            sw.WriteRecord(moltiRowFr3)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the output for a row. NoSDR is returned when every FR table is Nothing or empty,
    ''' UnoSDR when unicaCartella is True, and MoltiSDR otherwise. Because unicaCartella implies at
    ''' least one FR1 row, a True flag never yields NoSDR. Examples: all tables empty give NoSDR;
    ''' one notice id gives UnoSDR; two notice ids, or none together with an FR2 event, give
    ''' MoltiSDR.
    ''' </summary>
    Public Function OttieniCasisticaReport(ByVal tblFR1 As DataTable, ByVal unicaCartella As Boolean, ByVal tblFR2 As DataTable,
                                           ByVal tblFR3 As DataTable, ByVal tblFR4 As DataTable) As CasisticaReport

        ' Each table test uses OrElse, so a Nothing table is never dereferenced. This lets
        ' AvviaVerifica pass Nothing for FR4 on the multi-notice path.
        If (tblFR1 Is Nothing OrElse tblFR1.Rows.Count = 0) And (tblFR2 Is Nothing OrElse tblFR2.Rows.Count = 0) And (tblFR3 Is Nothing OrElse tblFR3.Rows.Count = 0) And (tblFR4 Is Nothing OrElse tblFR4.Rows.Count = 0) Then
            Return CasisticaReport.NoSDR
        ElseIf unicaCartella Then
            Return CasisticaReport.UnoSDR
        Else
            Return CasisticaReport.MoltiSDR
        End If

    End Function
    ''' <summary>
    ''' Summarises the EsitoNotifica codes of the N events as one text. It returns 6 if any code is
    ''' 6, otherwise 3 if any is 3, otherwise the single distinct code, empty when there are no N
    ''' events, and N when several different codes remain. Examples: 1 and 6 give 6; 1 and 3 give 3;
    ''' 2 and 2 give 2; 1 and 2 give N.
    ''' </summary>
    Public Function RiepilogoEsitoNotificaFR1(ByVal tblFR1 As DataTable) As String

        ' Codes are read as non-nullable Integer, so a null EsitoNotifica on an N row throws, and
        ' AvviaVerifica logs that row. The query is deferred and re-evaluated by each test below.
        ' The date ordering does not affect the result, because every test looks at the set of
        ' codes.
        Dim esiti = (From x In tblFR1 Where x.Field(Of String)("TipoEvento") = "N" Order By x.Field(Of Date?)("DataEvento") Descending Select x.Field(Of Integer)("EsitoNotifica"))
        Dim result As String

        If esiti.Where(Function(x) x = 6).Count > 0 Then
            result = "6"
        ElseIf esiti.Where(Function(x) x = 3).Count > 0 Then
            result = "3"
        Else
            Dim conteggioEsiti = esiti.Distinct

            If conteggioEsiti.Count = 0 Then
                result = ""
            ElseIf conteggioEsiti.Count = 1 Then
                ' The single Integer code is converted to String implicitly.
                result = conteggioEsiti.First
            Else
                result = "N"
            End If
        End If

        Return result
    End Function


#Region "classes di export excel"
#Region "NO-SDR"
    ''' <summary>
    ''' Columns shared by the NO summary and detail records. Every property here has True as its
    ''' fourth ExportDefinition argument, while the derived classes use False. The first arguments
    ''' here run from 1 to 11, all below the numbers used in the derived classes.
    ''' </summary>
    Public Class NoSDRRecordBase
        Inherits ReportRecord
#Region "PostR7E"
        'Importo articolo di ruolo
        <ExportDefinition(1, "TotImporto carico", False, True)>
        Public Property TotImportoCarico As String
        '.Presenza SDR
        <ExportDefinition(8, "Presenza SDR", False, True)>
        Public Property PresenzaSDR As String
        'Data sottoscrizione ruolo
        <ExportDefinition(9, "Data sottoscrizione ruolo", False, True)>
        Public Property DataSottoscrizioneRuolo As String

        'Ruoli
        <ExportDefinition(10, "Ruoli", False, True)>
        Public Property ConteggioRuoli As String
        'Cod.Fisc/P.IVA debitore
        <ExportDefinition(11, "Cod.Fisc/P.IVA debitore", False, True)>
        Public Property CFPIVADebitore As String
#End Region
    End Class
    ''' <summary>
    ''' The NO summary record, filled only by RenderNoSDR. Its own columns are numbered from 12 to
    ''' 30, after the base ones.
    ''' </summary>
    Public Class NoSDRRecordR7A : Inherits NoSDRRecordBase
#Region "campi_del_record:PostNoSdr"

        'Cognome/Denominazione
        <ExportDefinition(12, "Cognome/Denominazione", False, False)>
        Public Property CognomeDenominazione As String

        'Nome
        <ExportDefinition(13, "Nome", False, False)>
        Public Property Nome As String

        'AnnoRiferimento
        <ExportDefinition(14, "AnnoRiferimento", False, False)>
        Public Property AnnoRiferimento As String
        'Ufficio
        <ExportDefinition(15, "Ufficio", False, False)>
        Public Property Ufficio As String

        'AnnoNumeroRuolo
        <ExportDefinition(16, "AnnoNumeroRuolo", False, False)>
        Public Property AnnoNumeroRuolo As String

        'Cod.Entrata R7E)
        <ExportDefinition(17, "Cod.Entrata", False, False)>
        Public Property CodEntrata As String


        ''' <summary>
        ''' Death date and current address come from the registry row and stay empty for debtors
        ''' without one.
        ''' </summary>
        <ExportDefinition(20, "Data di decesso", False, False)>
        Public Property DataDecesso As String

        <ExportDefinition(30, "Indirizzo residenza attuale", False, False)>
        Public Property IndirizzoResidenzaAttuale As String

#End Region
    End Class
    ''' <summary>
    ''' The NO detail record for one R7E article. Its numbers run from 12 to 66 and overlap those of
    ''' NoSDRRecordR7A. Amounts hold the stored value divided by 100, or are empty when null.
    ''' </summary>
    Public Class NoSDRRecordR7E : Inherits NoSDRRecordBase

#Region "campi del secondo record"
        'Importo articolo di ruolo
        <ExportDefinition(12, "Importo articolo di ruolo", False, False)>
        Public Property ImportoArticoloRuolo As String
        'Importo carico
        <ExportDefinition(22, "Importo carico", False, False)>
        Public Property ImportoCarico As String
        'Cod.Entrata R7E)
        <ExportDefinition(33, "Cod.Entrata", False, False)>
        Public Property CodEntrata As String

        'AnnoRif.
        <ExportDefinition(44, "AnnoRif.", False, False)>
        Public Property AnnoRiferimento As String
        'Ufficio
        <ExportDefinition(55, "Ufficio", False, False)>
        Public Property Ufficio As String
        'num rate
        <ExportDefinition(66, "Num.rate", False, False)>
        Public Property NumRate As String
#End Region
    End Class
#End Region
#Region "UNO-SDR"
    ''' <summary>
    ''' Totals and indicators computed once per debtor in RenderUnoSDR and shared by every UNO
    ''' record type. They are numbered 10 to 190, and each derived class numbers its own columns
    ''' from 200 upward.
    ''' </summary>
    Public Class UnoSDRRecordBase
        Inherits ReportRecord
        'TotImportoCarico
        <ExportDefinition(10, "TotImporto carico", False, True)>
        Public Property TotImportoCarico As String
        'TotImportoCaricoRiscosso
        <ExportDefinition(15, "TotImporto carico riscosso", False, True)>
        Public Property TotImportoCaricoRiscosso As String
        ''RuoloDataSottoscrizioneNonConformeDataNotifica
        <ExportDefinition(30, "Ruolo data sottoscrizione non conforme data notifica", False, True)>
        Public Property RuoloDataSottoscrizioneNonConformeDataNotifica As String
        'PresenzaEventoN
        <ExportDefinition(40, "Pres.Notifica", False, True)>
        Public Property PresenzaEventoN As String
        'PresenzaEventoE
        <ExportDefinition(50, "Pres.Proc.Esecutiva", False, True)>
        Public Property PresenzaEventoE As String
        'Soglia
        <ExportDefinition(60, "Soglia", False, True)>
        Public Property Soglia As String
        'NumeroAnni
        <ExportDefinition(70, "N°Anni", False, True)>
        Public Property NumeroAnni As String
        '.Presenza SDR
        <ExportDefinition(80, "Pres.SDR", False, True)>
        Public Property PresenzaSDR As String
        'Data sottoscrizione ruolo
        <ExportDefinition(90, "Data sottoscrizione ruolo", False, True)>
        Public Property DataSottoscrizioneRuolo As String
        'DataPresaCaricoRuolo
        <ExportDefinition(95, "Data presa in carico ruolo", False, True)>
        Public Property DataPresaCaricoRuolo As String
        'MMDataPresaCaricoPrimaNotificaN
        <ExportDefinition(97, "MM fra data presa in carico e data notifica N", False, True)>
        Public Property MMDataPresaCaricoPrimaNotificaN As String
        'EventoNDataPrimaNotifica
        <ExportDefinition(100, "Data prima notifica", False, True)>
        Public Property EventoNDataPrimaNotifica As String
        'EventoNDataUltimaNotifica
        <ExportDefinition(105, "Data ultima notifica", False, True)>
        Public Property EventoNDataUltimaNotifica As String
        'MMDataUltimaNotificaNDataPrimaNotificaE
        <ExportDefinition(107, "MM fra data notifica N e data esecutività E", False, True)>
        Public Property MMDataUltimaNotificaNDataPrimaNotificaE As String
        'EventoEDataPrimaNotifica
        <ExportDefinition(108, "Evento E data prima notifica", False, True)>
        Public Property EventoEDataPrimaNotifica As String
        'EventoEDataUltimaNotifica
        <ExportDefinition(109, "Evento E data ultima notifica", False, True)>
        Public Property EventoEDataUltimaNotifica As String
        'RuoloSenzaFR3InizioRiscossione
        <ExportDefinition(110, "Ruolo senza record FR3 di inizio riscossione", False, True)>
        Public Property RuoloSenzaFR3InizioRiscossione As String
        'NumFR1TipoN
        <ExportDefinition(120, "N° FR1 di tipo N", False, True)>
        Public Property NumFR1TipoN As String
        'EsitoNotifica
        <ExportDefinition(130, "EsitoNotifica", False, True)>
        Public Property EsitoNotifica As String
        'NumFR1TipoE
        <ExportDefinition(140, "N° FR1 di tipo E", False, True)>
        Public Property NumFR1TipoE As String
        'Provvedimenti
        <ExportDefinition(160, "N°Provvedimenti FR2", False, True)>
        Public Property Provvedimenti As String
        'Inesigibilita
        <ExportDefinition(170, "Inesigibilità", False, True)>
        Public Property Inesigibilita As String
        'Discarichi
        <ExportDefinition(175, "Discarichi", False, True)>
        Public Property Discarichi As String
        'ConteggioRuoli
        <ExportDefinition(180, "Ruoli", False, True)>
        Public Property ConteggioRuoli As String
        'CFPIVADebitore
        <ExportDefinition(190, "Cod.Fisc/P.IVA debitore", False, True)>
        Public Property CFPIVADebitore As String

    End Class
    ''' <summary>
    ''' The UNO summary record. It adds identity fields, the FR1 entry-code summary, the last FR1
    ''' amount, the partita id and the registry data.
    ''' </summary>
    Public Class UnoSDRRecordR7A : Inherits UnoSdrRecordBase
#Region "dati post r7E"
        'Cognome/Denominazione
        <ExportDefinition(200, "Cognome/Denominazione", False, False)>
        Public Property CognomeDenominazione As String
        'Nome
        <ExportDefinition(210, "Nome", False, False)>
        Public Property Nome As String
        'AnnoRiferimento
        <ExportDefinition(220, "AnnoRiferimento", False, False)>
        Public Property AnnoRiferimento As String
        'Ufficio
        <ExportDefinition(230, "Ufficio", False, False)>
        Public Property Ufficio As String
        'AnnoNumeroRuolo
        <ExportDefinition(240, "AnnoNumeroRuolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        'RiepCodEntrata
        <ExportDefinition(250, "Riep.Cod.Entrata(FR1)", False, False)>
        Public Property RiepCodEntrata As String
        'ImportoCaricoUltimoRecordFR1
        <ExportDefinition(260, "Importo carico ultimo recordFR1", False, False)>
        Public Property ImportoCaricoUltimoRecordFR1 As String

        'IdPartita
        <ExportDefinition(270, "Identificativo Partita", False, False)>
        Public Property IdPartita As String

        ''' <summary>
        ''' Death date and current address from the registry row, left empty when there is none.
        ''' </summary>
        <ExportDefinition(300, "Data di decesso", False, False)>
        Public Property DataDecesso As String

        <ExportDefinition(310, "Indirizzo residenza attuale", False, False)>
        Public Property IndirizzoResidenzaAttuale As String

#End Region
    End Class
    ''' <summary>
    ''' The UNO detail record for one R7E article, filled like its NO counterpart.
    ''' </summary>
    Public Class UnoSDRRecordR7E : Inherits UnoSdrRecordBase
#Region "dati post r7e"
        'ImportoArticoloRuolo
        <ExportDefinition(200, "Importo articolo di ruolo", False, False)>
        Public Property ImportoArticoloRuolo As String
        'ImportoCarico
        <ExportDefinition(205, "Importo carico", False, False)>
        Public Property ImportoCarico As String
        'CodEntrata
        <ExportDefinition(210, "Cod.Entrata R7E", False, False)>
        Public Property CodEntrata As String
        'AnnoRif.
        <ExportDefinition(220, "AnnoRif.", False, False)>
        Public Property AnnoRiferimento As String
        'Ufficio
        <ExportDefinition(230, "Ufficio", False, False)>
        Public Property Ufficio As String
        'num rate
        <ExportDefinition(240, "Num.rate", False, False)>
        Public Property NumRate As String

#End Region
    End Class
    ''' <summary>
    ''' The UNO detail record for one FR1 event. It keeps the event's own notice and partita ids,
    ''' date, type and outcome code.
    ''' </summary>
    Public Class UnoSDRRecordFR1 : Inherits UnoSDRRecordBase
        'AnnoNumeroRuolo
        <ExportDefinition(200, "Anno/num. Ruolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        'DataEvento
        <ExportDefinition(210, "Data Evento", False, False)>
        Public Property DataEvento As String
        'AnnoRif.
        <ExportDefinition(220, "AnnoRif.", False, False)>
        Public Property AnnoRiferimento As String
        'Ufficio
        <ExportDefinition(230, "Ufficio", False, False)>
        Public Property Ufficio As String
        'TipoEvento
        <ExportDefinition(240, "Tipo evento", False, False)>
        Public Property TipoEvento As String
        'EsitoNotificaDettaglio
        <ExportDefinition(250, "EsitoNotifica", False, False)>
        Public Property EsitoNotificaDettaglio As String
        'IdPartita
        <ExportDefinition(260, "Identificativo Partita", False, False)>
        Public Property IdPartita As String
        'IdAvviso
        <ExportDefinition(270, "Identificativo Avviso", False, False)>
        Public Property IdAvviso As String
        'ImportoCarico
        <ExportDefinition(280, "Importo carico", False, False)>
        Public Property ImportoCarico As String
        'CodiceEntrata
        <ExportDefinition(290, "Cod.Entrata", False, False)>
        Public Property CodiceEntrata As String

    End Class
    ''' <summary>
    ''' The UNO detail record for one FR2 event, with its amount divided by 100.
    ''' </summary>
    Public Class UnoSDRRecordFR2 : Inherits UnoSDRRecordBase
        'AnnoNumeroRuolo
        <ExportDefinition(200, "Anno/num. Ruolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        'DataEvento
        <ExportDefinition(210, "Data Evento", False, False)>
        Public Property DataEvento As String
        'CodiceEntrata
        <ExportDefinition(220, "Cod.Entrata", False, False)>
        Public Property CodiceEntrata As String
        'TipoEvento
        <ExportDefinition(230, "Tipo Evento", False, False)>
        Public Property TipoEvento As String
        'NumRate
        <ExportDefinition(240, "Num.Rate", False, False)>
        Public Property NumRate As String
        'IdPartita
        <ExportDefinition(250, "Identificativo Partita", False, False)>
        Public Property IdPartita As String
        'Importocarico
        <ExportDefinition(260, "Importo carico", False, False)>
        Public Property ImportoCarico As String
    End Class
    ''' <summary>
    ''' The UNO detail record for one FR3 payment. Only ImportoCaricoRiscosso is divided by 100.
    ''' </summary>
    Public Class UnoSDRRecordFR3 : Inherits UnoSDRRecordBase
        'AnnoNumeroRuolo
        <ExportDefinition(200, "Anno/num. Ruolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        'DataEvento
        <ExportDefinition(210, "Data Evento", False, False)>
        Public Property DataEvento As String
        'CodiceEntrata
        <ExportDefinition(220, "Cod.Entrata", False, False)>
        Public Property CodiceEntrata As String
        'ModalitaPagamento
        <ExportDefinition(230, "Modalità Pagamento", False, False)>
        Public Property ModalitaPagamento As String
        'ImportoCaricoOriginario
        <ExportDefinition(240, "Importo carico originario", False, False)>
        Public Property ImportoCaricoOriginario As String
        'IdPartita
        <ExportDefinition(250, "Identificativo Partita", False, False)>
        Public Property IdPartita As String
        'ImportoCaricoRiscosso
        <ExportDefinition(260, "Importo carico riscosso", False, False)>
        Public Property ImportoCaricoRiscosso As String

    End Class
    ''' <summary>
    ''' The UNO detail record for one FR4 row. The office column is built with the beneficiary
    ''' office code, and both amounts are divided by 100.
    ''' </summary>
    Public Class UnoSDRRecordFR4 : Inherits UnoSDRRecordBase
        'AnnoNumeroRuolo
        <ExportDefinition(200, "Anno/num. Ruolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        'DataRiversamento
        <ExportDefinition(210, "Data Riversam.", False, False)>
        Public Property DataRiversamento As String
        'Ufficio
        <ExportDefinition(220, "Ufficio", False, False)>
        Public Property Ufficio As String
        'ImportoCarico
        <ExportDefinition(230, "Importo carico", False, False)>
        Public Property ImportoCarico As String
        'ImportoVersare
        <ExportDefinition(240, "Importo da versare", False, False)>
        Public Property ImportoVersare As String
        'IdPartita
        <ExportDefinition(250, "Identificativo Partita", False, False)>
        Public Property IdPartita As String
    End Class
#End Region
#Region "MOLTI-SDR"
    ''' <summary>
    ''' The subset of indicators shared by every MOLTI record type, numbered 1 to 90. Each derived
    ''' class numbers its own columns from 100 upward.
    ''' </summary>
    Public Class MoltiSDRRecordBase
        Inherits ReportRecord
        'TotImportoCarico
        <ExportDefinition(1, "TotImporto carico", False, True)>
        Public Property TotImportoCarico As String

        'TotImportoCaricoRiscosso
        <ExportDefinition(4, "TotImporto carico riscosso", False, True)>
        Public Property TotImportoCaricoRiscosso As String

        '.161 Presenza SDR
        <ExportDefinition(8, "Presenza SDR", False, True)>
        Public Property PresenzaSDR As String

        'DataSottoscrizioneRuolo
        <ExportDefinition(9, "Data sottoscrizione ruolo", False, True)>
        Public Property DataSottoscrizioneRuolo As String

        'DataPresaCaricoRuolo
        <ExportDefinition(10, "Data presa in carico ruolo", False, True)>
        Public Property DataPresaCaricoRuolo As String

        'RuoloSenzaFR3InizioRiscossione
        <ExportDefinition(12, "Ruolo senza record FR3 di inizio riscossione", False, True)>
        Public Property RuoloSenzaFR3InizioRiscossione As String

        'NumFR1TipoN
        <ExportDefinition(20, "N° FR1 di tipo N", False, True)>
        Public Property NumFR1TipoN As String

        'EsitoNotifica
        <ExportDefinition(30, "EsitoNotifica", False, True)>
        Public Property EsitoNotifica As String

        'NumFR1TipoE
        <ExportDefinition(40, "N° FR1 di tipo E", False, True)>
        Public Property NumFR1TipoE As String
        'EventoEDataUltimaNotifica
        <ExportDefinition(50, "Data ultima notifica proc.esec.", False, True)>
        Public Property EventoEDataUltimaNotifica As String
        'Provvedimenti
        <ExportDefinition(60, "N°Provvedimenti FR2", False, True)>
        Public Property Provvedimenti As String
        'Inesigibilita
        <ExportDefinition(70, "Inesigibilità", False, True)>
        Public Property Inesigibilita As String
        'Discarichi
        <ExportDefinition(75, "Discarichi", False, True)>
        Public Property Discarichi As String
        'ConteggioRuoli
        <ExportDefinition(80, "Ruoli", False, True)>
        Public Property ConteggioRuoli As String
        'CFPIVADebitore
        <ExportDefinition(90, "Cod.Fisc/P.IVA debitore", False, True)>
        Public Property CFPIVADebitore As String
    End Class
    ''' <summary>
    ''' The MOLTI summary record. Its identity fields, FR1 entry-code summary and registry data
    ''' follow the base columns.
    ''' </summary>
    Public Class MoltiSDRRecordR7A
        Inherits MoltiSDRRecordBase
        '.99 Cognome/Denominazione
        <ExportDefinition(100, "Cognome/Denominazione", False, False)>
        Public Property CognomeDenominazione As String
        '.100 Nome
        <ExportDefinition(110, "Nome", False, False)>
        Public Property Nome As String
        '.101 AnnoRiferimento
        <ExportDefinition(120, "AnnoRiferimento", False, False)>
        Public Property AnnoRiferimento As String
        '.102 Ufficio
        <ExportDefinition(130, "Ufficio", False, False)>
        Public Property Ufficio As String
        '.103 AnnoNumeroRuolo
        <ExportDefinition(140, "AnnoNumeroRuolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        '.104riepCod ENT
        <ExportDefinition(150, "Riep.Cod.Entrata(FR1)", False, False)>
        Public Property RiepCodEntrata As String


        <ExportDefinition(200, "Data di decesso", False, False)>
        Public Property DataDecesso As String

        <ExportDefinition(210, "Indirizzo residenza attuale", False, False)>
        Public Property IndirizzoResidenzaAttuale As String
    End Class
    ''' <summary>
    ''' The MOLTI detail record for one R7E article, filled like its UNO and NO counterparts.
    ''' </summary>
    Public Class MoltiSDRRecordR7E
        Inherits MoltiSDRRecordBase

        'Importo articolo di ruolo
        <ExportDefinition(100, "Importo articolo di ruolo", False, False)>
        Public Property ImportoArticoloRuolo As String

        'Importo Carico
        <ExportDefinition(105, "Importo carico", False, False)>
        Public Property ImportoCarico As String


        'Cod.Entrata 
        <ExportDefinition(110, "Cod.Entrata", False, False)>
        Public Property CodEntrata As String
        'AnnoRif.
        <ExportDefinition(120, "AnnoRif.", False, False)>
        Public Property AnnoRiferimento As String
        'Ufficio
        <ExportDefinition(130, "Ufficio", False, False)>
        Public Property Ufficio As String
        'num rate
        <ExportDefinition(140, "Num.rate", False, False)>
        Public Property NumRate As String
    End Class
    ''' <summary>
    ''' The MOLTI detail record for one FR1 event. IdAvviso distinguishes the several notices this
    ''' output can contain.
    ''' </summary>
    Public Class MoltiSDRRecordFR1
        Inherits MoltiSDRRecordBase
        'AnnoNumeroRuolo
        <ExportDefinition(100, "Anno/num. Ruolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        'DataEvento
        <ExportDefinition(110, "Data Evento", False, False)>
        Public Property DataEvento As String
        'AnnoRif.
        <ExportDefinition(120, "AnnoRif.", False, False)>
        Public Property AnnoRiferimento As String
        'Ufficio
        <ExportDefinition(130, "Ufficio", False, False)>
        Public Property Ufficio As String
        'TipoEvento
        <ExportDefinition(140, "Tipo evento", False, False)>
        Public Property TipoEvento As String
        'EsitoNotificaDettaglio
        <ExportDefinition(150, "EsitoNotifica", False, False)>
        Public Property EsitoNotificaDettaglio As String
        'IdPartita
        <ExportDefinition(160, "Identificativo Partita", False, False)>
        Public Property IdPartita As String
        'IdAvviso
        <ExportDefinition(170, "Identificativo Avviso", False, False)>
        Public Property IdAvviso As String

        'ImportoCarico
        <ExportDefinition(180, "Importo carico", False, False)>
        Public Property ImportoCarico As String


        'CodiceEntrata
        <ExportDefinition(190, "Cod.Entrata", False, False)>
        Public Property CodiceEntrata As String

    End Class
    ''' <summary>
    ''' The MOLTI detail record for one FR2 event found by tax code and roll.
    ''' </summary>
    Public Class MoltiSDRRecordFR2
        Inherits MoltiSDRRecordBase

        'AnnoNumeroRuolo;"
        <ExportDefinition(100, "Anno/num. Ruolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        '''DataEvento
        <ExportDefinition(110, "Data Evento", False, False)>
        Public Property DataEvento As String
        'CodiceEntrata
        <ExportDefinition(120, "Cod.Entrata", False, False)>
        Public Property CodiceEntrata As String
        'TipoEvento
        <ExportDefinition(130, "Tipo Evento", False, False)>
        Public Property TipoEvento As String
        'NumRate
        <ExportDefinition(140, "Num.Rate", False, False)>
        Public Property NumRate As String
        'IdPartita
        <ExportDefinition(150, "Identificativo Partita", False, False)>
        Public Property IdPartita As String
        'Importocarico
        <ExportDefinition(160, "Importo carico", False, False)>
        Public Property ImportoCarico As String

    End Class
    ''' <summary>
    ''' The MOLTI detail record for one FR3 payment. Only ImportoCaricoRiscosso is divided by 100.
    ''' </summary>
    Public Class MoltiSDRRecordFR3
        Inherits MoltiSDRRecordBase
        'AnnoNumeroRuolo
        <ExportDefinition(100, "Anno/num. Ruolo", False, False)>
        Public Property AnnoNumeroRuolo As String
        'DataEvento
        <ExportDefinition(110, "Data Evento", False, False)>
        Public Property DataEvento As String
        'CodiceEntrata
        <ExportDefinition(120, "Cod.Entrata", False, False)>
        Public Property CodiceEntrata As String
        'ModalitaPagamento
        <ExportDefinition(130, "Modalità Pagamento", False, False)>
        Public Property ModalitaPagamento As String
        'ImportoCaricoOriginario
        <ExportDefinition(140, "Importo carico originario", False, False)>
        Public Property ImportoCaricoOriginario As String
        'IdPartita
        <ExportDefinition(150, "Identificativo Partita", False, False)>
        Public Property IdPartita As String
        'ImportoCaricoRiscosso
        <ExportDefinition(160, "Importo carico riscosso", False, False)>
        Public Property ImportoCaricoRiscosso As String

    End Class

#End Region
#End Region

End Class
End Namespace
