' Classifies each property from the TARSU (waste tax) declarations by comparing it with the SISTER
' metric data, and writes it to one of five report files for a database clean-up check.
' Elaborazione1Avvia drives the run: it opens the five report writers and an error log, loads the
' identifiers to check, and for each one loads the declaration, holder, metric, cadastre, Docfa
' and ICI data. It then asks Elaborazione1OttieniCasisticaReport for a case and passes the loaded
' tables to the matching Elaborazione1StampaReportN writer. For properties with no metric data,
' the succession and lease helpers add metric units reached through related tax codes. Progress,
' error and per-report counters live in fields that callers read through properties and the
' AvanzamentoElaborazione1 event.
Imports System.IO
Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Backing field for ConnessionUtilizzare; Elaborazione1Avvia replaces it with a new connection
    ''' from DB.GetNewConnection at the start of every run.
    ''' </summary>
    Private mConnessioneUtilizzare As Data.Common.DbConnection

    Public Sub New()
    End Sub

    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    Private Const PERCENTUALE_SUPERFICIE_TASSARE As Double = 80

#Region "Verifica 1"

    ''' <summary>
    ''' Raised synchronously once per record, before that record's data is loaded, so handlers see
    ''' Elaborazione1ProgressoCorrente already counting the record in progress against
    ''' Elaborazione1NumeroRecordElaborare.
    ''' </summary>
    Public Event AvanzamentoElaborazione1 As AvanzamentoElaborazione1Delegato

    ''' <summary>
    ''' Set to True by Elaborazione1Annulla and reset to False at the start of each run; the loop
    ''' checks it only after a record has been fully processed.
    ''' </summary>
    Private mElaborazione1Annullata As Boolean

    ''' <summary>
    ''' Backing field for Elaborazione1NumeroErrori, counting records whose processing threw; reset
    ''' to zero at the start of each run.
    ''' </summary>
    Private mElaborazioneNumeroErrori As Integer
    ''' <summary>
    ''' Count of records started in the current run, raised before each record so it runs from 1 up
    ''' to the number of records to process.
    ''' </summary>
    Private mElaborazione1ProgressoCorrente As Integer
    Private mElaborazione1NumeroRecordElaborare As Integer

    ''' <summary>
    ''' Per-report tallies, one for each report file; Elaborazione1Avvia only increments them, so
    ''' they start from whatever value they held before the run.
    ''' </summary>
    Private mElaborazione1NumeroVerificheReport1 As Integer
    Private mElaborazione1NumeroVerificheReport2 As Integer
    Private mElaborazione1NumeroVerificheReport3 As Integer
    Private mElaborazione1NumeroVerificheReport4 As Integer
    Private mElaborazione1NumeroVerificheReport5 As Integer

    Public ReadOnly Property Elaborazione1Annullata() As Boolean
        Get
            Return mElaborazione1Annullata
        End Get
    End Property

    Public Property Elaborazione1NumeroErrori() As Integer
        Get
            Return mElaborazioneNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mElaborazioneNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag: the record in progress is completed and written before the loop closes
    ''' the files and exits, and lines already written stay in the reports.
    ''' </summary>
    Public Sub Elaborazione1Annulla()
        mElaborazione1Annullata = True
    End Sub

    Public Property Elaborazione1ProgressoCorrente() As Integer
        Get
            Return mElaborazione1ProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mElaborazione1ProgressoCorrente = value
        End Set
    End Property

    Public Property Elaborazione1NumeroRecordElaborare() As Integer
        Get
            Return mElaborazione1NumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mElaborazione1NumeroRecordElaborare = value
        End Set
    End Property

    Public Property Elaborazione1NumeroVerificheReport1() As Integer
        Get
            Return mElaborazione1NumeroVerificheReport1
        End Get
        Set(ByVal value As Integer)
            mElaborazione1NumeroVerificheReport1 = value
        End Set
    End Property

    Public Property Elaborazione1NumeroVerificheReport2() As Integer
        Get
            Return mElaborazione1NumeroVerificheReport2
        End Get
        Set(ByVal value As Integer)
            mElaborazione1NumeroVerificheReport2 = value
        End Set
    End Property

    Public Property Elaborazione1NumeroVerificheReport3() As Integer
        Get
            Return mElaborazione1NumeroVerificheReport3
        End Get
        Set(ByVal value As Integer)
            mElaborazione1NumeroVerificheReport3 = value
        End Set
    End Property

    Public Property Elaborazione1NumeroVerificheReport4() As Integer
        Get
            Return mElaborazione1NumeroVerificheReport4
        End Get
        Set(ByVal value As Integer)
            mElaborazione1NumeroVerificheReport4 = value
        End Set
    End Property

    Public Property Elaborazione1NumeroVerificheReport5() As Integer
        Get
            Return mElaborazione1NumeroVerificheReport5
        End Get
        Set(ByVal value As Integer)
            mElaborazione1NumeroVerificheReport5 = value
        End Set
    End Property

    ''' <summary>
    ''' Picks the report for one property from its metric rows and the surface percentage
    ''' difference, comparing that percentage with a symmetric tolerance given as text; only the
    ''' first metric row is inspected.
    ''' </summary>
    Public Function Elaborazione1OttieniCasisticaReport(ByVal tblImmobiliDenunceTarsu As DataTable, ByVal tblImmobiliDatiMetriciSister As DataTable, ByVal tblImmobiliCatastoSister As DataTable, ByVal Elaborazione1MarginePercentualeSup80 As String) As Elaborazione1CasisticaReport

        ' An empty tolerance is treated as zero, so the percentage must be exactly zero to land in
        ' report 4.
        If Elaborazione1MarginePercentualeSup80 = "" Then Elaborazione1MarginePercentualeSup80 = "0"

        'Report 5
        If tblImmobiliDatiMetriciSister Is Nothing OrElse tblImmobiliDatiMetriciSister.Rows.Count = 0 Then
            ' No metric rows at all (or no table) means the property exists only in the TARSU
            ' declarations, which is report 5.
            Return Elaborazione1CasisticaReport.ImmobiliSoloDenunceTarsu
        ElseIf tblImmobiliDatiMetriciSister IsNot Nothing AndAlso tblImmobiliDatiMetriciSister.Rows.Count > 0 AndAlso (tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString = "" Or tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString = "0") Then
            'Report 1
            Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficie0
        ElseIf tblImmobiliDatiMetriciSister IsNot Nothing AndAlso tblImmobiliDatiMetriciSister.Rows.Count > 0 Then

            ' Reached only when the first metric row has a Superficie other than the exact text ""
            ' or "0"; the percentage comes from the declaration rows and the surface computed from
            ' the metric rows by the two helpers.
            Dim Elaborazione1PercentualeSuperfice As Double = Fn.cnDbl(Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)))

            'Report 2
            If Elaborazione1PercentualeSuperfice - Fn.cnDbl(Elaborazione1MarginePercentualeSup80) > 0 Then
                ' Above the tolerance band: with tolerance "5", a difference of 7 gives 7 - 5 = 2
                ' > 0, so report 2.
                Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieSup80
                'Report 3
            ElseIf Elaborazione1PercentualeSuperfice + Fn.cnDbl(Elaborazione1MarginePercentualeSup80) < 0 Then
                ' Below the band: with tolerance "5", a difference of -6 gives -6 + 5 = -1 < 0, so
                ' report 3.
                Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieInf80
                'Report 4
            Else
                ' Inside the closed band from -tolerance to +tolerance: with tolerance "5",
                ' differences of 3, 5 or -5 all give report 4.
                Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieUguale80
            End If
        Else
            Return Elaborazione1CasisticaReport.AltreCasistiche
        End If

    End Function

    ''' <summary>
    ''' Runs the whole check: it opens the outputs, loops over the filtered identifiers, loads the
    ''' related data for each, classifies it and writes it to one report. Record-level exceptions
    ''' are logged and skipped. Exceptions outside the loop propagate once the Finally block has
    ''' closed whatever was opened.
    ''' </summary>
    Public Sub Elaborazione1Avvia(ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroSoloAttive As Boolean, ByVal filtroCategoria As String, ByVal fIDCatastoSister As String, ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean, ByVal includiIdentificativiSoloFoglioNumero As Boolean, ByVal Elaborazione1MarginePercentualeSup80 As String, ByVal fileOutput As String)

        '2015-10-07 Elaborazione 1 modifiche richieste
        '2015-10-20 aggiunto 5 report

        Dim log_CF_PIVA As New List(Of String)
        ' Declared as Nothing before the Try so the Finally block can close only the writers that
        ' were actually created if opening fails partway.
        Dim BonificaBancaDati1ReportSuperficie0 As StreamWriter = Nothing
        Dim BonificaBancaDati1ReportMaggiore80 As StreamWriter = Nothing
        Dim BonificaBancaDati1ReportMinore80 As StreamWriter = Nothing
        Dim BonificaBancaDati1ReportUguale80 As StreamWriter = Nothing
        Dim BonificaBancaDati1ReportNonTrovato As StreamWriter = Nothing
        Dim sw As StreamWriter = Nothing
        Try
        ' Each report path is fileOutput with a suffix inserted before its last four characters,
        ' e.g. "C:\out\rep.csv" becomes "C:\out\rep_E1_Rep1_DatiMetriciSup0.csv"; this assumes a
        ' three-letter extension, and a name shorter than four characters makes Insert throw.
        ' False overwrites existing files, and Encoding.Default uses the system ANSI code page.
        BonificaBancaDati1ReportSuperficie0 = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep1_DatiMetriciSup0"), False, System.Text.Encoding.Default)
        BonificaBancaDati1ReportMaggiore80 = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep2_DenunceSupDatiMetrici"), False, System.Text.Encoding.Default)
        BonificaBancaDati1ReportMinore80 = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep3_DenunceInfDatiMetrici"), False, System.Text.Encoding.Default)
        BonificaBancaDati1ReportUguale80 = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep4_DenunceUgualeDatiMetrici"), False, System.Text.Encoding.Default)
        BonificaBancaDati1ReportNonTrovato = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep5_NonTrovatoDatiMetrici"), False, System.Text.Encoding.Default)
        ' The timestamp to the second gives each run its own error log, unless two runs start
        ' within the same second.
        Dim nomeFileErrore As String = String.Format("report15Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        ' A bare file name, so the log is created in the process's current working directory, with
        ' StreamWriter's default UTF-8 encoding rather than the reports' ANSI encoding.
        sw = New StreamWriter(nomeFileErrore)

        'Setto le connessioni per le elaborazioni multi thread
        ConnessionUtilizzare = DB.GetNewConnection

        'Prendo tutti gli identificativi nella denunciaTarsu da analizzare
        Dim tblImmobiliDenunceTarsu As DataTable = Elaborazione1OttieniIdentificativiImmobiliAnalizzare(filtroSezione, filtroFoglio, filtroNumero, "", filtroCategoria, filtroSoloAttive, includiIdentificativiSoloFoglioNumero)

        'Loop su tutti gli identificativi da analizzare
        mElaborazione1Annullata = False
        ' Progress and errors are reset for each run before the total is published, so event
        ' handlers never see leftover values from a previous run.
        Elaborazione1ProgressoCorrente = 0
        Elaborazione1NumeroErrori = 0
        Elaborazione1NumeroRecordElaborare = tblImmobiliDenunceTarsu.Rows.Count

        ' Zero identifiers means no iterations: the five report files and the error log are still
        ' created, empty, and then closed by Finally.
        For i As Integer = 0 To tblImmobiliDenunceTarsu.Rows.Count - 1

            ' Per-record Try: an exception in any lookup or report write is logged and the loop
            ' moves on to the next identifier.
            Try

                Elaborazione1ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione1()

                '******************************************
                'Elaborazione
                Dim tblImmobiliDenunceTarsuDaCodiceContrib As DataTable = Nothing
                Dim tblIntestatariDenunceTarsuDaCodiceContrib As DataTable = Nothing
                Dim tblImmobiliDatiMetriciSister As DataTable = Nothing
                Dim tblIntestatariDatiMetriciSister As DataTable = Nothing
                Dim tblImmobiliCatastoSister As DataTable = Nothing
                Dim tblIntestatariCatastoSister As DataTable = Nothing
                Dim tblImmobiliDocfaSister As DataTable = Nothing

                ' The tax-code list is reused across iterations and cleared here so each record
                ' searches ICI, metric units, successions and leases only with its own holder's
                ' codes.
                log_CF_PIVA.Clear()
                Dim tblImmobiliDatiMetriciTarsu As DataTable = Nothing
                Dim tblLocazioni As DataTable = Nothing
                Dim tblSuccessioni As DataTable = Nothing
                Dim tblOggettiIci As DataTable = Nothing

                'Carico i dati per elaborare e per stampare il report (Denunce TARSU, CatastoSister, Docfa)
                'Cerco l'immobile di denuncia (locato)
                tblImmobiliDenunceTarsuDaCodiceContrib = Elaborazione1OttieniImmobiliDenunceTarsu(tblImmobiliDenunceTarsu.Rows(i)("NumeroDenuncia").ToString, tblImmobiliDenunceTarsu.Rows(i)("CodiceContribuenteTARSU").ToString, tblImmobiliDenunceTarsu.Rows(i)("CodiceOggetto").ToString)

                'Cerco gli intestatari
                If tblImmobiliDenunceTarsuDaCodiceContrib.Rows.Count > 0 Then tblIntestatariDenunceTarsuDaCodiceContrib = Elaborazione1OttieniIntestatariDenunceTarsu(tblImmobiliDenunceTarsuDaCodiceContrib.Rows(0)("CodiceContribuente").ToString)

                'Cerco i dati metrici
                If tblIntestatariDenunceTarsuDaCodiceContrib.Rows.Count > 0 Then
                    ' Only the first holder contributes codes, and blank or whitespace-only fiscal
                    ' codes and VAT numbers are left out so they never enter the search filters.
                    If tblIntestatariDenunceTarsuDaCodiceContrib.Rows(0)("CodiceFiscale").ToString.Trim <> "" Then log_CF_PIVA.Add(tblIntestatariDenunceTarsuDaCodiceContrib.Rows(0)("CodiceFiscale").ToString)
                    If tblIntestatariDenunceTarsuDaCodiceContrib.Rows(0)("PartitaIVA").ToString.Trim <> "" Then log_CF_PIVA.Add(tblIntestatariDenunceTarsuDaCodiceContrib.Rows(0)("PartitaIVA").ToString)
                End If

                ' The metric lookup is tried with True first and repeated with False only when
                ' that returns no rows; the same two-step pattern is used for the cadastre lookup
                ' below.
                tblImmobiliDatiMetriciSister = Elaborazione1OttieniImmobileDatiMetriciTarsu(tblImmobiliDenunceTarsu.Rows(i)("SezioneCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("FoglioCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("SubalternoCatastale").ToString, True)

                If tblImmobiliDatiMetriciSister.Rows.Count = 0 Then
                    tblImmobiliDatiMetriciSister = Elaborazione1OttieniImmobileDatiMetriciTarsu(tblImmobiliDenunceTarsu.Rows(i)("SezioneCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("FoglioCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("SubalternoCatastale").ToString, False)
                End If

                'Cerco gli intestatari
                If tblImmobiliDatiMetriciSister.Rows.Count > 0 Then
                    ' Holders are looked up only for the first metric unit found, by its Uiu_Id.
                    tblIntestatariDatiMetriciSister = Elaborazione1OttieniIntestatarioDatiMetriciTarsu(tblImmobiliDatiMetriciSister.Rows(0)("Uiu_Id").ToString)
                End If

                'Cerco i dati Catasto Sister
                tblImmobiliCatastoSister = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister, tblImmobiliDenunceTarsu.Rows(i)("SezioneCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("FoglioCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("SubalternoCatastale").ToString, True)

                If tblImmobiliCatastoSister.Rows.Count = 0 Then
                    tblImmobiliCatastoSister = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister, tblImmobiliDenunceTarsu.Rows(i)("SezioneCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("FoglioCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("SubalternoCatastale").ToString, False)
                End If

                If tblImmobiliCatastoSister.Rows.Count > 0 Then
                    ' Cadastre holders are keyed on both the import id and the property identifier
                    ' of the first cadastre row.
                    tblIntestatariCatastoSister = Elaborazione1OttieniIntestatariCatastoSISTER(tblImmobiliCatastoSister.Rows(0)("fIDImport").ToString, tblImmobiliCatastoSister.Rows(0)("IdentificativoImmobile").ToString)
                End If

                'Cerco i dati Docfa Sister
                tblImmobiliDocfaSister = Elaborazione1DocfaRicercaIdentificativo(tblImmobiliDenunceTarsu.Rows(i)("SezioneCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("FoglioCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("NumeroMappaleCatastale").ToString, "", tblImmobiliDenunceTarsu.Rows(i)("SubalternoCatastale").ToString)

                'Cerco i dati Ici
                tblOggettiIci = Elaborazione1OggettiICIRicercaIdentificativo(tblImmobiliDenunceTarsu.Rows(i)("SezioneCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("FoglioCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDenunceTarsu.Rows(i)("SubalternoCatastale").ToString)

                ' When no ICI object matches the cadastral identifier, ICI objects are searched by
                ' the holder's fiscal code and VAT number instead.
                If tblOggettiIci.Rows.Count = 0 Then
                    tblOggettiIci = Elaborazione1OggettiICIRicercaCodiceFiscale(log_CF_PIVA)
                End If

                ' Each record is classified once and goes to at most one report; a case not listed
                ' here is neither counted nor written.
                Select Case Elaborazione1OttieniCasisticaReport(tblImmobiliDenunceTarsuDaCodiceContrib, tblImmobiliDatiMetriciSister, tblImmobiliCatastoSister, Elaborazione1MarginePercentualeSup80)

                    'Report 1
                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficie0
                        ' Each report counter is incremented just before its writer is called, so
                        ' a record whose write throws is still counted in that report as well as
                        ' in the error count.
                        Elaborazione1NumeroVerificheReport1 += 1
                        Elaborazione1StampaReport1(BonificaBancaDati1ReportSuperficie0, tblImmobiliDenunceTarsuDaCodiceContrib, tblIntestatariDenunceTarsuDaCodiceContrib, tblImmobiliDatiMetriciSister, tblIntestatariDatiMetriciSister, tblImmobiliDocfaSister, tblOggettiIci, tipoConfrontoIndirizzo, includiConfrontoCivico)

                        'Report 2
                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieSup80
                        Elaborazione1NumeroVerificheReport2 += 1
                        Elaborazione1StampaReport2(BonificaBancaDati1ReportMaggiore80, tblImmobiliDenunceTarsuDaCodiceContrib, tblIntestatariDenunceTarsuDaCodiceContrib, tblImmobiliDatiMetriciSister, tblIntestatariDatiMetriciSister, tblImmobiliDocfaSister, tblOggettiIci, tipoConfrontoIndirizzo, includiConfrontoCivico)

                        'Report 3
                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieInf80
                        Elaborazione1NumeroVerificheReport3 += 1
                        Elaborazione1StampaReport3(BonificaBancaDati1ReportMinore80, tblImmobiliDenunceTarsuDaCodiceContrib, tblIntestatariDenunceTarsuDaCodiceContrib, tblImmobiliDatiMetriciSister, tblIntestatariDatiMetriciSister, tblImmobiliDocfaSister, tblOggettiIci, tipoConfrontoIndirizzo, includiConfrontoCivico)

                        'Report 4
                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieUguale80
                        Elaborazione1NumeroVerificheReport4 += 1
                        Elaborazione1StampaReport4(BonificaBancaDati1ReportUguale80, tblImmobiliDenunceTarsuDaCodiceContrib, tblIntestatariDenunceTarsuDaCodiceContrib, tblImmobiliDatiMetriciSister, tblIntestatariDatiMetriciSister, tblImmobiliDocfaSister, tblOggettiIci, tipoConfrontoIndirizzo, includiConfrontoCivico)

                        'Report 5
                    Case Elaborazione1CasisticaReport.ImmobiliSoloDenunceTarsu

                        'Verifico che non ci siano successioni    
                        tblImmobiliDatiMetriciTarsu = Elaborazione1OttieniImmobiliDatiMetriciTarsu(log_CF_PIVA)
                        ' For report 5, metric units are first looked for directly by the holder's
                        ' tax codes; only if none are found are successions and leases searched
                        ' and their related units used. If the first search finds units, the
                        ' succession and lease tables stay Nothing when passed to the report.
                        If tblImmobiliDatiMetriciTarsu.Rows.Count = 0 Then
                            tblSuccessioni = Elaborazione1OttieniSuccessioni(log_CF_PIVA)
                            tblLocazioni = Elaborazione1OttieniLocazione(log_CF_PIVA)
                            tblImmobiliDatiMetriciTarsu = Elaborazione1SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(tblSuccessioni, tblLocazioni)
                        End If

                        Elaborazione1NumeroVerificheReport5 += 1
                        Elaborazione1StampaReport5(BonificaBancaDati1ReportNonTrovato, tblImmobiliDenunceTarsuDaCodiceContrib, tblIntestatariDenunceTarsuDaCodiceContrib, tblImmobiliDocfaSister, tblImmobiliCatastoSister, tblSuccessioni, tblLocazioni, tblOggettiIci, tblImmobiliDatiMetriciTarsu)

                End Select
                '******************************************

                If Elaborazione1Annullata Then
                    ' Cancellation closes the writers here and exits; Exit Sub still runs the
                    ' outer Finally block.
                    sw.Close()
                    BonificaBancaDati1ReportSuperficie0.Close()
                    BonificaBancaDati1ReportMaggiore80.Close()
                    BonificaBancaDati1ReportMinore80.Close()
                    BonificaBancaDati1ReportUguale80.Close()
                    BonificaBancaDati1ReportNonTrovato.Close()
                    Exit Sub
                End If

            Catch ex As Exception

                ' The log line records the loop index and the four cadastral parts of the failing
                ' identifier so the record can be found again; processing continues with the next
                ' one.
                Elaborazione1NumeroErrori += 1
                sw.WriteLine("Errore durante l'elaborazione del dettaglio " & i.ToString & ",Sez:'" & tblImmobiliDenunceTarsu.Rows(i)("SezioneCatastale").ToString & "',Fog:'" & tblImmobiliDenunceTarsu.Rows(i)("FoglioCatastale").ToString & "',Num:'" & tblImmobiliDenunceTarsu.Rows(i)("NumeroMappaleCatastale").ToString & "',Sub:'" & tblImmobiliDenunceTarsu.Rows(i)("SubalternoCatastale").ToString & "'" _
                             & " Err:" & ex.Message)

            End Try

        Next

        Finally
        ' Runs on normal completion, on cancellation and on exceptions outside the loop, closing
        ' each writer that was opened.
        If sw IsNot Nothing Then sw.Close()
        If BonificaBancaDati1ReportSuperficie0 IsNot Nothing Then BonificaBancaDati1ReportSuperficie0.Close()
        If BonificaBancaDati1ReportMaggiore80 IsNot Nothing Then BonificaBancaDati1ReportMaggiore80.Close()
        If BonificaBancaDati1ReportMinore80 IsNot Nothing Then BonificaBancaDati1ReportMinore80.Close()
        If BonificaBancaDati1ReportUguale80 IsNot Nothing Then BonificaBancaDati1ReportUguale80.Close()
        If BonificaBancaDati1ReportNonTrovato IsNot Nothing Then BonificaBancaDati1ReportNonTrovato.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Gathers tax codes and cadastral identifiers from the successions and leases, then returns
    ''' the distinct metric unit ids that match either an identifier or a code. It returns Nothing
    ''' when both input tables are missing or empty, and that Nothing is what report 5 then
    ''' receives.
    ''' </summary>
    Public Function Elaborazione1SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(ByVal tblSuccessioni As DataTable, ByVal tblLocazioni As DataTable)

        ' The non-short-circuit And is harmless here because each side already guards against
        ' Nothing with OrElse.
        If (tblSuccessioni Is Nothing OrElse tblSuccessioni.Rows.Count = 0) And (tblLocazioni Is Nothing OrElse tblLocazioni.Rows.Count = 0) Then
            Return Nothing
        End If

        Dim lstCF_PIVA As New List(Of String)
        Dim lstIdentificativi As New List(Of IdentificativoCatastale)
        Dim sQry As String
        Dim tblRis As DataTable

        'Prendo tutti gli eredi
        If tblSuccessioni IsNot Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then

            For k As Integer = 0 To tblSuccessioni.Rows.Count - 1

                Dim tblSuccessioneDefunti As DataTable = Successioni.DettaglioDefunto(tblSuccessioni.Rows(k)("fiddefunto").ToString)

                Dim tblSuccessioneImmobili As DataTable = Successioni.DettaglioImmobili(tblSuccessioni.Rows(k)("fiddefunto").ToString)

                ' For each deceased the first detail row supplies the deceased's fiscal code,
                ' every heir row adds a code, and every property row adds an identifier with an
                ' empty fourth part.
                Dim tblSuccessioneEredi As DataTable = Successioni.DettaglioEredi(tblSuccessioni.Rows(k)("fiddefunto").ToString)

                'Defunti
                lstCF_PIVA.Add(tblSuccessioneDefunti.Rows(0)("CFDefunto").ToString)

                'Eredi
                For Each rw As DataRow In tblSuccessioneEredi.Rows
                    lstCF_PIVA.Add(rw("CFErede").ToString)
                Next

                'Immobili
                For Each rw As DataRow In tblSuccessioneImmobili.Rows
                    lstIdentificativi.Add(New IdentificativoCatastale(rw("Sezione").ToString, rw("Foglio").ToString, rw("Particella1").ToString, "", rw("Subalterno1").ToString))
                Next

            Next

        End If

        'Prendo eventuali locazioni
        If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then

            For k As Integer = 0 To tblLocazioni.Rows.Count - 1

                ' TipoFlusso holds the integer value of a Locazioni.TipoImport member as text,
                ' written into each row by the query in Elaborazione1OttieniLocazione, so both
                ' sides are built the same way with Fn.cnInt(...).ToString.
                Select Case tblLocazioni.Rows(k)("TipoFlusso").ToString

                    'Locatari
                    Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString
                        ' Both kinds of electronic contract contribute the subjects' fiscal codes
                        ' and the leased property identifiers.
                        Dim tblLocatari As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(k)("IDDati").ToString)
                        Dim tblImmobili As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(k)("IDDati").ToString)

                        For Each rw As DataRow In tblLocatari.Rows
                            lstCF_PIVA.Add(rw("CodiceFiscale").ToString)
                        Next

                        For Each rw As DataRow In tblImmobili.Rows
                            lstIdentificativi.Add(New IdentificativoCatastale(rw("SezioneUrbana").ToString, rw("Foglio").ToString, rw("Particella").ToString, "", rw("Subalterno").ToString))
                        Next

                        'Intestatari
                    Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString
                        ' Manual lease deeds contribute only the subjects' fiscal codes; no
                        ' property identifiers are taken from them.
                        Dim tblIntestatari As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(k)("IDDati").ToString)

                        For Each rw As DataRow In tblIntestatari.Rows
                            lstCF_PIVA.Add(rw("CodiceFiscale").ToString)
                        Next
                End Select

            Next

        End If

        'Cerco gli immobili
        tblRis = Nothing
        ' Three SELECTs joined by UNION, which also drops duplicate Uiu_Id values when a unit
        ' matches more than one branch.
        sQry = "  SELECT Identificativo.Uiu_Id "
        sQry &= " FROM Identificativo "
        ' The 1=0 seed lets each identifier be appended as "OR (...)"; with no identifiers this
        ' branch matches no rows.
        sQry &= " WHERE (1=0 "
        For Each subitem As IdentificativoCatastale In lstIdentificativi
            ' IsNULL turns NULL columns into empty strings, so an identifier part built from an
            ' empty value, such as a missing section, matches a NULL column.
            sQry &= "     OR (   " & DB.IsNULL("SezUrb", "''") & "=" & DB.fStr(subitem.Sezione)
            sQry &= "        AND " & DB.IsNULL("Foglio", "''") & "= " & DB.fStr(subitem.Foglio)
            sQry &= "        AND " & DB.IsNULL("Numero", "''") & "= " & DB.fStr(subitem.Numero)
            sQry &= "        AND " & DB.IsNULL("Sub", "''") & "=" & DB.fStr(subitem.Subalterno) & ")"
        Next
        sQry &= "       )"
        sQry &= " UNION "
        sQry &= " SELECT Soggetti.Uiu_Id "
        sQry &= " FROM Soggetti "
        sQry &= "    INNER JOIN Pf ON Soggetti.IDImport=Pf.IDImport AND Soggetti.Soggetti_Id=Pf.Soggetti_Id "
        ' Units are matched through their subjects in both the Pf and Pnf tables, each joined on
        ' the same import id and subject id, using the collected fiscal codes.
        sQry &= " WHERE " & DB.InFilter(lstCF_PIVA, "Pf.CF", False, False)
        sQry &= " UNION "
        sQry &= " SELECT  Soggetti.Uiu_Id "
        sQry &= " FROM Soggetti "
        sQry &= "    INNER JOIN Pnf ON Soggetti.IDImport=Pnf.IDImport AND Soggetti.Soggetti_Id=Pnf.Soggetti_Id "
        sQry &= " WHERE " & DB.InFilter(lstCF_PIVA, "Pnf.CF", False, False)
        ' Runs against the TARSU database, unlike the succession query, which runs against
        ' DBGallarex.
        DBTarsu.ExecQry(sQry, tblRis, Nothing, Nothing)

        Return tblRis

    End Function

    ''' <summary>
    ''' Returns one row per distinct lease record whose parties match the codes, tagging each with
    ''' TipoFlusso and DescFlusso so the caller can tell electronic contracts, electronic contracts
    ''' with identifiers and manual deeds apart.
    ''' </summary>
    Public Function Elaborazione1OttieniLocazione(lstCFPIVAVerificare As List(Of String)) As DataTable
        Dim NomeTabellaLocazioneTelematica As String = "locazionicontrattitelematicidati"
        Dim NomeTabellaLocazioneCartacea As String = "locazioniattimanualidati"
        ' Each of the three select clauses is passed to Locazioni.Ricerca, one per lease source,
        ' with the code list as the final argument.
        Return Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & NomeTabellaLocazioneTelematica & ".IDDati ", " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & NomeTabellaLocazioneTelematica & ".IDDati  ", " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & NomeTabellaLocazioneCartacea & ".IDDati ", "", "", "", "", "", "", False, True, "", "", "", "", "", "", lstCFPIVAVerificare)
    End Function

    ''' <summary>
    ''' Returns the distinct deceased ids of successions in which any given code appears either as
    ''' an heir or as the deceased.
    ''' </summary>
    Public Function Elaborazione1OttieniSuccessioni(lstCFPIVAVerificare As List(Of String)) As DataTable

        Dim dt As New DataTable
        Dim sQry As String
        Dim NomeTabellaSuccessioniEredi As String = "successionieredi"
        Dim NomeTabellaSuccessioniDevoluzioni As String = "successionidevoluzioni"
        Dim NomeTabellaSuccessioniImmobili As String = "successioniimmobili"
        Dim NomeTabellaSuccessioniDefunti As String = "successionidefunti"
        Dim NomeTabellaComune As String = "comuni"
        Dim NomeTabellaSuccessioniTipoDatiCatastali As String = "successionitipodaticatastali"
        Dim NomeTabellaSuccessioniDiritto As String = "successionidiritti"

        ' The inner joins keep only successions that have a devolution, an inherited property, a
        ' deceased record and a municipality matching the devolution's Comune; the two LEFT JOINs
        ' add no restriction.
        sQry = " SELECT DISTINCT " & NomeTabellaSuccessioniEredi & ".fiddefunto " _
                & " FROM (((((" & NomeTabellaSuccessioniEredi & _
            " INNER JOIN " & NomeTabellaSuccessioniDevoluzioni & " ON (" & NomeTabellaSuccessioniEredi & ".ProgressivoErede = " & NomeTabellaSuccessioniDevoluzioni & ".ProgressivoErede)  AND (" & NomeTabellaSuccessioniEredi & ".fIDDefunto = " & NomeTabellaSuccessioniDevoluzioni & ".fIDDefunto)  AND (" & NomeTabellaSuccessioniEredi & ".fIDSuccessione = " & NomeTabellaSuccessioniDevoluzioni & ".fIDSuccessione))  INNER JOIN " _
                & NomeTabellaSuccessioniImmobili & " ON (" & NomeTabellaSuccessioniDevoluzioni & ".ProgressivoImmobile = " & NomeTabellaSuccessioniImmobili & ".ProgressivoImmobile)  AND (" & NomeTabellaSuccessioniDevoluzioni & ".fIDDefunto = " & NomeTabellaSuccessioniImmobili & ".fIDDefunto)  AND (" & NomeTabellaSuccessioniDevoluzioni & ".fIDSuccessione = " & NomeTabellaSuccessioniImmobili & ".fIDSuccessione))  INNER JOIN " _
                & NomeTabellaSuccessioniDefunti & " ON " & NomeTabellaSuccessioniDevoluzioni & ".fIDDefunto = " & NomeTabellaSuccessioniDefunti & ".IDDefunto)  INNER JOIN " _
                & NomeTabellaComune & " ON " & NomeTabellaSuccessioniDevoluzioni & ".Comune = " & NomeTabellaComune & ".codice_catastale) " _
                & " LEFT JOIN " _
                & NomeTabellaSuccessioniTipoDatiCatastali & " ON " & NomeTabellaSuccessioniImmobili & ".fIDTipoDatiCatastali=" & NomeTabellaSuccessioniTipoDatiCatastali & ".IDTipoDatiCatastali) " _
                & " LEFT JOIN " _
                & NomeTabellaSuccessioniDiritto & " ON " & NomeTabellaSuccessioniImmobili & ".fIDCodiceDirittoTrasferito=" & NomeTabellaSuccessioniDiritto & ".IDDiritto " _
                 & " WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, NomeTabellaSuccessioniEredi & ".CFErede", False)
        ' The second SELECT repeats the same join chain filtered on the deceased's fiscal code,
        ' and UNION merges the two so a deceased found both ways appears once.
        sQry &= " UNION "
        sQry &= " SELECT DISTINCT " & NomeTabellaSuccessioniEredi & ".fiddefunto   " _
              & " FROM (((((" & NomeTabellaSuccessioniEredi & _
          " INNER JOIN " & NomeTabellaSuccessioniDevoluzioni & " ON (" & NomeTabellaSuccessioniEredi & ".ProgressivoErede = " & NomeTabellaSuccessioniDevoluzioni & ".ProgressivoErede)  AND (" & NomeTabellaSuccessioniEredi & ".fIDDefunto = " & NomeTabellaSuccessioniDevoluzioni & ".fIDDefunto)  AND (" & NomeTabellaSuccessioniEredi & ".fIDSuccessione = " & NomeTabellaSuccessioniDevoluzioni & ".fIDSuccessione))  INNER JOIN " _
              & NomeTabellaSuccessioniImmobili & " ON (" & NomeTabellaSuccessioniDevoluzioni & ".ProgressivoImmobile = " & NomeTabellaSuccessioniImmobili & ".ProgressivoImmobile)  AND (" & NomeTabellaSuccessioniDevoluzioni & ".fIDDefunto = " & NomeTabellaSuccessioniImmobili & ".fIDDefunto)  AND (" & NomeTabellaSuccessioniDevoluzioni & ".fIDSuccessione = " & NomeTabellaSuccessioniImmobili & ".fIDSuccessione))  INNER JOIN " _
              & NomeTabellaSuccessioniDefunti & " ON " & NomeTabellaSuccessioniDevoluzioni & ".fIDDefunto = " & NomeTabellaSuccessioniDefunti & ".IDDefunto)  INNER JOIN " _
              & NomeTabellaComune & " ON " & NomeTabellaSuccessioniDevoluzioni & ".Comune = " & NomeTabellaComune & ".codice_catastale)" _
              & " LEFT JOIN " _
              & NomeTabellaSuccessioniTipoDatiCatastali & " ON " & NomeTabellaSuccessioniImmobili & ".fIDTipoDatiCatastali=" & NomeTabellaSuccessioniTipoDatiCatastali & ".IDTipoDatiCatastali) " _
              & " LEFT JOIN " _
              & NomeTabellaSuccessioniDiritto & " ON " & NomeTabellaSuccessioniImmobili & ".fIDCodiceDirittoTrasferito=" & NomeTabellaSuccessioniDiritto & ".IDDiritto " _
                & " WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, NomeTabellaSuccessioniDefunti & ".CFDefunto", False)

        ' Succession data is read from the DBGallarex database.
        DBGallarex.ExecQry(sQry, dt, Nothing, Nothing)

        Return dt

    End Function

    ''' <summary>
    ''' Returns the distinct Uiu_Id values of subjects whose CF in Pf or Pnf is in the list; the
    ''' LEFT JOINs to comuni add no filter. It is typed As Object, so the caller reads Rows through
    ''' late binding.
    ''' </summary>
    Public Function Elaborazione1OttieniImmobiliDatiMetriciTarsu(ByVal cfpiva As List(Of String)) As Object

        Dim sQry As String
        Dim tblRis As DataTable = Nothing

        sQry = " SELECT Soggetti.Uiu_Id "
        sQry &= " FROM  (Pf "
        sQry &= "         LEFT JOIN Soggetti ON Soggetti.Soggetti_Id = Pf.Soggetti_Id) "
        sQry &= "         LEFT JOIN comuni  ON comuni.codice_catastale = Pf.Comune "
        ' The 1=1 lets the code filter be appended uniformly with AND.
        sQry &= " WHERE  1=1 "
        sQry &= " AND " & PreparaFiltroCF(cfpiva, "Pf.CF", False)
        sQry &= " UNION "
        sQry &= " SELECT Soggetti.Uiu_Id "
        sQry &= " FROM (Pnf "
        sQry &= "         LEFT JOIN Soggetti  ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id)  "
        sQry &= "         LEFT JOIN comuni ON Pnf.Sede = comuni.codice_catastale "
        sQry &= " WHERE  1=1 "
        sQry &= " AND " & PreparaFiltroCF(cfpiva, "Pnf.CF", False)
        DBTarsu.ExecQry(sQry, tblRis, Nothing, Nothing)

        Return tblRis

    End Function

#End Region

#Region "Verifica 2"

    ''' <summary>
    ''' Uses the same delegate type as the first check's progress event.
    ''' </summary>
    Public Event AvanzamentoElaborazione2 As AvanzamentoElaborazione1Delegato

    ''' <summary>
    ''' State for the second check mirrors the first: a cancellation flag, an error count, progress
    ''' and per-report tallies.
    ''' </summary>
    Private mElaborazione2Annullata As Boolean
    Private mElaborazione2NumeroErrori As Integer

    Private mElaborazione2ProgressoCorrente As Integer
    Private mElaborazione2NumeroRecordElaborare As Integer
    Private mElaborazione2NumeroVerificheReport1 As Integer
    Private mElaborazione2NumeroVerificheReport2 As Integer
    Private mElaborazione2NumeroVerificheReport3 As Integer

#End Region

#Region "Generico"

    Private Const ICI_TIPO_RicercaIdent As String = "RicercaIdentificativo"
    Private Const ICI_TIPO_RicercaCFPIVA As String = "RicercaCodiceFiscalePIVA"

#End Region
End Class
