''' <summary>
''' Walks the registry households of one year and cross-checks each one against TARSU declarations
''' and role, cadastre, metric data, ICI returns, leases and electricity supplies. It writes each
''' household either to the _ACCERTARE file or to the _VERIFICARE file, and logs per-household
''' errors.
''' </summary>
Public Class Report02VerificaEvasoriTarsu

#Region "Dichiarazioni evento"
    ''' <summary>
    ''' Raised once per household, skipped ones included, before any work on it. Listeners can read
    ''' ProgressoCorrente against NumeroRecordElaborare.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    ''' <summary>
    ''' RaiseEvent calls every handler on the thread that runs AvviaVerificaEvasione and waits for
    ''' all of them to return. A handler's running time therefore adds to each household's time. A
    ''' handler may call Annulla, but the flag it sets is read only after the current household has
    ''' been printed.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato
#End Region
#Region "Proprietà"
    ''' <summary>
    ''' The connection is replaced with a new one at the start of each AvviaVerificaEvasione run,
    ''' and the queries read it from here.
    ''' </summary>
    Private mConnessioneUtilizzare As Common.DbConnection
    ''' <summary>
    ''' Only Annulla sets this to True. AvviaVerificaEvasione sets it back to False near the start
    ''' of each run, after the output files are opened. The loop reads it through
    ''' ElaborazioneAnnullata once per printed household.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Counts the households whose processing threw inside the loop. Each of them also gets one
    ''' line in the LOG file. It is reset to 0 before the loop, so it covers only the latest run.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' Number of households reached so far in the current run, skipped ones included. It is raised
    ''' before the event, so handlers see 1 for the first household and NumeroRecordElaborare for
    ''' the last.
    ''' </summary>
    Private mProgressoCorrente As Integer
    ''' <summary>
    ''' Row count of the household search result, fixed before the loop starts. Comparing
    ''' ProgressoCorrente with it gives the fraction done: with 200 households, a ProgressoCorrente
    ''' of 50 means a quarter.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Number of households sent to the _ACCERTARE file so far. It is also the progressive number
    ''' in the first column of that file, so the Nth household written there carries N on every one
    ''' of its lines.
    ''' </summary>
    Private mNumeroNucleiNonIscritti As Integer
    ''' <summary>
    ''' Number of households routed to the _VERIFICARE branch. It is counted before StampaVerifica
    ''' decides whether to print them, and its current value is written in the first column of that
    ''' file.
    ''' </summary>
    Private mNumeroNucleiVerificare As Integer
    ''' <summary>
    ''' Raised together with NumeroNucleiVerificare and reset with it, so within a run the two
    ''' always hold the same value.
    ''' </summary>
    Private mProgressivoVerifica As Integer


    ''' <summary>
    ''' The value 0 matches the case number ControllaCasisticaAccertamentoVerifica returns when no
    ''' declaration exists for any year.
    ''' </summary>
    Public Enum CasisticaAccertamentoVerifica
        ''' <summary>
        ''' AvviaVerificaEvasione tests the case number against the literal 0, not against this
        ''' member. Changing this value would not change which households go to the _ACCERTARE file.
        ''' </summary>
        NessunDato = 0
    End Enum

    ''' <summary>
    ''' Most queries in this class pass this connection to ExecQry. AvviaVerificaEvasione replaces
    ''' it with a new connection at the start of a run and closes it at the end, so a value set from
    ''' outside lasts only until the next run. OttieniICIOggettiAgevolazioni and OttieniDatiCatasto
    ''' pass Nothing instead of this value.
    ''' </summary>
    Public Property ConnessionUtilizzare() As Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only from outside. Annulla is the only way to set it, and every run clears it at its
    ''' start.
    ''' </summary>
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' The setter lets a caller reset or adjust the count, but AvviaVerificaEvasione sets it to 0
    ''' itself before the loop.
    ''' </summary>
    Public Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag. The running loop reacts after the next household it prints.
    ''' </summary>
    Public Sub Annulla()
        ' Calling this while no run is active has no lasting effect. AvviaVerificaEvasione sets
        ' the flag back to False once its files are open, so only a call made during the loop can
        ' stop a run.
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' Writable from outside, but each run sets it to 0 and then raises it by one per household. A
    ''' value set from outside therefore survives only until the next run.
    ''' </summary>
    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' Set once per run, before any household is processed, to the number of households the search
    ''' found.
    ''' </summary>
    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    ''' <summary>
    ''' Reset to 0 per run. After the run it holds the number of households written to the
    ''' _ACCERTARE file.
    ''' </summary>
    Public Property NumeroNucleiNonIscritti() As Integer
        Get
            Return mNumeroNucleiNonIscritti
        End Get
        Set(ByVal value As Integer)
            mNumeroNucleiNonIscritti = value
        End Set
    End Property

    ''' <summary>
    ''' Reset to 0 per run. After the run it holds the number of households that reached the
    ''' _VERIFICARE branch, including those StampaVerifica chose not to print.
    ''' </summary>
    Public Property NumeroNucleiVerificare() As Integer
        Get
            Return mNumeroNucleiVerificare
        End Get
        Set(ByVal value As Integer)
            mNumeroNucleiVerificare = value
        End Set
    End Property

    ''' <summary>
    ''' Reset to 0 per run and raised in the same step as NumeroNucleiVerificare.
    ''' </summary>
    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

#End Region
#Region "Nuclei familiari da includere nell'elaborazione"
    ''' <summary>
    ''' A blank file name gives an empty list, which the caller treats as "process every household".
    ''' Each line of the file is one household number and is kept as read; trimming happens only
    ''' when comparing.
    ''' </summary>
    Public Sub InizializzaNucleiFamiliariIncludereElaborazione(ByVal fileName As String, ByRef elencoAE As List(Of String))
        ' elencoAE is ByRef, so the caller's variable now points to this fresh list. Any list the
        ' caller passed in is dropped, not appended to.
        elencoAE = New List(Of String)
        ' Only a non-blank name opens a file. With a blank name the method returns the empty list,
        ' which the run loop reads as "no filter".
        If fileName.Trim <> "" Then
            'leggere il file contenente l'elenco delle AE da elaborare
            Using tr As New System.IO.StreamReader(fileName)
                Do While Not tr.EndOfStream
                    Dim riga As String = tr.ReadLine()
                    ' Every line is added, including blank lines and duplicates. Blank lines never
                    ' match, and duplicates only repeat a comparison, so neither changes which
                    ' households pass.
                    elencoAE.Add(riga)
                Loop
            End Using
        End If
    End Sub
#End Region
#Region "Funzioni private aggancio accertamento"

    ''' <summary>
    ''' The match is trimmed and case-insensitive. A blank household number never matches, so blank
    ''' lines in the list are harmless. Each call scans the whole list.
    ''' </summary>
    Public Function ControllaNucleoFamiliarePresenteInLista(ByVal nucleoFamiliare As String, ByVal elencoNuclei As List(Of String)) As Boolean
        ' A linear scan that trims and lower-cases both strings on every step. With n households
        ' and m list lines, a run makes about n times m such comparisons.
        For Each itm As String In elencoNuclei
            ' AndAlso skips the list item when the household number is blank. For example, " 123 "
            ' matches a line "123", and "ab1" matches "AB1".
            If nucleoFamiliare.Trim <> "" AndAlso itm.Trim.ToLower = nucleoFamiliare.Trim.ToLower Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "Avvia elaborazione verifica NON iscritti"

    ''' <summary>
    ''' Runs one full check. The setup opens the two CSV writers and the log, gets a fresh
    ''' connection, reads the include list and searches the households; only then does the
    ''' per-household loop start. For each household the method gathers the members and every data
    ''' source, computes the declaration case, and passes all tables to StampaAccertamento or
    ''' StampaVerifica. CFPIVAEscludere removes codes only from the landlord fallback lists. The
    ''' writers and the connection stay open for the whole loop and are closed on a normal end and
    ''' on cancellation.
    ''' </summary>
    Public Sub AvviaVerificaEvasione(ByVal anno As String, ByVal letteraDa As String, ByVal letteraA As String, ByVal codFiscale As String, ByVal filtroCatastoIDImportFabbricati As String, ByVal fileElencoNucleiIncludere As String, ByVal IncrociaImmobileProprietarioContrattoLocazione As Boolean, ByVal annoUtenza As String, ByVal soloUtenzeDomestiche As Boolean, ByVal fileOutput As String, ByVal NucleiSenzaDenuncia As Boolean, ByVal CFPIVAEscludere() As String)
        'elenco nuclei da INCLUDERE nell'elaborazione
        Dim elencoAEInclude As New List(Of String)

        Dim tblDenunce As DataTable
        Dim tblNucleoFamiliare As DataTable = Nothing
        Dim tmpRuolo As DataTable
        Dim tmpDenunceSoggetto As DataTable
        Dim tmpDenunceOggetti As DataTable
        Dim tmpDenunceImmobili As DataTable
        Dim tmpDatiMetrici As DataTable
        Dim tmpDatiICI As DataTable
        Dim tblICIOggetti As DataTable
        Dim tmpLocazioni As DataTable
        Dim tmpDatiCatastali As DataTable
        Dim tblDatiUtenze As DataTable
        Dim lisCFNuclFamiliare As New List(Of String)
        Dim isElaborazioneValido As Boolean
        Dim CFPIVALocazione As List(Of String)
        Dim printIncludLocaz As Boolean

        ' Starting the writers at Nothing lets the Catch below close only the writers that were
        ' actually created.
        Dim swAcc As System.IO.StreamWriter = Nothing 'stream writer accertamento
        Dim swNoAng As System.IO.StreamWriter = Nothing 'stream writer possibili accertamenti
        Dim swLog As System.IO.StreamWriter = Nothing 'stream writer file di log

        ' Insert at Length - 4 expects a four-character extension such as ".csv", so "out.csv"
        ' becomes "out_ACCERTARE.csv". A name shorter than four characters throws
        ' ArgumentOutOfRangeException before any file is opened.
        Dim strNomeFile As String = fileOutput.Insert(fileOutput.Length - 4, "_ACCERTARE") 'nome file accertamento
        ' Only the setup sits inside this Try. A failure here closes whatever was opened and
        ' rethrows, so the caller sees the original exception and no counter has been touched.
        ' Failures inside the loop are handled separately for each household.
        Try
            ' The _ACCERTARE writer is created first. If creating it throws, swAcc is still
            ' Nothing and the Catch skips it.
            swAcc = Fn.CreateStreamWriter(strNomeFile)
            ' strNomeFile is reused for all three names. Here "out.csv" gives
            ' "out_VERIFICARE.csv".
            strNomeFile = fileOutput.Insert(fileOutput.Length - 4, "_VERIFICARE") 'nome file accertamento leggero
            swNoAng = Fn.CreateStreamWriter(strNomeFile)

            ' The log path is relative to the current directory, and only the bare name of fileOutput
            ' is kept. For example, "C:\dati\out.csv" gives "LOG\out.log".
            strNomeFile = "LOG\" & IO.Path.GetFileNameWithoutExtension(fileOutput) & ".log"       'nome file di log
            swLog = Fn.CreateStreamWriter(strNomeFile)

            ' Resetting the flag here discards any Annulla call made before the run started.
            mElaborazioneAnnullata = False
            ' The connection is opened after the writers, so a failure while creating a file never
            ' opens a connection. The property setter replaces any connection a caller assigned
            ' earlier.
            ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection
            'inizializzo elenco nuclei da includere nell'elaborazione
            InizializzaNucleiFamiliariIncludereElaborazione(fileElencoNucleiIncludere, elencoAEInclude)
            ' Returns one row per household number for the year. It is the last step inside the
            ' Try, so a failed search also closes the writers and the connection before the
            ' exception is rethrown.
            tblDenunce = RicercaAnagraficheDaAnalizzareAccertare(anno, letteraDa, letteraA, codFiscale)
        Catch
            ' Each writer is closed only if it exists, because the Try can fail after any of the
            ' three creations.
            If swAcc IsNot Nothing Then swAcc.Close()
            If swNoAng IsNot Nothing Then swNoAng.Close()
            If swLog IsNot Nothing Then swLog.Close()
            ' If GetNewConnection has not run yet, this closes the connection the property held
            ' before the call, if there was one.
            If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
            ' A bare Throw rethrows the caught exception with its original stack trace.
            Throw
        End Try
        ' The counters are reset only after the setup has succeeded. A run that fails during setup
        ' therefore leaves the previous run's values readable.
        ProgressoCorrente = 0
        NumeroErrori = 0
        ' This total includes households that the include list will skip, which keeps it
        ' consistent with ProgressoCorrente.
        NumeroRecordElaborare = tblDenunce.Rows.Count
        NumeroNucleiNonIscritti = 0
        NumeroNucleiVerificare = 0
        ProgressivoVerifica = 0
        ' Rows are visited in ANA_NUM_FAM order, as the search sorts them. An empty search result
        ' skips the loop entirely and goes straight to closing the files, with no household lines
        ' written.
        For i As Integer = 0 To tblDenunce.Rows.Count - 1
            ' Each household runs in its own Try. An exception raises NumeroErrori, writes the
            ' loop index and family number to the log, and moves on to the next household. Lines
            ' already written for a household that failed during printing stay in the output file.
            Try
                ' Progress is counted before the include-list check, so ProgressoCorrente still
                ' reaches NumeroRecordElaborare when households are skipped.
                ProgressoCorrente += 1
                ' Raised before the include-list check, so handlers also see the households that
                ' are then skipped.
                RaiseEvent AvanzamentoElaborazione()

                ' The include list filters only when the file gave at least one line. An empty
                ' list means every household found by the search is processed.
                If elencoAEInclude.Count > 0 AndAlso Not ControllaNucleoFamiliarePresenteInLista(tblDenunce.Rows(i)("ANA_NUM_FAM").ToString.Trim, elencoAEInclude) Then
                    ' A skipped household leaves no trace. No counter other than ProgressoCorrente
                    ' moves, nothing is printed, and the cancellation check below is not reached.
                    Continue For
                End If

                ' Every per-household table is reset here because several of them are assigned
                ' only conditionally below (cadastre, property declarations). Without the reset a
                ' household would inherit the previous household's data and could be classified or
                ' printed with it.
                lisCFNuclFamiliare = New List(Of String)
                tmpDenunceSoggetto = Nothing
                tmpDenunceOggetti = Nothing
                tmpDenunceImmobili = Nothing
                tmpDatiMetrici = Nothing
                tmpDatiICI = Nothing
                tblICIOggetti = Nothing
                tmpLocazioni = Nothing
                tmpDatiCatastali = Nothing
                tblDatiUtenze = Nothing
                CFPIVALocazione = New List(Of String)
                printIncludLocaz = False
                ' The household table and the tax-code list come back through ByRef parameters.
                ' When the list is empty, the declaration and role lookups return Nothing, and the
                ' other queries match no rows because of the "1=0" filter.
                OttieniNucleoFamiliare(tblDenunce.Rows(i)("ANA_NUM_FAM").ToString, anno, tblNucleoFamiliare, lisCFNuclFamiliare, isElaborazioneValido)
                ' Role entries for the members' tax codes, limited to the years from anno onward.
                ' They play no part in the routing decision; only StampaVerifica prints them.
                tmpRuolo = OttieniRuoloTarsu(lisCFNuclFamiliare, anno)
                ' Member declarations of every year, not only of anno. Whenever this table has
                ' rows, it alone decides the case number.
                tmpDenunceSoggetto = OttieniTarsuDenunceSoggetto(lisCFNuclFamiliare, anno)
                ' Objects of every declaration filed under the same tax codes. The result is
                ' Nothing when tmpDenunceSoggetto is Nothing or has no rows.
                tmpDenunceOggetti = OttieniTarsuOggetti(tmpDenunceSoggetto)
                ' Leases on which any member appears as a party, across the lease flows that
                ' OttieniDatiLocazioni reads.
                tmpLocazioni = OttieniDatiLocazioni(lisCFNuclFamiliare)
                ' Besides returning the other parties' codes, this call writes them into the
                ' CFPIVAProprietario column of the rows in tmpLocazioni. The print methods later
                ' read that column for the Proprietario field and for the cadastre filter.
                CFPIVALocazione = OttieniLocazioneCfPIVAProprietario(tmpLocazioni)

                ' Metric rows whose CF is one of the members' codes. The result drives both the
                ' landlord fallback below and the choice between metric data and cadastre.
                tmpDatiMetrici = OttieniDatiMetrici(lisCFNuclFamiliare)
                ' Landlord fallback. It applies only when no member has metric data, at least one
                ' lease owner code was found, and the option is on. printIncludLocaz then marks
                ' every printed line of this household with "IMM.PROP.LOCAZ.".
                If tmpDatiMetrici.Rows.Count = 0 And CFPIVALocazione.Count > 0 And IncrociaImmobileProprietarioContrattoLocazione Then
                    printIncludLocaz = True
                    ' EscludiPIVACF hands back the very list it was given, with the excluded codes
                    ' removed. CFPIVALocazione is therefore reduced as well, and the reduced list
                    ' is what the print methods later receive.
                    Dim newLstCFPIVAProprietari As List(Of String) = EscludiPIVACF(CFPIVAEscludere, CFPIVALocazione)
                    ' The household's empty metric result is replaced by the landlords' rows. From
                    ' here on tmpDatiMetrici holds properties of other people, and numImmobili in
                    ' the print methods counts those rows.
                    tmpDatiMetrici = OttieniDatiMetrici(newLstCFPIVAProprietari)
                End If

                ' The cadastre is read only when there is still no metric data, neither the
                ' members' own nor the landlords'. When metric rows exist, tmpDatiCatastali stays
                ' Nothing.
                If tmpDatiMetrici.Rows.Count = 0 Then
                    ' Cadastre rows of the members themselves. When
                    ' filtroCatastoIDImportFabbricati is not blank, only that import is read.
                    tmpDatiCatastali = OttieniDatiCatasto(lisCFNuclFamiliare, filtroCatastoIDImportFabbricati)
                    ' Second landlord fallback, this time for the cadastre. It can run even after
                    ' the metric fallback ran and found nothing; printIncludLocaz is then set a
                    ' second time to the same value.
                    If tmpDatiCatastali.Rows.Count = 0 And CFPIVALocazione.Count > 0 And IncrociaImmobileProprietarioContrattoLocazione Then
                        printIncludLocaz = True
                        ' This runs on CFPIVALocazione as earlier calls left it, because
                        ' EscludiPIVACF works on the list itself. A code listed twice can lose its
                        ' second copy here after losing the first copy above.
                        Dim newLstCFPIVAProprietari As List(Of String) = EscludiPIVACF(CFPIVAEscludere, CFPIVALocazione)
                        ' The landlords' cadastral rows replace the empty result. The members' own
                        ' codes are not queried again.
                        tmpDatiCatastali = OttieniDatiCatasto(newLstCFPIVAProprietari, filtroCatastoIDImportFabbricati)
                    End If
                End If


                ' ICI declarations of the members for every year, newest first.
                tmpDatiICI = OttieniICIDichiarazioni(lisCFNuclFamiliare)
                ' The objects of those declarations, joined with any reliefs. The result is
                ' Nothing when there are no ICI declarations, and the print methods check for that
                ' before filtering.
                tblICIOggetti = OttieniICIOggettiAgevolazioni(tmpDatiICI)

                ' Declarations found through the properties are looked up only when the members
                ' have none by tax code. Otherwise tmpDenunceImmobili keeps the Nothing set at the
                ' reset.
                If tmpDenunceSoggetto Is Nothing OrElse tmpDenunceSoggetto.Rows.Count = 0 Then
                    ' Uses the metric rows found so far, including the landlords' rows when the
                    ' fallback applied. A metric table with no rows gives Nothing without running
                    ' any query.
                    tmpDenunceImmobili = OttieniTarsuDenunceImmobile(tmpDatiMetrici, anno)
                End If


                ' Electricity supplies whose holder is one of the members.
                tblDatiUtenze = OttieniDatiUtenze(lisCFNuclFamiliare)

                Dim tblDenunceUtilizzare As DataTable
                ' Declarations found by the members' tax codes take precedence. Otherwise the
                ' declarations found through the household's properties are used. That table is
                ' Nothing when tmpDatiMetrici had no rows, and then the case number is 0.
                If tmpDenunceSoggetto IsNot Nothing AndAlso tmpDenunceSoggetto.Rows.Count > 0 Then
                    tblDenunceUtilizzare = tmpDenunceSoggetto
                Else
                    tblDenunceUtilizzare = tmpDenunceImmobili
                End If

                ' Examples with anno "2014": declarations in 2012 and 2015 give binary 101, so
                ' case 5; a single 2014 declaration gives 010, so case 2; no declarations at all
                ' give case 0.
                Dim CasAccertVerifica As Integer = ControllaCasisticaAccertamentoVerifica(anno, tblDenunceUtilizzare)

                'se almeno un componente del nucleo ha immobili, locazioni o dichiarazioni ICI
                Dim lisiccgesiciNonIscritti As Boolean = (tmpDatiCatastali IsNot Nothing AndAlso tmpDatiCatastali.Rows.Count > 0) Or (tmpLocazioni IsNot Nothing AndAlso tmpLocazioni.Rows.Count > 0) Or (tmpDatiICI IsNot Nothing AndAlso tmpDatiICI.Rows.Count > 0) Or (tmpDatiMetrici IsNot Nothing AndAlso tmpDatiMetrici.Rows.Count > 0)


                ' Only a household with case 0 (no TARSU declaration found at all) and at least
                ' one row of cadastre, lease, ICI or metric data goes to the _ACCERTARE file.
                ' Every other household goes to the _VERIFICARE file, including a case-0 household
                ' that has no property data anywhere.
                If CasAccertVerifica = 0 And lisiccgesiciNonIscritti Then
                    ' The counter is raised before the print call because StampaAccertamento
                    ' writes it as the first CSV column of every line for this household. The
                    ' first household printed here gets number 1.
                    NumeroNucleiNonIscritti += 1
                    '-------> STAMPA ACCERTAMENTO
                    StampaAccertamento(swAcc, tblNucleoFamiliare, tmpRuolo, tmpDenunceSoggetto, tmpDenunceOggetti, tmpDatiMetrici, tmpDatiCatastali, tmpLocazioni, tmpDatiICI, tblICIOggetti, anno, CasAccertVerifica, printIncludLocaz, tblDatiUtenze, CFPIVALocazione, annoUtenza, soloUtenzeDomestiche)
                Else
                    ' Raised before StampaVerifica for the same reason. StampaVerifica may still
                    ' print nothing when NucleiSenzaDenuncia filters the household out, so the
                    ' numbers in the _VERIFICARE file can have gaps.
                    NumeroNucleiVerificare += 1
                    ' Kept equal to NumeroNucleiVerificare.
                    ProgressivoVerifica += 1
                    '------> STAMPA VERIFICA
                    StampaVerifica(swNoAng, tblNucleoFamiliare, tmpRuolo, tmpDenunceSoggetto, tmpDenunceOggetti, tmpDatiMetrici, tmpDatiCatastali, tmpLocazioni, tmpDatiICI, tblICIOggetti, anno, CasAccertVerifica, printIncludLocaz, tmpDenunceImmobili, tblDatiUtenze, CFPIVALocazione, annoUtenza, soloUtenzeDomestiche, NucleiSenzaDenuncia)
                End If

                ' Cancellation is checked only after a household has been printed, so the current
                ' household is always completed. A household skipped by the include list or one
                ' that throws does not reach this check, so the run stops after the next household
                ' that gets printed. All three writers are closed before leaving, as they are at
                ' the normal end.
                If ElaborazioneAnnullata Then
                    ' The log writer is closed first, here and at the normal end. Nothing more is
                    ' written to any file after this point.
                    swLog.Close()
                    swAcc.Close()
                    swNoAng.Close()
                    ConnessionUtilizzare.Close()
                    ' Exit Sub leaves from inside the Try, so the Catch below plays no part. The
                    ' remaining households are not visited, and the counters keep their current
                    ' values.
                    Exit Sub
                End If
            Catch ex As Exception
                ' The exception is not rethrown, so the loop goes on with the next index. If the
                ' failure came during printing, NumeroNucleiNonIscritti or NumeroNucleiVerificare
                ' may already have been raised for this household.
                NumeroErrori += 1
                ' The message carries the zero-based loop index, not the progress number: the
                ' first household logs index 0 while ProgressoCorrente was 1. The family number is
                ' read from tblDenunce, which was loaded before the loop and does not depend on
                ' the step that failed.
                swLog.WriteLine("Errore durante l'elaborazione del nucleo " & i.ToString & " N°Fam:" & tblDenunce.Rows(i)("ANA_NUM_FAM").ToString & ", Err:" & ex.Message)
            End Try
        Next
        ' Normal end. All three writers and the connection are closed in the same order as on
        ' cancellation.
        swLog.Close()
        swAcc.Close()
        swNoAng.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Removes the excluded codes from the given list itself and returns that same instance. With a
    ''' Nothing or empty exclusion array the list comes back untouched.
    ''' </summary>
    Private Function EscludiPIVACF(ByVal CFPIVAEscludere() As String, ByVal lstcfPivaProprietariLocazione As List(Of String)) As List(Of String)
        ' No copy is made. newLstCFPIVAProprietari and the parameter are two names for the
        ' caller's list.
        Dim newLstCFPIVAProprietari As List(Of String) = lstcfPivaProprietariLocazione

        ' AndAlso stops the Length test from running on a Nothing array.
        If CFPIVAEscludere IsNot Nothing AndAlso CFPIVAEscludere.Length > 0 Then
            ' The Int16 index limits the exclusion array to 32767 entries; a longer array
            ' overflows the index.
            For indice As Int16 = 0 To CFPIVAEscludere.Length - 1
                ' Contains and Remove both use ordinal, case-sensitive string equality. A code
                ' that differs only in case or in surrounding spaces is therefore not removed.
                If newLstCFPIVAProprietari.Contains(CFPIVAEscludere(indice)) Then
                    ' Remove drops only the first occurrence, so a code present twice in the list
                    ' keeps one copy.
                    newLstCFPIVAProprietari.Remove(CFPIVAEscludere(indice))
                End If
            Next
        End If
        ' Assigning to the function name sets the return value. For example, the list {A, B, A}
        ' with exclusions {A} comes back as {B, A}.
        EscludiPIVACF = newLstCFPIVAProprietari
    End Function
#End Region

#Region "Funzioni varie"
    ''' <summary>
    ''' True as soon as a member with a non-blank death date has a row under the same tax code,
    ''' compared case-insensitively, in the cadastre, lease or ICI table. Tables passed as Nothing
    ''' are skipped.
    ''' </summary>
    Public Function SoggettoAttivoDefunto(ByVal tblNucleoFamiliare As DataTable, ByVal tblCat As DataTable, ByVal tblLoc As DataTable, ByVal tblDichiICI As DataTable) As Boolean
        ' With a Nothing household table the result is False without any further check.
        If tblNucleoFamiliare IsNot Nothing Then
            For Each rwNuclFamil As DataRow In tblNucleoFamiliare.Rows
                If tblCat IsNot Nothing Then
                    For Each rowcat As DataRow In tblCat.Rows
                        ' The tax codes are lower-cased on both sides. For example, a member with
                        ' FANA_DATA_MOR filled in and one cadastral row whose code is stored in
                        ' lower case still returns True.
                        If rwNuclFamil("ANA_COD_FIS").ToString.ToLower = rowcat("CodiceFiscale").ToString.ToLower And rwNuclFamil("FANA_DATA_MOR").ToString.Trim <> "" Then
                            Return True
                        End If
                    Next
                End If
                ' Lease rows are checked only after every cadastral row for this member, and ICI
                ' rows after the leases. The first hit in that order ends the method.
                If tblLoc IsNot Nothing Then
                    For Each rowloc As DataRow In tblLoc.Rows
                        If rwNuclFamil("ANA_COD_FIS").ToString.ToLower = rowloc("CodiceFiscale").ToString.ToLower And rwNuclFamil("FANA_DATA_MOR").ToString.Trim <> "" Then
                            Return True
                        End If
                    Next
                End If
                If tblDichiICI IsNot Nothing Then
                    For Each rowici As DataRow In tblDichiICI.Rows
                        If rwNuclFamil("ANA_COD_FIS").ToString.ToLower = rowici("CodiceFiscale").ToString.ToLower And rwNuclFamil("FANA_DATA_MOR").ToString.Trim <> "" Then
                            Return True
                        End If
                    Next
                End If
            Next
        End If
        ' False also covers a household whose dead members have no rows in any of the three
        ' tables.
        Return False
    End Function

    ''' <summary>
    ''' Cohabitants are removed before the tax-code list is built. They are neither matched against
    ''' the other sources nor counted in N°Comp. nucleoFamiliareValido is always set to True.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal anaNumFam As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String), ByRef nucleoFamiliareValido As Boolean)
        ' The query reads the household as registered in anno. A person registered in another
        ' household that year is not included.
        tblNucleoFamiliare = RicercaNucleoFamiliare(anaNumFam, anno)
        ' Whatever this call leaves in tblNucleoFamiliare is what the tax-code list, the N°Comp
        ' count and both print methods see.
        AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
        ' The list has one entry per remaining row, in table order, and every per-household query
        ' filters on it.
        lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        nucleoFamiliareValido = True
    End Sub

    ''' <summary>
    ''' The result always lies between 0 and 7. When tblDenunce is Nothing, all three flags stay
    ''' False and the result is 0.
    ''' </summary>
    Public Function ControllaCasisticaAccertamentoVerifica(ByVal anno As String, ByVal tblDenunce As DataTable) As Integer
        Dim flg_AB_Presente As Boolean
        Dim flg_BC_Presente As Boolean
        Dim flg_CD_Presente As Boolean
        flg_AB_Presente = False
        flg_BC_Presente = False
        flg_CD_Presente = False
        If tblDenunce IsNot Nothing Then
            For Each row As DataRow In tblDenunce.Rows
                'verifica anno precedente
                If Fn.cnInt(row("AnnoDenuncia").ToString) < Fn.cnInt(anno) Then
                    flg_AB_Presente = True
                End If
            Next
            For Each row As DataRow In tblDenunce.Rows
                'verifica anno corrente
                If row("AnnoDenuncia").ToString = anno Then
                    flg_BC_Presente = True
                End If
            Next
            For Each row As DataRow In tblDenunce.Rows
                'verifica anno successivo
                If Fn.cnInt(row("AnnoDenuncia").ToString) > Fn.cnInt(anno) Then
                    flg_CD_Presente = True
                End If
            Next
        End If
        Dim Caso As String
        ' Caso always has exactly three characters, each "0" or "1", in the order previous, same,
        ' following year.
        Caso = "" & If(flg_AB_Presente = True, "1", "0") & If(flg_BC_Presente = True, "1", "0") & If(flg_CD_Presente = True, "1", "0")
        ' The case number packs three flags as binary digits in the order previous year, same
        ' year, following year, so a previous-year declaration is worth 4, a same-year one 2 and a
        ' following-year one 1. Declarations for the year before and for the year itself give
        ' "110", which is 6; declarations only after the year give "001", which is 1. The result
        ' is 0 only when no row falls on any side of the year, and also when the table is Nothing
        ' or empty.
        ControllaCasisticaAccertamentoVerifica = Convert.ToInt16(Caso, 2)

    End Function

    ''' <summary>
    ''' Works on the whole household's supplies. The count is of distinct pairs of holder and supply
    ''' address: one holder with the same address in 2013 and 2014 counts 1, and the same holder at
    ''' two addresses counts 2. When tblUtenze is Nothing, both outputs keep the values the caller
    ''' gave them.
    ''' </summary>
    Public Sub OttieniDatiUtiliUtenze(ByVal tblUtenze As DataTable, ByVal annoUtenza As String, ByVal annoVerifica As String, ByVal soloUtenzeDomestiche As Boolean, ByRef outErrSoloUtenzeNonDomestiche As Boolean, ByRef outNumUtenzeDistinte As String)
        ' With a Nothing table both outputs are left as passed in. Both print methods pass False
        ' and an empty string.
        If tblUtenze IsNot Nothing Then

            ' The count goes back as text and is printed unchanged on every line of the household.
            ' A table with no rows gives "0".
            outNumUtenzeDistinte = (From x In tblUtenze
                                    Select CF = x.Field(Of String)("CodiceFiscaleTitolare"), Indirizzo = x.Field(Of String)("IndirizzoSede")).
                                            Distinct.Count.ToString

            ' Set only when there is at least one supply and every supply is non-domestic.
            ' TipoUtenza is compared as text against the numeric value of UtenzaNonDomestica
            ' rendered as a string.
            outErrSoloUtenzeNonDomestiche = (tblUtenze.Rows.Count > 0 And (From x In tblUtenze Where x.Field(Of String)("TipoUtenza") = Fn.cnInt(UtenzeElettriche.TipoUtenza.UtenzaNonDomestica).ToString).Count() = tblUtenze.Rows.Count)

        End If
    End Sub

    ''' <summary>
    ''' Picks at most one supply row and copies its address, billed kWh and billed months into the
    ''' outputs. When no row qualifies, the outputs keep the values the caller gave them, which both
    ''' callers set to empty.
    ''' </summary>
    Public Sub OttieniDatiUtiliUtenzeSoggetto(ByVal tblUtenze As DataTable, ByVal annoUtenza As String, ByVal annoVerifica As String, ByVal soloUtenzeDomestiche As Boolean, ByRef outIndirizzo As String, ByRef outKWhFatt As String, ByRef outNumMesiFatturazione As String)
        ' With a Nothing table the three outputs are left untouched.
        If tblUtenze IsNot Nothing Then

            ' AsDataView.ToTable keeps the column schema even when the filter leaves no rows,
            ' whereas CopyToDataTable throws on an empty sequence. The later lookups by column
            ' name therefore still work.
            Dim tblDatiFiltro As DataTable = If(soloUtenzeDomestiche, (From x In tblUtenze Where x.Field(Of String)("TipoUtenza") <> Fn.cnInt(UtenzeElettriche.TipoUtenza.UtenzaNonDomestica).ToString).AsDataView.ToTable, tblUtenze)
            ' The supply year is annoUtenza when given, otherwise the year under check. It is
            ' blank only when both are blank.
            Dim annoUtenzaFiltro = If(Not String.IsNullOrWhiteSpace(annoUtenza), annoUtenza, annoVerifica)

            ' Both callers pass the supplies of a single member, so singolo is True whenever there
            ' is at least one row. A table with no rows gives False.
            Dim singolo As Boolean = (From x In tblDatiFiltro
                                    Select CodiceFiscale = x.Field(Of String)("CodiceFiscaleTitolare")).
                                            Distinct.Count = 1


            ' Stays Nothing unless one of the branches below picks a row.
            Dim rowUtilizzare As DataRow = Nothing

            ' A single row is always taken. Several rows of one holder are resolved by year, and
            ' the first row is taken only when no year is known. For example, rows for 2013 and
            ' 2014 with annoUtenza blank and year "2014" give the 2014 row; with no 2014 row,
            ' nothing is copied.
            If tblDatiFiltro.Rows.Count = 1 Or (singolo And String.IsNullOrWhiteSpace(annoUtenzaFiltro)) Then
                ' Rows(0) is the first row in the order of the source query, which sorts by year
                ' and then by holder. With soloUtenzeDomestiche on and one non-domestic row
                ' filtered out of two, the remaining row is taken whatever its year.
                rowUtilizzare = tblDatiFiltro.Rows(0)
            Else
                ' When singolo is False, nothing is copied. With the per-member tables both
                ' callers pass, that happens only when the filtered table is empty.
                If singolo Then

                    ' Field(Of Long) requires AnnoRiferimento to be a 64-bit integer column
                    ' without nulls; any other type throws InvalidCastException. The year is then
                    ' compared as text.
                    Dim row = From x In tblDatiFiltro Where x.Field(Of Long)("AnnoRiferimento").ToString = annoUtenzaFiltro

                    ' Count enumerates the query once and ElementAtOrDefault(0) enumerates it
                    ' again. With several rows for the same year, the first one in table order is
                    ' used.
                    If row.Count > 0 Then rowUtilizzare = row.ElementAtOrDefault(0)
                End If
            End If

            If rowUtilizzare IsNot Nothing Then
                ' The values are copied as text through ToString, so a DBNull becomes an empty
                ' string.
                outIndirizzo = rowUtilizzare("IndirizzoSede").ToString
                outKWhFatt = rowUtilizzare("KWhFatturati").ToString
                outNumMesiFatturazione = rowUtilizzare("NumeroMesiFatturazione").ToString
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes the _ACCERTARE lines for one household, member by member. Every line begins with the
    ''' household's progressive number, "T" for a header or "D" for data, and a section tag: ANAGRA,
    ''' LOCAZ, LOCAZIMM, DATMET, CATAST or GESICI. These are followed by the fallback mark, the
    ''' non-domestic mark, the property count, the member count and the household supply count.
    ''' </summary>
    Public Sub StampaAccertamento(ByVal sw As System.IO.StreamWriter, ByVal tblNucleoFamiliare As DataTable, ByVal tblRuolo As DataTable, ByVal tblDenunce As DataTable, ByVal tblDenunceOggetti As DataTable, ByVal tblDatiMetrici As DataTable, ByVal tblCatasto As DataTable, ByVal tblLocazioni As DataTable, ByVal tblDichiarazioniICI As DataTable, ByVal tblDichiarazioniICIOggetti As DataTable, ByVal annoInput As String, ByVal casAccVer As Integer, ByVal ricercaImmobiliPerProprietariLocazione As Boolean, ByVal tblUtenze As DataTable, ByVal lstcfPivaProprietariLocazione As List(Of String), ByVal annoUtenza As String, ByVal soloUtenzeDomestiche As Boolean)
        Dim campi_accertamento As String
        Dim Campi_LocazioniImmobile As String
        Dim campi_DatiMetrici As String
        Dim campi_DatiCatastali As String
        Dim Campi_ICIImmobile As String
        Dim Campi_ICIPresente As String
        ' This is the row count of the household's whole metric table, landlords' rows included
        ' when the fallback applied. The same value is printed on every line of the household.
        Dim numImmobili As Integer = tblDatiMetrici.Rows.Count
        ' The count is printed as text with a suffix, for example "3 immobili", in the same column
        ' of every line.
        Dim numImmChar As String = numImmobili.ToString & " immobili"
        ' Starts as an empty table and is refilled only when the household has no metric rows.
        ' With metric data, every member's CATAST section is therefore skipped.
        Dim tblCatastoSoggetto As New DataTable
        Dim tblLocazioniSoggetto As DataTable
        Dim tblDatiMetriciSoggetto As DataTable
        Dim tblDichiICISoggetto As DataTable
        Dim tblICIOggettiSoggetto As DataTable
        Dim tblICIOggetti As DataTable
        Dim tblUtenzeSoggetto As DataTable
        Dim tblImmobiliFabbricatoLoc As DataTable
        ' The ANAGRA header goes out before the first member. It is written again before a member
        ' whenever the previous member printed any sub-section.
        Dim printIntestazione As Boolean = True
        ' These defaults stay in place when tblUtenze is Nothing, because OttieniDatiUtiliUtenze
        ' then leaves both outputs alone.
        Dim errSoloUtenzeNonDomestiche As Boolean = False
        Dim numUtenzeNucleo As String = String.Empty
        Dim strNumUtenze As String
        Dim strUtenzeKWhFatturati As String
        Dim strUtenzeNumMesiFatturazione As String
        Dim strUtenzeIndirizzo As String
        Dim annoRifUtenzaMin As String
        Dim annoRifUtenzaMax As String
        Dim annoRifUtenzaDistCount As String
        Dim numImmRilevati As String
        Dim tmpTipoImmRilevati As String
        Dim lstImmobili As List(Of Immobile)
        Dim intestazione As String
        Dim contatore As Integer
        Dim suffisso As String

        'dati utenze dell'intero nucleo
        OttieniDatiUtiliUtenze(tblUtenze, annoUtenza, annoInput, soloUtenzeDomestiche, errSoloUtenzeNonDomestiche, numUtenzeNucleo)

        ' One pass per member, in the order of the household table. Only printIntestazione carries
        ' over from one member to the next; everything else is recomputed.
        For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
            'utenze del soggetto
            tblUtenzeSoggetto = (From x In tblUtenze Where x.Field(Of String)("CodiceFiscaleTitolare") = tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString).AsDataView.ToTable
            ' Counts the distinct pairs of holder and address for this member, which equals the
            ' number of different supply addresses. A member with the same address in three years
            ' gets "1".
            strNumUtenze = (From x In tblUtenzeSoggetto Where x.Field(Of String)("CodiceFiscaleTitolare") = tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString
                            Select CF = x.Field(Of String)("CodiceFiscaleTitolare"), Indirizzo = x.Field(Of String)("IndirizzoSede")).Distinct.Count.ToString
            ' Cleared for every member, because OttieniDatiUtiliUtenzeSoggetto leaves these values
            ' as they are when no row qualifies. Without the reset, the previous member's values
            ' would be printed.
            strUtenzeKWhFatturati = String.Empty
            strUtenzeNumMesiFatturazione = String.Empty
            strUtenzeIndirizzo = String.Empty
            OttieniDatiUtiliUtenzeSoggetto(tblUtenzeSoggetto, annoUtenza, annoInput, soloUtenzeDomestiche, strUtenzeIndirizzo, strUtenzeKWhFatturati, strUtenzeNumMesiFatturazione)
            ' Both bounds use Field(Of Long), so AnnoRiferimento must be a non-null 64-bit integer
            ' column here as well. For a member with rows for 2012, 2014 and 2013 this gives
            ' "2012" and "2014".
            annoRifUtenzaMin = If(tblUtenzeSoggetto.Rows.Count > 0, (From x In tblUtenzeSoggetto Order By x.Field(Of Long)("AnnoRiferimento") Select AnnoRiferimento = x.Field(Of Long)("AnnoRiferimento")).First.ToString, "")
            annoRifUtenzaMax = If(tblUtenzeSoggetto.Rows.Count > 0, (From x In tblUtenzeSoggetto Order By x.Field(Of Long)("AnnoRiferimento") Descending Select AnnoRiferimento = x.Field(Of Long)("AnnoRiferimento")).First.ToString, "")
            ' Counts distinct years, so the rows above give "3". A member without supplies gets
            ' "0", while both bounds stay empty.
            annoRifUtenzaDistCount = CStr((From x In tblUtenzeSoggetto Select AnnoRiferimento = x.Field(Of Long)("AnnoRiferimento")).Distinct.Count)
            ' Reset for each member, so a member with no property source prints an empty count, an
            ' empty tag and no property columns.
            numImmRilevati = String.Empty
            tmpTipoImmRilevati = String.Empty
            lstImmobili = New List(Of Immobile)

            'dati del soggetto
            tblDichiarazioniICI.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
            tblDichiICISoggetto = tblDichiarazioniICI.DefaultView.ToTable
            ' The objects table is Nothing when the household has no ICI declarations. The member
            ' then gets no properties from ICI.
            If tblDichiarazioniICIOggetti IsNot Nothing Then
                tblDichiarazioniICIOggetti.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                tblICIOggettiSoggetto = tblDichiarazioniICIOggetti.DefaultView.ToTable
            Else
                tblICIOggettiSoggetto = Nothing
            End If
            ' Leases filtered by the member's tax code. The Proprietario codes in these rows were
            ' filled in earlier by OttieniLocazioneCfPIVAProprietario.
            tblLocazioni.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
            tblLocazioniSoggetto = tblLocazioni.DefaultView.ToTable
            ' The cadastre is filtered per member only when there is no metric data, matching the
            ' caller, which loads the cadastre only in that case. The lease owner codes of this
            ' member are added, so landlords' cadastral rows are listed under the tenant.
            If tblDatiMetrici.Rows.Count = 0 Then
                tblCatasto.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                For Each rigaLoc As DataRow In tblLocazioniSoggetto.Rows
                    ' CFPIVAProprietario holds codes joined with commas, so splitting on commas
                    ' gets them back one by one.
                    For Each cfProprietario As String In rigaLoc("CFPIVAProprietario").ToString.Split(","c)
                        ' An empty CFPIVAProprietario splits into a single empty string, which
                        ' this test skips. A lease without other parties therefore adds no OR
                        ' term.
                        If cfProprietario <> "" Then
                            tblCatasto.DefaultView.RowFilter &= " OR CodiceFiscale='" & cfProprietario & "'"
                        End If
                    Next
                Next
                ' When the household has metric rows this line is not reached, and
                ' tblCatastoSoggetto keeps the empty table it started with.
                tblCatastoSoggetto = tblCatasto.DefaultView.ToTable
            End If
            ' All landlord codes passed by the caller are added for every member, not only for the
            ' leases of this member.
            tblDatiMetrici.DefaultView.RowFilter = "CF='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
            For Each cfPivaProprietario As String In lstcfPivaProprietariLocazione
                tblDatiMetrici.DefaultView.RowFilter &= " OR CF='" & cfPivaProprietario & "'"
            Next
            tblDatiMetriciSoggetto = tblDatiMetrici.DefaultView.ToTable

            'creo la lista di immobili del soggetto
            If tblDatiMetriciSoggetto IsNot Nothing AndAlso tblDatiMetriciSoggetto.Rows.Count > 0 Then
                lstImmobili = (From x In tblDatiMetriciSoggetto
                               Select New Immobile With {.Sez = x.Field(Of String)("SezUrb"), .Fog = x.Field(Of String)("Foglio"), .Num = x.Field(Of String)("Numero"), .Den = x.Field(Of String)("Denominatore"), .Subalt = x.Field(Of String)("Sub"), .Ind = x.Field(Of String)("IndirizzoFabbricato"), .Cat = x.Field(Of String)("Categoria")}).Distinct.ToList
                ' numImmRilevati is the length of this member's list, while numImmChar counts the
                ' household's whole metric table, so the two values can differ.
                numImmRilevati = lstImmobili.Count.ToString
                tmpTipoImmRilevati = "DM"
            ElseIf tblCatastoSoggetto IsNot Nothing AndAlso tblCatastoSoggetto.Rows.Count > 0 Then
                lstImmobili = (From x In tblCatastoSoggetto
                               Select New Immobile With {.Sez = x.Field(Of String)("SezioneUrbana"), .Fog = x.Field(Of String)("Foglio"), .Num = x.Field(Of String)("Numero"), .Den = x.Field(Of String)("Denominatore"), .Subalt = x.Field(Of String)("Subalterno"), .Ind = x.Field(Of String)("Indirizzo"), .Cat = x.Field(Of String)("Categoria")}).Distinct.ToList
                numImmRilevati = lstImmobili.Count.ToString
                tmpTipoImmRilevati = "CAT"
            ElseIf tblICIOggettiSoggetto IsNot Nothing AndAlso tblICIOggettiSoggetto.Rows.Count > 0 Then
                lstImmobili = (From x In tblICIOggettiSoggetto
                               Select New Immobile With {.Sez = x.Field(Of String)("SezioneCatastale"), .Fog = x.Field(Of String)("FoglioCatastale"), .Num = x.Field(Of String)("Mappale"), .Subalt = x.Field(Of String)("Subalterno"), .Ind = x.Field(Of String)("DenominazioneVia"), .Cat = x.Field(Of String)("CodiceCategoriaCatastale")}).Distinct.ToList
                numImmRilevati = lstImmobili.Count.ToString
                ' GI marks properties taken from ICI objects. The tag is printed in the B.D.RIF
                ' column.
                tmpTipoImmRilevati = "GI"
            End If

            'stampo relativa intestazione
            If printIntestazione Then
                ' The header's first fields repeat the household-level values of the data lines.
                ' Where the data lines carry the counts, it puts the labels N°Comp and N°Utenze
                ' nucleo.
                intestazione = Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";T;ANAGRA;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                    Fn.FormattaValoreCsv("N°Comp") & ";" &
                    Fn.FormattaValoreCsv("N°Utenze nucleo") &
                    ";NUM.FAM;COD.FISCALE;Cognome;Nome;N°Utenze;KWh Fatt.;N°Mesi Fatt.;Indirizzo Utenza;Indirizzo Storico;Indirizzo Residenza;TipoSoggetto;Data Nascita;Data morte;Anno prima utenza;Anno ultima utenza;Num.Anni presenza utenza;N°IMM.;B.D.RIF;"
                ' Column names are numbered from the second property on. With three properties the
                ' names run Sezione, ..., Sezione2, ..., Sezione3.
                contatore = 1
                For Each imm As Immobile In lstImmobili
                    suffisso = If(contatore = 1, "", contatore.ToString)
                    intestazione &= String.Format("Sezione{0};Foglio{1};Numero{2};Subalterno{3};Categoria{4};IndirizzoImmobile{5};", suffisso, suffisso, suffisso, suffisso, suffisso, suffisso)
                    contatore += 1
                Next
                sw.WriteLine(intestazione)
            End If

            'ACCERTAMENTO anagrafica del soggetto
            campi_accertamento = Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";D;ANAGRA;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                Fn.FormattaValoreCsv(numImmChar) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_NUM_FAM").ToString) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_COGNOME").ToString) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_NOME").ToString) & ";" &
                Fn.FormattaValoreCsv(strNumUtenze) & ";" &
                Fn.FormattaValoreCsv(strUtenzeKWhFatturati) & ";" &
                Fn.FormattaValoreCsv(strUtenzeNumMesiFatturazione) & ";" &
                Fn.FormattaValoreCsv(strUtenzeIndirizzo) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("IndirizzoStorico").ToString) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("IndirizzoResidenza").ToString) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("TipoSoggetto").ToString) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("FANA_DATA_NAS").ToString) & ";" &
                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("FANA_DATA_MOR").ToString) & ";" &
                Fn.FormattaValoreCsv(annoRifUtenzaMin) & ";" &
                Fn.FormattaValoreCsv(annoRifUtenzaMax) & ";" &
                Fn.FormattaValoreCsv(annoRifUtenzaDistCount) & ";" &
                Fn.FormattaValoreCsv(numImmRilevati) & ";" &
                Fn.FormattaValoreCsv(tmpTipoImmRilevati) & ";"
            ' Each property adds six fields in the order Sez, Fog, Num, Subalt, Cat, Ind, matching
            ' the numbered header names. Den is not printed.
            For Each tmpCat As Immobile In lstImmobili
                campi_accertamento &= Fn.FormattaValoreCsv(tmpCat.Sez) & ";" & Fn.FormattaValoreCsv(tmpCat.Fog) & ";" & Fn.FormattaValoreCsv(tmpCat.Num) & ";" & Fn.FormattaValoreCsv(tmpCat.Subalt) & ";" & Fn.FormattaValoreCsv(tmpCat.Cat) & ";" & Fn.FormattaValoreCsv(tmpCat.Ind) & ";"
            Next
            sw.WriteLine(campi_accertamento)
            ' Cleared right after the member line, so another header appears only if a section
            ' below sets the flag again.
            printIntestazione = False

            'LOCAZIONI
            If tblLocazioniSoggetto IsNot Nothing AndAlso tblLocazioniSoggetto.Rows.Count > 0 Then
                'TABELLA LOCAZIONI
                sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";T;LOCAZ;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                    Fn.FormattaValoreCsv(numUtenzeNucleo) &
                    ";Tipo sogg.;Data Iniz.;Data Fine;Numero;Indirizzo;Tipo canone;Importo;Proprietario;")
                ' Any printed section sets this flag, so the next member starts with a fresh
                ' ANAGRA header.
                printIntestazione = True
                For Each rigaLoc As DataRow In tblLocazioniSoggetto.Rows
                    Campi_LocazioniImmobile = Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";D;LOCAZ;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                        Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                        Fn.FormattaValoreCsv(numImmChar) & ";" &
                        Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                        Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("DescrizioneTipoSoggetto").ToString) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("FDataInizio").ToString) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("FDataFine").ToString) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("Numero").ToString) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("Indirizzo").ToString) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("Descrizione").ToString) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("ImpCanone").ToString) & ";" &
                        Fn.FormattaValoreCsv(rigaLoc("CFPIVAProprietario").ToString) & ";"
                    sw.WriteLine(Campi_LocazioniImmobile)

                    'riempio dati immobili locazione
                    tblImmobiliFabbricatoLoc = Locazioni.LocazioneTelematicaDettaglioImmobili(rigaLoc("IDDati").ToString)
                    If tblImmobiliFabbricatoLoc.Rows.Count > 0 Then

                        'LOCAZIONI IMM
                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";T;LOCAZIMM;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                            Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                            Fn.FormattaValoreCsv(numImmChar) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                            Fn.FormattaValoreCsv(numUtenzeNucleo) &
                            ";SEZ;FOG;NUM;SUB;Indir.Imm.;")

                        ' datiImm is typed Object, so datiImm("Foglio") is resolved at run time by
                        ' late binding against the DataRow indexer.
                        For Each datiImm As Object In tblImmobiliFabbricatoLoc.Rows
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";D;LOCAZIMM;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                Fn.FormattaValoreCsv(datiImm("SezioneUrbana").ToString) & ";" &
                                Fn.FormattaValoreCsv(datiImm("Foglio").ToString) & ";" &
                                Fn.FormattaValoreCsv(datiImm("Particella").ToString) & ";" &
                                Fn.FormattaValoreCsv(datiImm("Subalterno").ToString) & ";" &
                                Fn.FormattaValoreCsv(datiImm("Indirizzo").ToString) & ";")
                        Next

                    End If
                Next
            End If

            'DATI METRICI
            If tblDatiMetriciSoggetto IsNot Nothing AndAlso tblDatiMetriciSoggetto.Rows.Count > 0 Then
                'TABELLA DATI METRICI
                sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";T;DATMET;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                    Fn.FormattaValoreCsv(numUtenzeNucleo) &
                    ";;;;;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")
                printIntestazione = True
                For Each tmpDatiMetrici As DataRow In tblDatiMetriciSoggetto.Rows
                    campi_DatiMetrici = Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";D;DATMET;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                        Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                        Fn.FormattaValoreCsv(numImmChar) & ";" &
                        Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                        Fn.FormattaValoreCsv(numUtenzeNucleo) & ";;;;;" &
                        Fn.FormattaValoreCsv(tmpDatiMetrici("IndirizzoFabbricato").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpDatiMetrici("SezUrb").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpDatiMetrici("Foglio").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpDatiMetrici("Numero").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpDatiMetrici("Sub").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpDatiMetrici("Superficie").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpDatiMetrici("Categoria").ToString) & ";"
                    sw.WriteLine(campi_DatiMetrici)
                Next
            End If

            'CATASTO
            If tblCatastoSoggetto IsNot Nothing AndAlso tblCatastoSoggetto.Rows.Count > 0 Then
                'TABELLA CATASTO
                sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";T;CATAST;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                    Fn.FormattaValoreCsv(numUtenzeNucleo) &
                    ";N.Nota;DataReg.Atti;Quota;;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")
                printIntestazione = True
                For Each tmpCatasto As DataRow In tblCatastoSoggetto.Rows
                    ' Quota is printed as the query computed it. The address joins Indirizzo and
                    ' Civico1 with a space, so a missing house number leaves a trailing space.
                    campi_DatiCatastali = Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";D;CATAST;" & Fn.FormattaValoreCsv(IIf(ricercaImmobiliPerProprietariLocazione, "IMM.PROP.LOCAZ.", "")) & ";" &
                        Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                        Fn.FormattaValoreCsv(numImmChar) & ";" &
                        Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                        Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("NumNota").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("DataReg").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("Quota").ToString) & ";;" &
                        Fn.FormattaValoreCsv(tmpCatasto("Indirizzo").ToString & " " & tmpCatasto("Civico1").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("SezioneUrbana").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("Foglio").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("Numero").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("Subalterno").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("Superficie").ToString) & ";" &
                        Fn.FormattaValoreCsv(tmpCatasto("Categoria").ToString) & ";"
                    sw.WriteLine(campi_DatiCatastali)
                Next
            End If

            'ICI
            If tblDichiICISoggetto IsNot Nothing AndAlso tblDichiICISoggetto.Rows.Count > 0 Then
                'TABELLA ICI
                sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";T;GESICI;" & Fn.FormattaValoreCsv(IIf(ricercaImmobiliPerProprietariLocazione, "IMM.PROP.LOCAZ.", "")) & ";" &
                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                    Fn.FormattaValoreCsv(numUtenzeNucleo) &
                    ";Anno dich.;Num dich.;Cod.Contribuente;;Indirizzo;Sez.;Fog.;Num.;Sub.;Possesso;Cat.;")
                printIntestazione = True
                For Each rw As DataRow In tblDichiICISoggetto.Rows
                    Campi_ICIImmobile = Fn.FormattaValoreCsv(NumeroNucleiNonIscritti.ToString) & ";D;GESICI;" & Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                        Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                        Fn.FormattaValoreCsv(numImmChar) & ";" &
                        Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                        Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                        Fn.FormattaValoreCsv(rw("AnnoDichiarazione").ToString) & ";" &
                        Fn.FormattaValoreCsv(rw("NumeroDichiarazione").ToString) & ";" &
                        Fn.FormattaValoreCsv(rw("CodiceContribuenteICI").ToString) &
                        ";;çDICH_INDIRIZZOç;çDICH_SEZIONEç;çDICH_FOGLIOç;çDICH_NUMEROç;çDICH_SUBç;çDICH_POSSç;çDICH_CATç;"
                    ' This replaces the per-member CodiceFiscale filter set earlier, so objects
                    ' are matched by year, number and contributor code alone. The three values go
                    ' into the filter without quotes, so they must read as numbers in the filter
                    ' expression.
                    tblDichiarazioniICIOggetti.DefaultView.RowFilter = " AnnoDichiarazione=" & rw("AnnoDichiarazione").ToString &
                        " AND NumeroDichiarazione=" & rw("NumeroDichiarazione").ToString & " AND CodiceContribuenteICI=" &
                        rw("CodiceContribuenteICI").ToString
                    tblICIOggetti = tblDichiarazioniICIOggetti.DefaultView.ToTable
                    If tblICIOggetti.Rows.Count > 0 Then
                        For Each rwICI As DataRow In tblICIOggetti.Rows
                            ' Each ICI object yields one line, built from the template by
                            ' replacing the ç…ç placeholders.
                            Campi_ICIPresente = Campi_ICIImmobile.Replace("çDICH_INDIRIZZOç", Fn.FormattaValoreCsv(rwICI("DenominazioneVia").ToString & " " & rwICI("NumeroCivico").ToString)).Replace("çDICH_SEZIONEç", Fn.FormattaValoreCsv(rwICI("SezioneCatastale").ToString)).Replace("çDICH_FOGLIOç", Fn.FormattaValoreCsv(rwICI("FoglioCatastale").ToString)).Replace("çDICH_NUMEROç", Fn.FormattaValoreCsv(rwICI("Mappale").ToString)).Replace("çDICH_SUBç", Fn.FormattaValoreCsv(rwICI("Subalterno").ToString)).Replace("çDICH_POSSç", Fn.FormattaValoreCsv(rwICI("PercentualeDiPossesso").ToString)).Replace("çDICH_CATç", Fn.FormattaValoreCsv(rwICI("CodiceCategoriaCatastale").ToString))
                            sw.WriteLine(Campi_ICIPresente)
                        Next
                    Else
                        ' A declaration without objects still yields one line, with the
                        ' placeholders blanked.
                        Campi_ICIImmobile = Campi_ICIImmobile.Replace("çDICH_INDIRIZZOç", "").Replace("çDICH_SEZIONEç", "").Replace("çDICH_FOGLIOç", "").Replace("çDICH_NUMEROç", "").Replace("çDICH_SUBç", "").Replace("çDICH_POSSç", "").Replace("çDICH_CATç", "")
                        sw.WriteLine(Campi_ICIImmobile)
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the _VERIFICARE lines for one household. The layout is that of StampaAccertamento,
    ''' with a "SI DENUNCIA"/"NO DENUNCIA" column added after the section tag. It also has sections
    ''' for the household's TARSU declarations (DENTAR), role entries (RUOLO) and declarations found
    ''' through the properties (DENTARIMM). Leases are tagged LOCAZI here, not LOCAZ.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As System.IO.StreamWriter, ByVal tblNucleoFamiliare As DataTable, ByVal tblRuolo As DataTable,
ByVal tblDenunceTarsu As DataTable, ByVal tblDenunceTarsuOggetti As DataTable, ByVal tblDatiMetrici As DataTable, ByVal tblCatasto As DataTable,
ByVal tblLocazioni As DataTable, ByVal tblDichiarazioniICI As DataTable, ByVal tblDichiarazioniICIOggetti As DataTable,
ByVal annoInput As String, ByVal casAccVer As Integer, ByVal ricercaImmobiliPerProprietariLocazione As Boolean, ByVal tblDenunceTarsuImmob As DataTable, ByVal tblUtenze As DataTable, ByVal lstcfPivaProprietariLocazione As List(Of String), ByVal annoUtenza As String, ByVal soloUtenzeDomestiche As Boolean, ByVal NucleiSenzaDenuncia As Boolean)
        Dim campi_verifica As String
        Dim Campi_DenunceTarsu As String
        Dim Campi_DenunceTarsuImmobile As String
        Dim Campi_Ruolo As String
        Dim Campi_DatiMetrici As String
        Dim Campi_DatiCatastali As String
        Dim Campi_LocazioniImmobile As String
        Dim Campi_ICIImmobile As String
        Dim Campi_ICIPresente As String
        Dim tblDenunceSoggetto As DataTable
        Dim tblDenunceOggetti As DataTable
        Dim tblRuoloSoggetto As DataTable
        Dim tblDatiMetriciSoggetto As DataTable
        Dim tblCatastoSoggetto As DataTable
        Dim tblLocazioniSoggetto As DataTable
        Dim tblDichiICISoggetto As DataTable
        Dim tblICIOggetti As DataTable
        Dim tblICIOggettiSoggetto As DataTable
        Dim tblUtenzeSoggetto As DataTable
        Dim tblImmobiliFabbricatoLoc As DataTable
        Dim printIntestazione As Boolean
        Dim errSoloUtenzeNonDomestiche As Boolean
        Dim numUtenzeNucleo As String
        Dim numImmobili As Integer
        Dim numImmChar As String
        Dim SOGG_RUOLO_ANNO_CORR As String
        Dim SOGG_RUOLO_ANNO_SUCC As String
        Dim SOGG_DEN_ANNO_PREC As String
        Dim SOGG_DEN_ANNO_CORR As String
        Dim SOGG_DEN_ANNO_SUCC As String
        Dim strNumUtenze As String
        Dim strUtenzeKwHFatt As String
        Dim strUtenzeNumMesiFatt As String
        Dim strUtenzeIndirizzo As String
        Dim annoRifUtenzaMin As String
        Dim annoRifUtenzaMax As String
        Dim annoRifUtenzaDistCount As String
        Dim numImmRilevati As String
        Dim tmpTipoImmRilevati As String
        Dim lstImmobili As List(Of Immobile)
        Dim intestazione As String
        Dim contatore As Integer
        Dim suffisso As String

        'con l'opzione nuclei senza denuncia si stampano solo i nuclei privi di denunce TARSU
        If IsNothing(tblDenunceTarsu) OrElse Not NucleiSenzaDenuncia OrElse tblDenunceTarsu.Rows.Count <= 0 Then
            If IsNothing(tblDenunceTarsuImmob) OrElse Not NucleiSenzaDenuncia OrElse tblDenunceTarsuImmob.Rows.Count <= 0 Then
                If IsNothing(tblDenunceTarsuOggetti) OrElse Not NucleiSenzaDenuncia OrElse tblDenunceTarsuOggetti.Rows.Count <= 0 Then

                    ' tblDatiMetrici must not be Nothing here. The same non-null expectations on
                    ' the other tables apply as in StampaAccertamento.
                    numImmobili = tblDatiMetrici.Rows.Count
                    numImmChar = numImmobili.ToString & " immobili"
                    ' Starts empty for the household and is refilled per member only when the
                    ' household has no metric rows.
                    tblCatastoSoggetto = New DataTable
                    printIntestazione = True
                    errSoloUtenzeNonDomestiche = False
                    numUtenzeNucleo = String.Empty

                    'dati utenze dell'intero nucleo
                    OttieniDatiUtiliUtenze(tblUtenze, annoUtenza, annoInput, soloUtenzeDomestiche, errSoloUtenzeNonDomestiche, numUtenzeNucleo)

                    ' One pass per member, as in StampaAccertamento. The steps up to the property
                    ' list are the same, with the declaration and role filters added.
                    For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
                        'utenze del soggetto
                        tblUtenzeSoggetto = (From x In tblUtenze Where x.Field(Of String)("CodiceFiscaleTitolare") = tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString).AsDataView.ToTable
                        strNumUtenze = (From x In tblUtenzeSoggetto Where x.Field(Of String)("CodiceFiscaleTitolare") = tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString
                                        Select CF = x.Field(Of String)("CodiceFiscaleTitolare"), Indirizzo = x.Field(Of String)("IndirizzoSede")).Distinct.Count.ToString
                        strUtenzeKwHFatt = String.Empty
                        strUtenzeNumMesiFatt = String.Empty
                        strUtenzeIndirizzo = String.Empty
                        OttieniDatiUtiliUtenzeSoggetto(tblUtenzeSoggetto, annoUtenza, annoInput, soloUtenzeDomestiche, strUtenzeIndirizzo, strUtenzeKwHFatt, strUtenzeNumMesiFatt)
                        annoRifUtenzaMin = If(tblUtenzeSoggetto.Rows.Count > 0, (From x In tblUtenzeSoggetto Order By x.Field(Of Long)("AnnoRiferimento") Select AnnoRiferimento = x.Field(Of Long)("AnnoRiferimento")).First.ToString, "")
                        annoRifUtenzaMax = If(tblUtenzeSoggetto.Rows.Count > 0, (From x In tblUtenzeSoggetto Order By x.Field(Of Long)("AnnoRiferimento") Descending Select AnnoRiferimento = x.Field(Of Long)("AnnoRiferimento")).First.ToString, "")
                        annoRifUtenzaDistCount = CStr((From x In tblUtenzeSoggetto Select AnnoRiferimento = x.Field(Of Long)("AnnoRiferimento")).Distinct.Count)
                        numImmRilevati = String.Empty
                        tmpTipoImmRilevati = String.Empty
                        lstImmobili = New List(Of Immobile)
                        ' Every flag starts at "N" for each member and turns to "S" when a
                        ' matching role or declaration row exists.
                        SOGG_RUOLO_ANNO_CORR = "N"
                        SOGG_RUOLO_ANNO_SUCC = "N"
                        SOGG_DEN_ANNO_PREC = "N"
                        SOGG_DEN_ANNO_CORR = "N"
                        SOGG_DEN_ANNO_SUCC = "N"

                        'dati del soggetto
                        tblDichiarazioniICI.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                        tblDichiICISoggetto = tblDichiarazioniICI.DefaultView.ToTable
                        If tblDichiarazioniICIOggetti IsNot Nothing Then
                            tblDichiarazioniICIOggetti.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                            tblICIOggettiSoggetto = tblDichiarazioniICIOggetti.DefaultView.ToTable
                        Else
                            tblICIOggettiSoggetto = Nothing
                        End If
                        tblLocazioni.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                        tblLocazioniSoggetto = tblLocazioni.DefaultView.ToTable
                        ' As in StampaAccertamento, the cadastre is narrowed per member only when
                        ' the household has no metric rows, and each lease's other-party codes are
                        ' added to the filter.
                        If tblDatiMetrici.Rows.Count = 0 Then
                            tblCatasto.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                            For Each rigaLoc As DataRow In tblLocazioniSoggetto.Rows
                                For Each cfProprietario As String In rigaLoc("CFPIVAProprietario").ToString.Split(","c)
                                    If cfProprietario <> "" Then
                                        tblCatasto.DefaultView.RowFilter &= " OR CodiceFiscale='" & cfProprietario & "'"
                                    End If
                                Next
                            Next
                            tblCatastoSoggetto = tblCatasto.DefaultView.ToTable
                        End If
                        ' All landlord codes the caller passed are added to every member's metric
                        ' filter.
                        tblDatiMetrici.DefaultView.RowFilter = "CF='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                        For Each cfPivaProprietario As String In lstcfPivaProprietariLocazione
                            tblDatiMetrici.DefaultView.RowFilter &= " OR CF='" & cfPivaProprietario & "'"
                        Next
                        tblDatiMetriciSoggetto = tblDatiMetrici.DefaultView.ToTable
                        ' The member's own declarations. The DENTAR section and the three
                        ' declaration flags read only this filtered copy.
                        tblDenunceTarsu.DefaultView.RowFilter = "CodiceFiscale='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                        tblDenunceSoggetto = tblDenunceTarsu.DefaultView.ToTable
                        ' Role rows are matched on CFIntestatarioRuolo, the holder code of the
                        ' role entry.
                        tblRuolo.DefaultView.RowFilter = "CFIntestatarioRuolo='" & tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString & "'"
                        tblRuoloSoggetto = tblRuolo.DefaultView.ToTable

                        'creo la lista di immobili del soggetto
                        If tblDatiMetriciSoggetto IsNot Nothing AndAlso tblDatiMetriciSoggetto.Rows.Count > 0 Then
                            lstImmobili = (From x In tblDatiMetriciSoggetto
                                           Select New Immobile With {.Sez = x.Field(Of String)("SezUrb"), .Fog = x.Field(Of String)("Foglio"), .Num = x.Field(Of String)("Numero"), .Den = x.Field(Of String)("Denominatore"), .Subalt = x.Field(Of String)("Sub"), .Ind = x.Field(Of String)("IndirizzoFabbricato"), .Cat = x.Field(Of String)("Categoria")}).Distinct.ToList
                            numImmRilevati = lstImmobili.Count.ToString
                            tmpTipoImmRilevati = "DM"
                        ElseIf tblCatastoSoggetto IsNot Nothing AndAlso tblCatastoSoggetto.Rows.Count > 0 Then
                            lstImmobili = (From x In tblCatastoSoggetto
                                           Select New Immobile With {.Sez = x.Field(Of String)("SezioneUrbana"), .Fog = x.Field(Of String)("Foglio"), .Num = x.Field(Of String)("Numero"), .Den = x.Field(Of String)("Denominatore"), .Subalt = x.Field(Of String)("Subalterno"), .Ind = x.Field(Of String)("Indirizzo"), .Cat = x.Field(Of String)("Categoria")}).Distinct.ToList
                            numImmRilevati = lstImmobili.Count.ToString
                            tmpTipoImmRilevati = "CAT"
                        ElseIf tblICIOggettiSoggetto IsNot Nothing AndAlso tblICIOggettiSoggetto.Rows.Count > 0 Then
                            lstImmobili = (From x In tblICIOggettiSoggetto
                                           Select New Immobile With {.Sez = x.Field(Of String)("SezioneCatastale"), .Fog = x.Field(Of String)("FoglioCatastale"), .Num = x.Field(Of String)("Mappale"), .Subalt = x.Field(Of String)("Subalterno"), .Ind = x.Field(Of String)("DenominazioneVia"), .Cat = x.Field(Of String)("CodiceCategoriaCatastale")}).Distinct.ToList
                            numImmRilevati = lstImmobili.Count.ToString
                            tmpTipoImmRilevati = "GI"
                        End If

                        'stampo relativa intestazione
                        If printIntestazione Then
                            ' The SI/NO mark reflects whether the whole household has declarations
                            ' by tax code, not whether this member has any.
                            intestazione = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;ANAGRA;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv("N°Comp") & ";" &
                                Fn.FormattaValoreCsv("N°Utenze nucleo") &
                                ";NUM.FAM;COD.FISCALE;Cognome;Nome;N°Utenze;KWh fatt.;N°Mesi fatt.;Indirizzo Utenza;Indirizzo Storico;Indirizzo Residenza;TipoSoggetto;Data nascita;Data morte;RuoloAnn.Corr.;RuoloAnn.Succ.;Den.Ann.Prec.;Den.Ann.Corr.;Den.Ann.Succ.;N.Caso Verif;Anno prima utenza;Anno ultima utenza;Num.Anni presenza utenza;N°IMM.;B.D.RIF;"
                            contatore = 1
                            For Each imm As Immobile In lstImmobili
                                suffisso = If(contatore = 1, "", contatore.ToString)
                                intestazione &= String.Format("Sezione{0};Foglio{1};Numero{2};Subalterno{3};Categoria{4};IndirizzoImmobile{5};", suffisso, suffisso, suffisso, suffisso, suffisso, suffisso)
                                contatore += 1
                            Next
                            sw.WriteLine(intestazione)
                        End If

                        'VERIFICA anagrafica del soggetto
                        campi_verifica = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;ANAGRA;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                            Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                            Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                            Fn.FormattaValoreCsv(numImmChar) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                            Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_NUM_FAM").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_COGNOME").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("ANA_NOME").ToString) & ";" &
                            Fn.FormattaValoreCsv(strNumUtenze) & ";" &
                            Fn.FormattaValoreCsv(strUtenzeKwHFatt) & ";" &
                            Fn.FormattaValoreCsv(strUtenzeNumMesiFatt) & ";" &
                            Fn.FormattaValoreCsv(strUtenzeIndirizzo) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("IndirizzoStorico").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("IndirizzoResidenza").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("TipoSoggetto").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("FANA_DATA_NAS").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows(i)("FANA_DATA_MOR").ToString) &
                            ";çSOGG_RUOLO_ANNO_CORRç;çSOGG_RUOLO_ANNO_SUCCç;çSOGG_DEN_ANNO_PRECç;çSOGG_DEN_ANNO_CORRç;çSOGG_DEN_ANNO_SUCCç;" &
                            Fn.FormattaValoreCsv(casAccVer) & ";" &
                            Fn.FormattaValoreCsv(annoRifUtenzaMin) & ";" &
                            Fn.FormattaValoreCsv(annoRifUtenzaMax) & ";" &
                            Fn.FormattaValoreCsv(annoRifUtenzaDistCount) & ";" &
                            Fn.FormattaValoreCsv(numImmRilevati) & ";" &
                            Fn.FormattaValoreCsv(tmpTipoImmRilevati) & ";"
                        For Each tmpCat2 As Immobile In lstImmobili
                            campi_verifica &= Fn.FormattaValoreCsv(tmpCat2.Sez) & ";" & Fn.FormattaValoreCsv(tmpCat2.Fog) & ";" & Fn.FormattaValoreCsv(tmpCat2.Num) & ";" & Fn.FormattaValoreCsv(tmpCat2.Subalt) & ";" & Fn.FormattaValoreCsv(tmpCat2.Cat) & ";" & Fn.FormattaValoreCsv(tmpCat2.Ind) & ";"
                        Next
                        ' Cleared before the flags are computed and the sections are written. Any
                        ' section printed below sets it again.
                        printIntestazione = False

                        ' For role rows, the same-year test compares the text with annoInput. The
                        ' following-year test first requires Fn.isLong to accept the value and
                        ' then compares the Fn.cnInt results.
                        For Each rowRuolo As DataRow In tblRuoloSoggetto.Rows
                            'verifica anno corrente
                            If rowRuolo("AnnoRiferimento").ToString = annoInput Then
                                SOGG_RUOLO_ANNO_CORR = "S"
                            End If
                            'verifica anno successivo
                            If Fn.isLong(rowRuolo("AnnoRiferimento").ToString, False) AndAlso Fn.cnInt(rowRuolo("AnnoRiferimento").ToString) > Fn.cnInt(annoInput) Then
                                SOGG_RUOLO_ANNO_SUCC = "S"
                            End If
                        Next
                        ' For declarations all three directions are checked. With anno "2014", a
                        ' member with declarations for 2013 and 2015 gets N for the current year
                        ' and S for the previous and following years, provided Fn.isLong accepts
                        ' both values.
                        For Each rowDen As DataRow In tblDenunceSoggetto.Rows
                            'verifica anno corrente
                            If rowDen("AnnoDenuncia").ToString = annoInput Then
                                SOGG_DEN_ANNO_CORR = "S"
                            End If
                            'verifica anno successivo
                            If Fn.isLong(rowDen("AnnoDenuncia").ToString, False) AndAlso Fn.cnInt(rowDen("AnnoDenuncia").ToString) > Fn.cnInt(annoInput) Then
                                SOGG_DEN_ANNO_SUCC = "S"
                            End If
                            'verifica anno precedente
                            If Fn.isLong(rowDen("AnnoDenuncia").ToString, False) AndAlso Fn.cnInt(rowDen("AnnoDenuncia").ToString) < Fn.cnInt(annoInput) Then
                                SOGG_DEN_ANNO_PREC = "S"
                            End If
                        Next

                        ' The placeholders are replaced only now because the flags are computed
                        ' after the line text was built. Each placeholder occurs once, so each
                        ' Replace fills exactly one field.
                        campi_verifica = campi_verifica.Replace("çSOGG_RUOLO_ANNO_CORRç", SOGG_RUOLO_ANNO_CORR).Replace("çSOGG_RUOLO_ANNO_SUCCç", SOGG_RUOLO_ANNO_SUCC).Replace("çSOGG_DEN_ANNO_PRECç", SOGG_DEN_ANNO_PREC).Replace("çSOGG_DEN_ANNO_CORRç", SOGG_DEN_ANNO_CORR).Replace("çSOGG_DEN_ANNO_SUCCç", SOGG_DEN_ANNO_SUCC)
                        sw.WriteLine(campi_verifica)

                        'TABELLA LOCAZIONI
                        If tblLocazioniSoggetto IsNot Nothing AndAlso tblLocazioniSoggetto.Rows.Count > 0 Then
                            ' The lease section is tagged LOCAZI in its T and D lines, while the
                            ' detail block below keeps LOCAZIMM as in the _ACCERTARE file.
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;LOCAZI;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(IIf(ricercaImmobiliPerProprietariLocazione, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) &
                                ";Tipo sogg.;Data Iniz.;Data Fine;Numero;Indirizzo;Tipo canone;Importo;Proprietario;")
                            printIntestazione = True
                            For Each rigaLoc As DataRow In tblLocazioniSoggetto.Rows
                                Campi_LocazioniImmobile = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;LOCAZI;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                    Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                    Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("DescrizioneTipoSoggetto").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("FDataInizio").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("FDataFine").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("Numero").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("Indirizzo").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("Descrizione").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("ImpCanone").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rigaLoc("CFPIVAProprietario").ToString) & ";"
                                sw.WriteLine(Campi_LocazioniImmobile)

                                'riempio dati immobili locazione
                                tblImmobiliFabbricatoLoc = Locazioni.LocazioneTelematicaDettaglioImmobili(rigaLoc("IDDati").ToString)
                                ' An empty detail table skips the LOCAZIMM block for this lease.
                                If tblImmobiliFabbricatoLoc.Rows.Count > 0 Then

                                    'LOCAZIONI IMM
                                    sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;LOCAZIMM;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                        Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                        Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                        Fn.FormattaValoreCsv(numImmChar) & ";" &
                                        Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                        Fn.FormattaValoreCsv(numUtenzeNucleo) &
                                        ";SEZ;FOG;NUM;SUB;Indir.Imm.;")

                                    For Each datiImm As Object In tblImmobiliFabbricatoLoc.Rows
                                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;LOCAZIMM;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                            Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                            Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                            Fn.FormattaValoreCsv(numImmChar) & ";" &
                                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                            Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                            Fn.FormattaValoreCsv(datiImm("SezioneUrbana").ToString) & ";" &
                                            Fn.FormattaValoreCsv(datiImm("Foglio").ToString) & ";" &
                                            Fn.FormattaValoreCsv(datiImm("Particella").ToString) & ";" &
                                            Fn.FormattaValoreCsv(datiImm("Subalterno").ToString) & ";" &
                                            Fn.FormattaValoreCsv(datiImm("Indirizzo").ToString) & ";")
                                    Next

                                End If
                            Next
                        End If

                        'TABELLA DENUNCE TARSU
                        If tblDenunceSoggetto IsNot Nothing AndAlso tblDenunceSoggetto.Rows.Count > 0 Then
                            ' DENTAR lists this member's declarations with one line per declared
                            ' object, or a single line with blank object fields when the
                            ' declaration has no objects.
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;DENTAR;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(IIf(ricercaImmobiliPerProprietariLocazione, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) &
                                ";Anno den.;Num den.;Cod.Contribuente;;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")
                            printIntestazione = True
                            For Each rwDenunceTar As DataRow In tblDenunceSoggetto.Rows
                                Campi_DenunceTarsu = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;DENTAR;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                    Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                    Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                    Fn.FormattaValoreCsv(rwDenunceTar("AnnoDenuncia").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rwDenunceTar("NumeroDenuncia").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rwDenunceTar("CodiceContribuenteTARSU").ToString) &
                                    ";;çDEN_INDIRIZZOç;çDEN_SEZIONEç;çDEN_FOGLIOç;çDEN_NUMEROç;çDEN_SUBç;çDEN_SUPç;çDEN_CATç;"
                                'oggetti
                                tblDenunceTarsuOggetti.DefaultView.RowFilter = "AnnoDichiarazione=" & rwDenunceTar("AnnoDenuncia").ToString & " AND NumeroDichiarazione=" & rwDenunceTar("NumeroDenuncia").ToString & " AND CodiceContribuente=" & rwDenunceTar("CodiceContribuenteTARSU").ToString
                                tblDenunceOggetti = tblDenunceTarsuOggetti.DefaultView.ToTable
                                If tblDenunceOggetti.Rows.Count > 0 Then
                                    For Each rw As DataRow In tblDenunceOggetti.Rows
                                        ' One line per declared object, filled from the template.
                                        Campi_DenunceTarsuImmobile = Campi_DenunceTarsu.Replace("çDEN_INDIRIZZOç", Fn.FormattaValoreCsv(rw("IndirizzoOggetto").ToString)).Replace("çDEN_SEZIONEç", Fn.FormattaValoreCsv(rw("SezioneCatastale").ToString)).Replace("çDEN_FOGLIOç", Fn.FormattaValoreCsv(rw("FoglioCatastale").ToString)).Replace("çDEN_NUMEROç", Fn.FormattaValoreCsv(rw("NumeroMappaleCatastale").ToString)).Replace("çDEN_SUBç", Fn.FormattaValoreCsv(rw("SubalternoCatastale").ToString)).Replace("çDEN_SUPç", Fn.FormattaValoreCsv(rw("SupCat").ToString)).Replace("çDEN_CATç", Fn.FormattaValoreCsv(rw("CodiceCategoriaCatastale").ToString))
                                        sw.WriteLine(Campi_DenunceTarsuImmobile)
                                    Next
                                Else
                                    ' A declaration without objects still yields one line, with
                                    ' the placeholders blanked.
                                    Campi_DenunceTarsu = Campi_DenunceTarsu.Replace("çDEN_INDIRIZZOç", "").Replace("çDEN_SEZIONEç", "").Replace("çDEN_FOGLIOç", "").Replace("çDEN_NUMEROç", "").Replace("çDEN_SUBç", "").Replace("çDEN_SUPç", "").Replace("çDEN_CATç", "")
                                    sw.WriteLine(Campi_DenunceTarsu)
                                End If
                            Next
                        End If

                        'RUOLO
                        If tblRuoloSoggetto IsNot Nothing AndAlso tblRuoloSoggetto.Rows.Count > 0 Then
                            ' One line per role row. Unlike the other sections, the values after
                            ' the household fields are written raw, without Fn.FormattaValoreCsv.
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;RUOLO;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) &
                                ";Anno rif.;;Cod.Tributo;Imposta;Informazioni cartella;")
                            printIntestazione = True
                            For Each rowRuolo As DataRow In tblRuoloSoggetto.Rows
                                Campi_Ruolo = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;RUOLO;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                    Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                    Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                    rowRuolo("AnnoRiferimento").ToString & ";;" &
                                    rowRuolo("CodiceTributo").ToString & ";" &
                                    rowRuolo("Imposta").ToString & ";" &
                                    rowRuolo("InformazioniCartella").ToString & ";"
                                sw.WriteLine(Campi_Ruolo)
                            Next
                        End If

                        'TABELLA DATI METRICI
                        If tblDatiMetriciSoggetto IsNot Nothing AndAlso tblDatiMetriciSoggetto.Rows.Count > 0 Then
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;DATMET;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) &
                                ";;;;;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")
                            printIntestazione = True
                            For Each tmpDatiMetrici As DataRow In tblDatiMetriciSoggetto.Rows
                                Campi_DatiMetrici = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;DATMET;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                    Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                    Fn.FormattaValoreCsv(numUtenzeNucleo) & ";;;;;" &
                                    Fn.FormattaValoreCsv(tmpDatiMetrici("IndirizzoFabbricato").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpDatiMetrici("SezUrb").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpDatiMetrici("Foglio").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpDatiMetrici("Numero").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpDatiMetrici("Sub").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpDatiMetrici("Superficie").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpDatiMetrici("Categoria").ToString) & ";"
                                sw.WriteLine(Campi_DatiMetrici)
                            Next
                        End If

                        'TABELLA CATASTO
                        If tblCatastoSoggetto IsNot Nothing AndAlso tblCatastoSoggetto.Rows.Count > 0 Then
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;CATAST;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) &
                                ";N.Nota;DataReg.Atti;Quota;;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")
                            printIntestazione = True
                            For Each tmpCatasto As DataRow In tblCatastoSoggetto.Rows
                                Campi_DatiCatastali = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;CATAST;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                    Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                    Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("NumNota").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("DataReg").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("Quota").ToString) & ";;" &
                                    Fn.FormattaValoreCsv(tmpCatasto("Indirizzo").ToString & " " & tmpCatasto("Civico1").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("SezioneUrbana").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("Foglio").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("Numero").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("Subalterno").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("Superficie").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tmpCatasto("Categoria").ToString) & ";"
                                sw.WriteLine(Campi_DatiCatastali)
                            Next
                        End If

                        'stampo gesici
                        If tblDichiICISoggetto IsNot Nothing AndAlso tblDichiICISoggetto.Rows.Count > 0 Then
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;GESICI;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) &
                                ";Anno dich.;Num dich.;Cod.Contribuente;;Indirizzo;Sez.;Fog.;Num.;Sub.;Possesso;Cat.;")
                            printIntestazione = True
                            For Each rw As DataRow In tblDichiICISoggetto.Rows
                                Campi_ICIImmobile = Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;GESICI;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                    Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                    Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                    Fn.FormattaValoreCsv(numImmChar) & ";" &
                                    Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                    Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                    Fn.FormattaValoreCsv(rw("AnnoDichiarazione").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rw("NumeroDichiarazione").ToString) & ";" &
                                    Fn.FormattaValoreCsv(rw("CodiceContribuenteICI").ToString) &
                                    ";;çDICH_INDIRIZZOç;çDICH_SEZIONEç;çDICH_FOGLIOç;çDICH_NUMEROç;çDICH_SUBç;çDICH_POSSç;çDICH_CATç;"
                                ' The filter on year, number and contributor replaces the member
                                ' filter set at the start of this member's pass.
                                tblDichiarazioniICIOggetti.DefaultView.RowFilter = " AnnoDichiarazione=" & rw("AnnoDichiarazione").ToString & " AND NumeroDichiarazione=" & rw("NumeroDichiarazione").ToString & " AND CodiceContribuenteICI=" & rw("CodiceContribuenteICI").ToString
                                tblICIOggetti = tblDichiarazioniICIOggetti.DefaultView.ToTable
                                If tblICIOggetti.Rows.Count > 0 Then
                                    For Each rwICI As DataRow In tblICIOggetti.Rows
                                        Campi_ICIPresente = Campi_ICIImmobile.Replace("çDICH_INDIRIZZOç", Fn.FormattaValoreCsv(rwICI("DenominazioneVia").ToString & " " & rwICI("NumeroCivico").ToString)).Replace("çDICH_SEZIONEç", Fn.FormattaValoreCsv(rwICI("SezioneCatastale").ToString)).Replace("çDICH_FOGLIOç", Fn.FormattaValoreCsv(rwICI("FoglioCatastale").ToString)).Replace("çDICH_NUMEROç", Fn.FormattaValoreCsv(rwICI("Mappale").ToString)).Replace("çDICH_SUBç", Fn.FormattaValoreCsv(rwICI("Subalterno").ToString)).Replace("çDICH_POSSç", Fn.FormattaValoreCsv(rwICI("PercentualeDiPossesso").ToString)).Replace("çDICH_CATç", Fn.FormattaValoreCsv(rwICI("CodiceCategoriaCatastale").ToString))
                                        sw.WriteLine(Campi_ICIPresente)
                                    Next
                                Else
                                    Campi_ICIImmobile = Campi_ICIImmobile.Replace("çDICH_INDIRIZZOç", "").Replace("çDICH_SEZIONEç", "").Replace("çDICH_FOGLIOç", "").Replace("çDICH_NUMEROç", "").Replace("çDICH_SUBç", "").Replace("çDICH_POSSç", "").Replace("çDICH_CATç", "")
                                    sw.WriteLine(Campi_ICIImmobile)
                                End If
                            Next
                        End If
                    Next

                    'denunce TARSU riferite agli immobili del nucleo
                    If tblDenunceTarsuImmob IsNot Nothing AndAlso tblDenunceTarsuImmob.Rows.Count > 0 Then
                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";T;DENTARIMM;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                            Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                            Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                            Fn.FormattaValoreCsv(numImmChar) & ";" &
                            Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                            Fn.FormattaValoreCsv(numUtenzeNucleo) &
                            ";ANNO;NUMERO;COD.Fiscale;P.IVA;Cognome;Nome;Ragione sociale;Sezione;Foglio;Numero;Subalterno;Indirizzo;")

                        For Each rowDenImmTARSU As DataRow In tblDenunceTarsuImmob.Rows
                            ' Each row shows the declarant's identity and the declared parcel. A
                            ' declaration by someone outside the household for the same property
                            ' therefore appears here too.
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroNucleiVerificare.ToString) & ";D;DENTARIMM;" & Fn.FormattaValoreCsv(If(tblDenunceTarsu.Rows.Count > 0, "SI DENUNCIA", "NO DENUNCIA")) & ";" &
                                Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione = True, "IMM.PROP.LOCAZ.", "")) & ";" &
                                Fn.FormattaValoreCsv(If(errSoloUtenzeNonDomestiche = True, "UTENZA NON DOM.", "")) & ";" &
                                Fn.FormattaValoreCsv(numImmChar) & ";" &
                                Fn.FormattaValoreCsv(tblNucleoFamiliare.Rows.Count.ToString) & ";" &
                                Fn.FormattaValoreCsv(numUtenzeNucleo) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("AnnoDenuncia").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("NumeroDenuncia").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("CodiceFiscale").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("PartitaIVA").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("Cognome").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("Nome").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("RagioneSociale").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("SezioneCatastale").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("FoglioCatastale").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("NumeroMappaleCatastale").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("SubalternoCatastale").ToString) & ";" &
                                Fn.FormattaValoreCsv(rowDenImmTARSU("IndirizzoImmobile").ToString) & ";")
                        Next
                    End If

                End If
            End If
        End If

    End Sub

#End Region

#Region "Query di estrazione"

    ''' <summary>
    ''' Returns the members registered in the household for that year. IndirizzoStorico is the
    ''' address of that year's record. IndirizzoResidenza comes from the most recent registry year
    ''' of the same tax code, whatever the household in that year.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable
        Dim strQry As String
        Dim tblRetrieved As DataTable = Nothing
        ' The select list gives the print methods every column they read: tax code, names,
        ' FANA_DATA_NAS, FANA_DATA_MOR, TipoSoggetto and both addresses. TipoSoggetto is the
        ' Descrizione from ENT_AnagrafeRelazioniParentela.
        strQry = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & _
         Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE," & _
         "ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & _
         Dichiarazioni.DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & _
         Dichiarazioni.DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT," & _
         "ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto," _
     & "ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR," _
         & "(SELECT TOP 1 " & Dichiarazioni.DB.Concat({"ar.ANA_INDIRIZZO", "' '", "ar.ANA_NUM_CIVICO"}) &
                 " FROM ENT_AnagrafeResidenti ar " &
                   "WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC) " &
              " AS IndirizzoResidenza," & Dichiarazioni.DB.Concat({"ANA_INDIRIZZO", "' '", "ANA_NUM_CIVICO"}) & " AS IndirizzoStorico," _
         & Dichiarazioni.DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR "
        strQry += " FROM ENT_AnagrafeResidenti "
        ' The LEFT JOIN keeps members whose relation code has no row in
        ' ENT_AnagrafeRelazioniParentela. Their TipoSoggetto is then null and prints empty.
        strQry += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        strQry += " WHERE ANA_NUM_FAM=" & Dichiarazioni.DB.fNum(numFam)
        strQry += "    AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(anno)
        ' Runs on the run's shared connection.
        Dichiarazioni.DB.ExecQry(strQry, tblRetrieved, ConnessionUtilizzare, Nothing)
        Return tblRetrieved
    End Function

    ''' <summary>
    ''' Returns every declared object filed under the tax codes in tblDenunce, for all years, sorted
    ''' by tax code, year and parcel. StampaVerifica narrows it per declaration. Nothing comes back
    ''' for a Nothing or empty input.
    ''' </summary>
    Public Function OttieniTarsuOggetti(ByVal tblDenunce As DataTable) As DataTable
        Dim tblDenunceOggetti As New DataTable
        Dim strQry As String
        If tblDenunce Is Nothing Then Return Nothing
        If tblDenunce.Rows.Count = 0 Then Return Nothing
        ' The codes come from the declaration rows, so a code with five declarations appears five
        ' times in the list and five times in the OR filter.
        Dim lstCFDenunce As List(Of String) = Fn.DatatableToList(Of String)(tblDenunce, "CodiceFiscale")
        strQry = "  SELECT ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.NumeroDichiarazione,ENT_TARSUOggetti.CodiceContribuente,ENT_TARSUOggetti.CodiceOggetto,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale, "
        ' The stored surface is divided by 100, so a stored 8550 comes out as SupCat 85.5.
        strQry += "         ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale, " & _
                Dichiarazioni.DB.fDbl("ENT_TARSUOggetti.SuperficeCatastale") & "/100 SupCat," & _
                Dichiarazioni.DB.Concat({"ENT_TARSUOggetti.DescrizioneVia", "' '", Dichiarazioni.DB.fCnStr("ENT_TARSUOggetti.NumeroCivico")}) & " AS IndirizzoOggetto,ENT_TARSUOggetti.CodiceCategoriaCatastale "
        strQry += " FROM ENT_TARSUOggetti"
        ' Objects are linked to the contributor through the contributor code only, not through
        ' year and number. The match with a single declaration happens later, in StampaVerifica.
        strQry += "         INNER JOIN  ENT_TARSUAnagraficheContribuenti ON ENT_TARSUOggetti.CodiceContribuente = ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
        strQry += " WHERE  " & PreparaFiltroCF(lstCFDenunce, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale")
        strQry += " ORDER BY  ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale,ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale"

        Dichiarazioni.DB.ExecQry(strQry, tblDenunceOggetti, ConnessionUtilizzare, Nothing)
        Return tblDenunceOggetti
    End Function

    ''' <summary>
    ''' Reads the ICI declarations of the given codes together with the declarant's data. With an
    ''' empty code list the "1=0" filter matches no rows.
    ''' </summary>
    Public Function OttieniICIDichiarazioni(ByVal lisCF As List(Of String)) As DataTable
        Dim tblICIDichiarazioni As New DataTable
        Dim strQry As String
        strQry = "  SELECT ENT_ICIDichiarazioni.AnnoDichiarazione,ENT_ICIDichiarazioni.NumeroDichiarazione, ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI, ENT_ICIAnagraficheContribuenti.Cognome, ENT_ICIAnagraficheContribuenti.Nome, "
        strQry += "        ENT_ICIAnagraficheContribuenti.RagioneSociale, ENT_ICIAnagraficheContribuenti.CodiceFiscale, ENT_ICIAnagraficheContribuenti.PartitaIVA "
        strQry += " FROM  ENT_ICIAnagraficheContribuenti "
        strQry += "   INNER JOIN ENT_ICIDichiarazioni ON ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI = ENT_ICIDichiarazioni.CodiceContribuenteICI"
        ' The join requires the contributor code, year and number to match, so each contributor
        ' row is paired only with the declaration it belongs to.
        strQry += "                                 AND  ENT_ICIAnagraficheContribuenti.AnnoDichiarazione = ENT_ICIDichiarazioni.AnnoDichiarazione"
        strQry += "                                 AND  ENT_ICIAnagraficheContribuenti.NumeroDichiarazione = ENT_ICIDichiarazioni.NumeroDichiarazione "
        strQry += " WHERE " & PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")
        ' Newest declarations first. The GESICI sections print them in this order.
        strQry += " ORDER BY AnnoDichiarazione DESC"
        Dichiarazioni.DB.ExecQry(strQry, tblICIDichiarazioni, ConnessionUtilizzare, Nothing)
        Return tblICIDichiarazioni
    End Function

    ''' <summary>
    ''' Takes the codes from the declaration rows and returns the objects of those declarations with
    ''' any relief data. The result is Nothing when there are no declarations.
    ''' </summary>
    Public Function OttieniICIOggettiAgevolazioni(ByVal tblICIDichiarazioni As DataTable) As DataTable
        Dim tblICIOggetti As DataTable = Nothing
        Dim strQry As String
        ' tblICIDichiarazioni must not be Nothing. The only caller shown here passes the table
        ' returned by OttieniICIDichiarazioni.
        If tblICIDichiarazioni.Rows.Count = 0 Then
            Return Nothing
        End If
        Dim lstCFDenunce As List(Of String) = Fn.DatatableToList(Of String)(tblICIDichiarazioni, "CodiceFiscale")
        strQry = "  SELECT  ENT_ICIAnagraficheContribuenti.AnnoDichiarazione,ENT_ICIAnagraficheContribuenti.NumeroDichiarazione,ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI,ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIOggetti.CodiceOggetto,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,RenditaCatastale,ENT_ICIOggetti.AbitazionePrincipale,ENT_ICIAgevolazioni.CodiceAgevolazione,ENT_ICIAgevolazioni.DescrizioneAgevolazione," & _
        Dichiarazioni.DB.fDateR("ENT_ICIAgevolazioni.DataInizio") & " FDataInizio," & _
        Dichiarazioni.DB.fDateR("ENT_ICIAgevolazioni.DataFine") & " FDataFine,ENT_ICIAgevolazioni.CodiceFiscaleComodatario,ENT_ICIOggetti.CodiceCategoriaCatastale "
        strQry += " FROM ENT_ICIAnagraficheContribuenti "
        ' The LEFT JOINs keep a declaration even without objects or reliefs; its object columns
        ' then come back null. An object with two reliefs appears on two rows.
        strQry += "        LEFT JOIN ENT_ICIOggetti ON ENT_ICIAnagraficheContribuenti.AnnoDichiarazione=ENT_ICIOggetti.AnnoDichiarazione AND ENT_ICIAnagraficheContribuenti.NumeroDichiarazione=ENT_ICIOggetti.NumeroDichiarazione "
        strQry += "        LEFT JOIN ENT_ICIAgevolazioni ON ENT_ICIOggetti.CodiceOggetto=ENT_ICIAgevolazioni.CodiceOggetto AND ENT_ICIAgevolazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI "
        strQry += " WHERE " & PreparaFiltroCF(lstCFDenunce, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")
        strQry += " ORDER BY ENT_ICIOggetti.SezioneCatastale,ENT_ICIOggetti.FoglioCatastale,ENT_ICIOggetti.Mappale,ENT_ICIOggetti.Subalterno "
        ' ExecQry receives Nothing here instead of ConnessionUtilizzare.
        Dichiarazioni.DB.ExecQry(strQry, tblICIOggetti, Nothing, Nothing)
        Return tblICIOggetti
    End Function

    ''' <summary>
    ''' Builds a parenthesised OR filter on one column. For codes X and Y the text is "(" &amp;
    ''' campo &amp; "=X OR " &amp; campo &amp; "=Y )", with each value quoted by fStr. Empty codes
    ''' are skipped, and repeated codes give repeated, harmless OR terms. lstCF must not be Nothing.
    ''' </summary>
    Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String
        Dim strFiltro As String = "("
        Dim cfValido As Boolean = False
        For i As Integer = 0 To lstCF.Count - 1
            ' In Visual Basic a Nothing string compares equal to "", so Nothing entries are
            ' skipped as well as empty ones.
            If lstCF(i) <> "" Then
                strFiltro &= campo & "=" & Dichiarazioni.DB.fStr(lstCF(i)) & " OR "
                cfValido = True
            End If
        Next
        If Not cfValido Then
            ' When the list holds no non-empty code, the filter becomes "(1=0 )", which matches no
            ' row. A household without tax codes therefore gets empty tables instead of an
            ' unfiltered query over the whole table.
            strFiltro += "1=0 "
        Else
            ' The loop leaves a trailing "OR ". Cutting its three characters keeps the space
            ' before it, which keeps the closing parenthesis separated.
            strFiltro = strFiltro.Substring(0, strFiltro.Length - 3)
        End If
        strFiltro &= ")"
        Return strFiltro
    End Function


    ''' <summary>
    ''' Collects the codes of the other parties of each lease on which a member appears with
    ''' TipoSoggetto "A". It returns them all in one list; a party found on several leases appears
    ''' once per lease.
    ''' </summary>
    Public Function OttieniLocazioneCfPIVAProprietario(ByVal tblLocazioni As DataTable) As List(Of String)
        Dim lstCFproprietari As New List(Of String)
        Dim strQry As String
        Dim tblCFTitolariLocazione As DataTable = Nothing
        ' The table names for the lease data bank are resolved on each call, and the query text
        ' below is built from them.
        Dim cnStrImport As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrTipiSogg As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrSogg As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        ' Rows are visited in the order OttieniDatiLocazioni returned them. Every row of type A
        ' runs its own query, even when several such rows belong to the same contract.
        For Each rigaLoc As DataRow In tblLocazioni.Rows
            ' The comparison is trimmed and case-insensitive. Rows with any other subject type are
            ' left untouched and keep an empty CFPIVAProprietario.
            If rigaLoc("TipoSoggetto").ToString.Trim.ToUpper = "A" Then
                strQry = "  SELECT " & cnStrSogg & ".CodiceFiscale"
                strQry += " FROM " & cnStrImport
                strQry += "     LEFT JOIN " & cnStrSogg & " ON " & cnStrSogg & ".fIDDati = " & cnStrImport & ".IDDati  "
                strQry += " WHERE " & cnStrSogg & ".fIDDati=" & Dichiarazioni.DB.fNum(rigaLoc("IDDati").ToString)
                ' Parties of type "A" on the same contract are left out, so only the other parties
                ' are collected.
                strQry += "    AND  " & cnStrSogg & ".TipoSoggetto<>" & Dichiarazioni.DB.fStr("A")
                ' The same DataTable variable receives each query's result in turn. Its codes are
                ' added to the list before the next lease is queried.
                Dichiarazioni.DB.ExecQry(strQry, tblCFTitolariLocazione, ConnessionUtilizzare, Nothing)
                For Each rowCFPArtiConServizio As DataRow In tblCFTitolariLocazione.Rows
                    ' Codes are added as text, with no trimming and no de-duplication. A null code
                    ' becomes an empty string, which PreparaFiltroCF skips.
                    lstCFproprietari.Add(rowCFPArtiConServizio("CodiceFiscale").ToString)
                Next
                ' This writes into the caller's lease row in place. It is how the "Proprietario"
                ' column and the cadastre filter in the print methods receive the codes, so this
                ' method has to run before printing. The value is the comma-joined list of codes
                ' collected so far.
                rigaLoc("CFPIVAProprietario") = String.Join(",", lstCFproprietari)
            End If
        Next
        ' The caller uses the returned list for the landlord fallback and for the metric filters
        ' in both print methods.
        Return lstCFproprietari
    End Function

    ''' <summary>
    ''' Reads the leases whose parties include any of the given codes, through Locazioni.Ricerca
    ''' with three select lists, one per lease flow. The code list is passed as the last argument.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable
        ' Every table name is resolved through Sincronizzazione.MappaTabella for the lease data
        ' bank. The two variation tables feed the Variazione column of the "LT" flow, which reads
        ' "Con variazione" when a variation row exists.
        Dim cnStrImport As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrTipiSogg As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrSogg As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrVarImport As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrVarSogg As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrImportManuale As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrNegozi As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrImportAttiLocazioniManuali As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrSoggAttiLocazioniManuali As String = Sincronizzazione.MappaTabella("locazioniattimanualisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim cnStrNegoziAttiManuali As String = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", Sincronizzazione.BancaDati.Locazioni)
        ' The three select lists cover the flows tagged 'LT', 'LTI' and 'AL'. All three carry the
        ' same 19 columns in the same order, with Negozio or DescrizioneNegozio in the same
        ' position. CFPIVAProprietario is always an empty placeholder here and is filled later by
        ' OttieniLocazioneCfPIVAProprietario. The fee is divided by 100.00, so a stored 65000
        ' becomes 650.00.
        Return Locazioni.Ricerca( _
                " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & _
                cnStrImport & ".IDDati," & _
                cnStrImport & ".Anno, " & _
                cnStrOggetti & ".DescrizioneOggetto, " & _
                cnStrImport & ".Numero, " & _
                cnStrSogg & ".CodiceFiscale," & _
                cnStrSogg & ".TipoSoggetto, " & _
                cnStrTipiSogg & ".DescrizioneTipoSoggetto, " & _
                cnStrComuni & ".comune, " & _
                cnStrComuni & ".provincia, " & _
                cnStrImport & ".Indirizzo, " & _
                Dichiarazioni.DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                cnStrTipiCanoni & ".Descrizione, " & _
                Dichiarazioni.DB.fDateR(cnStrImport & ".DataInizio") & " AS FDataInizio, " & _
                Dichiarazioni.DB.fDateR(cnStrImport & ".DataFine") & " AS FDataFine," & _
                "'' AS Negozio," & _
                    Dichiarazioni.DB.IIf(cnStrVarImport & ".IDDati IS NULL AND " & _
                    cnStrVarSogg & ".IDSoggetto IS NULL", "''", "'Con variazione'") & " AS Variazione," & _
                    "'' AS CFPIVAProprietario ", _
                " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & _
                cnStrImport & ".IDDati," & _
                cnStrImport & ".Anno, " & _
                cnStrOggetti & ".DescrizioneOggetto, " & _
                cnStrImport & ".Numero, " & _
                cnStrSogg & ".CodiceFiscale," & _
                cnStrSogg & ".TipoSoggetto, " & _
                cnStrTipiSogg & ".DescrizioneTipoSoggetto, " & _
                cnStrComuni & ".comune, " & _
                cnStrComuni & ".provincia, " & _
                cnStrImport & ".Indirizzo, " & _
                Dichiarazioni.DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                cnStrTipiCanoni & ".Descrizione, " & _
                Dichiarazioni.DB.fDateR(cnStrImport & ".DataInizio") & " AS FDataInizio, " & _
                Dichiarazioni.DB.fDateR(cnStrImport & ".DataFine") & " AS FDataFine, " & _
                cnStrNegozi & ".DescrizioneNegozio," & _
                    "'' AS Variazione," & _
                "'' AS CFPIVAProprietario ", _
                " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & _
                cnStrImportAttiLocazioniManuali & ".IDDati, " & _
                cnStrImportAttiLocazioniManuali & ".Anno, " & _
                "'' AS DescrizioneOggetto, " & _
                cnStrImportAttiLocazioniManuali & ".Numero, " & _
                cnStrSoggAttiLocazioniManuali & ".CodiceFiscale," & _
                cnStrSoggAttiLocazioniManuali & ".TipoSoggetto, " & _
                cnStrTipiSogg & ".DescrizioneTipoSoggetto," & _
                "'' AS Comune, " & _
                "'' AS Provincia, " & _
                "'' AS Indirizzo, " & _
                Dichiarazioni.DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                "'' AS Descrizione, " & _
                Dichiarazioni.DB.fDateR(cnStrImportAttiLocazioniManuali & ".DataInizio") & " AS FDataInizio, " & _
                Dichiarazioni.DB.fDateR(cnStrImportAttiLocazioniManuali & ".DataFine") & " AS FDataFine," & _
                cnStrNegoziAttiManuali & ".DescrizioneNegozio, " & _
                "'' AS Variazione," & _
                "'' AS CFPIVAProprietario ", _
                "", "", "", "", "", "", False, True, "", "", "", "", "", "", lisCF)
    End Function

    ''' <summary>
    ''' Reads the cadastral buildings held by the given codes, for natural persons from
    ''' CAT_SoggettiPF and for legal persons from CAT_SoggettiPG, with title, identifiers, address,
    ''' surface and category. The LEFT JOINs keep an owner row even when its title has no building
    ''' data; such a row has empty identifiers.
    ''' </summary>
    Public Function OttieniDatiCatasto(ByVal lisCF As List(Of String), ByVal fIDImportFabbricati As String) As DataTable
        Dim tblCatasto As New DataTable
        Dim strQry As String

        strQry = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & _
            Dichiarazioni.DB.Concat({"CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome"}) & " Denominazione, "
        strQry += "        CAT_SoggettiPF.DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        ' Quota is QuotaNumeratore divided by QuotaDenominatore times 100, computed by the
        ' database. DataReg and NumNota come from DataRegistrazioneAtti1 and NumeroNota1.
        strQry += "        " & Dichiarazioni.DB.Concat({"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo"}) & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & Dichiarazioni.DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota,CAT_FabbricatiDati.Categoria "
        strQry += " FROM CAT_SoggettiPF "
        strQry += "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        strQry += "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        strQry += "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        strQry += "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        strQry += "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        ' The trailing space in the column name only adds a space inside the filter text.
        strQry += " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPF.CodiceFiscale ")
        ' A blank filtroCatastoIDImportFabbricati reads every cadastral import. Otherwise only the
        ' import with that id is read.
        If fIDImportFabbricati.Trim <> "" Then
            strQry += "          AND  CAT_SoggettiPF.fIDImport=" & Dichiarazioni.DB.fNum(fIDImportFabbricati)
        End If
        ' The cadastre query joins the CAT_SoggettiPF and CAT_SoggettiPG branches with matching
        ' column lists; the second branch has an empty DataNascita. The optional import filter is
        ' added to each branch on its own, so it has to stay on both.
        strQry += "  UNION "
        strQry += "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        strQry += "         '' AS DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        strQry += "         " & Dichiarazioni.DB.Concat({"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo"}) & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & Dichiarazioni.DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota,CAT_FabbricatiDati.Categoria "
        strQry += " FROM CAT_SoggettiPG "
        strQry += "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        strQry += "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        strQry += "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        strQry += "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        strQry += "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        strQry += " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPG.CodiceFiscale ")
        If fIDImportFabbricati.Trim <> "" Then
            strQry += "          AND  CAT_SoggettiPG.fIDImport=" & Dichiarazioni.DB.fNum(fIDImportFabbricati)
        End If
        ' In a UNION, the ORDER BY applies to the combined result of both branches.
        strQry += " ORDER BY "
        strQry += "      CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "
        ' ExecQry receives Nothing here instead of ConnessionUtilizzare, as in
        ' OttieniICIOggettiAgevolazioni.
        Dichiarazioni.DB.ExecQry(strQry, tblCatasto, Nothing, Nothing)
        Return tblCatasto
    End Function

    ''' <summary>
    ''' Returns metric rows for the properties whose subject has one of the codes, from both the Pnf
    ''' and the Pf subject tables. The print methods and OttieniTarsuDenunceImmobile read the CF,
    ''' SezUrb, Foglio, Numero, Denominatore, Sub, Superficie, Categoria and IndirizzoFabbricato
    ''' columns.
    ''' </summary>
    Public Function OttieniDatiMetrici(ByVal lisCF As List(Of String)) As DataTable
        Dim tblDatiMetrici As New DataTable
        Dim strQry As String
        ' The table names for the TARSU data bank come from Sincronizzazione.MappaTabella, and the
        ' SQL is assembled from them.
        Dim cnStrPnf As String = Sincronizzazione.MappaTabella("Pnf", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrPf As String = Sincronizzazione.MappaTabella("Pf", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrSogg As String = Sincronizzazione.MappaTabella("soggetti", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrUiu As String = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrDatiRich As String = Sincronizzazione.MappaTabella("DatiRichiesta", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrIdent As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrIndirizzo As String = Sincronizzazione.MappaTabella("Indirizzo", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrTipCatFab As String = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.Tarsu)
        Dim cnStrUbica As String = Sincronizzazione.MappaTabella("Ubicazione", Sincronizzazione.BancaDati.Tarsu)
        ' Numeric identifier parts are converted to a long and back to text, so "0012" becomes
        ' "12"; non-numeric values pass through as they are. A Denominatore of 0 is tested on the
        ' raw column before that conversion and becomes an empty string.
        ' OttieniTarsuDenunceImmobile compares exactly these normalised texts against the TARSU
        ' objects.
        strQry = " SELECT " & cnStrSogg & ".Uiu_Id," & cnStrPnf & ".CF," & cnStrPnf & ".Denominazione, " & cnStrUiu & ".Categoria, " & cnStrTipCatFab & ".Descrizione AS DescrizioneCategoria," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".SezUrb"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".SezUrb")), cnStrIdent & ".SezUrb") & " AS SezUrb," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Foglio"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".Foglio")), cnStrIdent & ".Foglio") & " AS Foglio," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Numero"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".Numero")), cnStrIdent & ".Numero") & " AS Numero," & _
        Dichiarazioni.DB.IIf(cnStrIdent & ".Denominatore=0", "''", Dichiarazioni.DB.fCnStr( _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Denominatore"), Dichiarazioni.DB.fCnStr( _
        Dichiarazioni.DB.fCnLng(cnStrIdent & ".Denominatore")), cnStrIdent & ".Denominatore"))) & " AS Denominatore," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Sub"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".Sub")), cnStrIdent & ".Sub") & " AS Sub," & _
        cnStrUiu & ".Superficie," & Dichiarazioni.DB.Concat({cnStrIndirizzo & ".Toponimo", "' '", cnStrIndirizzo & ".Denom", "' '", cnStrIndirizzo & ".Civico"}) & " AS IndirizzoFabbricato," & _
        cnStrIndirizzo & ".Localita, " & _
        cnStrUbica & ".Piano, " & _
        cnStrUbica & ".Interno, " & _
        cnStrUbica & ".Scala," & _
        cnStrPnf & ".Denominazione AS CognomeRicerca,'' AS NomeRicerca " & _
        " FROM ((((((" & cnStrPnf & " INNER JOIN " & cnStrSogg & " ON " & cnStrPnf & ".Soggetti_Id=" & cnStrSogg & ".Soggetti_Id ) " & _
        "INNER JOIN " & cnStrUiu & " ON " & cnStrSogg & ".Uiu_Id=" & cnStrUiu & ".Uiu_Id) " & _
        "INNER JOIN " & cnStrDatiRich & " ON " & cnStrSogg & ".IDImport=" & cnStrDatiRich & ".IDImport) " & _
        "LEFT JOIN " & cnStrIdent & " ON " & cnStrSogg & ".Uiu_Id = " & cnStrIdent & ".Uiu_Id)  " & _
        "LEFT JOIN " & cnStrIndirizzo & " ON " & cnStrIdent & ".Uiu_Id = " & cnStrIndirizzo & ".Uiu_Id)  " & _
        "LEFT JOIN " & cnStrTipCatFab & " ON " & cnStrUiu & ".Categoria = " & cnStrTipCatFab & ".ID)  " & _
        "LEFT JOIN " & cnStrUbica & " ON " & cnStrSogg & ".Uiu_Id = " & cnStrUbica & ".Uiu_Id " & _
        " WHERE   " & PreparaFiltroCF(lisCF, cnStrPnf & ".CF")
        ' The two branches read the Pnf and Pf tables and must keep the same columns in the same
        ' order. The Pnf branch gives an empty NomeRicerca, while the Pf branch builds
        ' Denominazione from Cognome and Nome. UNION also drops rows that are identical in every
        ' column.
        strQry += " UNION "
        ' In this branch CognomeRicerca and NomeRicerca hold the surname and the name separately.
        ' The Pnf branch puts the whole Denominazione in CognomeRicerca and leaves NomeRicerca
        ' empty.
        strQry += " SELECT " & cnStrSogg & ".Uiu_Id," & cnStrPf & ".CF," & Dichiarazioni.DB.Concat({cnStrPf & ".Cognome", "' '", cnStrPf & ".Nome"}) & " AS Denominazione, " & cnStrUiu & ".Categoria, " & cnStrTipCatFab & ".Descrizione AS DescrizioneCategoria," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".SezUrb"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".SezUrb")), cnStrIdent & ".SezUrb") & " AS SezUrb," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Foglio"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".Foglio")), cnStrIdent & ".Foglio") & " AS Foglio," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Numero"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".Numero")), cnStrIdent & ".Numero") & " AS Numero," & _
        Dichiarazioni.DB.IIf(cnStrIdent & ".Denominatore=0", "''", Dichiarazioni.DB.fCnStr( _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Denominatore"), Dichiarazioni.DB.fCnStr( _
        Dichiarazioni.DB.fCnLng(cnStrIdent & ".Denominatore")), cnStrIdent & ".Denominatore"))) & " AS Denominatore," & _
        Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(cnStrIdent & ".Sub"), Dichiarazioni.DB.fCnStr(Dichiarazioni.DB.fCnLng(cnStrIdent & ".Sub")), cnStrIdent & ".Sub") & " AS Sub," & _
        cnStrUiu & ".Superficie, " & Dichiarazioni.DB.Concat({cnStrIndirizzo & ".Toponimo", "' '", cnStrIndirizzo & ".Denom", "' '", cnStrIndirizzo & ".Civico"}) & " AS IndirizzoFabbricato," & _
        cnStrIndirizzo & ".Localita, " & _
        cnStrUbica & ".Piano, " & _
        cnStrUbica & ".Interno, " & _
        cnStrUbica & ".Scala," & _
        cnStrPf & ".Cognome AS CognomeRicerca," & _
        cnStrPf & ".Nome AS NomeRicerca  " & _
        " FROM ((((((" & cnStrPf & " INNER JOIN " & cnStrSogg & " ON " & cnStrPf & ".Soggetti_Id=" & cnStrSogg & ".Soggetti_Id ) " & _
        "INNER JOIN " & cnStrUiu & " ON " & cnStrSogg & ".Uiu_Id=" & cnStrUiu & ".Uiu_Id) " & _
        "INNER JOIN " & cnStrDatiRich & " ON " & cnStrSogg & ".IDImport=" & cnStrDatiRich & ".IDImport) " & _
        "LEFT JOIN " & cnStrIdent & " ON " & cnStrSogg & ".Uiu_Id = " & cnStrIdent & ".Uiu_Id)  " & _
        "LEFT JOIN " & cnStrIndirizzo & " ON " & cnStrIdent & ".Uiu_Id = " & cnStrIndirizzo & ".Uiu_Id)  " & _
        "LEFT JOIN " & cnStrTipCatFab & " ON " & cnStrUiu & ".Categoria = " & cnStrTipCatFab & ".ID)  " & _
        "LEFT JOIN " & cnStrUbica & " ON " & cnStrSogg & ".Uiu_Id = " & cnStrUbica & ".Uiu_Id " & _
        " WHERE   " & PreparaFiltroCF(lisCF, cnStrPf & ".CF")

        ' The sort uses column positions: 2 CF, 6 SezUrb, 7 Foglio, 8 Numero, 9 Denominatore, 10
        ' Sub. Adding or moving a column in either SELECT list changes what is sorted on.
        strQry += " ORDER BY 2,6,7,8,9,10"
        ' Runs on the shared connection. A new DataTable is created on every call, including the
        ' second call in the landlord fallback.
        Dichiarazioni.DB.ExecQry(strQry, tblDatiMetrici, ConnessionUtilizzare, Nothing)
        Return tblDatiMetrici
    End Function


    ''' <summary>
    ''' Returns the TARSU declarations of the given codes for every year, with the declarant's data,
    ''' ordered by tax code and year. The declaration case in AvviaVerificaEvasione is computed from
    ''' the years in this table.
    ''' </summary>
    Public Function OttieniTarsuDenunceSoggetto(ByVal lisCF As List(Of String), ByVal anno As String) As DataTable
        Dim tblDenunceSoggetto As DataTable = Nothing
        Dim strQry As String
        ' An empty list returns Nothing before any query runs, and AvviaVerificaEvasione handles
        ' that like a table without rows.
        If lisCF.Count = 0 Then Return Nothing
        strQry = "  SELECT ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUDenunce.NumeroDenuncia,ENT_TARSUDenunce.CodiceContribuenteTARSU," & Dichiarazioni.DB.fDateR("ENT_TARSUDenunce.DataDenuncia") & " FDataDenuncia," & Dichiarazioni.DB.fDateR("ENT_TARSUDenunce.DataVariazioneDenuncia") & " AS FDataVariazioneDenuncia ," & Dichiarazioni.DB.fDateR("ENT_TARSUDenunce.DataFineDenuncia") & " AS FDataFineDenuncia,  "
        strQry += "        ENT_TARSUDenunce.DescrizioneVecchiaVariazioneCessazione,ENT_TARSUDenunce.CodiceOggetto,ENT_TARSUDenunce.SuperficieDichiarata,ENT_TARSUDenunce.SuperficieAccertata,ENT_TARSUDenunce.AttivitaEconomica,ENT_TARSUDenunce.DescrizioneAttivita,"
        strQry += "        ENT_TARSUDenunce.NumeroOccupanti,ENT_TARSUDenunce.TipoEsenzioneRiduzione,ENT_TARSUDenunce.DescrizioneEsenzioneRiduzione,"

        strQry += "        ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome," & Dichiarazioni.DB.fDateR("ENT_TARSUAnagraficheContribuenti.DataNascita") & " FDataNascita "
        strQry += " FROM ENT_TARSUDenunce "
        ' Declarations are linked to contributors through CodiceContribuenteTARSU. Every
        ' contributor row whose CodiceFiscale is in the list contributes all of its declarations.
        strQry += "        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU= ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
        strQry += " WHERE   " & PreparaFiltroCF(lisCF, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale")
        strQry += " ORDER BY ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUDenunce.AnnoDenuncia "
        Dichiarazioni.DB.ExecQry(strQry, tblDenunceSoggetto, ConnessionUtilizzare, Nothing)
        Return tblDenunceSoggetto
    End Function

    ''' <summary>
    ''' Runs one query per metric row and matches TARSU objects by section, sheet, parcel and
    ''' subaltern; Denominatore plays no part. With no metric rows, no query runs and Nothing is
    ''' returned.
    ''' </summary>
    Public Function OttieniTarsuDenunceImmobile(ByVal tblIdentificativo As DataTable, ByVal anno As String) As DataTable
        Dim tblDenunceImmobile As DataTable = Nothing
        Dim tblDenunceSingolaImmobile As DataTable = Nothing
        Dim strQry As String
        ' tblIdentificativo must not be Nothing. Each metric row costs one round trip to the
        ' database, so a household with ten metric rows runs ten queries.
        For Each rowIdentificativo As DataRow In tblIdentificativo.Rows
            strQry = "  SELECT ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUDenunce.NumeroDenuncia,ENT_TARSUDenunce.CodiceContribuenteTARSU," & Dichiarazioni.DB.fDateR("ENT_TARSUDenunce.DataDenuncia") & " FDataDenuncia," & Dichiarazioni.DB.fDateR("ENT_TARSUDenunce.DataVariazioneDenuncia") & " AS FDataVariazioneDenuncia ," & Dichiarazioni.DB.fDateR("ENT_TARSUDenunce.DataFineDenuncia") & " AS FDataFineDenuncia,  "
            strQry += "        ENT_TARSUDenunce.DescrizioneVecchiaVariazioneCessazione,ENT_TARSUDenunce.CodiceOggetto,ENT_TARSUDenunce.SuperficieDichiarata,ENT_TARSUDenunce.SuperficieAccertata,ENT_TARSUDenunce.AttivitaEconomica,ENT_TARSUDenunce.DescrizioneAttivita,"
            strQry += "        ENT_TARSUDenunce.NumeroOccupanti,ENT_TARSUDenunce.TipoEsenzioneRiduzione,ENT_TARSUDenunce.DescrizioneEsenzioneRiduzione,"
            strQry += "        ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome," & Dichiarazioni.DB.fDateR("ENT_TARSUAnagraficheContribuenti.DataNascita") & " FDataNascita, "
            ' The object's address joins DescrizioneVia and NumeroCivico. It is printed as
            ' Indirizzo in the DENTARIMM section.
            strQry += "        ENT_TARSUOggetti.SezioneCatastale,ENT_TARSUOggetti.FoglioCatastale,ENT_TARSUOggetti.NumeroMappaleCatastale,ENT_TARSUOggetti.SubalternoCatastale," & Dichiarazioni.DB.Concat({"ENT_TARSUOggetti.DescrizioneVia", "' '", "ENT_TARSUOggetti.NumeroCivico"}) & " AS IndirizzoImmobile "
            strQry += " FROM ENT_TARSUDenunce "
            strQry += "        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU= ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
            ' Objects are joined on year, number and contributor code, so each result row is one
            ' declared object of one declaration.
            strQry += "        INNER JOIN ENT_TARSUOggetti ON ENT_TARSUOggetti.AnnoDichiarazione=ENT_TARSUDenunce.AnnoDenuncia AND ENT_TARSUOggetti.NumeroDichiarazione=ENT_TARSUDenunce.NumeroDenuncia  AND ENT_TARSUOggetti.CodiceContribuente=ENT_TARSUAnagraficheContribuenti.CodiceContribuente  "
            ' Both sides are compared as text, with NULL turned into '' and trimmed. A metric row
            ' with an empty Sub therefore matches objects whose subaltern is NULL or blank.
            strQry += " WHERE   " & Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("ENT_TARSUOggetti.SezioneCatastale", "''")) & "=" & Dichiarazioni.DB.fStr(rowIdentificativo("SezUrb").ToString)
            strQry += "     AND " & Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("ENT_TARSUOggetti.FoglioCatastale", "''")) & "=" & Dichiarazioni.DB.fStr(rowIdentificativo("Foglio").ToString)
            strQry += "     AND " & Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("ENT_TARSUOggetti.NumeroMappaleCatastale", "''")) & "=" & Dichiarazioni.DB.fStr(rowIdentificativo("Numero").ToString)
            strQry += "     AND " & Dichiarazioni.DB.Trim(Dichiarazioni.DB.IsNULL("ENT_TARSUOggetti.SubalternoCatastale", "''")) & "=" & Dichiarazioni.DB.fStr(rowIdentificativo("Sub").ToString)
            strQry += " ORDER BY ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUDenunce.AnnoDenuncia "
            ' The variable is reused for each metric row's result. After the first row, each
            ' result is merged into tblDenunceImmobile instead of replacing it.
            Dichiarazioni.DB.ExecQry(strQry, tblDenunceSingolaImmobile, ConnessionUtilizzare, Nothing)
            If tblDenunceImmobile Is Nothing Then
                ' The first result table itself becomes the accumulator, and the later merges add
                ' to it.
                tblDenunceImmobile = tblDenunceSingolaImmobile
            Else
                ' Merge on tables without a primary key appends rows. A declaration that matches
                ' two metric rows for the same parcel is therefore listed twice.
                tblDenunceImmobile.Merge(tblDenunceSingolaImmobile)
            End If
        Next
        If Not tblDenunceImmobile Is Nothing Then
            ' Each single query is sorted only within itself, so the merged rows are sorted again
            ' by tax code and year through the default view.
            tblDenunceImmobile.DefaultView.Sort = "CodiceFiscale,AnnoDenuncia"
            ' ToTable turns the sorted view into a new table, and that table is what the method
            ' returns.
            tblDenunceImmobile = tblDenunceImmobile.DefaultView.ToTable()
        End If
        Return tblDenunceImmobile
    End Function

    ''' <summary>
    ''' Only role years from anno onward are read. This is why StampaVerifica has role flags for the
    ''' same year and the following years but none for the year before.
    ''' </summary>
    Public Function OttieniRuoloTarsu(ByVal lisCF As List(Of String), ByVal anno As String) As DataTable
        Dim tblRuolo As DataTable = Nothing
        Dim strQry As String
        ' An empty code list returns Nothing before any query runs.
        If lisCF.Count = 0 Then Return Nothing
        ' SELECT * returns the columns of both joined tables. StampaVerifica reads
        ' AnnoRiferimento, CodiceTributo, Imposta, InformazioniCartella and CFIntestatarioRuolo by
        ' name.
        strQry = "  SELECT * "
        strQry += " FROM RLO_DatiContabili "
        strQry += "        INNER JOIN  RLO_Intestatario ON RLO_DatiContabili.CodicePartita= RLO_Intestatario.CodicePartita "
        ' The holder row must come from the same import as the accounting row, not merely have the
        ' same CodicePartita.
        strQry += "                                    AND RLO_DatiContabili.fIDImport= RLO_Intestatario.fIDImport"
        strQry += " WHERE RLO_DatiContabili.AnnoRiferimento>=" & Dichiarazioni.DB.fNum(anno)
        strQry += " AND " & PreparaFiltroCF(lisCF, "RLO_Intestatario.CFIntestatarioRuolo")
        strQry += " ORDER BY RLO_Intestatario.CFIntestatarioRuolo,RLO_DatiContabili.AnnoRiferimento "
        Dichiarazioni.DB.ExecQry(strQry, tblRuolo, ConnessionUtilizzare, Nothing)
        Return tblRuolo
    End Function

    ''' <summary>
    ''' Returns the electricity supplies held by the given codes, with the type description, ordered
    ''' by year and then holder. Elsewhere in this class TipoUtenza, CodiceFiscaleTitolare,
    ''' IndirizzoSede, AnnoRiferimento, KWhFatturati and NumeroMesiFatturazione are read from it.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal lstCF As List(Of String)) As DataTable
        Dim tblUtenze As New DataTable
        Dim strQry As String
        Dim cnStrEle As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim cnStrEleTip As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim cnStrGas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim cnStrGasTip As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        ' The LEFT JOIN keeps supplies whose TipoUtenza has no entry in the type table; their
        ' Descrizione is then null.
        strQry = "  SELECT " & cnStrEle & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & cnStrEle & ".AnnoRiferimento, " & cnStrEle & ".CodiceFiscaleTitolare," & cnStrEle & ".Denominazione,  " _
        & cnStrEle & ".IndirizzoSede, " _
        & cnStrEle & ".NumeroMesiFatturazione, " _
        & cnStrEle & ".SpesaConsumo," _
        & cnStrEle & ".KWhFatturati, " _
        & " " & cnStrEleTip & ".Descrizione, " _
        & cnStrEle & ".CodiceFiscaleErogante," _
        & cnStrEle & ".CodiceMerceologico, " & Dichiarazioni.DB.fDateR(cnStrEle & ".DataNascita") & " AS DataNascita, " & cnStrEle & ".ComuneNascita, " & cnStrEle & ".ProvinciaNascita," _
        & cnStrEle & ".KWhFatturati," _
        & cnStrEle & ".NumeroMesiFatturazione," _
        & cnStrEle & ".TipoUtenza  " _
        & " FROM " & cnStrEle & " LEFT JOIN " & cnStrEleTip & " ON " & cnStrEle & ".TipoUtenza = " & cnStrEleTip & ".IDTipo  " _
        & " WHERE " & PreparaFiltroCF(lstCF, cnStrEle & ".CodiceFiscaleTitolare") & " " _
        & " ORDER BY " & cnStrEle & ".AnnoRiferimento," & cnStrEle & ".CodiceFiscaleTitolare "

        Dichiarazioni.DB.ExecQry(strQry, tblUtenze, ConnessionUtilizzare, Nothing)
        Return tblUtenze
    End Function

    ''' <summary>
    ''' Returns one row per household number registered in the given year, narrowed by the surname
    ''' bounds and the tax-code fragment.
    ''' </summary>
    Public Function RicercaAnagraficheDaAnalizzareAccertare(ByVal anno As String, ByVal letteraDa As String, ByVal letteraA As String, ByVal codFiscale As String) As DataTable
        Dim strQry As String
        Dim tblRetrieved As New DataTable()
        ' Only household numbers are returned. A household is processed whole when at least one
        ' member passes the filters, because RicercaNucleoFamiliare later loads every member of
        ' it.
        strQry = "  SELECT DISTINCT ANA_NUM_FAM "
        strQry += " FROM ENT_AnagrafeResidenti "
        strQry += " WHERE ANA_ANNO_ANAGRAFICA= " & Dichiarazioni.DB.fNum(anno)
        If letteraDa.Trim <> "" Then
            ' The surname's leading letters, as many as the bound has, are compared with the bound as
            ' a word, so with letteraDa "BC" both "BRUNO" and "CA" pass. A one-letter bound limits
            ' only the first letter.
            strQry += " AND UPPER(" & Dichiarazioni.DB.Mid("ANA_COGNOME", 1, letteraDa.Length) & ")>=" & Dichiarazioni.DB.fStr(letteraDa.ToUpper)
        End If
        If letteraA.Trim <> "" Then
            strQry += " AND UPPER(" & Dichiarazioni.DB.Mid("ANA_COGNOME", 1, letteraA.Length) & ")<=" & Dichiarazioni.DB.fStr(letteraA.ToUpper)
        End If
        If codFiscale.Trim <> "" Then
            ' The tax code is matched as a fragment anywhere in ANA_COD_FIS, wrapped in "%" on
            ' both sides.
            strQry += " AND ANA_COD_FIS LIKE " & Dichiarazioni.DB.fStr("%" & codFiscale & "%")
        End If
        strQry += " ORDER BY ANA_NUM_FAM "
        ' Runs on the connection opened for the current run.
        Dichiarazioni.DB.ExecQry(strQry, tblRetrieved, ConnessionUtilizzare, Nothing)
        Return tblRetrieved
    End Function

    ''' <summary>
    ''' Holds the cadastral identifiers and address of one property for the CSV lines. The
    ''' constructor sets every field to empty, so a field that no initializer sets (Den in the ICI
    ''' branch) prints as empty. A DBNull read through Field(Of String) still sets Nothing.
    ''' </summary>
    Public Class Immobile
        Public Sub New()
            Sez = ""
            Fog = ""
            Num = ""
            Den = ""
            Subalt = ""
            Cat = ""
            Ind = ""
        End Sub

        <System.ComponentModel.DataAnnotations.Key()> _
        Public Property Sez() As String
        <System.ComponentModel.DataAnnotations.Key()> _
        Public Property Fog() As String
        <System.ComponentModel.DataAnnotations.Key()> _
        Public Property Num() As String
        <System.ComponentModel.DataAnnotations.Key()> _
        Public Property Den() As String
        <System.ComponentModel.DataAnnotations.Key()> _
        Public Property Subalt() As String
        <System.ComponentModel.DataAnnotations.Key()> _
        Public Property Cat() As String
        <System.ComponentModel.DataAnnotations.Key()> _
        Public Property Ind() As String
    End Class


#End Region


End Class

''' <summary>
''' AsDataView of a LINQ query over a DataTable (reports 2 and 33: From x In tabella Where ... then
''' .AsDataView.ToTable), which Mono's System.Data.DataSetExtensions does not give (it throws
''' PlatformNotSupportedException): a view of the selected rows in a copy of the source table, so
''' an empty selection keeps the columns.
''' </summary>
Public Module EstensioniRigheDataTable
    <System.Runtime.CompilerServices.Extension()>
    Public Function AsDataView(Of T As DataRow)(ByVal righe As EnumerableRowCollection(Of T)) As DataView
        ' Reads, through reflection, the non-public Table property declared on the non-generic
        ' EnumerableRowCollection base class to reach the source table. The name and binding flags
        ' must match that internal member; otherwise GetProperty returns Nothing and the call
        ' throws.
        Dim origine As DataTable = GetType(EnumerableRowCollection).GetProperty("Table", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(righe)
        ' Clone copies the columns and constraints but no rows, so the result keeps the source
        ' schema even when the query selects nothing.
        Dim tabella As DataTable = origine.Clone()
        ' Enumerating righe runs the query's Where. ImportRow copies each selected row's values
        ' and row state into the clone.
        For Each riga As T In righe
            tabella.ImportRow(riga)
        Next
        ' The view belongs to the copy, so ToTable on it yields yet another table, and changes to
        ' either table never reach the source.
        Return tabella.DefaultView
    End Function
End Module
