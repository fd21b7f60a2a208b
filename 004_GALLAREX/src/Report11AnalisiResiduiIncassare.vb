' Builds a semicolon-separated report of subjects that owe amounts in any of four consecutive
' years starting from a given year, classifies each subject by payment pattern and, for chosen
' patterns, adds their records from other data sources. AvviaEstrazione drives the run: it lists
' the subjects, then for each one loads the yearly amounts, turns them into a four-segment control
' string, picks the first matching CasisticaMorosita, and collects the family codes for each year.
' When the subject matches a pattern chosen for details, it also loads the utility, lease,
' succession, ICI, P.IVA and family tables. StampaRecordTestata and StampaRecordDettagli then
' write lines tagged T (column titles) or D (data), grouped under one progressive number per
' subject. Most queries pass ConnessionUtilizzare, which AvviaEstrazione opens at the start and
' closes at the end, while progress is reported through an event and Annulla requests a stop.
Imports GALLAREX.Entities
Imports System.IO
Imports GALLAREX.Fn

Public Class Report11AnalisiResiduiIncassare

    ''' <summary>
    ''' One payment-pattern class: a code and description that go into the report, four per-year
    ''' labels, and a control pattern of four "|"-separated segments. StringaControlloCompatibile
    ''' tests a subject's control string against that pattern. Each segment lists the letters it
    ''' accepts for that year, so a segment "NP" accepts either N or P.
    ''' </summary>
    Public Class CasisticaMorosita
        Public Codice As String
        Public Descrizione As String
        Public DescrizioneAnno1 As String
        Public DescrizioneAnno2 As String
        Public DescrizioneAnno3 As String
        Public DescrizioneAnno4 As String
        ''' <summary>
        ''' Pattern such as "N|N|S|S" or "NP|S|NP|S", with one segment per year in order from the
        ''' starting year.
        ''' </summary>
        Public StringaControllo As String

        Sub New(ByVal mCodice As String, ByVal mDescrizione As String, ByVal mDescrizioneAnno1 As String, ByVal mDescrizioneAnno2 As String, ByVal mDescrizioneAnno3 As String, ByVal mDescrizioneAnno4 As String, ByVal mStringaControllo As String)
            Me.Codice = mCodice
            Me.Descrizione = mDescrizione

            Me.DescrizioneAnno1 = mDescrizioneAnno1
            Me.DescrizioneAnno2 = mDescrizioneAnno2
            Me.DescrizioneAnno3 = mDescrizioneAnno3
            Me.DescrizioneAnno4 = mDescrizioneAnno4
            Me.StringaControllo = mStringaControllo

        End Sub

#Region "ROUTINES"
        ''' <summary>
        ''' Splits both strings on "|" and compares them year by year. A year fails when the pattern
        ''' segment does not contain the subject's letter. Example: subject "P|N|S|N" against
        ''' "NP|NP|S|NP" passes at every position, because "NP" contains both P and N, so the result
        ''' is True. Against "N|N|S|S" it fails at the first year. The input needs at least as many
        ''' segments as the pattern, because arrInput is indexed with the pattern's positions.
        ''' </summary>
        Public Function StringaControlloCompatibile(ByVal stringaControlloInput As String) As Boolean
            Dim arrInput() As String = stringaControlloInput.Split("|")
            Dim arr() As String = StringaControllo.Split("|")

            For i As Integer = 0 To arr.Length - 1
                If Not arr(i).Contains(arrInput(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Opened by AvviaEstrazione and closed in its Finally block. Most query methods pass it to
    ''' DB.ExecQry, so outside a run they use whatever connection was last assigned.
    ''' </summary>
    Private mConnessioneUtilizzare As Data.Common.DbConnection
    ''' <summary>
    ''' Raised by Annulla, reset to False when each run starts, and checked by AvviaEstrazione after
    ''' each subject has been written.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Counts the subjects whose processing threw during the current run. It is reset to 0 before
    ''' the loop.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' Zero-based index of the subject being processed. With 100 subjects the values go from 0 to
    ''' 99.
    ''' </summary>
    Private mProgressoCorrente As Integer
    ''' <summary>
    ''' Number of distinct subject codes returned by OttieniPersone for the run.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer

    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Set(value As Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
        Get
            Return mConnessioneUtilizzare
        End Get
    End Property
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property
    Public Property NumeroErrori() As Integer
        Set(value As Integer)
            mNumeroErrori = value
        End Set
        Get
            Return mNumeroErrori
        End Get
    End Property
    ''' <summary>
    ''' Only sets the flag. AvviaEstrazione sees it after it has finished writing the current
    ''' subject, so that subject's lines are complete before the streams are closed.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    Public Property ProgressoCorrente() As Integer
        Set(value As Integer)
            mProgressoCorrente = value
        End Set
        Get
            Return mProgressoCorrente
        End Get
    End Property
    Public Property NumeroRecordElaborare() As Integer
        Set(value As Integer)
            mNumeroRecordElaborare = value
        End Set
        Get
            Return mNumeroRecordElaborare
        End Get
    End Property

    ''' <summary>
    ''' Signature with no arguments. Handlers read ProgressoCorrente and NumeroRecordElaborare, for
    ''' example 25 of 100, to show progress.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' Raised once per subject, right after ProgressoCorrente is updated and before any query for
    ''' that subject runs.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato


#Region "ROUTINES"
    ''' <summary>
    ''' Writes the whole report to fileOutput, overwriting it, and logs failures for each subject to
    ''' a file with the same base name and a .log extension under the relative LOG folder. For
    ''' example, an output of C:\out\res.csv logs to LOG\res.log. elencoCasistichePerDettagli
    ''' decides which subjects get detail sections. When one subject fails, the error is counted and
    ''' logged and the loop goes on. A failure before the loop propagates after the Finally block
    ''' has closed the streams and the connection.
    ''' </summary>
    Public Sub AvviaEstrazione(ByVal annoPartenza As String, ByVal elencoCasistichePerDettagli As List(Of CasisticaMorosita), ByVal fileOutput As String)


        'Creo lo stream dove verranno memorizzati i dati della query in formato CSV
        Dim swOut As New StreamWriter(fileOutput, False, System.Text.Encoding.Default)

        'Creo lo stream per i log degli errori
        Dim nomeFileLog As String = "LOG\" & Path.GetFileNameWithoutExtension(fileOutput) & ".log"
        Dim swLOG As StreamWriter = Fn.CreateStreamWriter(nomeFileLog)

        Try

        ' Clears any stop requested during an earlier run, so a new run does not end after its
        ' first subject.
        Me.mElaborazioneAnnullata = False
        ' A fresh connection for this run. The per-subject queries that pass ConnessionUtilizzare
        ' all use it.
        Me.ConnessionUtilizzare = DB.GetNewConnection

        'Prendo l'elenco delle persone da lavorare
        Dim tblPersone As DataTable = OttieniPersone(cnInt(annoPartenza))

        'Resetto le variabili per l'avanzamento elaborazione
        Me.ProgressoCorrente = 0
        Me.NumeroErrori = 0
        ' The total is taken before the loop, so handlers know the size of the run from the first
        ' event onward.
        Me.NumeroRecordElaborare = tblPersone.Rows.Count

        ' One-based progressive number written as the first field of every line for the subject,
        ' which ties the summary lines and detail lines together. It is incremented only after
        ' both writers have returned, so a subject that throws earlier leaves the same number for
        ' the next subject.
        Dim dispositivoCorrente As Integer = 1
        For j As Integer = 0 To tblPersone.Rows.Count - 1

            Try

                ' Updated before the event so that handlers see the index of the subject about to
                ' be processed.
                Me.ProgressoCorrente = j
                RaiseEvent AvanzamentoElaborazione()

                Dim contribuentidaIncludereNellaEstrazione As Boolean = False

                Dim casisticaMorositaAssociata As CasisticaMorosita = Nothing

                Dim codFisContribuente As String = tblPersone.Rows(j).Item("CodFiscaleSoggetto").ToString.Trim
                Dim tblDett As DataTable = OttieniDettaglioPersone(cnInt(annoPartenza), codFisContribuente)
                ' Throws when the detail table has more than four rows. The Catch below counts and
                ' logs that failure like any other.
                Dim stringaControlloSoggetto As String = OttieniStringaControllo(cnInt(annoPartenza), tblDett)

                ' The first pattern in list order that matches wins, so the order of
                ' OttieniCasisticheMorosita matters. A subject with "S|S|S|S" matches none, keeps
                ' Nothing, and is printed as "NESSUNA". The list is rebuilt on each call, once per
                ' subject.
                For Each casMorosita As CasisticaMorosita In OttieniCasisticheMorosita()
                    If casMorosita.StringaControlloCompatibile(stringaControlloSoggetto) Then
                        casisticaMorositaAssociata = casMorosita
                        Exit For
                    End If
                Next

                'Verifico se il contribuente richiede lo stampaggio dei DETTAGLI
                For Each casMorositaDettaglio As CasisticaMorosita In elencoCasistichePerDettagli
                    ' Any match in the caller's list turns details on. The loop keeps running
                    ' after a match but only ever sets True, so the result is the same. An empty
                    ' list means no subject gets details.
                    If casMorositaDettaglio.StringaControlloCompatibile(stringaControlloSoggetto) Then
                        contribuentidaIncludereNellaEstrazione = True
                    End If
                Next

                'Prendo infine le tabelle convergenti per il numero di anni che mi interessano
                Dim tuttiNucleoFamiliare(4) As DataTable
                Dim tuttiListCF(4) As List(Of String)
                ' Filled one slot per year by OttieniNucleoFamiliare through its ByRef parameters.
                Dim tutteNucleiValidi(4) As Boolean

                Dim index As Integer = 0
                ' Runs four times, for the years annoPartenza through annoPartenza+3. Each call
                ' fills the family table, the list of family codes and the validity flag for that
                ' year. The family table stays Nothing when the subject has no family number that
                ' year.
                Do
                    OttieniNucleoFamiliare(codFisContribuente, annoPartenza + index, tuttiNucleoFamiliare(index), tuttiListCF(index), tutteNucleiValidi(index))
                    index += 1
                Loop Until index > 3

                'Preparo le tabelle di interesse
                Dim tblDatiUtenze As DataTable = Nothing
                Dim tblDatiLocazioni As DataTable = Nothing
                Dim tblDatiSuccessioni As DataTable = Nothing
                Dim tblDatiVariazioniICI As DataTable = Nothing
                Dim tblDatiPIVA As DataTable = Nothing
                Dim tblDatiNuceloFamiliare As DataTable = Nothing

                ' The related tables are queried only for subjects that get details. For the
                ' others they stay Nothing, which is harmless: the flags method then returns just
                ' "N;", StampaRecordTestata does not read them, and StampaRecordDettagli is not
                ' called.
                If contribuentidaIncludereNellaEstrazione Then
                    ' Utilities, leases, successions and ICI use each year's list of family codes.
                    ' The P.IVA and family queries below use only the subject's own code.
                    tblDatiUtenze = OttieniDatiUtenze(tuttiListCF, CInt(annoPartenza))
                    tblDatiLocazioni = OttieniDatiLocazioni(tuttiListCF, CInt(annoPartenza))
                    tblDatiSuccessioni = OttieniDatiSuccessioni(tuttiListCF, CInt(annoPartenza))
                    tblDatiVariazioniICI = OttieniDatiVariazioniIci(tuttiListCF, CInt(annoPartenza))
                    tblDatiPIVA = OttieniDatiPIVA(codFisContribuente)
                    tblDatiNuceloFamiliare = OttieniDatiNuceloFamiliare(codFisContribuente, cnInt(annoPartenza))
                End If

                Dim strFiltroBDTestata As String = OttieniStringaFiltroStatoAltreBancheDatiTestata(CInt(annoPartenza))
                ' The title labels and the S/N flag values are built once and reused on the
                ' summary line and on every detail line of this subject.
                Dim strFiltroBDDettagli As String = OttieniStringaFiltroStatoAltreBancheDatiDettagli(CInt(annoPartenza), contribuentidaIncludereNellaEstrazione, tblDatiNuceloFamiliare, tblDatiUtenze, tblDatiLocazioni, tblDatiSuccessioni, tblDatiVariazioniICI, tblDatiPIVA)

                'Stampa del SINTETICO
                StampaRecordTestata(swOut, dispositivoCorrente, cnInt(annoPartenza), tblDett, casisticaMorositaAssociata, contribuentidaIncludereNellaEstrazione, tblDatiNuceloFamiliare, tblDatiUtenze, tblDatiLocazioni, tblDatiSuccessioni, tblDatiVariazioniICI, tblDatiPIVA, strFiltroBDTestata, strFiltroBDDettagli)

                'Stampa eventuali DETTAGLI
                If contribuentidaIncludereNellaEstrazione Then
                    ' Written after the summary so that the detail lines follow it under the same
                    ' progressive number.
                    StampaRecordDettagli(swOut, dispositivoCorrente, tblDett, tblDatiNuceloFamiliare, tblDatiUtenze, tblDatiLocazioni, tblDatiSuccessioni, tblDatiVariazioniICI, tblDatiPIVA, strFiltroBDTestata, strFiltroBDDettagli, casisticaMorositaAssociata)
                End If

                'Aggiorno la varibile di gestione del dispositivo
                dispositivoCorrente += 1

                ' The stop request is checked only after this subject's lines are out. The streams
                ' are closed here and again in Finally before the loop exits.
                If Me.ElaborazioneAnnullata Then
                    swLOG.Close()
                    swOut.Close()
                    Exit For
                End If

            Catch ex As Exception

                ' The log records the zero-based row index and the subject code, and the loop
                ' moves on to the next subject. Any lines already written for this subject stay in
                ' the output.
                Me.NumeroErrori += 1
                swLOG.WriteLine("Errore durante l'elaborazione della riga " & (j).ToString & " C.F.:" & tblPersone.Rows(j).Item("CodFiscaleSoggetto").ToString & ", Err:" & ex.Message)

            End Try

        Next

        Finally
            ' Runs whether the loop finishes, is stopped or throws, so the log, the output and the
            ' connection are released on every path.
            swLOG.Close()
            swOut.Close()
            If Not Me.ConnessionUtilizzare Is Nothing Then Me.ConnessionUtilizzare.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes two lines for the subject. The first is a T line with column titles, naming the four
    ''' years counted from annoPartenza and ending with strFiltroBDTest. The second is a D line with
    ''' identity fields from the first detail row and the due and paid amounts for each year, ending
    ''' with strFiltroBDDett. Both lines carry section code M, the pattern code and description, and
    ''' PF or PG. tblDettaglioMorosita needs at least one row; the related-table parameters and
    ''' stampatiDettagli are not read here.
    ''' </summary>
    Public Sub StampaRecordTestata(ByVal sw As System.IO.StreamWriter,
                                ByVal progressivoSoggetto As Integer,
                                ByVal annoPartenza As Integer,
                                ByVal tblDettaglioMorosita As DataTable,
                                ByVal casMorosita As CasisticaMorosita,
                                ByVal stampatiDettagli As Boolean,
                                ByVal tblNuceloFamiliare As DataTable,
                                ByVal tblUtenze As DataTable,
                                ByVal tblLocazioni As DataTable,
                                ByVal tblSuccessioni As DataTable,
                                ByVal tblVariazioniICI As DataTable,
                                ByVal tblPiva As DataTable,
                                ByVal strFiltroBDTest As String,
                                ByVal strFiltroBDDett As String
                                )

        Dim codCasisticaMorosita As String
        Dim descCasistica As String

        ' When no pattern matched, the code is empty and the description is "NESSUNA".
        If casMorosita Is Nothing Then
            codCasisticaMorosita = ""
            descCasistica = Fn.FormattaValoreCsv("NESSUNA")
        Else
            codCasisticaMorosita = casMorosita.Codice
            descCasistica = casMorosita.Descrizione
        End If

        Dim strTipoSoggetto As String
        ' PF when the trimmed code of the first detail row is exactly 16 characters long, PG for
        ' any other length. For example, an 11-character code gives PG.
        If tblDettaglioMorosita.Rows(0).Item("C.Fiscale").ToString.Trim.Length = 16 Then
            strTipoSoggetto = "PF"
        Else
            strTipoSoggetto = "PG"
        End If


        'Stampa del sintetico
        sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                     "T" & ";" &
                     "M" & ";" &
                     Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" &
                     Fn.FormattaValoreCsv(descCasistica) & ";" &
                     Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                     "Cod.Fiscale;" &
                     "Cognome;" &
                     "Nome;" &
                     "Data Nascita;" &
                     "Indirizzo Residenza;" &
                     "Residenza;" &
                     "Da pagare " & annoPartenza.ToString & ";" &
                     "Pagato " & annoPartenza.ToString & ";" &
                     "Da pagare " & (annoPartenza + 1).ToString & ";" &
                     "Pagato " & (annoPartenza + 1).ToString & ";" &
                     "Da pagare " & (annoPartenza + 2).ToString & ";" &
                     "Pagato " & (annoPartenza + 2).ToString & ";" &
                     "Da pagare " & (annoPartenza + 3).ToString & ";" &
                     "Pagato " & (annoPartenza + 3).ToString & ";" &
                     strFiltroBDTest)

        Dim currRow As String = Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                                Fn.FormattaValoreCsv("D") & ";" &
                                Fn.FormattaValoreCsv("M") & ";" &
                                Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" &
                                Fn.FormattaValoreCsv(descCasistica) & ";" &
                                Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                                Fn.FormattaValoreCsv(tblDettaglioMorosita.Rows(0).Item("C.Fiscale").ToString) & ";" &
                                Fn.FormattaValoreCsv(tblDettaglioMorosita.Rows(0).Item("Cognome").ToString) & ";" &
                                Fn.FormattaValoreCsv(tblDettaglioMorosita.Rows(0).Item("Nome").ToString) & ";" &
                                Fn.FormattaValoreCsv(tblDettaglioMorosita.Rows(0).Item("DataNascita").ToString) & ";" &
                                Fn.FormattaValoreCsv(tblDettaglioMorosita.Rows(0).Item("Ind. Res").ToString) & ";" &
                                Fn.FormattaValoreCsv(tblDettaglioMorosita.Rows(0).Item("Residenza").ToString) & ";"

        ' Each year is filtered separately so the eight amount columns stay aligned with the
        ' titles. With annoPartenza 2015 and rows only for 2015 and 2017, the line gets amounts
        ' for 2015, two empty fields for 2016, amounts for 2017, and two empty fields for 2018.
        ' Row 0 is enough because OttieniDettaglioPersone has already merged rows for the same
        ' year.
        Dim dv As New DataView(tblDettaglioMorosita)
        For i As Integer = 0 To 3
            dv.RowFilter = "Anno=" & (annoPartenza + i).ToString
            Dim tmpTbl As DataTable = dv.ToTable

            If tmpTbl.Rows.Count > 0 Then
                currRow &= Fn.FormattaValoreCsv(tmpTbl.Rows(0).Item("Da Pagare").ToString) & ";" &
                Fn.FormattaValoreCsv(tmpTbl.Rows(0).Item("Pagato").ToString) & ";"
            Else
                currRow &= Fn.FormattaValoreCsv("") & ";" &
                Fn.FormattaValoreCsv("") & ";"
            End If

        Next

        'Aggiungo eventuali filtri sullo stato delle altre banche dati
        currRow &= strFiltroBDDett
        ' The data line ends with either "N;" or the full set of S/N flags, depending on whether
        ' details were included.
        sw.WriteLine(currRow)

    End Sub

    ''' <summary>
    ''' Returns 22 labels: "Dettagli", then four years each for Utenze, Locazioni, Successioni, MUI
    ''' and Anagrafe, then "P.IVA". This is the same order in which
    ''' OttieniStringaFiltroStatoAltreBancheDatiDettagli emits its values.
    ''' </summary>
    Public Function OttieniStringaFiltroStatoAltreBancheDatiTestata(ByVal annoPartenza As Integer) As String
        Return "Dettagli;" &
                    "Utenze " & annoPartenza.ToString & ";" &
                     "Utenze " & (annoPartenza + 1).ToString & ";" &
                     "Utenze " & (annoPartenza + 2).ToString & ";" &
                     "Utenze " & (annoPartenza + 3).ToString & ";" &
                     "Locazioni " & annoPartenza.ToString & ";" &
                     "Locazioni " & (annoPartenza + 1).ToString & ";" &
                     "Locazioni " & (annoPartenza + 2).ToString & ";" &
                     "Locazioni " & (annoPartenza + 3).ToString & ";" &
                     "Successioni " & annoPartenza.ToString & ";" &
                     "Successioni " & (annoPartenza + 1).ToString & ";" &
                     "Successioni " & (annoPartenza + 2).ToString & ";" &
                     "Successioni " & (annoPartenza + 3).ToString & ";" &
                     "MUI " & annoPartenza.ToString & ";" &
                     "MUI " & (annoPartenza + 1).ToString & ";" &
                     "MUI " & (annoPartenza + 2).ToString & ";" &
                     "MUI " & (annoPartenza + 3).ToString & ";" &
                     "Anagrafe " & annoPartenza.ToString & ";" &
                     "Anagrafe " & (annoPartenza + 1).ToString & ";" &
                     "Anagrafe " & (annoPartenza + 2).ToString & ";" &
                     "Anagrafe " & (annoPartenza + 3).ToString & ";" &
                     "P.IVA" & ";"
    End Function

    ''' <summary>
    ''' The first field tells whether details are included. When they are, it adds one S or N per
    ''' year for each related table in the order of the title labels, plus one for P.IVA, for 22
    ''' fields in all. When they are not, it returns only "N;", so those rows are shorter than their
    ''' title line. All tables must be non-null when stampaDettagli is True.
    ''' </summary>
    Public Function OttieniStringaFiltroStatoAltreBancheDatiDettagli(ByVal annoPartenza As Integer,
                                                                ByVal stampaDettagli As Boolean,
                                                                ByVal tblNuceloFamiliare As DataTable,
                                                                ByVal tblUtenze As DataTable,
                                                                ByVal tblLocazioni As DataTable,
                                                                ByVal tblSuccessioni As DataTable,
                                                                ByVal tblVariazioniICI As DataTable,
                                                                ByVal tblPiva As DataTable) As String

        Dim currRow As String = ""

        currRow &= IIf(stampaDettagli, "S", "N") & ";"

        If stampaDettagli Then
            'Utenze
            tblUtenze.DefaultView.RowFilter = "AnnoRiferimento=" & (annoPartenza).ToString
            ' S when at least one row remains after filtering on that year. Each table is filtered
            ' on its own year column. For example, utilities only in 2016 with a start of 2015
            ' give N;S;N;N.
            currRow &= Fn.FormattaValoreCsv(IIf(tblUtenze.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblUtenze.DefaultView.RowFilter = "AnnoRiferimento=" & (annoPartenza + 1).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblUtenze.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblUtenze.DefaultView.RowFilter = "AnnoRiferimento=" & (annoPartenza + 2).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblUtenze.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblUtenze.DefaultView.RowFilter = "AnnoRiferimento=" & (annoPartenza + 3).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblUtenze.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"

            'Locazioni
            tblLocazioni.DefaultView.RowFilter = "Anno=" & (annoPartenza).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblLocazioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblLocazioni.DefaultView.RowFilter = "Anno=" & (annoPartenza + 1).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblLocazioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblLocazioni.DefaultView.RowFilter = "Anno=" & (annoPartenza + 2).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblLocazioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblLocazioni.DefaultView.RowFilter = "Anno=" & (annoPartenza + 3).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblLocazioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"

            'Successioni
            tblSuccessioni.DefaultView.RowFilter = "FAnno=" & annoPartenza.ToString
            ' FAnno is the year column built in OttieniDatiSuccessioni by adding the "20" prefix.
            currRow &= Fn.FormattaValoreCsv(IIf(tblSuccessioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblSuccessioni.DefaultView.RowFilter = "FAnno=" & (annoPartenza + 1).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblSuccessioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblSuccessioni.DefaultView.RowFilter = "FAnno=" & (annoPartenza + 2).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblSuccessioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblSuccessioni.DefaultView.RowFilter = "FAnno=" & (annoPartenza + 3).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblSuccessioni.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"


            'MUI
            tblVariazioniICI.DefaultView.RowFilter = "Anno=" & annoPartenza.ToString
            ' Filtered on Anno, which OttieniDatiVariazioniIci adds even when no lookup returned
            ' data, so the filter does not fail on an empty table.
            currRow &= Fn.FormattaValoreCsv(IIf(tblVariazioniICI.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblVariazioniICI.DefaultView.RowFilter = "Anno=" & (annoPartenza + 1).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblVariazioniICI.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblVariazioniICI.DefaultView.RowFilter = "Anno=" & (annoPartenza + 2).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblVariazioniICI.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblVariazioniICI.DefaultView.RowFilter = "Anno=" & (annoPartenza + 3).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblVariazioniICI.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"

            'Anagrafe
            tblNuceloFamiliare.DefaultView.RowFilter = "ANA_ANNO_ANAGRAFICA=" & (annoPartenza).ToString
            ' Uses the full family table from OttieniDatiNuceloFamiliare and tests each year for
            ' any member rows.
            currRow &= Fn.FormattaValoreCsv(IIf(tblNuceloFamiliare.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblNuceloFamiliare.DefaultView.RowFilter = "ANA_ANNO_ANAGRAFICA=" & (annoPartenza + 1).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblNuceloFamiliare.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblNuceloFamiliare.DefaultView.RowFilter = "ANA_ANNO_ANAGRAFICA=" & (annoPartenza + 2).ToString
            currRow &= Fn.FormattaValoreCsv(IIf(tblNuceloFamiliare.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"
            tblNuceloFamiliare.DefaultView.RowFilter = "ANA_ANNO_ANAGRAFICA=" & (annoPartenza + 3).ToString
            ' The last RowFilter stays set on each table's DefaultView. StampaRecordDettagli
            ' iterates Rows rather than the view, so the filter does not hide any rows there.
            currRow &= Fn.FormattaValoreCsv(IIf(tblNuceloFamiliare.DefaultView.ToTable.Rows.Count > 0, "S", "N")) & ";"

            'Partita IVA
            currRow &= Fn.FormattaValoreCsv(IIf(tblPiva.Rows.Count > 0, "S", "N")) & ";"
        End If


        ' Starts with "S;" or "N;" and ends with a separator, ready to be appended to any line.
        Return currRow
    End Function


    ''' <summary>
    ''' Writes the sections in a fixed order: A (family members), L (leases), U (utilities), S
    ''' (successions), MUI, then PI. Each section appears only when its table has rows, and then as
    ''' one T title line followed by one D line per row. After the progressive number, tag, section
    ''' code, pattern code and description and PF/PG, every line has 14 section fields, padded with
    ''' empty fields, then strFiltroBDDett. This puts the flags in the same columns as the summary;
    ''' leases, for example, have 9 named fields and 5 empty ones. All tables must be non-null.
    ''' </summary>
    Public Sub StampaRecordDettagli(ByVal sw As System.IO.StreamWriter,
                                    ByVal progressivoSoggetto As Integer,
                                    ByVal tblDettaglioMorosita As DataTable,
                                    ByVal tblNuceloFamiliare As DataTable,
                                    ByVal tblUtenze As DataTable,
                                    ByVal tblLocazioni As DataTable,
                                    ByVal tblSuccessioni As DataTable,
                                    ByVal tblVariazioniICI As DataTable,
                                    ByVal tblPiva As DataTable,
                                    ByVal strFiltroBDTest As String,
                                    ByVal strFiltroBDDett As String,
                                    ByVal casMorosita As CasisticaMorosita)

        Dim codCasisticaMorosita As String
        Dim descCasistica As String

        ' Same pattern code and description as the summary, so the detail lines can be filtered by
        ' pattern on their own.
        If casMorosita Is Nothing Then
            codCasisticaMorosita = ""
            descCasistica = Fn.FormattaValoreCsv("NESSUNA")
        Else
            codCasisticaMorosita = casMorosita.Codice
            descCasistica = casMorosita.Descrizione
        End If

        Dim strTipoSoggetto As String
        ' Recomputed with the same 16-character rule as the summary.
        If tblDettaglioMorosita.Rows(0).Item("C.Fiscale").ToString.Trim.Length = 16 Then
            strTipoSoggetto = "PF"
        Else
            strTipoSoggetto = "PG"
        End If

        If tblNuceloFamiliare.Rows.Count > 0 Then
            ' The title line of each section ends with the S/N values rather than the labels.
            ' Seven named titles and seven empty fields make up the 14 columns.
            sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                         "T" & ";" & "A" & ";" &
                         Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" &
                         Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";ANNO;NUM.FAM;COD.FISCALE;Cognome;Nome;Indirizzo Residenza;TipoSoggetto;;;;;;;;" & strFiltroBDDett)
            ' One line per member, across every year and family the subject belonged to, in the
            ' year-then-family order of the query.
            For Each dr As DataRow In tblNuceloFamiliare.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                             "D" & ";" & "A" & ";" &
                             Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" &
                             Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                             Fn.FormattaValoreCsv(dr("ANA_ANNO_ANAGRAFICA").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("ANA_NUM_FAM").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("ANA_COD_FIS").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("ANA_COGNOME").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("ANA_NOME").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("IndirizzoResidenza").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("TipoSoggetto").ToString) & ";" & ";;;;;;;" & strFiltroBDDett)
            Next

        End If

        'Locazioni
        If tblLocazioni.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                         "T" & ";" & "L" & ";" &
                         Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" & "Anno;" & "Cod.Fiscale;" & "Tipo sogg.;" & "Data Iniz.;" & "Data Fine;" & "Numero;" & "Indirizzo;" & "Tipo canone;" & "Importo;;;;;;" & strFiltroBDDett)
            For Each dr As DataRow In tblLocazioni.Rows
                ' ImpCanone is already divided by 100 in OttieniDatiLocazioni. Nine values are
                ' followed by five empty fields.
                sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                             "D" & ";" & "L" & ";" &
                             Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                             Fn.FormattaValoreCsv(dr("Anno").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("CodiceFiscale").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DescrizioneTipoSoggetto").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DataInizio").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DataFine").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Numero").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Indirizzo").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Descrizione").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("ImpCanone").ToString) & ";;;;;;" & strFiltroBDDett)
            Next

        End If

        'Utenze                
        If tblUtenze.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                         Fn.FormattaValoreCsv("T") & ";" &
                         Fn.FormattaValoreCsv("U") & ";" &
                         Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                         Fn.FormattaValoreCsv("Anno") & ";" &
                         Fn.FormattaValoreCsv("Cod.Fiscale") & ";" &
                         Fn.FormattaValoreCsv("Denominazione") & ";" &
                         Fn.FormattaValoreCsv("Tipo utenza.") & ";" &
                         Fn.FormattaValoreCsv("Indirizzo Sede") & ";" &
                         Fn.FormattaValoreCsv("Numero Mesi Fatt.") & ";" &
                         Fn.FormattaValoreCsv("Spesa ") & ";;;;;;;;" & strFiltroBDDett)
            For Each dr As DataRow In tblUtenze.Rows
                ' Column T holds "E" or "G", as tagged by the union in OttieniDatiUtenze.
                sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                             Fn.FormattaValoreCsv("D") & ";" &
                             Fn.FormattaValoreCsv("U") & ";" &
                             Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                             Fn.FormattaValoreCsv(dr("AnnoRiferimento").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("CodiceFiscaleTitolare").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Denominazione").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("T").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("IndirizzoSede").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("NumeroMesiFatturazione").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("SpesaConsumo").ToString) & ";;;;;;;;" & strFiltroBDDett)
            Next
        End If

        'Successioni
        If tblSuccessioni.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                         Fn.FormattaValoreCsv("T") & ";" &
                         Fn.FormattaValoreCsv("S") & ";" &
                         Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                         Fn.FormattaValoreCsv("Anno") & ";" &
                         Fn.FormattaValoreCsv("Cod.Fiscale") & ";" &
                         Fn.FormattaValoreCsv("Denominazione") & ";" &
                         Fn.FormattaValoreCsv("Tipo Soggetto") & ";" &
                         Fn.FormattaValoreCsv("Numero") & ";" &
                         Fn.FormattaValoreCsv("DataApertura") & ";" &
                         Fn.FormattaValoreCsv("Sezione") & ";" &
                         Fn.FormattaValoreCsv("Foglio") & ";" &
                         Fn.FormattaValoreCsv("Particella") & ";" &
                         Fn.FormattaValoreCsv("Subalterno") & ";" &
                         Fn.FormattaValoreCsv("Diritto") & ";;;;" & strFiltroBDDett)
            For Each dr As DataRow In tblSuccessioni.Rows
                ' TipoSoggetto is "Erede" or "Defunto" depending on which half of the succession
                ' union produced the row. Subalterno1 comes through under its original name.
                sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                             Fn.FormattaValoreCsv("D") & ";" &
                             Fn.FormattaValoreCsv("S") & ";" &
                             Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                             Fn.FormattaValoreCsv(dr("FAnno").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("CF").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Denominazione").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("TipoSoggetto").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Numero").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DataApertura").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Sezione").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Foglio").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Particella").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Subalterno1").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DescrizioneDiritto").ToString) & ";;;;" & strFiltroBDDett)
            Next
        End If

        'MUI    
        If tblVariazioniICI.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                         Fn.FormattaValoreCsv("T") & ";" &
                         Fn.FormattaValoreCsv("MUI") & ";" &
                         Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                         Fn.FormattaValoreCsv("Anno") & ";" &
                         Fn.FormattaValoreCsv("Cod.Fiscale") & ";" &
                         Fn.FormattaValoreCsv("Denominazione") & ";" &
                         Fn.FormattaValoreCsv("Titolarità") & ";" &
                         Fn.FormattaValoreCsv("Nota") & ";" &
                         Fn.FormattaValoreCsv("Possesso") & ";" &
                         Fn.FormattaValoreCsv("Sezione") & ";" &
                         Fn.FormattaValoreCsv("Foglio") & ";" &
                         Fn.FormattaValoreCsv("Numero") & ";" &
                         Fn.FormattaValoreCsv("Subalterno") & ";;;;;" & strFiltroBDDett)
            For Each dr As DataRow In tblVariazioniICI.Rows
                ' The column names come from the table built by merging the results of
                ' ICI.RicercaCodiceFiscale. A missing column throws here, and the error is logged
                ' as a failure of this subject.
                sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                                 Fn.FormattaValoreCsv("D") & ";" &
                                 Fn.FormattaValoreCsv("MUI") & ";" &
                                 Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                                 Fn.FormattaValoreCsv(dr("Anno").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("CF").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Denominazione").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Titolarita").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Nota").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Possesso").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Sezione").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Foglio").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Numero").ToString) & ";" &
                                 Fn.FormattaValoreCsv(dr("Subalterno").ToString) &
                                 ";;;;;" & strFiltroBDDett)
            Next
        End If

        If tblPiva.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                         Fn.FormattaValoreCsv("T") & ";" &
                         Fn.FormattaValoreCsv("PI") & ";" &
                         Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                         Fn.FormattaValoreCsv("Cod.Fiscale") & ";" &
                         Fn.FormattaValoreCsv("Partita IVA") & ";" &
                         Fn.FormattaValoreCsv("Denominazione") & ";" &
                         Fn.FormattaValoreCsv("Indirizzo") & ";" &
                         Fn.FormattaValoreCsv("Stato") & ";" &
                         Fn.FormattaValoreCsv("Data Iscriz.") & ";" &
                         Fn.FormattaValoreCsv("Data Inizio Att.") & ";" &
                         Fn.FormattaValoreCsv("Data Cess.") & ";" &
                         Fn.FormattaValoreCsv("Data Fall.") & ";" &
                         Fn.FormattaValoreCsv("Attività") & ";;;;;" & strFiltroBDDett)
            For Each dr As DataRow In tblPiva.Rows
                ' Reads the aliases set by OttieniDatiPIVA (STATOIMP, DISCRI, DINIAT, DCESAT,
                ' DTFALLIM, Attivita).
                sw.WriteLine(Fn.FormattaValoreCsv(progressivoSoggetto.ToString) & ";" &
                             Fn.FormattaValoreCsv("D") & ";" &
                             Fn.FormattaValoreCsv("PI") & ";" &
                             Fn.FormattaValoreCsv(codCasisticaMorosita) & ";" & Fn.FormattaValoreCsv(descCasistica) & ";" & Fn.FormattaValoreCsv(strTipoSoggetto) & ";" &
                             Fn.FormattaValoreCsv(dr("C-FISCALE").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("PARTITA-IVA").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DENOMINAZIONE").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("INDIRIZZO").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("STATOIMP").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DISCRI").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DINIAT").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DCESAT").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("DTFALLIM").ToString) & ";" &
                             Fn.FormattaValoreCsv(dr("Attivita").ToString) & ";;;;;" & strFiltroBDDett)
            Next
        End If

    End Sub


    ''' <summary>
    ''' Returns the rows of GDT_partite_iva_dati marked INFORMAZIONE-AGGIORNATA='S' whose C-FISCALE
    ''' or PARTITA-IVA equals cf, so a match on either code is included. STATOIMP is STATO-IMPRESA
    ''' when that is not empty, otherwise 'CESSATA' when a cessation date exists, otherwise
    ''' 'REGISTRATA'.
    ''' </summary>
    Public Function OttieniDatiPIVA(ByVal cf As String) As DataTable

        Dim tmpTbl As New DataTable

        Dim sql As String = "  SELECT IDDato,[C-FISCALE],[PARTITA-IVA],DENOMINAZIONE,INDIRIZZO,[N-REG-IMP]," & _
    DB.IIf("[STATO-IMPRESA]<>''", "[STATO-IMPRESA]", DB.IIf("[DT-CES-AT] IS NOT NULL", "'CESSATA'", "'REGISTRATA'")) & " AS STATOIMP," & DB.fDateR("[DT-ISCR-RI]") & " AS DISCRI," & _
    DB.fDateR("[DT-INI-AT]") & " AS DINIAT," & DB.fDateR("[DT-CES-AT]") & " AS DCESAT,[DT-FALLIM] AS DTFALLIM,[DT-LIQUID] AS DTLIQ,STRAD,CAP,COMUNE,FRAZIONE,[ALTRE-INDICAZIONI] AS ALTRIND,[AA-ADD] AS AAADD,IND,DIP,TELEFONO,CAPITALE,[VALUTA-CAPITALE] AS Valuta,[CODICI-ATTIVITA] AS CodAttivita,[ATTIVITA'] AS Attivita  " & _
        " FROM GDT_partite_iva_dati " & _
        " WHERE [INFORMAZIONE-AGGIORNATA]='S' " & _
        "     AND ([C-FISCALE]=" & DB.fStr(cf) & " OR [PARTITA-IVA]=" & DB.fStr(cf) & ")"

        DB.ExecQry(sql, tmpTbl, ConnessionUtilizzare)

        Return tmpTbl
    End Function

    Public Function OttieniDatiNuceloFamiliare(ByVal cf As String, ByVal annoPartenza As Integer) As DataTable

        Dim tmpTbl As New DataTable


        ' Dates pass through DB.fDateR. ANA_DATA_CB_ABIT is also selected raw, under the alias
        ' ANA_DATA_PROT_CB_ABIT.
        Dim sql As String = "  SELECT  ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ENT_AnagrafeResidenti.ANA_INDIRIZZO  AS IndirizzoResidenza "
        sql &= " FROM [ENT_AnagrafeResidenti]"
        sql &= "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        ' Returns every resident of each family, identified by year and family number, that cf
        ' belonged to in any of the four years. Families are matched on the text year-"-"-number,
        ' so the same number in another year is not pulled in. For example, family 120 in 2015 and
        ' 2016 plus family 305 in 2017 returns all members of 2015-120, 2016-120 and 2017-305.
        ' Unlike OttieniNucleoFamiliare, this method does not call RimuoviConviventi.
        sql &= " WHERE " & DB.Concat("[ANA_ANNO_ANAGRAFICA]", "'-'", "[ANA_NUM_FAM]") & " IN "
        sql &= "  ("
        sql &= "   SELECT " & DB.Concat("ear.[ANA_ANNO_ANAGRAFICA]", "'-'", "ear.[ANA_NUM_FAM]") & " "
        sql &= "   FROM [ENT_AnagrafeResidenti] ear "
        sql &= "   WHERE [ANA_COD_FIS]=" & DB.fStr(cf) & " AND [ANA_ANNO_ANAGRAFICA] IN (" & annoPartenza.ToString & "," & (annoPartenza + 1).ToString & "," & (annoPartenza + 2).ToString & "," & (annoPartenza + 3).ToString & ") "
        sql &= "  )"
        sql &= " ORDER BY ANA_ANNO_ANAGRAFICA,ANA_NUM_FAM"

        DB.ExecQry(sql, tmpTbl, ConnessionUtilizzare)

        Return tmpTbl
    End Function

    ''' <summary>
    ''' Returns leases whose contract year is one of the four years and whose subject code appears
    ''' in that year's family list, with lstCF(0) used for annoPartenza and so on. Table names are
    ''' resolved through Sincronizzazione.MappaTabella for the Locazioni data source. lstCF needs
    ''' four non-null lists.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lstCF() As List(Of String), ByVal annoPartenza As Integer) As DataTable

        Dim tmpTbl As New DataTable


        Dim sql As String

        Dim locazionicontrattitelematicidati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim locazionitipisoggetti As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim locazionicontrattitelematicisoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim comuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim locazionitipicanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim locazionioggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim locazionivariazionicontrattitelematicidati As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim locazionivariazionicontrattitelematicisoggetti As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim locazioniimport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

        'Individuo le locazioni come soggetto Principale
        sql = " SELECT DISTINCT " & locazionicontrattitelematicidati & ".IDDati," &
                            locazionicontrattitelematicidati & ".Anno, " &
                            locazionicontrattitelematicisoggetti & ".CodiceFiscale, " &
                            locazionitipisoggetti & ".DescrizioneTipoSoggetto, " &
                            locazionioggetti & ".DescrizioneOggetto, " &
                            locazionicontrattitelematicidati & ".Numero, " &
                            comuni & ".comune, " &
                            comuni & ".provincia, " &
                            locazionicontrattitelematicidati & ".Indirizzo, " &
                            DB.fImpR(DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " &
                            locazionitipicanoni & ".Descrizione, " &
                            DB.fDateR(locazionicontrattitelematicidati & ".DataInizio") & " AS DataInizio," &
                            DB.fDateR(locazionicontrattitelematicidati & ".DataFine") & " AS DataFine, "


        ' 'Con variazione' when either the contract-variation join or the subject-variation join
        ' found a row, otherwise an empty string.
        sql &= DB.IIf(locazionivariazionicontrattitelematicidati & ".IDDati IS NULL AND " & locazionivariazionicontrattitelematicisoggetti & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "
        ' ImpCanone in the select list is ImportoCanone converted with DB.fCnDbl and divided by
        ' 100.00, so 45000 is reported as 450.00 before DB.fImpR formats it.
        sql &= " FROM (((((((" & locazionicontrattitelematicidati
        sql &= "               LEFT JOIN " & locazionicontrattitelematicisoggetti & " ON " & locazionicontrattitelematicisoggetti & ".fIDDati = " & locazionicontrattitelematicidati & ".IDDati)  "
        sql &= "               LEFT JOIN " & comuni & " ON " & comuni & ".codice_catastale = " & locazionicontrattitelematicidati & ".Comune) "
        sql &= "               LEFT JOIN " & locazionitipisoggetti & " ON " & locazionitipisoggetti & ".CodiceSoggetto = " & locazionicontrattitelematicisoggetti & ".TipoSoggetto) "
        sql &= "               LEFT JOIN " & locazionitipicanoni & " ON " & locazionitipicanoni & ".CodiceCanone = " & locazionicontrattitelematicidati & ".TipoCanone) "
        sql &= "               LEFT JOIN " & locazionioggetti & "    ON " & locazionicontrattitelematicidati & ".CodiceOggetto = " & locazionioggetti & ".CodiceOggetto) "
        ' Contract variations match on year, series and number. Subject variations below match on
        ' code, subject type, progressive, number, series and year.
        sql &= "               LEFT JOIN " & locazionivariazionicontrattitelematicidati & " ON ((" & locazionicontrattitelematicidati & ".Anno = " & locazionivariazionicontrattitelematicidati & ".Anno) "
        sql &= "                                                                             AND  (" & locazionicontrattitelematicidati & ".Serie = " & locazionivariazionicontrattitelematicidati & ".Serie) "
        sql &= "                                                                             AND  (" & locazionicontrattitelematicidati & ".Numero = " & locazionivariazionicontrattitelematicidati & ".Numero))) "
        sql &= "               LEFT JOIN " & locazionivariazionicontrattitelematicisoggetti & " ON ((" & locazionicontrattitelematicisoggetti & ".CodiceFiscale = " & locazionivariazionicontrattitelematicisoggetti & ".CodiceFiscale) "
        sql &= "                                                                                 AND  (" & locazionicontrattitelematicisoggetti & ".TipoSoggetto = " & locazionivariazionicontrattitelematicisoggetti & ".TipoSoggetto) "
        sql &= "                                                                                 AND  (" & locazionicontrattitelematicisoggetti & ".ProgressivoSoggetto = " & locazionivariazionicontrattitelematicisoggetti & ".ProgressivoSoggetto) "
        sql &= "                                                                                 AND  (" & locazionicontrattitelematicisoggetti & ".Numero = " & locazionivariazionicontrattitelematicisoggetti & ".Numero) "
        sql &= "                                                                                 AND  (" & locazionicontrattitelematicisoggetti & ".Serie = " & locazionivariazionicontrattitelematicisoggetti & ".Serie) "
        sql &= "                                                                                 AND  (" & locazionicontrattitelematicisoggetti & ".Anno = " & locazionivariazionicontrattitelematicisoggetti & ".Anno)))"
        ' The import table supplies the DataFile of the row's import, which the later subquery
        ' compares against.
        sql &= "               LEFT JOIN " & locazioniimport & " ON " & locazionicontrattitelematicidati & ".fidImport=" & locazioniimport & ".IDImport "
        sql &= " WHERE 1=1 "
        sql &= " AND("

        ' Produces (Anno=y0 AND codes of y0) OR … OR (Anno=y3 AND codes of y3). A year with no
        ' usable codes gets 1=0 and contributes nothing.
        For i As Integer = 0 To 3
            sql &= "(" & locazionicontrattitelematicidati & ".Anno=" & DB.fNum(annoPartenza + i) & " AND " & PreparaFiltroCF(lstCF(i), locazionicontrattitelematicisoggetti & ".CodiceFiscale") & ")"

            If i < 3 Then
                sql &= " OR "
            End If
        Next
        ' The correlated count that follows keeps a row only when no import with a later DataFile
        ' contains the same year, number, comune and subject code. A contract imported again in a
        ' newer file is therefore reported from the newest import only.
        sql &= ")"

        'Per considerare solo le locazioni importate l'ultima volta come vecchie
        sql &= "  AND  ( SELECT COUNT(*)   " &
                        "FROM ((" & locazionicontrattitelematicidati & " da" &
                        "               INNER JOIN " & locazionicontrattitelematicisoggetti & " so ON da.iddati=so.fiddati )" &
                        "               INNER JOIN " & locazioniimport & " li ON da.fIDImport=li.IDImport) WHERE " &
                     "      da.anno=" & locazionicontrattitelematicidati & ".Anno" &
                     "   AND da.Numero= " & locazionicontrattitelematicidati & ".Numero" &
                     "   AND so.CodiceFiscale=" & locazionicontrattitelematicisoggetti & ".CodiceFiscale " &
                     "AND da.Comune=" & locazionicontrattitelematicidati & ".Comune " &
                     "AND li.DataFile>" & locazioniimport & ".DataFile ) " &
                     "IN (0)"

        DB.ExecQry(sql, tmpTbl, ConnessionUtilizzare)

        Return tmpTbl
    End Function

    ''' <summary>
    ''' Returns a UNION of electric and gas supplies for the family codes of each year, tagging each
    ''' row 'E' or 'G' in column T. Gas rows report 0 KWh, and their CodiceIdentificativo sits in
    ''' the position of the electric CodiceMerceologico, so the result column carries the first
    ''' query's name. UNION also drops rows that are identical.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal lstCF() As List(Of String), ByVal annoPartenza As Integer) As DataTable

        Dim tmpTbl As New DataTable

        Dim sql As String

        Dim utenzeelettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim utenzeelettrichetipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim utenzegas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim utenzegastipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        sql = "  SELECT " & utenzeelettriche & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & utenzeelettriche & ".AnnoRiferimento, " & utenzeelettriche & ".CodiceFiscaleTitolare," & utenzeelettriche & ".Denominazione,  " & utenzeelettriche & ".IndirizzoSede, " & utenzeelettriche & ".NumeroMesiFatturazione, " & utenzeelettriche & ".SpesaConsumo," & utenzeelettriche & ".KWhFatturati,  " & utenzeelettrichetipi & ".Descrizione, " & utenzeelettriche & ".CodiceFiscaleErogante," & utenzeelettriche & ".CodiceMerceologico, " & DB.fDateR(utenzeelettriche & ".DataNascita") & " AS DataNascita, " & utenzeelettriche & ".ComuneNascita, " & utenzeelettriche & ".ProvinciaNascita  " & _
         " FROM " & utenzeelettriche & " LEFT JOIN " & utenzeelettrichetipi & " ON " & utenzeelettriche & ".TipoUtenza = " & utenzeelettrichetipi & ".IDTipo  " & _
         " WHERE 1 = 1 "
        sql &= " AND("

        ' Same per-year filter as for leases, applied to AnnoRiferimento and
        ' CodiceFiscaleTitolare.
        For i As Integer = 0 To 3
            sql &= "(" & utenzeelettriche & ".AnnoRiferimento=" & DB.fNum(annoPartenza + i) & " AND " & PreparaFiltroCF(lstCF(i), utenzeelettriche & ".CodiceFiscaleTitolare") & ")"

            If i < 3 Then
                sql &= " OR "
            End If
        Next
        sql &= ")"

        'Gas
        sql &= " UNION "
        sql &= " SELECT " & utenzegas & ".IDUtenzaGas AS IDUtenza,'G' AS T," & utenzegas & ".AnnoRiferimento, " & utenzegas & ".CodiceFiscaleTitolare," & utenzegas & ".Denominazione, " & utenzegas & ".IndirizzoSede, " & utenzegas & ".NumeroMesiFatturazione, " & utenzegas & ".SpesaConsumo,0 AS KWhFatturati , " & utenzegastipi & ".Descrizione, " & utenzegas & ".CodiceFiscaleErogante, " & utenzegas & ".CodiceIdentificativo," & DB.fDateR(utenzegas & ".DataNascita") & " AS DataNascita, " & utenzegas & ".ComuneNascita, " & utenzegas & ".ProvinciaNascita  " &
         " FROM " & utenzegas & " LEFT JOIN " & utenzegastipi & " ON " & utenzegas & ".TipoUtenza = " & utenzegastipi & ".IDTipo  " &
         " WHERE 1=1 "

        sql &= " AND("
        ' The gas half repeats the electric filter on its own table, so both halves cover the same
        ' four year/family pairs.
        For i As Integer = 0 To 3
            sql &= "(" & utenzegas & ".AnnoRiferimento=" & DB.fNum(annoPartenza + i) & " AND " & PreparaFiltroCF(lstCF(i), utenzegas & ".CodiceFiscaleTitolare") & ")"

            If i < 3 Then
                sql &= " OR "
            End If
        Next
        sql &= ")"

        DB.ExecQry(sql, tmpTbl, ConnessionUtilizzare)

        Return tmpTbl
    End Function

    ''' <summary>
    ''' Calls ICI.RicercaCodiceFiscale for every non-blank code of each year's family with that
    ''' year, merging the results. A lookup that throws contributes nothing and does not stop the
    ''' others. If nothing is merged, the table has no rows and only an Anno column.
    ''' </summary>
    Public Function OttieniDatiVariazioniIci(ByVal lstCF() As List(Of String), ByVal annoPartenza As Integer) As DataTable

        Dim tmpTbl As New DataTable

        For i As Integer = 0 To 3

            'Gestione delle persone che non sono proprietarie di immobili
            For Each cf As String In lstCF(i)
                ' Blank codes are skipped, so empty entries in a family list cause no lookup.
                If cf.Trim <> "" Then
                    Try
                        Dim appICI As New ICI
                        ' Each lookup gets a new ICI object. Merge adds its rows, and the first
                        ' result that is merged in sets the table's columns.
                        tmpTbl.Merge(CType(appICI.RicercaCodiceFiscale(cf, CStr(annoPartenza + i)), DataTable))
                    Catch ex As Exception

                    End Try

                End If
            Next
        Next

        ' Keeps the "Anno=" RowFilter in OttieniStringaFiltroStatoAltreBancheDatiDettagli from
        ' failing when no lookup returned data.
        If Not tmpTbl.Columns.Contains("Anno") Then
            tmpTbl.Columns.Add("Anno", GetType(Integer))
        End If

        Return tmpTbl
    End Function

    ''' <summary>
    ''' Returns a UNION of two queries. The first gives heir rows, tagged 'Erede', whose heir code
    ''' is in the family list. The second gives deceased rows, tagged 'Defunto', whose code is in
    ''' the list and whose name is built from surname and first name. Years are stored without the
    ''' century, so the query adds "20" before comparing. For example, a stored "16" is compared
    ''' with "2016".
    ''' </summary>
    Public Function OttieniDatiSuccessioni(ByVal lstCF() As List(Of String), ByVal annoPartenza As Integer) As DataTable

        Dim tmpTbl As New DataTable

        Dim sql As String

        Dim successionieredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim successionidevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim successioniimmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim successionidefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim comuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim successionitipodaticatastali As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim successionidiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        sql = " SELECT DISTINCT " & successionieredi & ".fiddefunto," &
                            DB.Concat("'20'", successionidevoluzioni & ".Anno") & " AS FAnno," &
                            "'Erede' AS TipoSoggetto," &
                            successionidefunti & ".Numero," &
                            successionidefunti & ".DataApertura," &
                            successionieredi & ".CFErede as CF," &
                            successionieredi & ".Denominazione, " &
                            successioniimmobili & ".Sezione, " &
                            successioniimmobili & ".Foglio, " &
                            successioniimmobili & ".Particella1 as Particella," &
                            successioniimmobili & ".Subalterno1," &
                            "DescrizioneTipoDatiCatastali," &
                            "DescrizioneDiritto " &
                    " FROM (((((" & successionieredi & " INNER JOIN " & successionidevoluzioni & " ON " & "(" & successionieredi & ".ProgressivoErede = " & successionidevoluzioni & ".ProgressivoErede) " & _
                            " AND (" & successionieredi & ".fIDDefunto = " & successionidevoluzioni & ".fIDDefunto) " & _
                            " AND (" & successionieredi & ".fIDSuccessione = " & successionidevoluzioni & ".fIDSuccessione)) " & _
                            " INNER JOIN " & successioniimmobili & " ON (" & successionidevoluzioni & ".ProgressivoImmobile = " & successioniimmobili & ".ProgressivoImmobile) " & _
                            " AND (" & successionidevoluzioni & ".fIDDefunto = " & successioniimmobili & ".fIDDefunto) " & _
                            " AND (" & successionidevoluzioni & ".fIDSuccessione = " & successioniimmobili & ".fIDSuccessione)) " & _
                            " INNER JOIN " & successionidefunti & " ON " & successionidevoluzioni & ".fIDDefunto = " & successionidefunti & ".IDDefunto) " & _
                            " INNER JOIN " & comuni & " ON " & successionidevoluzioni & ".Comune = " & comuni & ".codice_catastale) " & _
                            " LEFT JOIN " & successionitipodaticatastali & " ON " & successioniimmobili & ".fIDTipoDatiCatastali=" & successionitipodaticatastali & ".IDTipoDatiCatastali) " & _
                            " LEFT JOIN " & successionidiritti & " ON " & successioniimmobili & ".fIDCodiceDirittoTrasferito=" & successionidiritti & ".IDDiritto " & _
                            " WHERE 1=1 "
        sql &= " AND("

        For i As Integer = 0 To 3
            ' Compares the heirs table's Anno, prefixed with "20", as text with the year, and
            ' requires the heir code to be in that year's list.
            sql &= "(" & DB.Concat("'20'", successionieredi & ".Anno") & "=" & DB.fStr(CStr(annoPartenza + i)) & " AND " & PreparaFiltroCF(lstCF(i), successionieredi & ".CFErede") & ")"

            If i < 3 Then
                sql &= " OR "
            End If
        Next
        sql &= ")"

        'Successioni come Defunto
        sql &= " UNION "
        sql &= " SELECT DISTINCT " & successionieredi & ".fiddefunto," &
                            DB.Concat("'20'", successionidevoluzioni & ".Anno") & " AS FAnno," &
                            "'Defunto' AS TipoSoggetto," &
                            successionidefunti & ".Numero," &
                            successionidefunti & ".DataApertura," &
                            successionidefunti & ".CFDefunto AS CF," &
                            DB.Concat(successionidefunti & ".CognomeDefunto", "' '", successionidefunti & ".NomeDefunto") & " AS Denominazione, " &
                            successioniimmobili & ".Sezione, " &
                            successioniimmobili & ".Foglio, " &
                             successioniimmobili & ".Particella1 as Particella, " &
                            successioniimmobili & ".Subalterno1," &
                            "DescrizioneTipoDatiCatastali," &
                            "DescrizioneDiritto  " &
                    " FROM (((((" & successionieredi & " INNER JOIN " & successionidevoluzioni & " ON " & "(" & successionieredi & ".ProgressivoErede = " & successionidevoluzioni & ".ProgressivoErede) " & _
                            " AND (" & successionieredi & ".fIDDefunto = " & successionidevoluzioni & ".fIDDefunto) " & _
                            " AND (" & successionieredi & ".fIDSuccessione = " & successionidevoluzioni & ".fIDSuccessione)) " & _
                            " INNER JOIN " & successioniimmobili & " ON (" & successionidevoluzioni & ".ProgressivoImmobile = " & successioniimmobili & ".ProgressivoImmobile) " & _
                            " AND (" & successionidevoluzioni & ".fIDDefunto = " & successioniimmobili & ".fIDDefunto) " & _
                            " AND (" & successionidevoluzioni & ".fIDSuccessione = " & successioniimmobili & ".fIDSuccessione)) " & _
                            " INNER JOIN " & successionidefunti & " ON " & successionidevoluzioni & ".fIDDefunto = " & successionidefunti & ".IDDefunto) " & _
                            " INNER JOIN " & comuni & " ON " & successionidevoluzioni & ".Comune = " & comuni & ".codice_catastale)" & _
                            " LEFT JOIN " & successionitipodaticatastali & " ON " & successioniimmobili & ".fIDTipoDatiCatastali=" & successionitipodaticatastali & ".IDTipoDatiCatastali) " & _
                            " LEFT JOIN " & successionidiritti & " ON " & successioniimmobili & ".fIDCodiceDirittoTrasferito=" & successionidiritti & ".IDDiritto  " & _
                            " WHERE 1=1 "

        sql &= " AND("
        For i As Integer = 0 To 3
            ' The deceased half filters on the deceased table's year and code with the same
            ' per-year pattern.
            sql &= "(" & DB.Concat("'20'", successionidefunti & ".Anno") & "=" & DB.fStr(CStr(annoPartenza + i)) & " AND " & PreparaFiltroCF(lstCF(i), successionidefunti & ".CFDefunto") & ")"

            If i < 3 Then
                sql &= " OR "
            End If
        Next
        sql &= ")"

        ' Sorts the whole union by column 2 (FAnno) descending, then by column 4 (Numero).
        sql &= " ORDER BY 2 DESC,4 "

        DB.ExecQry(sql, tmpTbl)

        Return tmpTbl
    End Function

    ''' <summary>
    ''' Builds a bracketed OR of equality tests on campo for each non-empty code. For example, {"A",
    ''' "", "B"} gives "(campo=&lt;A&gt; OR campo=&lt;B&gt; )", with each value passed through
    ''' DB.fStr. The list must not be Nothing.
    ''' </summary>
    Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String
        Dim sql As String = "("
        For i As Integer = 0 To lstCF.Count - 1
            If lstCF(i) <> "" Then
                sql &= campo & "=" & DB.fStr(lstCF(i)) & " OR "
            End If
        Next
        ' With no usable codes the filter becomes "(1=0 )". That matches nothing but still keeps
        ' the surrounding SQL valid.
        If sql = "(" Then
            sql &= "1=0 "
        Else
            ' Removes the trailing "OR " (three characters) and leaves one space before the
            ' closing bracket.
            sql = sql.Substring(0, sql.Length - 3)
        End If
        sql &= ")"

        Return sql
    End Function

    'Formato:= anno1|anno2|anno3|anno4
    'Anno:= SI/NO (S/N) se presente o no il dovuto
    'Codici ammessi S/N. 
    'X1  [Mai Pagato]:= NO|NO|NO|NO
    'X2  [Pagato alcuni anno]:= SI|NO|NO|NO
    'X3  [Pagato alcuni anno]:= SI|SI|NO|NO
    'X4  [Pagato alcuni anno]:= SI|SI|SI|NO
    'X5  [Pagamento intero accordi]:= NO|SI|SI|SI
    'X6  [Pagamento intero accordi]:= NO|NO|SI|SI
    'X7  [Pagamento intero accordi]:= NO|NO|NO|SI
    'X8  [Effettuato un pagamento parziale]:= PARZIALE|PARZIALE|PARZIALE|PARZIALE
    'X9  [Effettuato un pagamento parziale]:= SI|PARZIALE|PARZIALE|PARZIALE
    'X10 [Effettuato un pagamento parziale]:= SI|SI|PARZIALE|PARZIALE
    'X11 [Effettuato un pagamento parziale]:= SI|SI|SI|PARZIALE
    'X12 [Soste pagamento parziale]:= PARZIALE|SI|SI|SI
    'X13 [Soste pagamento parziale]:= PARZIALE|PARZIALE|SI|SI
    'X14 [Soste pagamento parziale]:= PARZIALE|PARZIALE|PARZIALE|SI
    'X15 [Saltuari]:= NO/PARZIALE|SI|NO/PARZIALE|NO/PARZIALE
    'X16 [Saltuari]:= NO/PARZIALE|NO/PARZIALE|SI|NO/PARZIALE
    'X17 [Saltuari]:= SI|NO/PARZIALE|SI|NO/PARZIALE
    'X18 [Soste pagamento saltuari]:= NO/PARZIALE|SI|NO/PARZIALE|SI
    Public Function OttieniStringaControllo(ByVal annoPartenza As Integer, ByVal tblDett As DataTable) As String
        ' Builds one letter per year from annoPartenza, joined with "|". Example: 2015 due 100
        ' paid 30 gives P, 2016 due 80 with Pagato empty gives N, 2017 has no row and gives S,
        ' 2018 due 50 paid 0 gives N. The result is "P|N|S|N", which first matches X16 in
        ' OttieniCasisticheMorosita.
        Dim resp As String = ""
        Dim dv As New DataView(tblDett)

        ' The exception goes back to AvviaEstrazione, which counts and logs it for this subject.
        If tblDett.Rows.Count > 4 Then
            Throw New Exception("Trovati dettagli di morosità per più di 4 anni")
        End If

        For i As Integer = 0 To 3
            dv.RowFilter = "Anno=" & (annoPartenza + i).ToString
            Dim tmpTbl As DataTable = dv.ToTable

            ' A year with no row counts as S, the same as a year paid in full.
            If tmpTbl.Rows.Count = 0 Then
                'S: non c'è nessun dovuto ==> Non ha debiti
                resp &= "S|"
            Else
                Dim dovuto As Double = 0, pagato As Double = 0
                dovuto = cnDouble(tmpTbl.Rows(0).Item("Da Pagare").ToString)
                ' An empty Pagato stays 0 and so gives N.
                If tmpTbl.Rows(0).Item("Pagato").ToString <> "" Then
                    pagato = cnDouble(tmpTbl.Rows(0).Item("Pagato").ToString)
                End If

                ' The zero test comes first, so a year with both due and paid at 0 gives N. Paying
                ' 120 against 100 due gives S.
                If pagato = 0 Then
                    'N: Importo dovuto presente, ma non pagato
                    resp &= "N|"
                ElseIf pagato < dovuto Then
                    'P: è stato pagato un importo parziale
                    resp &= "P|"
                ElseIf pagato >= dovuto Then
                    'S: è stato pagato correttamente l'importo
                    resp &= "S|"
                End If


            End If

        Next
        ' Drops the trailing separator, so "P|N|S|N|" becomes "P|N|S|N".
        resp = resp.Substring(0, resp.Length - 1)
        Return resp
    End Function

    ''' <summary>
    ''' Returns the distinct non-empty codes that have rows in any of the four years, sorted by
    ''' code. This is the list AvviaEstrazione iterates.
    ''' </summary>
    Public Function OttieniPersone(ByVal annoPartenza As Integer) As DataTable
        Dim tblRet As DataTable = Nothing
        Dim sql As String

        sql = "  SELECT DISTINCT [C.Fiscale] AS CodFiscaleSoggetto "

        sql &= " FROM ENT_TARSU_MorosiDettagli"
        sql &= " WHERE [C.Fiscale]<>'' "
        sql &= "      AND Anno IN (" & annoPartenza.ToString & "," & (annoPartenza + 1).ToString & "," & (annoPartenza + 2).ToString & "," & (annoPartenza + 3).ToString & ") "
        sql &= " ORDER BY [C.Fiscale] "

        DB.ExecQry(sql, tblRet)

        Return tblRet
    End Function

    ''' <summary>
    ''' Loads the subject's rows for the four years ordered by Anno, then merges rows that share a
    ''' year. Because of the ordering, such rows are always next to each other.
    ''' </summary>
    Public Function OttieniDettaglioPersone(ByVal annoPartenza As Integer, ByVal cf As String) As DataTable
        Dim tblRet As DataTable = Nothing
        Dim sql As String
        sql = "  SELECT [Anno] ,[Progr Anagr] ,[Fascicolo] ,[C.Fiscale] ,[Cognome] ,[Nome] , " & DB.fDateR("[Dt.Nas]") & " AS DataNascita" _
        & ",[Sesso] ,[Luogo Nascita],[Cod.Bel.Nas] ,[Ind. Res] ,[Cap Res],[Cod.Bel.Res],[Residenza],[Id.Contr.],[Da Pagare],[Pagato],[Differenza],[Plus Pagato],[Cod. Iscr.] "

        sql &= " FROM ENT_TARSU_MorosiDettagli"
        sql &= " WHERE [C.Fiscale]= " & DB.fStr(cf)
        sql &= "      AND Anno IN (" & annoPartenza.ToString & "," & (annoPartenza + 1).ToString & "," & (annoPartenza + 2).ToString & "," & (annoPartenza + 3).ToString & ") "
        sql &= " ORDER BY Anno "

        DB.ExecQry(sql, tblRet)

        'Unisco eventuali dettagli doppi
        For i As Integer = 0 To tblRet.Rows.Count - 1
            ' The For bound was fixed before rows were removed, so this guard stops the loop once
            ' the table has shrunk below i.
            If i >= tblRet.Rows.Count Then
                Exit For
            End If
            ' x stays at i+1 because RemoveAt moves the next row into that position. Merging stops
            ' at the first row with a different year. Example: two 2016 rows with due 60 and 40
            ' and paid 20 and empty become one row with 100 due and 20 paid.
            Dim x As Integer = i + 1
            Do
                If x < tblRet.Rows.Count Then
                    If tblRet.Rows(i).Item("Anno").ToString = tblRet.Rows(x).Item("Anno").ToString Then
                        'Sommo e unisco
                        With tblRet.Rows(i)
                            .Item("Da Pagare") = Fn.cnDouble(tblRet.Rows(x).Item("Da Pagare").ToString) + Fn.cnDouble(.Item("Da Pagare").ToString)
                            ' Empty Pagato and Differenza values count as 0. Da Pagare is
                            ' converted directly.
                            .Item("Pagato") = Fn.cnDouble(IIf(tblRet.Rows(x).Item("Pagato").ToString = "", "0", tblRet.Rows(x).Item("Pagato").ToString)) + Fn.cnDouble(IIf(.Item("Pagato").ToString = "", "0", .Item("Pagato").ToString))
                            .Item("Differenza") = Fn.cnDouble(IIf(tblRet.Rows(x).Item("Differenza").ToString = "", "0", tblRet.Rows(x).Item("Differenza").ToString)) + Fn.cnDouble(IIf(.Item("Differenza").ToString = "", "0", .Item("Differenza").ToString))
                        End With
                        tblRet.Rows.RemoveAt(x)
                    Else
                        Exit Do
                    End If

                Else
                    Exit Do
                End If
            Loop

        Next

        Return tblRet
    End Function

    ''' <summary>
    ''' Returns the patterns X1 to X18 in the order used for first-match selection. In the control
    ''' strings, S means nothing due or fully paid, N means nothing paid, P means partly paid, and
    ''' NP accepts either N or P. A new list is built on each call.
    ''' </summary>
    Public Shared Function OttieniCasisticheMorosita() As List(Of CasisticaMorosita)
        Dim retList As New List(Of CasisticaMorosita)

        '1 [Mai Pagato]
        retList.Add(New CasisticaMorosita("X1", "MAI PAGATO", "NO", "NO", "NO", "NO", "N|N|N|N"))
        '2 [Pagato alcuni anni]
        retList.Add(New CasisticaMorosita("X2", "PAGATO SOLO ALCUNI ANNI", "", "NO", "NO", "NO", "S|N|N|N"))
        '3 [Pagato alcuni anni]
        retList.Add(New CasisticaMorosita("X3", "PAGATO SOLO ALCUNI ANNI", "", "", "NO", "NO", "S|S|N|N"))
        '4 [Pagato alcuni anni]
        retList.Add(New CasisticaMorosita("X4", "PAGATO SOLO ALCUNI ANNI", "", "", "", "NO", "S|S|S|N"))
        '5 [Pagamento intero accordi]
        retList.Add(New CasisticaMorosita("X5", "PAGAMENTO INTERO SOSPESO", "NO", "", "", "", "N|S|S|S"))
        '6 [Pagamento intero accordi]
        retList.Add(New CasisticaMorosita("X6", "PAGAMENTO INTERO SOSPESO", "NO", "NO", "", "", "N|N|S|S"))
        '7 [Pagamento intero accordi]
        retList.Add(New CasisticaMorosita("X7", "PAGAMENTO INTERO SOSPESO", "NO", "NO", "NO", "", "N|N|N|S"))
        '8 [Effettuato un pagamento parziale]
        retList.Add(New CasisticaMorosita("X8", "EFFETTUATO UN PAGAMENTO PARZIALE", "Parziale", "Parziale", "Parziale", "Parziale", "P|P|P|P"))
        '9 [Effettuato un pagamento parziale]
        retList.Add(New CasisticaMorosita("X9", "EFFETTUATO UN PAGAMENTO PARZIALE", "", "Parziale", "Parziale", "Parziale", "S|P|P|P"))
        '10 [Effettuato un pagamento parziale]
        retList.Add(New CasisticaMorosita("X10", "EFFETTUATO UN PAGAMENTO PARZIALE", "", "", "Parziale", "Parziale", "S|S|P|P"))
        '11 [Effettuato un pagamento parziale]
        retList.Add(New CasisticaMorosita("X11", "EFFETTUATO UN PAGAMENTO PARZIALE", "", "", "", "Parziale", "S|S|S|P"))
        '12 [Soste pagamento parziale]
        retList.Add(New CasisticaMorosita("X12", "SOSPESO UN PAGAMENTO PARZIALE", "Parziale", "", "", "", "P|S|S|S"))
        '13 [Soste pagamento parziale]
        retList.Add(New CasisticaMorosita("X13", "SOSPESO UN PAGAMENTO PARZIALE", "Parziale", "Parziale", "", "", "P|P|S|S"))
        '14 [Soste pagamento parziale]
        retList.Add(New CasisticaMorosita("X14", "SOSPESO UN PAGAMENTO PARZIALE", "Parziale", "Parziale", "Parziale", "", "P|P|P|S"))
        '15 [Saltuari]
        retList.Add(New CasisticaMorosita("X15", "PAGAMENTI SALTUARI", "NO/Parziale", "", "NO/Parziale", "NO/Parziale", "NP|S|NP|NP"))
        '16 [Saltuari]
        retList.Add(New CasisticaMorosita("X16", "PAGAMENTI SALTUARI", "NO/Parziale", "NO/Parziale", "", "NO/Parziale", "NP|NP|S|NP"))
        '17 [Saltuari]
        retList.Add(New CasisticaMorosita("X17", "PAGAMENTI SALTUARI", "", "NO/Parziale", "", "NO/Parziale", "S|NP|S|NP"))
        '18 [Soste pagamenti saltuari]
        retList.Add(New CasisticaMorosita("X18", "SOSPESO PAGAMENTO saltuario", "NO/Parziale", "", "NO/Parziale", "", "NP|S|NP|S"))

        Return retList
    End Function

    ''' <summary>
    ''' Fills the three ByRef outputs for one year. If the subject has no family number, or a blank
    ''' one, lstCF holds only the subject's own code. Otherwise lstCF holds the codes of the family
    ''' members left after RimuoviConviventi. AvviaEstrazione passes each year's slot of its arrays.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String), ByRef nucleoFamiliareValido As Boolean)
        Dim tmpTbl As DataTable = Nothing
        Dim sql As String

        'Inizializzo il comportamento di default
        lstCF = New List(Of String)

        sql = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"

        sql &= " FROM     ENT_AnagrafeResidenti "
        sql &= " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        sql &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        ' If several rows come back, only the first row's family number is used.
        DB.ExecQry(sql, tmpTbl, ConnessionUtilizzare)

        'Se il soggetto non ha num fam || Num Fam = "" ==> Si mette solo il Contribuente
        If tmpTbl.Rows.Count = 0 OrElse tmpTbl.Rows(0).Item("ANA_NUM_FAM").ToString.Trim = "" Then

            ' tblNucleoFamiliare is not assigned on this path, so the caller's value stays as it
            ' was.
            lstCF.Add(codFiscaleContribuente)

        Else

            'Prendo il nucleo Familare
            tblNucleoFamiliare = RicercaNucleoFamiliare(tmpTbl.Rows(0).Item("ANA_NUM_FAM").ToString, anno)

            'Rimuovo eventuali coinquilini
            AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)

            'Memorizzo nell'elenco tutti i codici fiscali
            lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")

        End If


        ' Set to True on both paths.
        nucleoFamiliareValido = True


    End Sub

    ''' <summary>
    ''' Returns every resident registered under numFam in that year, including the relation code
    ''' column. OttieniNucleoFamiliare passes this table to RimuoviConviventi before it reads the
    ''' codes.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable
        Dim tmpTbl As DataTable = Nothing
        Dim sql As String

        sql = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR "
        sql &= " FROM ENT_AnagrafeResidenti "
        sql &= " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        sql &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(sql, tmpTbl, ConnessionUtilizzare)

        Return tmpTbl
    End Function

#End Region



End Class
