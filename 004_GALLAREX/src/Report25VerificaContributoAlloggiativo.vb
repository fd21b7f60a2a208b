''' <summary>
''' Produces a semicolon-separated verification report for the applications in
''' GDT_contributoalloggiativodomande. For each application it gathers the applicant's registry
''' years, household, the household's income rows, cadastre properties and lease records, then
''' evaluates requirement flags and writes a block of CSV lines. AvviaVerificaEvasione drives the
''' run, owns the output and error-log writers, and stores the connection in ConnessionUtilizzare
''' for most query methods. The lookups return DataTables (OttieniNucleoFamiliare through ByRef
''' arguments), FiltraRedditiImponibili turns income rows into two totals, and StampaVerifica calls
''' ControllaRequisiti before writing anything. Progress counters, the error count and the group
''' number live in properties that AvanzamentoElaborazione handlers can read, and Annulla sets a
''' flag that the loop checks after each block.
''' </summary>
Public Class Report25VerificaContributoAlloggiativo
    ''' <summary>
    ''' Key record used only inside OttieniRedditiUltimeDichiarazioni. There is one instance per
    ''' pair of declarant code and CodiceFiscaleSostituto, holding the IdentificativoTelematico of
    ''' the last income row seen for that pair. The two codes are stored trimmed and upper-cased so
    ''' later comparisons ignore case and surrounding spaces.
    ''' </summary>
    Public Class DatiUltimaDichiarazione
        Public CFSoggetto As String
        Public IdentificativoTelematico As String
        Public CFSostitutoImposta As String
    End Class

    ''' <summary>
    ''' Backing field for ConnessionUtilizzare. AvviaVerificaEvasione fills it from
    ''' DB.GetNewConnection at the start of each run and calls Close on it when the run ends, when
    ''' it is cancelled, or when setup fails.
    ''' </summary>
    Private mConnessioneUtilizzare As Data.Common.DbConnection
    ''' <summary>
    ''' Passed to DB.ExecQry by the application, household, income and metric-data queries.
    ''' OttieniSoggettoAnagrafeResidenti and OttieniDatiCatasto pass Nothing instead.
    ''' </summary>
    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    ''' <summary>
    ''' Cancellation flag: cleared when AvviaVerificaEvasione starts, set only by Annulla, and read
    ''' once per application after that application's block has been written.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property
    ''' <summary>
    ''' Number of applications whose processing raised an exception during the current run; each
    ''' failure adds one and appends a line to the error log.
    ''' </summary>
    Private mNumeroErrori As Integer
    Public Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Requests a stop without interrupting work in progress: the current application is finished
    ''' and written, then the loop closes the files and the connection and returns. A handler of
    ''' AvanzamentoElaborazione may call it, since the flag is read later in the same iteration.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub
    ''' <summary>
    ''' Count of applications started in the current run. It is incremented before each
    ''' application's lookups, so during the event it already includes the application about to be
    ''' processed.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property
    ''' <summary>
    ''' Total applications loaded for the run. It is set before the first progress event so handlers
    ''' can compare ProgressoCorrente against it.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    ''' <summary>
    ''' Group number written as the first column of every CSV line for an application. It advances
    ''' only once all lookups for that application have succeeded, so applications that fail during
    ''' lookup do not consume a number.
    ''' </summary>
    Private mProgressivoVerifica As Integer
    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' Delegato dell'evento di avanzamento 
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' Raised once per application, synchronously from AvviaVerificaEvasione, before that
    ''' application's data is loaded.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' Runs the whole report: parses the surface intervals, opens the CSV at fileOutput and a
    ''' timestamped error log, and loads the applications filtered by fascia. For each application
    ''' it loads registry, household, income, cadastre and lease data and hands them to
    ''' StampaVerifica. A failure on one application is logged and counted and the loop moves on; a
    ''' failure during setup closes whatever was opened and is rethrown.
    ''' </summary>
    Public Sub AvviaVerificaEvasione(ByVal filtroFascia As String, ByVal filtroAnno As String, ByVal filtroCodRelazioneFiglio As String, ByVal intervalliComponentiSuperficie As String, ByVal fIDImportFabbricati As String, ByVal fileOutput As String)
        Dim tblDomandeAnalizzare As Data.DataTable
        Dim tblSoggettoAnagrafe As Data.DataTable
        Dim tblAnagraficaNucleoFamiliare As Data.DataTable = Nothing
        Dim lisCFNucleoFamiliare As List(Of String)
        Dim tblNucleoFamiliareRedditi As Data.DataTable
        Dim tblNucleoFamiliareRedditiImponibili As Data.DataTable
        Dim infoPrioritàRedditiAssenti770 As Boolean
        Dim infoDichiarazioniRimosseUltimeDichiarazioni As Boolean
        Dim tblCatasto As Data.DataTable
        Dim tblLocazioni As Data.DataTable
        Dim sommaRedditi As Integer
        Dim sommaRedditiLavoroDipedente As Integer
        ' The interval text holds one interval per line, separated by carriage returns, and each
        ' line is min-max-surface split on hyphens. For example "1-2-45" and "3-5-70" give
        ' {"1","2","45"} and {"3","5","70"}. ControllaRequisiti reads items 0, 1 and 2 of each
        ' entry and compares them with numbers.
        Dim righeTabella() As String = intervalliComponentiSuperficie.Split(Chr(13))
        ' Jagged array with one entry per line of the interval text, filled by the loop below.
        Dim intervalli(righeTabella.Length - 1)() As String
        Dim outFileCsv As IO.StreamWriter
        Dim fileOutLogErrori As String
        Dim outFileCsvLogErrori As IO.StreamWriter = Nothing

        For i As Integer = 0 To righeTabella.Length - 1
            intervalli(i) = righeTabella(i).Split("-"c)
        Next

        'Apro file csv per scrittura
        outFileCsv = New IO.StreamWriter(fileOutput)

        ' Reset before setup so that a cancellation left over from an earlier run does not stop
        ' this one at its first application.
        mElaborazioneAnnullata = False
        Try
            ' Relative file name, so the log lands in the process's current directory. The
            ' timestamp goes down to the second.
            fileOutLogErrori = String.Format("report25Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
            outFileCsvLogErrori = New IO.StreamWriter(fileOutLogErrori)

            ' Obtained after both writers exist, so the Catch below can release all three in one
            ' place.
            ConnessionUtilizzare = DB.GetNewConnection()

            ' Loaded while the setup Try is still active, so a failing query closes both files and
            ' the connection before the exception reaches the caller.
            tblDomandeAnalizzare = RicercaDomandeAnalizzareAccertare(filtroFascia)
        Catch
            ' The CSV writer was created before the Try, so it always exists here; the log writer
            ' and the connection are closed only if they are set.
            outFileCsv.Close()
            If outFileCsvLogErrori IsNot Nothing Then outFileCsvLogErrori.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try

        ' Counters are reset here, so a previous run's state never carries over.
        ProgressoCorrente = 0
        NumeroErrori = 0
        ' Fixed for the whole run; the application table is not re-read during the loop.
        NumeroRecordElaborare = tblDomandeAnalizzare.Rows.Count
        ProgressivoVerifica = 0

        ' Processes applications in query order (Fascia, then CognomeNome), which is also the
        ' order of the group numbers in the CSV.
        For i As Integer = 0 To tblDomandeAnalizzare.Rows.Count - 1
            Try


                ' Progress is counted and announced before the lookups, so an application that
                ' later fails is still counted.
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()

                ' Per-application state is cleared first. OttieniNucleoFamiliare assigns the
                ' household table only when a family number is found, so without this reset an
                ' applicant with no family would inherit the previous applicant's household.
                tblSoggettoAnagrafe = Nothing
                tblAnagraficaNucleoFamiliare = Nothing
                tblNucleoFamiliareRedditi = Nothing
                tblNucleoFamiliareRedditiImponibili = Nothing
                ' A fresh list each time, because OttieniNucleoFamiliare either adds the
                ' applicant's own code to it or replaces it with the household's codes.
                lisCFNucleoFamiliare = New List(Of String)
                tblCatasto = Nothing
                tblLocazioni = Nothing

                ' The totals must start at zero because FiltraRedditiImponibili adds to its ByRef
                ' arguments rather than assigning them.
                sommaRedditi = 0
                sommaRedditiLavoroDipedente = 0

                'Recupero il soggetto nella tabella anagrafe residenti
                tblSoggettoAnagrafe = OttieniSoggettoAnagrafeResidenti(tblDomandeAnalizzare.Rows(i)("CodiceFiscale").ToString(), filtroAnno)

                'Cerco il nucleo familiare
                OttieniNucleoFamiliare(tblDomandeAnalizzare.Rows(i)("CodiceFiscale").ToString(), filtroAnno, tblAnagraficaNucleoFamiliare, lisCFNucleoFamiliare)

                'Carico redditi del contribuente e del nucleo familiare
                tblNucleoFamiliareRedditi = OttieniRedditiPersone(lisCFNucleoFamiliare, filtroAnno, infoDichiarazioniRimosseUltimeDichiarazioni, infoPrioritàRedditiAssenti770)

                'Filtro i redditi imponibili 
                tblNucleoFamiliareRedditiImponibili = FiltraRedditiImponibili(tblNucleoFamiliareRedditi, filtroAnno, sommaRedditi, sommaRedditiLavoroDipedente)

                'Ricerco Catasto
                tblCatasto = OttieniDatiCatasto(lisCFNucleoFamiliare, fIDImportFabbricati)

                'Ricerco Locazione 
                tblLocazioni = OttieniLocazione(tblDomandeAnalizzare.Rows(i)("CodiceFiscale").ToString)

                ' Advanced only after every lookup has succeeded, just before writing, so all
                ' lines of this application share the new number.
                ProgressivoVerifica += 1

                ' Writes the block for this application. The requirement flags and derived totals
                ' are computed inside, through ControllaRequisiti, not here.
                StampaVerifica(outFileCsv, tblDomandeAnalizzare.Rows(i), filtroAnno, tblSoggettoAnagrafe, tblNucleoFamiliareRedditiImponibili,
                               sommaRedditi, sommaRedditiLavoroDipedente, tblAnagraficaNucleoFamiliare, filtroCodRelazioneFiglio, tblCatasto,
                               tblLocazioni, intervalli)

                ' The cancel flag is checked only after the current block is written, so a
                ' cancelled run still ends with a complete last block.
                If ElaborazioneAnnullata Then
                    outFileCsvLogErrori.Close()
                    outFileCsv.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If

            Catch ex As Exception
                ' Any exception from the lookups or the writing lands here. The index i is
                ' zero-based, and lines already written for this application stay in the CSV.
                NumeroErrori += 1
                outFileCsvLogErrori.WriteLine("Errore durante l'elaborazione della domanda " & i.ToString & " Cod.Fiscale:" & tblDomandeAnalizzare.Rows(i)("CodiceFiscale").ToString & ", Err:" & ex.Message)
            End Try
        Next

        ' Normal end: the same three resources closed on cancellation are closed here once the
        ' loop has visited every application.
        outFileCsvLogErrori.Close()
        outFileCsv.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Computes the text flags rA to rF and rSup for one application. It also returns three values
    ''' through ByRef: the children found in the household, the household size, and the fascia B
    ''' income after deductions. It reads only the tables and values passed in and uses no field of
    ''' the class.
    ''' </summary>
    Public Sub ControllaRequisiti(ByVal rigaContributo As Data.DataRow, ByRef reqA As String, ByRef reqB As String, ByRef reqC As String, ByRef reqD As String, ByRef reqE As String,
                                  ByRef reqF As String, ByRef reqSup As String, ByVal anno As String, ByVal tblSoggettoAnagrafe As Data.DataTable,
                                  ByVal tblNucleoFamiliareRedditiImponibiliTotali As Data.DataTable, ByVal totaleRedditi As Integer, ByVal totaleRedditiLavoratoreDipendente As Integer,
                                  ByVal tblAnagraficaNucleoFamiliare As Data.DataTable, ByVal filtroCodRelazioneFiglio As String, ByVal tblCatasto As Data.DataTable,
                                  ByVal tblLocazioni As Data.DataTable, ByVal intervalliComponentiSuperfici As String()(), ByRef numFigliCarico As Integer, ByRef numComponentiAnagrafeResidenti As Integer, ByRef outTotaleRedditiMenoDetrazioni As Integer)
        ' A Nothing table is what OttieniNucleoFamiliare leaves when no family number was found,
        ' and it gives a size of 0; otherwise the household's row count is stored.
        If tblAnagraficaNucleoFamiliare Is Nothing Then
            numComponentiAnagrafeResidenti = 0
        Else
            numComponentiAnagrafeResidenti = tblAnagraficaNucleoFamiliare.Rows.Count.ToString
        End If

        ' tblSoggettoAnagrafe holds the applicant's rows for every registry year up to anno. rA is
        ' OK once there are five or more such rows; with four it is "N.V.".
        If tblSoggettoAnagrafe.Rows.Count >= 5 Then
            reqA = "rA: OK"
        Else
            reqA = "rA: N.V."
        End If

        ' The rows are sorted by ANA_ANNO_ANAGRAFICA ascending, so the last row is the latest
        ' year. rB is OK only if that year, as text, equals anno. An empty table gives NO.
        If tblSoggettoAnagrafe.Rows.Count > 0 Then
            If tblSoggettoAnagrafe.Rows(tblSoggettoAnagrafe.Rows.Count - 1)("ANA_ANNO_ANAGRAFICA").ToString = anno Then
                reqB = "rB: OK"
            Else
                reqB = "rB: NO"
            End If
        Else
            reqB = "rB: NO"
        End If

        ' Any lease record for the applicant's code, of any kind, yields "OK-Ver"; none yields NO.
        If tblLocazioni.Rows.Count > 0 Then
            reqC = "rC: OK-Ver"
        Else
            reqC = "rC: NO"
        End If

        ' Counts household members whose ANA_COD_RELAZ_PAR text equals filtroCodRelazioneFiglio
        ' exactly. With no household the count stays 0, which also removes the child deduction in
        ' fascia B.
        numFigliCarico = 0
        If Not tblAnagraficaNucleoFamiliare Is Nothing Then
            For i As Integer = 0 To tblAnagraficaNucleoFamiliare.Rows.Count - 1
                If tblAnagraficaNucleoFamiliare.Rows(i)("ANA_COD_RELAZ_PAR").ToString = filtroCodRelazioneFiglio Then
                    numFigliCarico = numFigliCarico + 1
                End If
            Next
        End If

        ' The fascia is compared after trimming and upper-casing, so " b" counts as B. Any other
        ' value, including blank, falls to the final Else and gets "rD: NO".
        If rigaContributo("Fascia").ToString.Trim.ToUpper = "A" Then

            ' Fascia A uses the plain household total: 11985 gives OK-Ver, 11986 gives NO.
            If totaleRedditi > 11985 Then
                'TOTALE redditi del nucleo familiare superiore a euro 11.985,00.
                reqD = "rD: NO"
            Else
                reqD = "rD: OK-Ver"
            End If

        ElseIf rigaContributo("Fascia").ToString.Trim.ToUpper = "B" Then

            ' Fascia B starts from the total, subtracts 40% of the employee income and 516.46 per
            ' child, and stores the result as an Integer. Example: total 20000, employee income
            ' 10000, 2 children gives 20000 - 4000 = 16000, then minus 1032.92 gives 14967.08,
            ' stored as 14967; that is over 14000, so rD is NO. Only this branch writes the ByRef;
            ' on other fasce it keeps the caller's value.
            outTotaleRedditiMenoDetrazioni = totaleRedditi

            'Lavoro dipendente o assimilati  riduzione del 40% (solo per chi fa il modello 730/2011, UNICO 2011 o 770)
            outTotaleRedditiMenoDetrazioni = outTotaleRedditiMenoDetrazioni - ((totaleRedditiLavoratoreDipendente / 100) * 40)

            'Ogni figlio detrazione di 516,46 (solo per chi fa il modello 730/2011, UNICO 2011 o 770)

            outTotaleRedditiMenoDetrazioni = outTotaleRedditiMenoDetrazioni - (numFigliCarico * 516.46)


            'TOTALE redditi del nucleo familiare (calcolati secondo le modalità previste 
            'dall’art. 21, comma 1, della legge regionale n. 16/2004) superiore a euro 14.000,00

            If outTotaleRedditiMenoDetrazioni > 14000 Then
                ' Reached only when the reduced income is strictly above 14000; exactly 14000
                ' still gives OK-Ver.
                reqD = "rD: NO"
            Else
                reqD = "rD: OK-Ver"
            End If


        Else
            reqD = "rD: NO"
        End If

        ' rE only records whether the household's codes matched any cadastre row: none gives OK,
        ' and any gives OK-Ver, with the rows listed in the CATASTO section of the CSV.
        If tblCatasto.Rows.Count = 0 Then
            reqE = "rE: OK"
        Else
            reqE = "rE: OK-Ver"
        End If
        ' rF is not computed from any input; every application gets "N.V.".
        reqF = "rF: N.V."

        ' With no property rows the surface check passes outright. Otherwise the household size
        ' selects the threshold from the intervals; an applicant without a household counts 0.
        If tblCatasto.Rows.Count = 0 Then
            reqSup = "rSup: OK"
        Else
            ' supMax stays 0 when no interval matches the household size, so no positive surface
            ' is counted below it and the result is OK.
            Dim supMax As Integer = 0
            Dim supUnPFCatasto As Integer = 0
            ' Every interval is checked and a later match overwrites an earlier one, so with
            ' overlapping ranges the last matching line of the interval text wins. Both bounds are
            ' inclusive. Example: a household of 3 with "1-2-45" and "3-5-70" gives supMax 70.
            For i As Integer = 0 To intervalliComponentiSuperfici.Length - 1

                If numComponentiAnagrafeResidenti >= intervalliComponentiSuperfici(i)(0) And numComponentiAnagrafeResidenti <= intervalliComponentiSuperfici(i)(1) Then
                    supMax = intervalliComponentiSuperfici(i)(2)
                End If
            Next
            ' Counts properties whose surface is strictly below supMax. Rows that fail the
            ' Fn.isLong check are skipped, but they still count in the Rows.Count used below.
            For Each rigaCatasto In tblCatasto.Rows
                If Fn.isLong(rigaCatasto("Superficie").ToString, False) Then
                    If Fn.cnInt(rigaCatasto("Superficie").ToString) < supMax Then
                        supUnPFCatasto += 1
                    End If
                End If
            Next

            ' Example with supMax 70: surfaces 80 and 90 count 0, so OK; 50 and 60 count 2 of 2,
            ' "No- Tutti"; 50 and 90 count 1 of 2, "No- Parte". A skipped row keeps the count
            ' below Rows.Count, so it can turn Tutti into Parte.
            If supUnPFCatasto = 0 Then
                reqSup = "rSup: OK"
            ElseIf supUnPFCatasto = tblCatasto.Rows.Count Then
                reqSup = "rSup: No- Tutti"
            Else
                reqSup = "rSup: No- Parte"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes one application's block to sw. Every line starts with the same eleven columns (group
    ''' number, the seven flags and the three income totals), then T for a heading or D for data,
    ''' then a section tag. The tags are CONALLOG for the application, ANAGRA for the household,
    ''' CATASTO, REDDITI, and LOCT, LOCTSOGG, LOCTIMM, LOCM or LOCMSOGG for leases. CONALLOG is
    ''' always written; each other section appears only when its table has rows.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As IO.StreamWriter, ByVal rigaContributo As Data.DataRow, ByVal anno As String,
                              ByVal tblSoggettoAnagrafe As Data.DataTable, ByVal tblNucleoFamiliareRedditiImponibiliTotali As Data.DataTable, ByVal totaleRedditi As Integer, ByVal totaleRedditiLavoratoreDipendente As Integer,
                              ByVal tblAnagraficaNucleoFamiliare As Data.DataTable, ByVal filtroCodRelazioneFiglio As String, ByVal tblCatasto As Data.DataTable,
                              ByVal tblLocazioni As Data.DataTable, intervalliComponentiSuperfici As String()())


        ' All seven flags are assigned by ControllaRequisiti. The three numbers start at 0, and
        ' totaleRedditiMenoDetrazioni keeps that 0 for fasce other than B.
        Dim reqA As String = String.Empty
        Dim reqB As String = String.Empty
        Dim reqC As String = String.Empty
        Dim reqD As String = String.Empty
        Dim reqE As String = String.Empty
        Dim reqF As String = String.Empty
        Dim reqSup As String = String.Empty
        Dim numFigliCarico As Integer = 0
        Dim numComponentiAnagrafeResidenti As Integer = 0
        Dim totaleRedditiMenoDetrazioni As Integer = 0

        ' Must run before any line is written, since every line repeats the flags and totals it
        ' returns.
        ControllaRequisiti(rigaContributo, reqA, reqB, reqC, reqD, reqE, reqF, reqSup, anno, tblSoggettoAnagrafe, tblNucleoFamiliareRedditiImponibiliTotali, totaleRedditi, totaleRedditiLavoratoreDipendente,
                           tblAnagraficaNucleoFamiliare, filtroCodRelazioneFiglio, tblCatasto, tblLocazioni, intervalliComponentiSuperfici, numFigliCarico, numComponentiAnagrafeResidenti, totaleRedditiMenoDetrazioni)

        ' For fascia B this is the deduction taken, e.g. 20000 - 14967 = 5033. For other fasce the
        ' reduced total stays 0, so this equals totaleRedditi.
        Dim totaleDetrazioni As Integer = totaleRedditi - totaleRedditiMenoDetrazioni

        ' Heading line for the application section. The spaces after several labels are part of
        ' the written text, and one label does not go through Fn.FormattaValoreCsv. Keep the
        ' column order in step with the data line below.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" &
                     Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) &
                     ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" &
                     Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" &
                     Fn.FormattaValoreCsv(totaleDetrazioni) _
                     & ";T;" &
                     Fn.FormattaValoreCsv("CONALLOG") & ";" &
                     Fn.FormattaValoreCsv("Cod.Fiscale") & "                             ;" &
                     Fn.FormattaValoreCsv("Cognome/Nome") & "                          ; " &
                     Fn.FormattaValoreCsv("Indirizzo") & "                          ;" &
                     Fn.FormattaValoreCsv("TipoLavoratore") & "                          ;" &
                     Fn.FormattaValoreCsv("NumeroVani") & "                            ;" &
                     Fn.FormattaValoreCsv("SupComplessivaMQ") & "                           ;" &
                     Fn.FormattaValoreCsv("Ascensore") & "                           ;" &
                     Fn.FormattaValoreCsv("Riscaldamento") & "                           ;" &
                     Fn.FormattaValoreCsv("ConcordatoL43198") & "                           ;" &
                     Fn.FormattaValoreCsv("Libero") & "                           ;" &
                     Fn.FormattaValoreCsv("Numero") & "                           ;" &
                     Fn.FormattaValoreCsv("Data") & "                           ;" &
                     Fn.FormattaValoreCsv("FigliCarico") & "                           ;" &
                     Fn.FormattaValoreCsv("FigliCarico Anag.") & ";" &
                     Fn.FormattaValoreCsv("AltriComponenti") & "                           ;" &
                     Fn.FormattaValoreCsv("TotaleComponenti") & "                           ;" &
                     "TotaleComponenti Anag." & "                                                 ;" &
                     Fn.FormattaValoreCsv("Over65") & "                                            ;" &
                     Fn.FormattaValoreCsv("HandiCap") & "                           ;" &
                     Fn.FormattaValoreCsv("RedditoImponibileComplessivo") & "                           ;" &
                     Fn.FormattaValoreCsv("RedditoConvenzionaleAnnuoComplessivo") & "                           ;" &
                     Fn.FormattaValoreCsv("CanoneAnnuo") & "                           ;" &
                     Fn.FormattaValoreCsv("MesiLocazione") & "                           ;" &
                     Fn.FormattaValoreCsv("IncidenzaCanoneReddito") & "                           ;" &
                     Fn.FormattaValoreCsv("MaggiorazioneDS25") & "                           ;" &
                     Fn.FormattaValoreCsv("ContributoMaxDM7699") & "                           ;" &
                     Fn.FormattaValoreCsv("RiduzioniComunali") & "                           ;" &
                     Fn.FormattaValoreCsv("Fascia") & ";")

        ' Data line with the application's own columns in heading order, plus two computed values:
        ' numFigliCarico after FigliCarico and numComponentiAnagrafeResidenti after
        ' TotaleComponenti, so the declared and registry figures sit side by side. The column
        ' Ultrassessantacinquenni is written under the heading Over65.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" &
                     Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) &
                     ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" &
                     Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" &
                     Fn.FormattaValoreCsv(totaleDetrazioni) _
                     & ";D;" &
                     Fn.FormattaValoreCsv("CONALLOG") & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("CodiceFiscale").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("CognomeNome").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("Indirizzo").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("TipoLavoratore").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("NumeroVani").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("SupComplessivaMQ").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("Ascensore").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("Riscaldamento").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("ConcordatoL43198").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("Libero").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("Numero").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("Data").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("FigliCarico").ToString) & ";" &
                     Fn.FormattaValoreCsv(numFigliCarico) & "     ;" &
                     Fn.FormattaValoreCsv(rigaContributo("AltriComponenti").ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("TotaleComponenti").ToString) & ";" &
                     Fn.FormattaValoreCsv(numComponentiAnagrafeResidenti.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaContributo("Ultrassessantacinquenni").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("HandiCap").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("RedditoImponibileComplessivo").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("RedditoConvenzionaleAnnuoComplessivo").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("CanoneAnnuo").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("MesiLocazione").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("IncidenzaCanoneReddito").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("MaggiorazioneDS25").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("ContributoMaxDM7699").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("RiduzioniComunali").ToString) & ";" &
                      Fn.FormattaValoreCsv(rigaContributo("Fascia").ToString) & ";")

        ' The household section is written only for a non-empty household; applicants without a
        ' family number for the year have none.
        If Not tblAnagraficaNucleoFamiliare Is Nothing Then
            If tblAnagraficaNucleoFamiliare.Rows.Count > 0 Then
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" &
                             Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) &
                             ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" &
                             Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" &
                             Fn.FormattaValoreCsv(totaleDetrazioni) _
                             & ";T;" & Fn.FormattaValoreCsv("ANAGRA") & ";" &
                     Fn.FormattaValoreCsv("Num.Fam") & "                             ;" &
                     Fn.FormattaValoreCsv("Cod.Fiscale") & "                          ; " &
                     Fn.FormattaValoreCsv("Cognome") & "                          ;" &
                     Fn.FormattaValoreCsv("Nome") & "                          ;" &
                     Fn.FormattaValoreCsv("Relazione parentela") & "                            ;" &
                     Fn.FormattaValoreCsv("Data nascita") & "                           ;" &
                     Fn.FormattaValoreCsv("Indirizzo residenza") & ";")

                ' One line per household member, using IndirizzoStorico (the address for the
                ' reference year) rather than the latest address that RicercaNucleoFamiliare also
                ' loads.
                For Each anagRow As Data.DataRow In tblAnagraficaNucleoFamiliare.Rows

                    sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" &
                             Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) &
                             ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" &
                             Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" &
                             Fn.FormattaValoreCsv(totaleDetrazioni) _
                             & ";D;" & Fn.FormattaValoreCsv("ANAGRA") & ";" &
                     Fn.FormattaValoreCsv(anagRow("ANA_NUM_FAM").ToString) & ";" &
                     Fn.FormattaValoreCsv(anagRow("ANA_COD_FIS").ToString) & ";" &
                     Fn.FormattaValoreCsv(anagRow("ANA_COGNOME").ToString) & ";" &
                     Fn.FormattaValoreCsv(anagRow("ANA_NOME").ToString) & ";" &
                     Fn.FormattaValoreCsv(anagRow("DesRelazParen").ToString) & ";" &
                     Fn.FormattaValoreCsv(anagRow("FANA_DATA_NAS").ToString) & ";" &
                     Fn.FormattaValoreCsv(anagRow("IndirizzoStorico").ToString) & ";")
                Next

            End If
        End If

        ' Lists every row OttieniDatiCatasto returned, including the Superficie and Categoria
        ' values it filled in from OttieniDatiMetrici.
        If Not tblCatasto Is Nothing Then
            If tblCatasto.Rows.Count > 0 Then
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";T;CATASTO;Cod.Fiscale;Denominazione;Categoria;Indirizzo;Civico;Sez.;Fog.;Num.;Sub.;Sup.;")
                For Each rowCat As Data.DataRow In tblCatasto.Rows
                    sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";D;CATASTO;" & Fn.FormattaValoreCsv(rowCat("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("Denominazione").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("Categoria").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("Indirizzo").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("Civico1").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("SezioneUrbana").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("Foglio").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("Numero").ToString()) & ";" & Fn.FormattaValoreCsv(rowCat("Subalterno").ToString) & ";" & Fn.FormattaValoreCsv(rowCat("Superficie").ToString()) & ";")
                Next
            End If
        End If

        ' Lists the rows kept by FiltraRedditiImponibili, which are the same rows whose values
        ' were summed into totaleRedditi. The heading says ValoreQuadro because that is the column
        ' name in the filtered table.
        If Not tblNucleoFamiliareRedditiImponibiliTotali Is Nothing Then
            If tblNucleoFamiliareRedditiImponibiliTotali.Rows.Count > 0 Then
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";T;REDDITI;Anno;CodiceFiscale;DescrizioneModello;CodiceQuadro;ValoreQuadro;TipoModello;")
                For Each rigaReddito As Data.DataRow In tblNucleoFamiliareRedditiImponibiliTotali.Rows
                    sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";D;REDDITI;" & Fn.FormattaValoreCsv(rigaReddito("Anno").ToString()) & ";" & Fn.FormattaValoreCsv(rigaReddito("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rigaReddito("DescrizioneModello").ToString()) & ";" & Fn.FormattaValoreCsv(rigaReddito("CodiceQuadro").ToString()) & ";" & Fn.FormattaValoreCsv(rigaReddito("ValoreQuadro").ToString()) & ";" & Fn.FormattaValoreCsv(rigaReddito("TipoModello").ToString()) & ";")
                Next
            End If
        End If

        ' The applicant's address is taken from the latest registry row only when that row is for
        ' the reference year; otherwise the lease lines show an empty residence address.
        Dim indirizzoSoggetto As String = ""
        If Not tblSoggettoAnagrafe Is Nothing Then
            If tblSoggettoAnagrafe.Rows.Count > 0 Then
                If tblSoggettoAnagrafe.Rows(tblSoggettoAnagrafe.Rows.Count - 1)("ANA_ANNO_ANAGRAFICA").ToString = anno Then
                    indirizzoSoggetto = tblSoggettoAnagrafe.Rows(tblSoggettoAnagrafe.Rows.Count - 1)("ANA_INDIRIZZO").ToString
                End If
            End If
        End If

        ' Each lease row carries the TipoFlusso text built in OttieniLocazione, and lines are
        ' written per row, so an applicant can have several LOCT or LOCM groups. A TipoFlusso that
        ' matches no Case writes nothing.
        If Not tblLocazioni Is Nothing Then
            If tblLocazioni.Rows.Count > 0 Then

                For i As Integer = 0 To tblLocazioni.Rows.Count - 1
                    Select Case tblLocazioni.Rows(i)("TipoFlusso").ToString
                        ' Both sides are Fn.cnInt of a Locazioni.TipoImport value turned into
                        ' text, the same expression OttieniLocazione writes into TipoFlusso, so
                        ' the two places must change together.
                        Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString
                            ' Detail, parties and properties are loaded by the row's IDDati. Only
                            ' the first detail row is printed, so an empty detail table raises an
                            ' error here and the application is logged.
                            Dim tblDettaglio As Data.DataTable = Locazioni.LocazioneTelematicaDettaglio(tblLocazioni.Rows(i)("IDDati").ToString)
                            Dim tblDettaglioSoggetto As Data.DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(i)("IDDati").ToString)
                            Dim tblDettaglioImmobili As Data.DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(i)("IDDati").ToString)

                            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";T;LOCT;Anno                                                                ;Serie                                                              ;Numero                                                               ;Data registrazione                                                              ;Data stipula                                                                ;Oggetto                                                                          ;Importo canone                                                                     ;Tipo canone                                                    ;Data inizio                                                               ;Data fine                                                               ;Indirizzo  locazione                                                    ;Indirizzo residenza                             ;Comune ")
                            ' Detail line. Its residence column is indirizzoSoggetto from the
                            ' registry, not a field of the lease.
                            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";D;LOCT;" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("Anno").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("Serie").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("NUmero").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("FDataRegistrazione").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("FDataStipula").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("DescrizioneOggetto").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("ImpCanone").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("Descrizione").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("FDataInizio").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("FDataFine").ToString()) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("Indirizzo").ToString()) & ";" & Fn.FormattaValoreCsv(indirizzoSoggetto) & ";" & Fn.FormattaValoreCsv(tblDettaglio.Rows(0)("Comune").ToString()) & ";")
                            ' The party and property sections are each written only when their
                            ' lookup returned rows.
                            If Not tblDettaglioSoggetto Is Nothing Then
                                If tblDettaglioSoggetto.Rows.Count > 0 Then
                                    sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";T;LOCTSOGG;Progressivo                                                                ;Soggetto                                                                    ;Cod.Fiscale                                                      ;Data nascita                                                      ;Indrizzo residenza                                                     ;Civico                                                     ;Comune residenza                                                  ;Data subentro                                                      ;Data cessione                                                     ;")
                                    For Each rowDettSogg As Data.DataRow In tblDettaglioSoggetto.Rows
                                        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";D;LOCTSOGG;" & Fn.FormattaValoreCsv(rowDettSogg("ProgressivoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("DescrizioneTipoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("FDataNascita").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("IndirizzoResidenza").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("Civico").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("CittaResidenza").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("FDataSubentro").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("FDataCessione").ToString()) & ";")
                                    Next
                                End If
                            End If
                            ' Properties of the same contract, again with the applicant's registry
                            ' address beside the leased address.
                            If Not tblDettaglioImmobili Is Nothing Then
                                If tblDettaglioImmobili.Rows.Count > 0 Then
                                    sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";T;LOCTIMM;Sezione                                                              ;Foglio                                                    ;Particella                                                      ;Subalterno                                                  ;Indirizzo locazione                                          ;Indirizzo residenza;")
                                    For Each rowImmSogg As Data.DataRow In tblDettaglioImmobili.Rows
                                        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";D;LOCTIMM;" & Fn.FormattaValoreCsv(rowImmSogg("SezioneUrbana").ToString()) & ";" & Fn.FormattaValoreCsv(rowImmSogg("Foglio").ToString()) & ";" & Fn.FormattaValoreCsv(rowImmSogg("Particella").ToString()) & ";" & Fn.FormattaValoreCsv(rowImmSogg("Subalterno").ToString()) & ";" & Fn.FormattaValoreCsv(rowImmSogg("Indirizzo").ToString()) & ";" & Fn.FormattaValoreCsv(indirizzoSoggetto) & ";")
                                    Next
                                End If
                            End If

                        ' Manual lease acts have detail and party sections but no property
                        ' section, and their heading lacks the object, rent type and address
                        ' columns of LOCT.
                        Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString
                            Dim tblAdettaglio As Data.DataTable = Locazioni.AttiLocazioneDettaglio(tblLocazioni.Rows(i)("IDDati").ToString)
                            Dim tblAdettaglioSoggetto As Data.DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(i)("IDDati").ToString)

                            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";T;LOCM;Anno                                                                ;Serie                                                              ;Numero                                                               ;Data registrazione                                                              ;Data stipula                                                               ;Importo canone                                                          ;Data inizio                                                               ;Data fine                                                               ;")
                            ' As with LOCT, only the first detail row is printed, so an empty
                            ' detail table ends this application with an error.
                            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";D;LOCM;" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("Anno").ToString()) & ";" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("Serie").ToString()) & ";" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("NUmero").ToString()) & ";" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("DataRegistrazione").ToString()) & ";" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("FDataStipula").ToString()) & ";" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("ImpCanone").ToString()) & ";" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("FDataInizio").ToString()) & ";" & Fn.FormattaValoreCsv(tblAdettaglio.Rows(0)("FDataFine").ToString()) & ";")

                            If Not tblAdettaglioSoggetto Is Nothing Then
                                If tblAdettaglioSoggetto.Rows.Count > 0 Then
                                    sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";T;LOCMSOGG;Progressivo                                                                ;Soggetto                                                                    ;Cod.Fiscale                                                      ;Data subentro                                                      ;Data cessione                                                     ;")
                                    For Each rowDettSogg As Data.DataRow In tblAdettaglioSoggetto.Rows
                                        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv(reqA) & ";" & Fn.FormattaValoreCsv(reqB) & ";" & Fn.FormattaValoreCsv(reqC) & ";" & Fn.FormattaValoreCsv(reqD) & ";" & Fn.FormattaValoreCsv(reqE) & ";" & Fn.FormattaValoreCsv(reqF) & ";" & Fn.FormattaValoreCsv(reqSup) & ";" & Fn.FormattaValoreCsv(totaleRedditi) & ";" & Fn.FormattaValoreCsv(totaleRedditiMenoDetrazioni) & ";" & Fn.FormattaValoreCsv(totaleDetrazioni) & ";D;LOCMSOGG;" & Fn.FormattaValoreCsv(rowDettSogg("ProgressivoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("DescrizioneTipoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("FDataSubentro").ToString()) & ";" & Fn.FormattaValoreCsv(rowDettSogg("FDataCessione").ToString()) & ";")
                                    Next
                                End If
                            End If
                    End Select
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the applicant's registry rows for every year up to anno, oldest first.
    ''' ControllaRequisiti and StampaVerifica rely on that order when they read the last row as the
    ''' latest year. It passes Nothing instead of ConnessionUtilizzare to DB.ExecQry.
    ''' </summary>
    Public Function OttieniSoggettoAnagrafeResidenti(ByVal cf As String, ByVal anno As Integer) As Data.DataTable
        ' A blank code is replaced by "-1" so the filter is still built with a value.
        If cf.Trim = "" Then
            cf = "-1"
        End If
        Dim sqlQuery As String
        Dim tbl As Data.DataTable = Nothing

        sqlQuery = "  SELECT * "
        sqlQuery += " FROM ENT_AnagrafeResidenti"
        sqlQuery += " WHERE  ANA_ANNO_ANAGRAFICA<=" & DB.fNum(anno)
        sqlQuery += "    AND ANA_COD_FIS=" & DB.fStr(cf)
        sqlQuery += " ORDER BY ANA_ANNO_ANAGRAFICA "

        DB.ExecQry(sqlQuery, tbl, Nothing, Nothing)

        Return tbl
    End Function

    ''' <summary>
    ''' Loads the applications to check, each joined to its liquidation rows through Inserimento. An
    ''' application with several liquidation rows comes back once per row, each with its own
    ''' CodiceFiscale, and an application with none is dropped by the inner join.
    ''' </summary>
    Public Function RicercaDomandeAnalizzareAccertare(ByVal filtroFascia As String) As Data.DataTable
        Dim sqlQuery As String
        Dim tbl As New Data.DataTable

        sqlQuery = "  SELECT GDT_contributoalloggiativodomande.*,GDT_contributoalloggiativoliquidazioni.CodiceFiscale  "
        sqlQuery += " FROM GDT_contributoalloggiativodomande "
        sqlQuery += "        INNER JOIN GDT_contributoalloggiativoliquidazioni ON GDT_contributoalloggiativodomande.Inserimento = GDT_contributoalloggiativoliquidazioni.Inserimento "
        sqlQuery += " WHERE 1=1 "
        ' A blank filtroFascia keeps every fascia; otherwise the Fascia column must equal the
        ' given value.
        If filtroFascia.Trim <> "" Then
            sqlQuery += " AND GDT_contributoalloggiativodomande.Fascia=" & DB.fStr(filtroFascia)
        End If

        ' This order sets the processing order and so the group numbers in the CSV.
        sqlQuery += " ORDER BY GDT_contributoalloggiativodomande.Fascia,GDT_contributoalloggiativodomande.CognomeNome "

        DB.ExecQry(sqlQuery, tbl, ConnessionUtilizzare, Nothing)

        Return tbl
    End Function

    ''' <summary>
    ''' Finds cadastre ownerships for all codes in lisCF, for both individuals (CAT_SoggettiPF) and
    ''' entities (CAT_SoggettiPG), optionally restricted to one fIDImport. The LEFT JOINs keep a
    ''' subject with no ownership as a row with empty property columns, and every returned row
    ''' counts in rE and rSup. Missing Superficie or Categoria values are then filled from
    ''' OttieniDatiMetrici.
    ''' </summary>
    Public Function OttieniDatiCatasto(ByVal lisCF As List(Of String), ByVal fIDImportFabbricati As String) As Data.DataTable
        Dim sqlQuery As String
        Dim tbl As New Data.DataTable

        ' The individual branch builds Denominazione as surname, space, name, while the entity
        ' branch takes its own Denominazione. Both halves of the UNION must list the same columns
        ' in the same order.
        sqlQuery = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat({"CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome"}) & " Denominazione, "
        sqlQuery += "        CAT_SoggettiPF.DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        ' Quota is computed per row from QuotaNumeratore/QuotaDenominatore; DataReg and NumNota
        ' come from the first registration fields of CAT_Titolarita.
        sqlQuery += "        " & DB.Concat({"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo"}) & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie,CAT_FabbricatiDati.Categoria," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        sqlQuery += " FROM CAT_SoggettiPF "
        sqlQuery += "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        sqlQuery += "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        sqlQuery += "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        sqlQuery += "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        sqlQuery += "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        ' lisCF is the list built by OttieniNucleoFamiliare: either the household's codes or just
        ' the applicant's.
        sqlQuery += " WHERE " & DB.InFilter(lisCF, "CAT_SoggettiPF.CodiceFiscale ", False, False)
        ' The import filter is added to both branches; a blank value searches every import.
        If fIDImportFabbricati.Trim <> "" Then
            sqlQuery += "          AND  CAT_SoggettiPF.fIDImport=" & DB.fNum(fIDImportFabbricati)
        End If
        ' UNION rather than UNION ALL drops rows that are identical in every column across both
        ' branches. The ORDER BY at the end sorts the combined result.
        sqlQuery += "  UNION "
        sqlQuery += "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        sqlQuery += "         '' AS DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        sqlQuery += "         " & DB.Concat({"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo"}) & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie,CAT_FabbricatiDati.Categoria," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        sqlQuery += " FROM CAT_SoggettiPG "
        sqlQuery += "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        sqlQuery += "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        sqlQuery += "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        sqlQuery += "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        sqlQuery += "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        sqlQuery += " WHERE " & DB.InFilter(lisCF, "CAT_SoggettiPG.CodiceFiscale ", False, False)
        If fIDImportFabbricati.Trim <> "" Then
            sqlQuery += "          AND  CAT_SoggettiPG.fIDImport=" & DB.fNum(fIDImportFabbricati)
        End If
        sqlQuery += " ORDER BY "
        sqlQuery += "      CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "

        DB.ExecQry(sqlQuery, tbl, Nothing, Nothing)

        ' NULL and empty both give "" from ToString, so either triggers the lookup. Only the empty
        ' field is filled, from the first row of the metric result; rows with no metric match are
        ' left as they are. The rows are changed in place in the returned table.
        For Each r In tbl.Rows
            If r("Superficie").ToString = "" Or r("Categoria").ToString = "" Then
                Dim tblConssitenza As Data.DataTable = OttieniDatiMetrici(r("SezioneUrbana").ToString, r("Foglio").ToString, r("Numero").ToString, r("Subalterno").ToString)
                If tblConssitenza.Rows.Count > 0 Then
                    If r("Superficie").ToString = "" Then
                        r("Superficie") = tblConssitenza.Rows(0)("Superficie")
                    End If
                    If r("Categoria").ToString = "" Then
                        r("Categoria") = tblConssitenza.Rows(0)("Categoria")
                    End If
                End If
            End If
        Next

        Return tbl
    End Function

    ''' <summary>
    ''' Ricerca parametri metrici sulla base conssitenza
    ''' </summary>
    Public Function OttieniDatiMetrici(ByVal sez As String, ByVal foglio As String, ByVal numero As String, ByVal subalterno As String) As Data.DataTable
        ' Looks up a unit in the Tarsu data by section, sheet, number and subunit, each compared
        ' as text after its column passes through the DB.IIf expression below. It returns the
        ' unit's Categoria and Superficie along with its address and position; OttieniDatiCatasto
        ' reads only Superficie and Categoria from the first row.
        Dim sqlQuery As String
        Dim tbl As New Data.DataTable

        ' The real table names come from Sincronizzazione.MappaTabella for BancaDati.Tarsu, so the
        ' query uses whatever names that mapping returns.
        Dim tn_Uiu As String = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        Dim tn_DatiRichiesta As String = Sincronizzazione.MappaTabella("DatiRichiesta", Sincronizzazione.BancaDati.Tarsu)
        Dim tn_Identificativo As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        Dim tn_Indirizzo As String = Sincronizzazione.MappaTabella("Indirizzo", Sincronizzazione.BancaDati.Tarsu)
        Dim tn_TipCategorieFabbricati As String = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.Tarsu)
        Dim tn_Ubicazione As String = Sincronizzazione.MappaTabella("Ubicazione", Sincronizzazione.BancaDati.Tarsu)

        sqlQuery = "  SELECT " & tn_Uiu & ".Uiu_Id, " & tn_Uiu & ".Categoria, " & tn_TipCategorieFabbricati & ".Descrizione AS DescrizioneCategoria," & tn_Uiu & ".Superficie," & DB.Concat({tn_Indirizzo & ".Toponimo", "' '", tn_Indirizzo & ".Denom", "' '", tn_Indirizzo & ".Civico"}) & " AS IndirizzoFabbricato," & tn_Indirizzo & ".Localita, " & tn_Ubicazione & ".Piano, " & tn_Ubicazione & ".Interno, " & tn_Ubicazione & ".Scala"
        ' The joins are nested in parentheses, one level per join, so adding a join also means
        ' adding an opening parenthesis here.
        sqlQuery += " FROM (((( " & tn_Uiu
        sqlQuery += "            INNER JOIN " & tn_DatiRichiesta & " ON " & tn_Uiu & ".IDImport=" & tn_DatiRichiesta & ".IDImport)"
        sqlQuery += "            LEFT JOIN " & tn_Identificativo & " ON " & tn_Uiu & ".Uiu_Id = " & tn_Identificativo & ".Uiu_Id) "
        sqlQuery += "            LEFT JOIN " & tn_Indirizzo & " ON " & tn_Identificativo & ".Uiu_Id = " & tn_Indirizzo & ".Uiu_Id) "
        sqlQuery += "            LEFT JOIN " & tn_TipCategorieFabbricati & " ON " & tn_Uiu & ".Categoria = " & tn_TipCategorieFabbricati & ".ID) "
        sqlQuery += "            LEFT JOIN " & tn_Ubicazione & " ON " & tn_Uiu & ".Uiu_Id = " & tn_Ubicazione & ".Uiu_Id "
        sqlQuery += " WHERE 1=1 "
        ' The same pattern is applied to all four identifiers, and a row must satisfy all four
        ' comparisons.
        sqlQuery += "        AND " & DB.IIf(DB.IsNumeric(tn_Identificativo & ".SezUrb"), DB.fCnStr(DB.fCnLng(tn_Identificativo & ".SezUrb")), tn_Identificativo & ".SezUrb") & " = " & DB.fStr(sez)
        sqlQuery += "        AND " & DB.IIf(DB.IsNumeric(tn_Identificativo & ".Foglio"), DB.fCnStr(DB.fCnLng(tn_Identificativo & ".Foglio")), tn_Identificativo & ".Foglio") & " =" & DB.fStr(foglio)
        sqlQuery += "        AND " & DB.IIf(DB.IsNumeric(tn_Identificativo & ".Numero"), DB.fCnStr(DB.fCnLng(tn_Identificativo & ".Numero")), tn_Identificativo & ".Numero") & " =" & DB.fStr(numero)
        sqlQuery += "        AND " & DB.IIf(DB.IsNumeric(tn_Identificativo & ".Sub"), DB.fCnStr(DB.fCnLng(tn_Identificativo & ".Sub")), tn_Identificativo & ".Sub") & "=" & DB.fStr(subalterno)

        DB.ExecQry(sqlQuery, tbl, ConnessionUtilizzare, Nothing)

        Return tbl
    End Function

    ''' <summary>
    ''' Lists the lease records linked to cf from three sources. Each row is tagged by the select
    ''' fragment that produced it: TipoFlusso holds the TipoImport value as quoted text, and
    ''' DescFlusso is LT, LTI or AL, beside the record's IDDati. StampaVerifica branches on
    ''' TipoFlusso and reloads the details by IDDati.
    ''' </summary>
    Public Function OttieniLocazione(ByVal cf As String) As Data.DataTable

        ' The telematic-contract table name serves both telematic fragments; the manual-acts table
        ' serves the third.
        Dim tn_LCTD As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tn_LATD As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)

        Dim tbl As Data.DataTable = Locazioni.Ricerca(
        " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & tn_LCTD & ".IDDati ",
        " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & tn_LCTD & ".IDDati  ",
        " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & tn_LATD & ".IDDati ",
        "", cf, "", "", "", "", False, True, "", "", "", "", "", "", Nothing)

        Return tbl
    End Function

    ''' <summary>
    ''' Sets two ByRef outputs from the registry for anno. If the applicant has no row for that
    ''' year, or an empty ANA_NUM_FAM, the applicant's own code is added to lstCF and
    ''' tblNucleoFamiliare is left untouched. Otherwise the household for that family number is
    ''' loaded and passed to AnagrafeValidaService.RimuoviConviventi, and lstCF is replaced by a new
    ''' list of that table's ANA_COD_FIS values.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As Data.DataTable, ByRef lstCF As List(Of String))
        Dim strSQL As String
        Dim tbl As Data.DataTable = Nothing

        'Carico i dati anagrafici del dichiarante
        strSQL = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        strSQL += " FROM     ENT_AnagrafeResidenti "
        strSQL += " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        strSQL += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        DB.ExecQry(strSQL, tbl, ConnessionUtilizzare, Nothing)
        ' OrElse keeps Rows(0) from being read when the table is empty. With several rows for the
        ' year, the first row's family number is used.
        If tbl.Rows.Count = 0 OrElse tbl.Rows(0)("ANA_NUM_FAM").ToString.Trim = "" Then
            lstCF.Add(codFiscaleContribuente)
        Else
            'Carico il nucleo familiare
            tblNucleoFamiliare = RicercaNucleoFamiliare(tbl.Rows(0)("ANA_NUM_FAM").ToString, anno)
            AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
            ' The list object passed in is replaced, not extended, so the caller must read lstCF
            ' after the call rather than keep its earlier reference.
            lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If

    End Sub

    ''' <summary>
    ''' Returns every registry row of family numFam for anno, with the relation description joined
    ''' in and two addresses: IndirizzoResidenza from the same person's latest registry year, and
    ''' IndirizzoStorico from the row's own year.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As Data.DataTable
        Dim strSQL As String
        Dim tbl As Data.DataTable = Nothing


        strSQL = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR,ENT_AnagrafeRelazioniParentela.Descrizione AS DesRelazParen," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR,(SELECT TOP 1 ar.ANA_INDIRIZZO FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza,ANA_INDIRIZZO AS IndirizzoStorico "
        strSQL += " FROM ENT_AnagrafeResidenti "
        ' The LEFT JOIN keeps members whose relation code has no description; DesRelazParen is
        ' then empty in the CSV.
        strSQL += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        strSQL += " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        strSQL += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(strSQL, tbl, ConnessionUtilizzare, Nothing)

        Return tbl
    End Function

    ''' <summary>
    ''' Loads one row per quadro for each code in lisCF and the given flow Anno, then prunes the
    ''' table in two passes. The first pass drops the "S" rows of declarants who also have "3" or
    ''' "U" rows; the second keeps only each declarant's last return per withholding agent. The two
    ''' ByRef flags report whether either pass removed anything.
    ''' </summary>
    Public Function OttieniRedditiPersone(ByVal lisCF As List(Of String), ByVal anno As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean) As Data.DataTable
        Dim strSQL As String
        Dim tbl As Data.DataTable = Nothing


        strSQL = "  SELECT RDT_Flussi.Anno,RDT_Dichiarazioni.CodiceFiscaleDichiarante," & Dichiarazioni.DBRedditi.Mid("RDT_Dichiarazioni.DataNascita", 1, 4) & " AS AnnoNascita ,RDT_Dichiarazioni.TipoModello,RDT_Modelli.Descrizione AS DescrizioneModello,RDT_DichiarazioniQuadri.CodiceQuadro,RDT_DichiarazioniQuadri.ValoreContabile AS ValoreContabile,RDT_DichiarazioniQuadri.NumeroOrdine,RDT_Dichiarazioni.IdentificativoTelematico,CodiceFiscaleSostituto "
        strSQL += " FROM RDT_Flussi"
        strSQL += "     INNER JOIN RDT_Dichiarazioni ON RDT_Flussi.IDFlusso = RDT_Dichiarazioni.fIDFlusso"
        strSQL += "     INNER JOIN RDT_DichiarazioniQuadri ON RDT_Dichiarazioni.IDDichiarazione=RDT_DichiarazioniQuadri.fIDDichiarazione  "
        strSQL += "     LEFT JOIN  RDT_Modelli ON RDT_Dichiarazioni.TipoModello = RDT_Modelli.CodiceModello"
        strSQL += " WHERE   RDT_Flussi.Anno= " & DB.fStr(anno)
        strSQL += "        AND " & DB.InFilter(lisCF, "RDT_Dichiarazioni.CodiceFiscaleDichiarante", False, False)
        ' OttieniRedditiUltimeDichiarazioni needs this ordering: it keeps the
        ' IdentificativoTelematico it meets last for each pair, which with ascending order is the
        ' one that sorts highest.
        strSQL += " ORDER BY   RDT_Dichiarazioni.CodiceFiscaleDichiarante,IdentificativoTelematico,RDT_DichiarazioniQuadri.NumeroOrdine "

        DB.ExecQry(strSQL, tbl, ConnessionUtilizzare, Nothing)

        ' The model-priority pass runs first, so the last-return pass only sees rows that survived
        ' it.
        OttieniRedditiPriorità730Unico(tbl, rimossi770)
        OttieniRedditiUltimeDichiarazioni(tbl, rimosseDichiarazioni)

        Return tbl
    End Function

    ''' <summary>
    ''' Removes every row with TipoModello "S" when the same CodiceFiscaleDichiarante also has at
    ''' least one row of type "3" or "U"; other declarants' "S" rows stay. Example: one declarant
    ''' with rows S, S and 3 keeps only the 3 row, and rimossi770 becomes True.
    ''' </summary>
    Public Sub OttieniRedditiPriorità730Unico(ByRef tbl As Data.DataTable, ByRef rimossi770 As Boolean)

        rimossi770 = False
        ' Walks backwards so that RemoveAt(i) only shifts rows that have already been visited.
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            If tbl.Rows(i)("TipoModello").ToString = "S" Then
                'Reddito modello F24S.
                'Ricerco l'equivalente U/730 e se lo trovo
                'elimino il modello F24S
                For j As Integer = 0 To tbl.Rows.Count - 1
                    ' The inner scan covers the whole table, before and after i. A match ends it
                    ' at once, since row i is gone and must not be read again.
                    If (tbl.Rows(j)("TipoModello").ToString = "3" Or tbl.Rows(j)("TipoModello").ToString = "U") And tbl.Rows(j)("CodiceFiscaleDichiarante").ToString = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString Then
                        tbl.Rows.RemoveAt(i)
                        rimossi770 = True
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each pair of declarant and withholding agent, keeps only the rows of one
    ''' IdentificativoTelematico, the last one met in table order, and removes the rest;
    ''' rimosseDichiarazioni reports whether any row was removed. Example: declarant X with the same
    ''' agent and identifiers T1 then T2 in sort order: T2 is remembered and the T1 rows are
    ''' removed.
    ''' </summary>
    Public Sub OttieniRedditiUltimeDichiarazioni(ByRef tbl As Data.DataTable, ByRef rimosseDichiarazioni As Boolean)
        rimosseDichiarazioni = False
        ' Holds one entry per distinct pair, searched linearly for each row.
        Dim lstDatiDic As New List(Of DatiUltimaDichiarazione)
        Dim trovato As Boolean
        'Carico lista info ultime dichiarazioni disponibili
        For Each rigaReddito As Data.DataRow In tbl.Rows
            trovato = False
            For i As Integer = 0 To lstDatiDic.Count - 1
                ' Codes are compared trimmed and upper-cased, so case and surrounding spaces do
                ' not split a pair.
                If lstDatiDic(i).CFSoggetto.ToUpper = rigaReddito("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And
                    lstDatiDic(i).CFSostitutoImposta.ToUpper = rigaReddito("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then


                    ' Overwritten on every later row of the pair, so after the loop it holds the
                    ' identifier of the pair's last row.
                    lstDatiDic(i).IdentificativoTelematico = rigaReddito("IdentificativoTelematico").ToString.ToUpper
                    trovato = True
                End If
            Next

            ' First row of a new pair.
            If Not trovato Then
                Dim objDati As New DatiUltimaDichiarazione
                objDati.CFSoggetto = rigaReddito("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
                objDati.IdentificativoTelematico = rigaReddito("IdentificativoTelematico").ToString.Trim.ToUpper
                objDati.CFSostitutoImposta = rigaReddito("CodiceFiscaleSostituto").ToString.Trim.ToUpper
                lstDatiDic.Add(objDati)
            End If

        Next

        'Ciclono la tabella partendo dal fondo e se trovo i campi
        'che non sono presenti negli ultimi dati disponibili allora
        'rimuovo la riga
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            'Controllo se è disponibile
            Dim trovato1 As Boolean = False
            ' A row survives only if declarant, identifier and agent all match one stored entry,
            ' with all three trimmed and upper-cased on both sides.
            For Each objDati As DatiUltimaDichiarazione In lstDatiDic
                If objDati.CFSoggetto.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And
                    objDati.IdentificativoTelematico.Trim.ToUpper = tbl.Rows(i)("IdentificativoTelematico").ToString.Trim.ToUpper And
                    objDati.CFSostitutoImposta.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    trovato1 = True
                End If
            Next

            ' The walk runs backwards again, so RemoveAt never skips a row.
            If Not trovato1 Then
                tbl.Rows.RemoveAt(i)
                rimosseDichiarazioni = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Consente di filtrare i redditi che possono rientrare nel calcolo del convenzionato
    ''' </summary>
    Public Function FiltraRedditiImponibili(ByVal tblNucleoFamiliareRedditi As Data.DataTable, ByVal anno As String, ByRef somma As Integer, ByRef sommaLavoroDipendente As Integer) As Data.DataTable
        ' Returns the rows that count toward the income total, reshaped into the six text columns
        ' the REDDITI section prints. It adds into the ByRef somma and sommaLavoroDipendente
        ' without resetting them. The selection depends on TipoModello and, per year, on the
        ' CodiceQuadro codes listed below; only anno "2010" has a list.
        Dim tb As New Data.DataTable

        'TABELLA REDDITI
        tb.Columns.Add("Anno", GetType(String))
        ' StampaVerifica reads these column names in the REDDITI lines, so renaming one here means
        ' changing it there too.
        tb.Columns.Add("CodiceFiscale", GetType(String))
        tb.Columns.Add("DescrizioneModello", GetType(String))
        tb.Columns.Add("CodiceQuadro", GetType(String))
        tb.Columns.Add("ValoreQuadro", GetType(String))
        tb.Columns.Add("TipoModello", GetType(String))

        ' Each row is tested against two groups of three flags: the first group decides inclusion
        ' in the total and in the returned table, the second decides inclusion in the
        ' employee-income total.
        For i As Integer = 0 To tblNucleoFamiliareRedditi.Rows.Count - 1
            Dim flagRedditoUnico As Boolean
            Dim flagF24S As Boolean

            ' The flags are set from TipoModello alone: the Unico pair matches "3", the F24S pair
            ' "U", and the LavoratoreDipendente and F730 pair "S". The Select below then narrows
            ' each flag by CodiceQuadro.
            flagRedditoUnico = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "3"
            flagF24S = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "U"
            Dim flagRedditoUnicoLavoratoreDipendente As Boolean = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "S"

            Dim flagRedditoUnicoCalcolaLavoratoreDipendente As Boolean
            flagRedditoUnicoCalcolaLavoratoreDipendente = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "3"
            Dim flagF24SCalcolaLavoratoreDipendente As Boolean
            flagF24SCalcolaLavoratoreDipendente = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "U"
            Dim flagF730CalcolaLavoratoreDipendente As Boolean
            flagF730CalcolaLavoratoreDipendente = tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "S"

            ' The year is compared as text, so "2010" matches but " 2010" does not.
            Select Case anno
                ' Codes are matched with Contains, so a CodiceQuadro that merely includes one of
                ' these strings also qualifies.
                Case "2010"

                    ' For "3" rows, only the listed PL codes count toward the total.
                    flagRedditoUnico = flagRedditoUnico And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001001") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001002") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002001") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002002") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003001") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003002") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004001") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004002") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005001") Or
                                                          tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005002"))
                    flagF24S = flagF24S And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011009") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011010") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RB011008") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC005002") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC009001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RD018001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE023001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE025001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RF051001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RG034001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RH014002") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RH017001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RH018001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL003002") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL019001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL022002") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL030001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RM015001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("CM008001"))
                    ' For "S" rows, DB001001 and DB001002 count toward the total.
                    flagRedditoUnicoLavoratoreDipendente = flagRedditoUnicoLavoratoreDipendente And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))

                    ' For each model the employee-income codes are a subset of the total codes
                    ' (PL004001 and PL004002, RC005002 and RC009001, DB001002), so every row
                    ' summed into sommaLavoroDipendente is also in somma.
                    flagRedditoUnicoCalcolaLavoratoreDipendente = flagRedditoUnicoCalcolaLavoratoreDipendente And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004001") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004002"))
                    flagF24SCalcolaLavoratoreDipendente = flagF24SCalcolaLavoratoreDipendente And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC005002") Or
                                             tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC009001"))
                    flagF730CalcolaLavoratoreDipendente = flagF730CalcolaLavoratoreDipendente And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))

                ' Any other year throws on the first income row, so AvviaVerificaEvasione logs and
                ' counts the whole application as an error; a household with no income rows raises
                ' nothing.
                Case Else
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
            End Select

            'TOTALE 
            If flagRedditoUnico Or flagF24S Or flagRedditoUnicoLavoratoreDipendente Then
                ' The same ValoreContabile text is summed through Fn.cnInt and copied as text into
                ' the returned table.
                somma = somma + Fn.cnInt(tblNucleoFamiliareRedditi.Rows(i)("ValoreContabile").ToString())
                tb.Rows.Add(tblNucleoFamiliareRedditi.Rows(i)("Anno").ToString,
                            tblNucleoFamiliareRedditi.Rows(i)("CodiceFiscaleDichiarante").ToString,
                            tblNucleoFamiliareRedditi.Rows(i)("DescrizioneModello").ToString,
                            tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString,
                            tblNucleoFamiliareRedditi.Rows(i)("ValoreContabile").ToString,
                            tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper)

            End If

            If flagRedditoUnicoCalcolaLavoratoreDipendente Or flagF24SCalcolaLavoratoreDipendente Or flagF730CalcolaLavoratoreDipendente Then
                ' Summed separately; ControllaRequisiti subtracts 40% of this total from the
                ' fascia B income.
                sommaLavoroDipendente = sommaLavoroDipendente + Fn.cnInt(tblNucleoFamiliareRedditi.Rows(i)("ValoreContabile").ToString())
            End If

        Next

        ' The returned table keeps the order of the pruned income rows.
        Return tb
    End Function

End Class
