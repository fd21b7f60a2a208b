''' <summary>
''' Produces a semicolon-separated report of the couples in one register year whose partners name
''' each other in ANA_COD_FIS_CONIUGE but hold different ANA_NUM_FAM values, or whose named partner
''' has no register row that year. AvviaVerifica opens a connection, loads candidates, skips
''' mirrored pairs, builds each couple's register rows, applies the caller's filters, runs the
''' Ottieni* queries on the couple's fiscal codes and passes every table to StampaVerifica. Each
''' printed couple goes to one of three files with its own numbering; failed rows go to a
''' timestamped log. The connection, progress counters and a cancellation flag set by Annulla are
''' shared state.
''' </summary>
Public Class Report12VerificaCoppieSeparate

    ''' <summary>
    ''' Marker stored in the ANA_NUM_FAM column of the placeholder row that OttieniAnagraficaCoppia
    ''' adds for a missing partner; CoppiaConiugeNonResidente compares the upper-cased ANA_NUM_FAM
    ''' against it, so the marker has to stay upper case to be recognised.
    ''' </summary>
    Private Const STRINGA_NON_RESIDENTE = "NON RESIDENTE"
    ''' <summary>
    ''' Replaced by AvviaVerifica with DB.GetNewConnection and closed on each of its exits.
    ''' RicercaAnagrafeResidentiCoppia, OttieniTarsuOggetti, OttieniDatiUtenze,
    ''' OttieniICIDichiarazioni, OttieniDatiMetrici, OttieniTarsuDenunce, OttieniRuoloTarsu and
    ''' RicercaCoppieDaAnalizzareAccertare hand it to DB.ExecQry, while the cadastre, lease and
    ''' ICI-object queries pass Nothing there instead.
    ''' </summary>
    Private mConnessioneUtilizzare As Common.DbConnection

    ''' <summary>
    ''' Cooperative cancellation flag: set only by Annulla, cleared at the start of AvviaVerifica,
    ''' and read at the top of each loop iteration and after each printed couple.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Count of candidate rows whose processing threw; each increment goes with one line in the
    ''' error log written by AvviaVerifica.
    ''' </summary>
    Private mNumeroErrori As Integer
    Private mProgressoCorrente As Integer
    ''' <summary>
    ''' Total candidate rows from RicercaCoppieDaAnalizzareAccertare, mirrored and filtered rows
    ''' included, so ProgressoCorrente reaches exactly this value when the loop runs to the end
    ''' without cancellation.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Per-file counters: each printed couple increments exactly one of these three, and the new
    ''' value becomes the progressive number in the first column of that couple's lines, so
    ''' numbering starts from 1 separately in each output file.
    ''' </summary>
    Private mNumeroCoppia As Integer
    Private mNumeroCoppiaDivorziata As Integer
    Private mNumeroCoppiaConiugeNonResidente As Integer
    ''' <summary>
    ''' A value set here before AvviaVerifica is replaced by a new connection when the run starts;
    ''' code that calls the Ottieni* methods directly has to set it first.
    ''' </summary>
    Public Property ConnessionUtilizzare() As Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property


    Public Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; a query or StampaVerifica call already under way finishes first, and
    ''' AvviaVerifica closes the files and connection when it next checks the flag.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub


    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property


    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    Public Property NumeroCoppia() As Integer
        Get
            Return mNumeroCoppia
        End Get
        Set(ByVal value As Integer)
            mNumeroCoppia = value
        End Set
    End Property


    Public Property NumeroCoppiaDivorziata() As Integer
        Get
            Return mNumeroCoppiaDivorziata
        End Get
        Set(ByVal value As Integer)
            mNumeroCoppiaDivorziata = value
        End Set
    End Property

    Public Property NumeroCoppiaConiugeNonResidente() As Integer
        Get
            Return mNumeroCoppiaConiugeNonResidente
        End Get
        Set(ByVal value As Integer)
            mNumeroCoppiaConiugeNonResidente = value
        End Set
    End Property



    ''' <summary>
    ''' Returns True when an earlier row of tblCoppie mirrors row coppiaCorrente, that is its
    ''' ANA_COD_FIS equals this row's ANA_COD_FIS_CONIUGE and the other way round, compared after
    ''' ToUpper. Example: row 0 is (X,Y) and row 3 is (Y,X); for coppiaCorrente 3 the loop matches
    ''' at i=0 and returns True, so the couple is handled once, from row 0. For coppiaCorrente 0 the
    ''' loop is empty and the result is False. Each call rescans all earlier rows, so a full run
    ''' makes about n squared over 2 comparisons.
    ''' </summary>
    Public Function ControllaCoppiaAnalizzata(ByVal tblCoppie As DataTable, ByVal coppiaCorrente As Integer) As Boolean
        For i As Integer = 0 To coppiaCorrente - 1
            ' And evaluates both comparisons every time; a DBNull column turns into an empty
            ' string through ToString, so two rows with empty codes in matching positions also
            ' count as mirrors.
            If tblCoppie.Rows(coppiaCorrente).Item("ANA_COD_FIS").ToString.ToUpper = tblCoppie.Rows(i).Item("ANA_COD_FIS_CONIUGE").ToString.ToUpper And _
                tblCoppie.Rows(coppiaCorrente).Item("ANA_COD_FIS_CONIUGE").ToString.ToUpper = tblCoppie.Rows(i).Item("ANA_COD_FIS").ToString.ToUpper Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Runs the whole report. filtroTipoCoppie 1 drops divorced couples, 2 keeps only divorced
    ''' ones, any other value keeps all. soloCoppieProprietarie keeps only couples with cadastre or
    ''' ICI declaration rows. filtroIDImportCatasto and filtroCategorie go on to the queries, where
    ''' a blank value adds no condition.
    ''' </summary>
    Public Sub AvviaVerifica(ByVal anno As String, ByVal filtroTipoCoppie As Integer, ByVal filtroIDImportCatasto As String, ByVal soloCoppieProprietarie As Boolean, ByVal filtroCategorie As String, ByVal fileOutput As String)

        Dim tblCoppieDaEsaminare As DataTable
        Dim tblAnagraficaCoppia As DataTable = Nothing
        Dim coppieSolteri As New List(Of String)
        Dim tblTarsuRuoli As DataTable
        Dim tblTarsuDenunce As DataTable
        Dim tblTarsuOggetti As DataTable
        Dim tblDatiMetrici As DataTable
        Dim tblDatiCatastali As DataTable
        Dim tblLocazioni As DataTable
        Dim isCoppiaDivorziata As Boolean
        Dim tblDichiarazioniICI As DataTable
        Dim tblDichiarazioniICIOggetti As DataTable
        Dim isCoppiaConiugeNonResidente As Boolean
        Dim tblUtenze As DataTable
        Dim swResult As System.IO.StreamWriter
        Dim swResultDivorziato As System.IO.StreamWriter
        Dim swResultConiugeNonResidente As System.IO.StreamWriter
        Dim swCurrent As System.IO.StreamWriter
        Dim expIdentifNum As Integer
        ' The suffix goes four characters before the end of fileOutput. Example: "report.csv" has
        ' length 10, so Insert at index 6 yields report_COPPIE.csv, report_DIVORZIATE.csv and
        ' report_CONIUGE_NON_RESIDENTE.csv. A name shorter than four characters makes Insert throw
        ' before any writer exists.
        swResult = New System.IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_COPPIE"))
        swResultDivorziato = New System.IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_DIVORZIATE"))
        swResultConiugeNonResidente = New System.IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_CONIUGE_NON_RESIDENTE"))
        ' The log name carries a second-resolution timestamp and no directory, so it is created in
        ' the process working directory rather than beside fileOutput.
        Dim nomeFileErrori As String = String.Format("report12Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
        Dim swError = New System.IO.StreamWriter(nomeFileErrori)

        mElaborazioneAnnullata = False
        ' Only the connection and the candidate query are guarded here: if either fails, the four
        ' writers and any assigned connection are closed and the exception goes back to the
        ' caller, so nothing is counted in NumeroErrori.
        Try
            ' A fresh connection is opened on every run, even when the property already held one.
            Me.ConnessionUtilizzare = DB.GetNewConnection
            tblCoppieDaEsaminare = RicercaCoppieDaAnalizzareAccertare(anno)
        Catch
            swError.Close()
            swResult.Close()
            swResultDivorziato.Close()
            swResultConiugeNonResidente.Close()
            ' The property can still be Nothing here, for instance when GetNewConnection failed
            ' before any connection was ever assigned, hence the test.
            If Not Me.ConnessionUtilizzare Is Nothing Then Me.ConnessionUtilizzare.Close()
            Throw
        End Try
        ' Counters are reset only after the candidate table has loaded, so a failed start leaves
        ' the previous run's values readable.
        ProgressoCorrente = 0
        NumeroErrori = 0
        Me.NumeroRecordElaborare = tblCoppieDaEsaminare.Rows.Count
        Me.NumeroCoppia = 0
        Me.NumeroCoppiaDivorziata = 0
        Me.NumeroCoppiaConiugeNonResidente = 0

        ' Cancellation seen here leaves the loop and falls through to the shared closing code
        ' after it.
        For cntReport = 0 To tblCoppieDaEsaminare.Rows.Count - 1
            If ElaborazioneAnnullata Then Exit For
            Try
                ' Progress advances and the event fires before any skip test, so every candidate
                ' row counts once whether it is printed, skipped or fails.
                Me.ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()

                ' Drops the second direction of a pair, because the candidate query can return
                ' both (X,Y) and (Y,X).
                If ControllaCoppiaAnalizzata(tblCoppieDaEsaminare, cntReport) Then Continue For
                ' Per-couple tables and the code list are cleared so nothing from the previous
                ' couple survives if this one is skipped or fails part way; tblTarsuRuoli is
                ' reassigned before its only use.
                coppieSolteri = New List(Of String)
                tblTarsuDenunce = Nothing
                tblTarsuOggetti = Nothing
                tblDatiMetrici = Nothing
                tblDatiCatastali = Nothing
                tblLocazioni = Nothing
                tblDichiarazioniICI = Nothing
                tblDichiarazioniICIOggetti = Nothing
                tblUtenze = Nothing
                ' Fills tblAnagraficaCoppia and coppieSolteri through ByRef parameters; each later
                ' query is keyed on coppieSolteri, which includes the placeholder partner's code
                ' when one was added.
                OttieniAnagraficaCoppia(tblCoppieDaEsaminare.Rows(cntReport), anno, tblAnagraficaCoppia, coppieSolteri)
                isCoppiaDivorziata = CoppiaDivorziata(tblAnagraficaCoppia)
                isCoppiaConiugeNonResidente = CoppiaConiugeNonResidente(tblAnagraficaCoppia)
                ' The type filter runs before the data queries, so excluded couples cost only the
                ' register lookup. It looks only at isCoppiaDivorziata, so couples with a
                ' non-resident partner pass or fail it like any other.
                Select Case filtroTipoCoppie
                    Case 1
                        If isCoppiaDivorziata Then
                            Continue For
                        End If
                    Case 2
                        If Not isCoppiaDivorziata Then
                            Continue For
                        End If
                End Select

                ' The list-based queries take the couple's codes directly; OttieniTarsuDenunce and
                ' OttieniRuoloTarsu return Nothing for an empty list, while OttieniTarsuOggetti
                ' and OttieniICIOggettiAgevolazioni take the previous table and return Nothing
                ' when it has no rows.
                tblTarsuRuoli = OttieniRuoloTarsu(coppieSolteri, anno)
                tblTarsuDenunce = OttieniTarsuDenunce(coppieSolteri, anno)
                tblTarsuOggetti = OttieniTarsuOggetti(tblTarsuDenunce, anno)
                tblDatiMetrici = OttieniDatiMetrici(coppieSolteri)
                tblDatiCatastali = OttieniDatiCatasto(coppieSolteri, filtroIDImportCatasto, filtroCategorie)
                tblLocazioni = OttieniDatiLocazioni(coppieSolteri)
                tblDichiarazioniICI = OttieniICIDichiarazioni(coppieSolteri, anno, filtroCategorie)
                tblDichiarazioniICIOggetti = OttieniICIOggettiAgevolazioni(tblDichiarazioniICI, anno, filtroCategorie)
                tblUtenze = OttieniDatiUtenze(coppieSolteri)
                ' With soloCoppieProprietarie a couple is dropped only when both the cadastre
                ' table and the ICI declaration table are Nothing or empty; either source alone
                ' keeps it. The test comes after all queries, so a dropped couple's queries have
                ' already run.
                If soloCoppieProprietarie And (tblDatiCatastali Is Nothing OrElse tblDatiCatastali.Rows.Count = 0) And (tblDichiarazioniICI Is Nothing OrElse tblDichiarazioniICI.Rows.Count = 0) Then
                    Continue For
                End If

                ' The order of tests decides the file: a couple that is both divorced and has a
                ' non-resident partner goes to the non-resident file. Example: couples printed in
                ' the order normal, divorced, normal get numbers 1 and 2 in _COPPIE and 1 in
                ' _DIVORZIATE.
                If isCoppiaConiugeNonResidente Then
                    swCurrent = swResultConiugeNonResidente
                    Me.NumeroCoppiaConiugeNonResidente += 1
                    expIdentifNum = Me.NumeroCoppiaConiugeNonResidente
                ElseIf isCoppiaDivorziata Then
                    swCurrent = swResultDivorziato
                    Me.NumeroCoppiaDivorziata += 1
                    expIdentifNum = Me.NumeroCoppiaDivorziata
                Else
                    swCurrent = swResult
                    Me.NumeroCoppia += 1
                    expIdentifNum = Me.NumeroCoppia
                End If
                ' The counter was raised before printing, so if StampaVerifica throws, the lines
                ' already written stay in the file and that number is not used again.
                StampaVerifica(swCurrent, expIdentifNum, tblAnagraficaCoppia, tblTarsuRuoli, tblTarsuDenunce, tblTarsuOggetti, tblDatiMetrici, tblDatiCatastali, tblLocazioni, tblDichiarazioniICI, tblDichiarazioniICIOggetti, tblUtenze, anno)
                ' Checked after printing so a cancellation asked for during a couple stops the run
                ' before the next one; this path closes everything itself and returns, bypassing
                ' the closing block after the loop.
                If ElaborazioneAnnullata Then
                    swError.Close()
                    swResult.Close()
                    swResultDivorziato.Close()
                    swResultConiugeNonResidente.Close()
                    Me.ConnessionUtilizzare.Close()
                    Return
                End If

            Catch Exc As Exception
                NumeroErrori += 1
                swError.WriteLine("Errore durante l'elaborazione dell'accoppiamento " & cntReport.ToString & ", Err:" & Exc.Message)
            End Try
        Next
        ' Reached at normal end or after cancellation at the top of the loop; writers and
        ' connection are closed here.
        swError.Close()
        swResult.Close()
        swResultDivorziato.Close()
        swResultConiugeNonResidente.Close()
        Me.ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Loads both partners' register rows for the year and, when CoppiaConiugeNonResidente reports
    ''' the partner missing and row 0 does not already carry the partner's code, appends a
    ''' placeholder for the partner named in rigaCoppia. Rows.Add fills columns by position, so the
    ''' four values land in ANA_COD_FIS, ANA_NUM_FAM, ANA_COGNOME and ANA_NOME, the first four
    ''' columns of RicercaAnagrafeResidentiCoppia; the remaining columns stay DBNull and print
    ''' empty. lstCF is then built from the ANA_COD_FIS column, placeholder included.
    ''' </summary>
    Public Sub OttieniAnagraficaCoppia(ByVal rigaCoppia As DataRow, ByVal anno As String, ByRef tblAnagrafeCoppia As DataTable, ByRef lstCF As List(Of String))

        tblAnagrafeCoppia = RicercaAnagrafeResidentiCoppia(rigaCoppia, anno)
        If CoppiaConiugeNonResidente(tblAnagrafeCoppia) Then
            If Not tblAnagrafeCoppia.Rows(0).Item("ANA_COD_FIS").ToString.ToUpper = rigaCoppia.Item("ANA_COD_FIS_CONIUGE").ToString.ToUpper Then
                tblAnagrafeCoppia.Rows.Add(rigaCoppia.Item("ANA_COD_FIS_CONIUGE").ToString.ToUpper, STRINGA_NON_RESIDENTE, "", "")
            End If
        End If
        lstCF = Fn.DatatableToList(Of String)(tblAnagrafeCoppia, "ANA_COD_FIS")
    End Sub

    ''' <summary>
    ''' True when two rows with different ANA_COD_FIS share the same ANA_NUM_FAM text; unlike the
    ''' other checks the comparisons here are case-sensitive. Used only for the NUM.FAM.UGUALE flag
    ''' in StampaVerifica. Example: rows (X, 12) and (Y, 12) give True; (X, 12) and (X, 12) give
    ''' False because the codes are equal.
    ''' </summary>
    Public Function CoppiaNucleoComune(ByVal tblAnagrafeCoppia As DataTable) As Boolean
        For c = 0 To tblAnagrafeCoppia.Rows.Count - 1
            For s = c + 1 To tblAnagrafeCoppia.Rows.Count - 1
                If tblAnagrafeCoppia.Rows(c).Item("ANA_COD_FIS").ToString <> tblAnagrafeCoppia.Rows(s).Item("ANA_COD_FIS").ToString And _
                    tblAnagrafeCoppia.Rows(c).Item("ANA_NUM_FAM").ToString = tblAnagrafeCoppia.Rows(s).Item("ANA_NUM_FAM").ToString Then
                    Return True
                End If
            Next
        Next
        Return False

    End Function

    ''' <summary>
    ''' True once any row has ANA_DES_STATO_CIV equal, after ToUpper, to DIVORZIATA or DIVORZIATO;
    ''' later rows cannot reset it. The match is exact, so values with extra spaces do not count,
    ''' and the placeholder row's DBNull becomes an empty string that never matches.
    ''' </summary>
    Public Function CoppiaDivorziata(ByVal tblAnagrafeCoppia As DataTable) As Boolean
        Dim ris As Boolean = False
        For c = 0 To tblAnagrafeCoppia.Rows.Count - 1
            If (tblAnagrafeCoppia.Rows(c).Item("ANA_DES_STATO_CIV").ToString.ToUpper = "DIVORZIATA" Or tblAnagrafeCoppia.Rows(c).Item("ANA_DES_STATO_CIV").ToString.ToUpper = "DIVORZIATO") Then
                ris = True
            End If
        Next
        Return ris


    End Function


    ''' <summary>
    ''' Takes row 0's person as reference and returns True when no other person in the table has a
    ''' real family number: either row 0 carries the NON RESIDENTE marker, or every row with a
    ''' different code does. Example: rows X, X give True because only one person is present; X, Y
    ''' give False; X plus the placeholder for Y give True. An empty table makes Rows(0) throw.
    ''' </summary>
    Public Function CoppiaConiugeNonResidente(ByVal tblAnagrafeCoppia As DataTable) As Boolean
        Dim codFiscConiuge As String
        codFiscConiuge = tblAnagrafeCoppia.Rows(0).Item("ANA_COD_FIS").ToString
        ' Row 0 carrying the marker is enough for True, whatever the other rows hold.
        If tblAnagrafeCoppia.Rows(0).Item("ANA_NUM_FAM").ToString.ToUpper = STRINGA_NON_RESIDENTE Then
            Return True
        End If
        For c = 1 To tblAnagrafeCoppia.Rows.Count - 1
            If tblAnagrafeCoppia.Rows(c).Item("ANA_COD_FIS").ToString.ToUpper <> codFiscConiuge.ToUpper And tblAnagrafeCoppia.Rows(c).Item("ANA_NUM_FAM").ToString.ToUpper <> STRINGA_NON_RESIDENTE Then
                Return False
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' Writes one couple to sw as semicolon-separated lines. Each line starts with the progressive
    ''' number, T for a heading or D for data, a section letter (A register, D TARSU returns, R
    ''' ruolo, M metric units, C cadastre, G ICI declarations, L leases, U utilities) and four
    ''' couple-wide flags left empty when false. Register rows come first; after the last row of
    ''' each code the matching rows of every source table follow, filtered to that code. In every
    ''' section except R the fifth column after the flags holds an address.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As IO.StreamWriter, ByVal progressivoVerifica As Integer, ByVal tblAnagrafeCoppia As DataTable, ByVal tblRuolo As DataTable, ByVal tblDenunceTarsu As DataTable, ByVal tblDenunceTarsuOggetti As DataTable, ByVal tblDatiMetrici As DataTable, ByVal tblCatasto As DataTable, ByVal tblLocazioni As DataTable, ByVal tblDichiarazioniICI As DataTable, ByVal tblDichiarazioniICIOggetti As DataTable, ByVal tblUtenze As DataTable, ByVal annoInput As String)
        Dim sRigaIntestazione As String
        Dim s As String, rigaDenuncia As String, rigaRuolo As String, rigaCatasto As String, rigaLocazione As String, rigaDIchiarazioniICI As String, rigaUtenze As String
        Dim primoRecord As Boolean
        Dim isCoppiaDivorziata As Boolean = False
        Dim coppiaConnucleoComune As Boolean = False
        Dim coppiaConDichICI As Boolean = False
        Dim hasCatasto As Boolean = False

        Dim tblCatst As DataTable
        Dim tblRuol As DataTable
        Dim tblDenTarsu As DataTable
        Dim tblDichiTarsu As DataTable
        Dim tblMetrici As DataTable
        Dim tblDichiarICI As DataTable
        Dim tblDichiarICIOggetti As DataTable
        Dim tblLoc As DataTable
        Dim tblUtnz As DataTable
        Dim rowIci As DataRow
        Dim rigaIntest As String

        primoRecord = True
        ' The flags describe the whole couple, not the current person: PR.ICI and PR.CAT are set
        ' when any row exists in the couple's ICI declaration or cadastre table.
        isCoppiaDivorziata = CoppiaDivorziata(tblAnagrafeCoppia)
        coppiaConnucleoComune = CoppiaNucleoComune(tblAnagrafeCoppia)
        coppiaConDichICI = (Not tblDichiarazioniICI Is Nothing) AndAlso tblDichiarazioniICI.Rows.Count > 0
        hasCatasto = (Not tblCatasto Is Nothing AndAlso tblCatasto.Rows.Count > 0)

        For rigaAnag As Integer = 0 To tblAnagrafeCoppia.Rows.Count - 1
            ' primoRecord starts True and is cleared after each register line; each detail section
            ' that writes rows sets it True again, so a fresh A heading precedes the next register
            ' row after any detail block. Example: X with returns, then Y: heading, X line, D
            ' block, heading, Y line.
            If primoRecord Then
                sRigaIntestazione = Fn.FormattaValoreCsv(progressivoVerifica) & ";T;A;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                "NUM.FAM;" & _
                "COD.FISCALE;" & _
                "Cognome;" & _
                "Nome;" & _
                "Indirizzo Storico;" & _
                "Indirizzo Residenza;" & _
                "TipoSoggetto;" & _
                "Desc.Stato Civile;" & _
                "DataCambioAb."
                sw.WriteLine(sRigaIntestazione)
            End If
            ' The data line repeats the flags and passes each register column through
            ' Fn.FormattaValoreCsv; FANA_DATA_CB_ABIT sits under the DataCambioAb. heading, and
            ' data lines end with one more separator than the heading line.
            s = Fn.FormattaValoreCsv(progressivoVerifica) & ";D;A;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_NUM_FAM").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COGNOME").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_NOME").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("IndirizzoStorico").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("IndirizzoResidenza").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("TipoSoggetto").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_DES_STATO_CIV").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblAnagrafeCoppia.Rows(rigaAnag).Item("FANA_DATA_CB_ABIT").ToString()) & ";"
            sw.WriteLine(s)
            primoRecord = False

            ' Detail blocks are written once per code, after its last register row; this depends
            ' on the register query ordering by ANA_COD_FIS and on the placeholder being appended
            ' at the end. OrElse keeps Rows(rigaAnag + 1) from being read past the last row.
            ' Example: rows X, X, Y print details after rows 1 and 2.
            If rigaAnag >= tblAnagrafeCoppia.Rows.Count - 1 OrElse tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString.ToUpper <> tblAnagrafeCoppia.Rows(rigaAnag + 1).Item("ANA_COD_FIS").ToString.ToUpper Then
                ' Each source table is filtered through its DefaultView and copied with ToTable,
                ' so the sections below work on per-code copies; the filters remain set on the
                ' shared views after this method returns. The code is placed between quotes, and
                ' the filtered column differs per source (CodiceFiscale, CFIntestatarioRuolo, CF,
                ' CodiceFiscaleTitolare). These seven calls need every one of those tables to be
                ' non-Nothing.
                tblDenunceTarsu.DefaultView.RowFilter = "CodiceFiscale='" & tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString & "'"
                tblDenTarsu = tblDenunceTarsu.DefaultView.ToTable
                tblDichiarazioniICI.DefaultView.RowFilter = "CodiceFiscale='" & tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString & "'"
                tblDichiarICI = tblDichiarazioniICI.DefaultView.ToTable
                tblRuolo.DefaultView.RowFilter = "CFIntestatarioRuolo='" & tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString & "'"
                tblRuol = tblRuolo.DefaultView.ToTable
                tblCatasto.DefaultView.RowFilter = "CodiceFiscale='" & tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString & "'"
                tblCatst = tblCatasto.DefaultView.ToTable
                tblDatiMetrici.DefaultView.RowFilter = "CF='" & tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString & "'"
                tblMetrici = tblDatiMetrici.DefaultView.ToTable
                tblLocazioni.DefaultView.RowFilter = "CodiceFiscale='" & tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString & "'"
                tblLoc = tblLocazioni.DefaultView.ToTable
                tblUtenze.DefaultView.RowFilter = "CodiceFiscaleTitolare='" & tblAnagrafeCoppia.Rows(rigaAnag).Item("ANA_COD_FIS").ToString & "'"
                tblUtnz = tblUtenze.DefaultView.ToTable

                ' Each return line is built once as a template with çDEN_...ç markers, then copied
                ' per object row with the markers replaced; a return without objects is written
                ' once with the markers blanked. The empty column after Cod.Contribuente puts the
                ' address fifth, matching the heading.
                If Not tblDenTarsu Is Nothing AndAlso tblDenTarsu.Rows.Count > 0 Then
                    s = Fn.FormattaValoreCsv(progressivoVerifica) & ";T;D;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & "Anno den.;Num den.;Cod.Contribuente;" & _
       ";" & "Indirizzo;" & _
       "Sez.;" & _
       "Fog.;" & _
       "Num.;" & _
       "Sub.;" & _
       "Sup.;" & _
       "Agev."
                    sw.WriteLine(s)
                    primoRecord = True
                    For Each rowDenuncia As DataRow In tblDenTarsu.Rows
                        s = Fn.FormattaValoreCsv(progressivoVerifica) & ";D;D;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                            Fn.FormattaValoreCsv(rowDenuncia.Item("AnnoDenuncia").ToString()) & ";" & _
                            Fn.FormattaValoreCsv(rowDenuncia.Item("NumeroDenuncia").ToString()) & ";" & _
                            Fn.FormattaValoreCsv(rowDenuncia.Item("CodiceContribuenteTARSU").ToString()) & ";" & _
                            ";" & _
                            "çDEN_INDIRIZZOç" & ";" & _
                            "çDEN_SEZIONEç" & ";" & _
                            "çDEN_FOGLIOç" & ";" & _
                            "çDEN_NUMEROç" & ";" & _
                            "çDEN_SUBç" & ";" & _
                            "çDEN_SUPç" & ";" & _
                            Fn.FormattaValoreCsv(rowDenuncia.Item("DescrizioneEsenzioneRiduzione").ToString()) & ";"
                        ' Objects are matched to the return by year, number and contributor code,
                        ' placed unquoted in the filter. tblDenunceTarsuOggetti is read only
                        ' inside this loop over returns, so the Nothing that OttieniTarsuOggetti
                        ' gives for an empty returns table is never reached.
                        tblDenunceTarsuOggetti.DefaultView.RowFilter = "AnnoDichiarazione=" & rowDenuncia.Item("AnnoDenuncia").ToString() & " AND NumeroDichiarazione=" & rowDenuncia.Item("NumeroDenuncia").ToString() & " AND CodiceContribuente=" & rowDenuncia.Item("CodiceContribuenteTARSU").ToString()
                        tblDichiTarsu = tblDenunceTarsuOggetti.DefaultView.ToTable
                        If tblDichiTarsu.Rows.Count > 0 Then
                            For Each tarsuDetRow As DataRow In tblDichiTarsu.Rows
                                rigaDenuncia = s.Replace("çDEN_INDIRIZZOç", Fn.FormattaValoreCsv(tarsuDetRow("IndirizzoOggetto").ToString)).Replace("çDEN_SEZIONEç", Fn.FormattaValoreCsv(tarsuDetRow("SezioneCatastale").ToString)).Replace("çDEN_FOGLIOç", Fn.FormattaValoreCsv(tarsuDetRow("FoglioCatastale").ToString)).Replace("çDEN_NUMEROç", Fn.FormattaValoreCsv(tarsuDetRow("NumeroMappaleCatastale").ToString)).Replace("çDEN_SUBç", Fn.FormattaValoreCsv(tarsuDetRow("SubalternoCatastale").ToString)).Replace("çDEN_SUPç", Fn.FormattaValoreCsv(tarsuDetRow("SupCat").ToString))
                                sw.WriteLine(rigaDenuncia)
                            Next
                        Else
                            ' s is rebuilt at the start of each return, so blanking the markers in
                            ' place here cannot carry over to the next return.
                            s = s.Replace("çDEN_INDIRIZZOç", "").Replace("çDEN_SEZIONEç", "").Replace("çDEN_FOGLIOç", "").Replace("çDEN_NUMEROç", "").Replace("çDEN_SUBç", "").Replace("çDEN_SUPç", "")
                            sw.WriteLine(s)
                        End If
                    Next
                End If

                If Not tblRuol Is Nothing AndAlso tblRuol.Rows.Count > 0 Then
                    s = Fn.FormattaValoreCsv(progressivoVerifica) & ";T;R;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & "Anno rif.;" & _
                    ";" & "Cod.Tributo;" & _
                    "Imposta;" & _
                    "Informazioni cartella;"
                    sw.WriteLine(s)
                    primoRecord = True
                    For Each rowRuolo As DataRow In tblRuol.Rows
                        ' Ruolo values are written with plain ToString rather than through
                        ' Fn.FormattaValoreCsv as elsewhere; the empty second column mirrors the
                        ' heading.
                        rigaRuolo = Fn.FormattaValoreCsv(progressivoVerifica) & ";D;R;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                          rowRuolo.Item("AnnoRiferimento").ToString() & ";" & _
                          ";" & _
                          rowRuolo.Item("CodiceTributo").ToString() & ";" & _
                          rowRuolo.Item("Imposta").ToString() & ";" & _
                          rowRuolo.Item("InformazioniCartella").ToString() & ";"
                        sw.WriteLine(rigaRuolo)
                    Next
                End If

                If Not tblMetrici Is Nothing AndAlso tblMetrici.Rows.Count > 0 Then
                    ' Four empty columns put the building address and Sez., Fog., Num., Sub. under
                    ' the same columns as in the D, C and G sections.
                    s = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";T;M;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & ";" & ";" & ";" & ";" & "Indirizzo;" & _
                    "Sez.;" & _
                    "Fog.;" & _
                    "Num.;" & _
                    "Sub.;" & _
                    "Sup.;"
                    sw.WriteLine(s)
                    primoRecord = True
                    For Each rowMetrici As DataRow In tblMetrici.Rows
                        s = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";D;M;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & ";" & ";" & ";" & ";" & _
                         Fn.FormattaValoreCsv(rowMetrici.Item("IndirizzoFabbricato").ToString()) & ";" & _
                         Fn.FormattaValoreCsv(rowMetrici.Item("SezUrb").ToString()) & ";" & _
                         Fn.FormattaValoreCsv(rowMetrici.Item("Foglio").ToString()) & ";" & _
                         Fn.FormattaValoreCsv(rowMetrici.Item("Numero").ToString()) & ";" & _
                         Fn.FormattaValoreCsv(rowMetrici.Item("Sub").ToString()) & ";" & _
                         Fn.FormattaValoreCsv(rowMetrici.Item("Superficie").ToString()) & ";"
                        sw.WriteLine(s)
                    Next
                End If

                If Not tblCatst Is Nothing AndAlso tblCatst.Rows.Count > 0 Then
                    s = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";T;C;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & "N.Nota;" & _
                      "DataReg.Atti;" & _
                      "Quota;" & _
                      "Categoria;" & _
                      "Indirizzo;" & _
                      "Sez.;" & _
                      "Fog.;" & _
                      "Num.;" & _
                      "Sub.;" & _
                      "Sup.;"
                    sw.WriteLine(s)
                    primoRecord = True
                    For Each rowCatasto As DataRow In tblCatst.Rows
                        ' The address joins Indirizzo and Civico1 with a space; Quota is the
                        ' percentage computed in OttieniDatiCatasto.
                        rigaCatasto = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";D;C;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("NumNota").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("DataReg").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("Quota").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("Categoria").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("Indirizzo").ToString & " " & rowCatasto.Item("Civico1").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("SezioneUrbana").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("Foglio").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("Numero").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("Subalterno").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowCatasto.Item("Superficie").ToString()) & ";"
                        sw.WriteLine(rigaCatasto)
                    Next
                End If

                ' Same template scheme as the returns block, with çDICH_...ç markers filled from
                ' each matching object row; an object joined to several ENT_ICIAgevolazioni rows
                ' gives one line per such row.
                If Not tblDichiarICI Is Nothing AndAlso tblDichiarICI.Rows.Count > 0 Then
                    s = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";T;G;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & "Anno dich.;" & _
                      "Num dich.;" & _
                      "Cod.Contribuente;" & _
                      "Categoria;" & _
                      "Indirizzo;" & _
                      "Sez.;" & _
                      "Fog.;" & _
                      "Num.;" & _
                      "Sub.;" & _
                      "Possesso;"
                    sw.WriteLine(s)
                    primoRecord = True
                    For Each rowIci In tblDichiarICI.Rows
                        rigaDIchiarazioniICI = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";D;G;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                        Fn.FormattaValoreCsv(rowIci("AnnoDichiarazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(rowIci("NumeroDichiarazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(rowIci("CodiceContribuenteICI").ToString()) & ";" & _
                        "çDICH_CATEGORIAç" & ";" & _
                        "çDICH_INDIRIZZOç" & ";" & _
                        "çDICH_SEZIONEç" & ";" & _
                        "çDICH_FOGLIOç" & ";" & _
                        "çDICH_NUMEROç" & ";" & _
                        "çDICH_SUBç" & ";" & _
                        "çDICH_POSSç" & ";"
                        ' Matches on declaration year, number and contributor code;
                        ' OttieniICIOggettiAgevolazioni selects by code and year only, and this
                        ' per-declaration filter keeps its rows for other declarations out of the
                        ' report. The table is read only inside this loop, so its Nothing value
                        ' for an empty declaration table is never reached.
                        tblDichiarazioniICIOggetti.DefaultView.RowFilter = " AnnoDichiarazione=" & rowIci("AnnoDichiarazione").ToString() & " AND NumeroDichiarazione=" & rowIci("NumeroDichiarazione").ToString() & " AND CodiceContribuenteICI=" & rowIci("CodiceContribuenteICI").ToString()
                        tblDichiarICIOggetti = tblDichiarazioniICIOggetti.DefaultView.ToTable

                        If tblDichiarICIOggetti.Rows.Count > 0 Then
                            For Each detICIRow As DataRow In tblDichiarICIOggetti.Rows
                                rigaIntest = rigaDIchiarazioniICI.Replace("çDICH_INDIRIZZOç", Fn.FormattaValoreCsv(detICIRow("DenominazioneVia").ToString & " " & detICIRow("NumeroCivico").ToString)).Replace("çDICH_CATEGORIAç", Fn.FormattaValoreCsv(detICIRow("CodiceCategoriaCatastale").ToString)).Replace("çDICH_SEZIONEç", Fn.FormattaValoreCsv(detICIRow("SezioneCatastale").ToString)).Replace("çDICH_FOGLIOç", Fn.FormattaValoreCsv(detICIRow("FoglioCatastale").ToString)).Replace("çDICH_NUMEROç", Fn.FormattaValoreCsv(detICIRow("Mappale").ToString)).Replace("çDICH_SUBç", Fn.FormattaValoreCsv(detICIRow("Subalterno").ToString)).Replace("çDICH_POSSç", Fn.FormattaValoreCsv(detICIRow("PercentualeDiPossesso").ToString))
                                sw.WriteLine(rigaIntest)
                            Next
                        Else
                            rigaDIchiarazioniICI = rigaDIchiarazioniICI.Replace("çDICH_INDIRIZZOç", "").Replace("çDICH_CATEGORIAç", "").Replace("çDICH_SEZIONEç", "").Replace("çDICH_FOGLIOç", "").Replace("çDICH_NUMEROç", "").Replace("çDICH_SUBç", "").Replace("çDICH_POSSç", "")
                            sw.WriteLine(rigaDIchiarazioniICI)
                        End If
                    Next
                End If

                If Not tblLoc Is Nothing AndAlso tblLoc.Rows.Count > 0 Then
                    s = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";T;L;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & "Tipo sogg.;" & _
                    "Data Iniz.;" & _
                    "Data Fine;" & _
                    "Numero;" & _
                    "Indirizzo;" & _
                    "Tipo canone;" & _
                    "Importo;"
                    sw.WriteLine(s)
                    primoRecord = True
                    For Each rowLocazione As DataRow In tblLoc.Rows
                        rigaLocazione = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";D;L;" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                          Fn.FormattaValoreCsv(rowLocazione.Item("DescrizioneTipoSoggetto").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowLocazione.Item("DataInizio").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowLocazione.Item("DataFine").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowLocazione.Item("Numero").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowLocazione.Item("Indirizzo").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowLocazione.Item("Descrizione").ToString()) & ";" & _
                          Fn.FormattaValoreCsv(rowLocazione.Item("ImpCanone").ToString()) & ";"
                        sw.WriteLine(rigaLocazione)
                    Next
                End If

                If Not tblUtnz Is Nothing AndAlso tblUtnz.Rows.Count > 0 Then
                    ' Here the T and U markers and heading texts also go through
                    ' Fn.FormattaValoreCsv; the Tipo column prints the E or G tag that
                    ' OttieniDatiUtenze places in column T.
                    s = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("U") & ";" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                    Fn.FormattaValoreCsv("Tipo") & ";" & _
                    Fn.FormattaValoreCsv("Anno") & ";" & _
                    Fn.FormattaValoreCsv("N.Mesi Fatt.") & ";" & _
                    Fn.FormattaValoreCsv("Spesa") & ";" & _
                    Fn.FormattaValoreCsv("Indirizzo") & ";"
                    sw.WriteLine(s)
                    primoRecord = True
                    For Each rowUtenza As DataRow In tblUtnz.Rows
                        rigaUtenze = Fn.FormattaValoreCsv(progressivoVerifica.ToString()) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("U") & ";" & IIf(isCoppiaDivorziata, "DIVORZIATA", "") & ";" & IIf(coppiaConnucleoComune, "NUM.FAM.UGUALE", "") & ";" & IIf(coppiaConDichICI, "PR.ICI", "") & ";" & IIf(hasCatasto, "PR.CAT", "") & ";" & _
                        Fn.FormattaValoreCsv(rowUtenza.Item("T").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(rowUtenza.Item("AnnoRiferimento").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(rowUtenza.Item("NumeroMesiFatturazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(rowUtenza.Item("SpesaConsumo").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(rowUtenza.Item("IndirizzoSede").ToString()) & ";"
                        sw.WriteLine(rigaUtenze)
                    Next
                End If

            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns every register row of either partner for the requested year, ordered by ANA_COD_FIS
    ''' as the per-code grouping in StampaVerifica needs. ANA_COD_FIS and ANA_NUM_FAM must stay the
    ''' first two columns and ANA_COGNOME, ANA_NOME the next two, because OttieniAnagraficaCoppia
    ''' adds placeholder rows by position.
    ''' </summary>
    Public Function RicercaAnagrafeResidentiCoppia(ByVal rigaCoppia As DataRow, ByVal anno As String) As DataTable
        Dim sql As String
        Dim tblCatst As DataTable = Nothing

        ' IndirizzoStorico is the address of the requested year; IndirizzoResidenza takes, through
        ' the correlated subquery, the address on the highest ANA_ANNO_ANAGRAFICA recorded for the
        ' same code, whatever year was asked for. The LEFT JOIN keeps people with no matching
        ' kinship code, leaving TipoSoggetto empty.
        sql = "  SELECT ANA_COD_FIS," & _
              DB.fCnStr("ANA_NUM_FAM") & " ANA_NUM_FAM," & _
              "ANA_COGNOME," & _
              "ANA_NOME," & _
              DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS," & _
              "ANA_COD_POSIZIONE," & _
              "ANA_DATA_CANC," & _
              "ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT," & _
              "ANA_NUM_COMP_FAM," & _
              DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & _
              DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT," & _
              "ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto," & _
              "ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR," & _
              "(SELECT TOP 1 ar.ANA_INDIRIZZO FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza," & _
              "ANA_INDIRIZZO AS IndirizzoStorico," & _
              "ANA_COD_FIS_CONIUGE," & _
              "ANA_DES_STATO_CIV," & _
              DB.fDateR("ANA_DATA_CB_ABIT") & " AS FANA_DATA_CB_ABIT"
        sql = sql & " FROM ENT_AnagrafeResidenti "
        sql = sql & "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        sql = sql & " WHERE ANA_COD_FIS IN (" & DB.fStr(rigaCoppia.Item("ANA_COD_FIS").ToString) & "," & DB.fStr(rigaCoppia.Item("ANA_COD_FIS_CONIUGE").ToString) & ")"
        sql = sql & "   AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        sql = sql & " ORDER BY ANA_COD_FIS"

        DB.ExecQry(sql, tblCatst, ConnessionUtilizzare, Nothing)
        Return (tblCatst)
    End Function

    ''' <summary>
    ''' Returns the objects of the TARSU returns for the codes found in tblDenunce, for declaration
    ''' years up to anno, or Nothing when tblDenunce has no rows. A code repeated in the list only
    ''' repeats a term of the OR filter.
    ''' </summary>
    Public Function OttieniTarsuOggetti(ByVal tblDenunce As DataTable, ByVal anno As String) As DataTable
        Dim s As String
        Dim tblTarsuOggetti As New DataTable
        If tblDenunce.Rows.Count = 0 Then Return Nothing

        Dim listaCF As List(Of String) = Fn.DatatableToList(Of String)(tblDenunce, "CodiceFiscale")
        s = "  SELECT ENT_TARSUOggetti.AnnoDichiarazione," & _
        "ENT_TARSUOggetti.NumeroDichiarazione," & _
        "ENT_TARSUOggetti.CodiceContribuente," & _
        "ENT_TARSUOggetti.CodiceOggetto," & _
        "ENT_TARSUOggetti.SezioneCatastale, " & _
        "ENT_TARSUOggetti.FoglioCatastale, "
        ' SupCat is SuperficeCatastale divided by 100, and IndirizzoOggetto joins street and civic
        ' number with a space; StampaVerifica reads both by these names.
        s = s & "         ENT_TARSUOggetti.NumeroMappaleCatastale, " & _
        "ENT_TARSUOggetti.SubalternoCatastale, " & _
        DB.fDbl("ENT_TARSUOggetti.SuperficeCatastale") & "/100 SupCat," & _
        DB.Concat("ENT_TARSUOggetti.DescrizioneVia", "' '", DB.fCnStr("ENT_TARSUOggetti.NumeroCivico")) & " AS IndirizzoOggetto "

        s = s & " FROM ENT_TARSUOggetti"
        s = s & "         INNER JOIN  ENT_TARSUAnagraficheContribuenti ON ENT_TARSUOggetti.CodiceContribuente = ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
        ' The code filter works through the contributor join; the selected CodiceContribuente is
        ' what StampaVerifica matches against the return's CodiceContribuenteTARSU.
        s = s & " WHERE  " & PreparaFiltroCF(listaCF, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale")
        s = s & "        AND  ENT_TARSUOggetti.AnnoDichiarazione<=" & DB.fNum(anno)
        s = s & " ORDER BY  " & _
        "ENT_TARSUAnagraficheContribuenti.CodiceFiscale," & _
        "ENT_TARSUOggetti.AnnoDichiarazione," & _
        "ENT_TARSUOggetti.SezioneCatastale, " & _
        "ENT_TARSUOggetti.FoglioCatastale," & _
        "ENT_TARSUOggetti.NumeroMappaleCatastale, " & _
        "ENT_TARSUOggetti.SubalternoCatastale"


        DB.ExecQry(s, tblTarsuOggetti, ConnessionUtilizzare, Nothing)

        Return tblTarsuOggetti
    End Function

    ''' <summary>
    ''' Returns electricity and gas supply rows whose holder code is in lisCF, tagged 'E' or 'G' in
    ''' column T, with table names taken from Sincronizzazione.MappaTabella. Both SELECTs must keep
    ''' the same column count and order for the UNION: the gas side pads KWhFatturati with 0, and
    ''' its CodiceIdentificativo comes out under the first SELECT's name CodiceMerceologico. UNION
    ''' also drops rows identical in every column.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal lisCF As List(Of String)) As DataTable
        Dim s As String
        Dim tblCatst As New DataTable
        Dim uez As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim uet As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim ugz As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim ugt As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        s = "  SELECT " + uez + ".IDUtenzaElettrica AS IDUtenza,'E' AS T," + _
        uez + ".AnnoRiferimento, " + _
        uez + ".CodiceFiscaleTitolare," + _
        uez + ".Denominazione,  " + _
        uez + ".IndirizzoSede, " + _
        uez + ".NumeroMesiFatturazione, " + _
        uez + ".SpesaConsumo," + _
        uez + ".KWhFatturati,  " + _
        uet + ".Descrizione, " + _
        uez + ".CodiceFiscaleErogante," + _
        uez + ".CodiceMerceologico, " + _
        DB.fDateR(uez + ".DataNascita") + " AS DataNascita, " + _
        uez + ".ComuneNascita, " + _
        uez + ".ProvinciaNascita" + _
               "   FROM " + uez + " LEFT JOIN " + uet + " ON " + uez + ".TipoUtenza = " + uet + ".IDTipo" + _
               "   WHERE  " + PreparaFiltroCF(lisCF, uez + ".CodiceFiscaleTitolare")

        s = s + " UNION "

        s = s + " SELECT " + ugz + ".IDUtenzaGas AS IDUtenza,'G' AS T," + _
                 ugz + ".AnnoRiferimento, " + _
                 ugz + ".CodiceFiscaleTitolare," + _
                 ugz + ".Denominazione, " + _
                 ugz + ".IndirizzoSede, " + _
                 ugz + ".NumeroMesiFatturazione, " + _
                 ugz + ".SpesaConsumo," + _
                 "0 AS KWhFatturati , " + _
                 ugt + ".Descrizione, " + _
                 ugz + ".CodiceFiscaleErogante," + _
                 ugz + ".CodiceIdentificativo, " + _
                 DB.fDateR(ugz + ".DataNascita") + " AS DataNascita, " + _
                 ugz + ".ComuneNascita, " + _
                 ugz + ".ProvinciaNascita" + _
                        "   FROM " + ugz + _
                              " LEFT JOIN " + ugt + " ON " + ugz + ".TipoUtenza = " + ugt + ".IDTipo" + _
                        "   WHERE " + PreparaFiltroCF(lisCF, ugz + ".CodiceFiscaleTitolare")

        ' Column 3 is AnnoRiferimento, so rows come out by reference year across both utility
        ' kinds.
        s = s & " ORDER BY 3"


        DB.ExecQry(s, tblCatst, ConnessionUtilizzare, Nothing)

        Return tblCatst
    End Function

    ''' <summary>
    ''' Returns distinct ICI declaration headers for the codes that have an ENT_ICIDovuto row for
    ''' exactly the given tax year and a declaration year not after it. The join to ENT_ICIOggetti
    ''' lets the category filter apply, and DISTINCT folds the many object rows back to one per
    ''' header. filtroCategorie is pasted inside IN (...) as it stands, so it must already be valid
    ''' SQL list text; blank or whitespace adds nothing. DESC applies only to NumeroDichiarazione.
    ''' </summary>
    Public Function OttieniICIDichiarazioni(ByVal lisCF As List(Of String), ByVal anno As String, ByVal filtroCategorie As String) As DataTable
        Dim s As String
        Dim tblDichiarazioniICI As New DataTable

        s = "  SELECT DISTINCT ENT_ICIAnagraficheContribuenti.AnnoDichiarazione," & _
        "ENT_ICIAnagraficheContribuenti.NumeroDichiarazione, " & _
        "ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI, " & _
        "ENT_ICIAnagraficheContribuenti.Cognome, " & _
        "ENT_ICIAnagraficheContribuenti.Nome, "
        s = s & "        ENT_ICIAnagraficheContribuenti.RagioneSociale, " & _
        "ENT_ICIAnagraficheContribuenti.CodiceFiscale, " & _
        "ENT_ICIAnagraficheContribuenti.PartitaIVA "
        s = s & " FROM ENT_ICIDovuto "
        s = s & "      INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIDovuto.CodiceContribuenteICI = ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI "
        s = s & "      INNER JOIN ENT_ICIOggetti ON ENT_ICIDovuto.CodiceOggetto = ENT_ICIOggetti.CodiceOggetto"
        s = s & "                               AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione = ENT_ICIOggetti.AnnoDichiarazione "
        s = s & "                               AND ENT_ICIAnagraficheContribuenti.NumeroDichiarazione = ENT_ICIOggetti.NumeroDichiarazione"


        s = s & " WHERE " + PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")

        s = s & "            AND ENT_ICIDovuto.AnnoImposta=" & DB.fNum(anno)
        s = s & "            AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione<=" & DB.fNum(anno)
        If (filtroCategorie.Trim <> "") Then
            s = s & " AND ENT_ICIOggetti.CodiceCategoriaCatastale IN (" & filtroCategorie & ")"
        End If
        s = s & " ORDER BY AnnoDichiarazione,NumeroDichiarazione DESC"


        DB.ExecQry(s, tblDichiarazioniICI, ConnessionUtilizzare, Nothing)

        Return tblDichiarazioniICI
    End Function

    ''' <summary>
    ''' Returns object and relief rows for every declaration of the codes in tblICIDichiarazioni up
    ''' to anno, or Nothing when that table is empty. Both joins are LEFT JOINs, giving one row per
    ''' relief row, or one row with empty relief columns. With a category filter, the WHERE test on
    ''' ENT_ICIOggetti drops declarations without objects, since a NULL category never satisfies IN.
    ''' </summary>
    Public Function OttieniICIOggettiAgevolazioni(ByVal tblICIDichiarazioni As DataTable, ByVal anno As String, ByVal filtroCategorie As String) As DataTable
        Dim s As String
        Dim tblICIOggettiDich As DataTable = Nothing
        If tblICIDichiarazioni.Rows.Count = 0 Then Return Nothing
        Dim listaCF As List(Of String) = Fn.DatatableToList(Of String)(tblICIDichiarazioni, "CodiceFiscale")

        s = "  SELECT  ENT_ICIAnagraficheContribuenti.AnnoDichiarazione," + _
           "ENT_ICIAnagraficheContribuenti.NumeroDichiarazione," + _
           "ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI," + _
           "ENT_ICIOggetti.CodiceOggetto," + _
           "DenominazioneVia," + _
           "NumeroCivico," + _
           "SezioneCatastale," + _
           "FoglioCatastale," + _
           "Mappale," + _
           "Subalterno," + _
           "CodiceCategoriaCatastale," + _
           "PercentualeDiPossesso," + _
           "RenditaCatastale," + _
           "ENT_ICIOggetti.AbitazionePrincipale," + _
           "ENT_ICIAgevolazioni.CodiceAgevolazione," + _
           "ENT_ICIAgevolazioni.DescrizioneAgevolazione," + _
           DB.fDateR("ENT_ICIAgevolazioni.DataInizio") & " FDataInizio," + _
           DB.fDateR("ENT_ICIAgevolazioni.DataFine") & " FDataFine," + _
           "ENT_ICIAgevolazioni.CodiceFiscaleComodatario "

        s = s & " FROM ENT_ICIAnagraficheContribuenti "
        s = s & "        LEFT JOIN ENT_ICIOggetti ON ENT_ICIAnagraficheContribuenti.AnnoDichiarazione=ENT_ICIOggetti.AnnoDichiarazione AND ENT_ICIAnagraficheContribuenti.NumeroDichiarazione=ENT_ICIOggetti.NumeroDichiarazione "
        s = s & "        LEFT JOIN ENT_ICIAgevolazioni ON ENT_ICIOggetti.CodiceOggetto=ENT_ICIAgevolazioni.CodiceOggetto AND ENT_ICIAgevolazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI "
        s = s & " WHERE " + PreparaFiltroCF(listaCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")
        s = s & "            AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione<=" & DB.fNum(anno)
        If (filtroCategorie.Trim <> "") Then
            s = s & " AND ENT_ICIOggetti.CodiceCategoriaCatastale IN (" & filtroCategorie & ")"
        End If
        s = s & " ORDER BY ENT_ICIOggetti.SezioneCatastale,ENT_ICIOggetti.FoglioCatastale,ENT_ICIOggetti.Mappale,ENT_ICIOggetti.Subalterno "

        DB.ExecQry(s, tblICIOggettiDich, Nothing, Nothing)

        Return tblICIOggettiDich
    End Function

    ''' <summary>
    ''' Builds a parenthesised OR filter on campo for the non-empty codes in lstCF. Example: codes
    ''' X, empty, Y give "(campo=" plus DB.fStr of X, " OR campo=" plus DB.fStr of Y, then " )",
    ''' once the last "OR " is cut by dropping three characters. With no usable code it returns
    ''' "(1=0 )", which matches no row, so queries come back empty rather than unfiltered. Nothing
    ''' entries are skipped as well, since VB compares Nothing as equal to an empty string.
    ''' </summary>
    Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String
        Dim s As String = "("
        Dim isFirstCF As Boolean = False
        For c = 0 To lstCF.Count - 1
            If lstCF(c) <> "" Then
                s = s & campo & "=" & DB.fStr(lstCF(c)) & " OR "
                isFirstCF = True
            End If
        Next
        If Not isFirstCF Then
            s = s & "1=0 "
        Else
            s = s.Substring(0, s.Length - 3)
        End If
        s = s & ")"
        Return (s)
    End Function
    ''' <summary>
    ''' Returns distinct lease contract rows naming a subject whose code is in lisCF, with
    ''' descriptive columns from the lookup tables and ImpCanone as ImportoCanone divided by 100.00.
    ''' Variazione reads 'Con variazione' when a row from either variation table joined, and is
    ''' blank when both variation keys are NULL.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable
        Dim s As String
        Dim tblCatst As New DataTable
        Dim lca As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim ltp As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim loc As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim cmn As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim ltc As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim loo As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim lvc As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim lvs As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim lpi As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

        s = " SELECT DISTINCT " + lca + ".IDDati," + lca + ".Anno, " + loc + ".CodiceFiscale, " + ltp + ".DescrizioneTipoSoggetto, " + loo + ".DescrizioneOggetto, " + lca + ".Numero, " + cmn + ".comune, " + cmn + ".provincia, " + lca + ".Indirizzo, " + DB.fImpR(DB.fCnDbl("ImportoCanone") & "/100.00") + " AS ImpCanone, " + ltc + ".Descrizione, " + DB.fDateR(lca & ".DataInizio") & " AS DataInizio," + DB.fDateR(lca + ".DataFine") & " AS DataFine, "
        s = s & DB.IIf(lvc & ".IDDati IS NULL AND " & lvs & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "
        s = s & " FROM (((((((" + lca
        s = s & "               LEFT JOIN " + loc + " ON " + loc + ".fIDDati = " + lca + ".IDDati)  "
        s = s & "               LEFT JOIN " + cmn + " ON " + cmn + ".codice_catastale = " + lca + ".Comune) "
        s = s & "               LEFT JOIN " + ltp + " ON " + ltp + ".CodiceSoggetto = " + loc + ".TipoSoggetto) "
        s = s & "               LEFT JOIN " + ltc + " ON " + ltc + ".CodiceCanone = " + lca + ".TipoCanone) "
        s = s & "               LEFT JOIN " + loo + "    ON " + lca + ".CodiceOggetto = " + loo + ".CodiceOggetto) "
        s = s & "               LEFT JOIN " + lvc + " ON ((" + lca + ".Anno = " + lvc + ".Anno) "
        s = s & "                                                                             AND  (" + lca + ".Serie = " + lvc + ".Serie) "
        s = s & "                                                                             AND  (" + lca + ".Numero = " + lvc + ".Numero))) "
        s = s & "               LEFT JOIN " + lvs + " ON ((" + loc + ".CodiceFiscale = " + lvs + ".CodiceFiscale) "
        s = s & "                                                                                 AND  (" + loc + ".TipoSoggetto = " + lvs + ".TipoSoggetto) "
        s = s & "                                                                                 AND  (" + loc + ".ProgressivoSoggetto = " + lvs + ".ProgressivoSoggetto) "
        s = s & "                                                                                 AND  (" + loc + ".Numero = " + lvs + ".Numero) "
        s = s & "                                                                                 AND  (" + loc + ".Serie = " + lvs + ".Serie) "
        s = s & "                                                                                 AND  (" + loc + ".Anno = " + lvs + ".Anno)))"
        s = s & "               LEFT JOIN " + lpi + " ON " + lca + ".fidImport=" + lpi + ".IDImport "
        s = s & " WHERE " + PreparaFiltroCF(lisCF, loc & ".CodiceFiscale")
        ' Keeps a row only when no other import with a later DataFile holds the same contract
        ' year, number and Comune for the same code, so each contract comes from its most recent
        ' import. Example: a contract present in two imports keeps only the row whose DataFile is
        ' greater. When the outer row has no import, its NULL DataFile makes the comparison never
        ' true, the count is 0 and the row stays.
        s = s & "  AND  ( SELECT COUNT(*)" & _
                "   FROM ((" & lca & " da" & _
                "               INNER JOIN " & loc & " so ON da.iddati=so.fiddati )" & _
                "               INNER JOIN " & lpi & " li ON da.fIDImport=li.IDImport) WHERE" & _
                "       da.anno=" & lca & ".Anno" & _
                "   AND da.Numero= " + lca + ".Numero" & _
                "   AND so.CodiceFiscale=" & loc & ".CodiceFiscale AND da.Comune=" & lca & ".Comune AND li.DataFile>" + lpi & ".DataFile" & _
                " ) IN (0)"


        DB.ExecQry(s, tblCatst, Nothing, Nothing)

        Return tblCatst
    End Function

    ''' <summary>
    ''' Returns cadastre holdings for the codes as a UNION of CAT_SoggettiPF and CAT_SoggettiPG
    ''' subjects joined through CAT_Titolarita to building data, addresses and identifiers; the
    ''' CAT_SoggettiPG half fills DataNascita with an empty string to keep the columns matched. A
    ''' non-blank filtroIDImportCatasto limits both halves to one import. filtroCategorie is pasted
    ''' into IN (...) as it stands and, being tested on a LEFT JOINed table, drops subjects without
    ''' building rows. Quota is numerator over denominator times 100.
    ''' </summary>
    Public Function OttieniDatiCatasto(ByVal lisCF As List(Of String), ByVal filtroIDImportCatasto As String, ByVal filtroCategorie As String) As DataTable
        Dim s As String
        Dim tblDIchCatasto As New DataTable

        s = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "CAT_SoggettiPF.Nome") & " Denominazione, "
        s = s & "        CAT_SoggettiPF.DataNascita, " & _
            " CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        s = s & "        CAT_FabbricatiDati.Categoria," & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," + DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        s = s & " FROM CAT_SoggettiPF "
        s = s & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        s = s & "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        s = s & "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        s = s & "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        s = s & "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        s = s & " WHERE " + PreparaFiltroCF(lisCF, "CAT_SoggettiPF.CodiceFiscale ")
        If filtroIDImportCatasto.Trim <> "" Then
            s = s & " AND CAT_SoggettiPF.fIDImport=" & DB.fNum(filtroIDImportCatasto)
        End If
        If (filtroCategorie.Trim <> "") Then
            s = s & " AND CAT_FabbricatiDati.Categoria IN (" & filtroCategorie & ")"
        End If

        s = s & "  UNION "

        s = s & "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        s = s & "         '' AS DataNascita, " & _
                " CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        s = s & "         CAT_FabbricatiDati.Categoria," & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," + DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        s = s & " FROM CAT_SoggettiPG "
        s = s & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        s = s & "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        s = s & "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        s = s & "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        s = s & "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        s = s & " WHERE " + PreparaFiltroCF(lisCF, "CAT_SoggettiPG.CodiceFiscale ")
        If filtroIDImportCatasto.Trim <> "" Then
            s = s & " AND CAT_SoggettiPG.fIDImport=" & DB.fNum(filtroIDImportCatasto)
        End If
        If (filtroCategorie.Trim <> "") Then
            s = s & " AND CAT_FabbricatiDati.Categoria IN (" & filtroCategorie & ")"
        End If

        s = s & " ORDER BY "
        s = s & "      CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "

        DB.ExecQry(s, tblDIchCatasto, Nothing, Nothing)

        Return tblDIchCatasto
    End Function

    ''' <summary>
    ''' Returns unit rows for the codes as a UNION of two subject tables, the pnf side giving
    ''' Denominazione directly and the pfa side joining Cognome and Nome; names come from
    ''' Sincronizzazione.MappaTabella. StampaVerifica filters on CF and prints IndirizzoFabbricato,
    ''' SezUrb, Foglio, Numero, Sub and Superficie.
    ''' </summary>
    Public Function OttieniDatiMetrici(ByVal lisCF As List(Of String)) As DataTable
        Dim s As String
        Dim tblDenTarsu As New DataTable

        Dim pnf As String = Sincronizzazione.MappaTabella("Pnf", Sincronizzazione.BancaDati.Tarsu)
        Dim pfa As String = Sincronizzazione.MappaTabella("Pf", Sincronizzazione.BancaDati.Tarsu)
        Dim sog As String = Sincronizzazione.MappaTabella("soggetti", Sincronizzazione.BancaDati.Tarsu)
        Dim uiu As String = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        Dim dic As String = Sincronizzazione.MappaTabella("DatiRichiesta", Sincronizzazione.BancaDati.Tarsu)
        Dim iup As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        Dim iuz As String = Sincronizzazione.MappaTabella("Indirizzo", Sincronizzazione.BancaDati.Tarsu)
        Dim tcf As String = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.Tarsu)
        Dim ubz As String = Sincronizzazione.MappaTabella("Ubicazione", Sincronizzazione.BancaDati.Tarsu)


        ' Each identifier goes through DB.fCnLng and DB.fCnStr when DB.IsNumeric holds and is used
        ' unchanged otherwise; a Denominatore of 0 becomes an empty string. Both halves must keep
        ' this column order, since the UNION and the numeric ORDER BY depend on it.
        s = " SELECT " + sog + ".Uiu_Id," + pnf + ".CF," + pnf + ".Denominazione, " + uiu + ".Categoria, " + tcf + ".Descrizione AS DescrizioneCategoria," + _
             DB.IIf(DB.IsNumeric(iup + ".SezUrb"), DB.fCnStr(DB.fCnLng(iup + ".SezUrb")), iup + ".SezUrb") & " AS SezUrb," + _
             DB.IIf(DB.IsNumeric(iup + ".Foglio"), DB.fCnStr(DB.fCnLng(iup + ".Foglio")), iup + ".Foglio") & " AS Foglio," + _
             DB.IIf(DB.IsNumeric(iup + ".Numero"), DB.fCnStr(DB.fCnLng(iup + ".Numero")), iup + ".Numero") & " AS Numero," + _
             DB.IIf(iup + ".Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric(iup + ".Denominatore"), DB.fCnStr(DB.fCnLng(iup + ".Denominatore")), iup + ".Denominatore"))) & " AS Denominatore," + _
             DB.IIf(DB.IsNumeric(iup + ".Sub"), DB.fCnStr(DB.fCnLng(iup + ".Sub")), iup + ".Sub") & " AS Sub," + _
             uiu + ".Superficie," + _
             DB.Concat(iuz + ".Toponimo", "' '", iuz + ".Denom", "' '", iuz + ".Civico") & " AS IndirizzoFabbricato," + _
             iuz + ".Localita, " + _
             ubz + ".Piano, " + _
             ubz + ".Interno, " + _
             ubz + ".Scala," + _
             pnf + ".Denominazione AS CognomeRicerca,'' AS NomeRicerca " + _
             " FROM ((((((" + _
                 pnf & _
                 " INNER JOIN " & sog & " ON " & pnf & ".Soggetti_Id=" & sog & ".Soggetti_Id )" & _
                 " INNER JOIN " & uiu & " ON " & sog & ".Uiu_Id=" & uiu & ".Uiu_Id)" & _
                 " INNER JOIN " & dic & " ON " & sog & ".IDImport=" & dic & ".IDImport)" & _
                 " LEFT JOIN " & iup & " ON " & sog & ".Uiu_Id = " & iup & ".Uiu_Id)" _
                 & "  LEFT JOIN " & iuz & " ON " & iup & ".Uiu_Id = " & iuz & ".Uiu_Id)" _
                 & "  LEFT JOIN " & tcf & " ON " & uiu & ".Categoria = " & tcf & ".ID)" _
                 & "  LEFT JOIN " & ubz & " ON " & sog & ".Uiu_Id = " & ubz & ".Uiu_Id " _
             & " WHERE   " + PreparaFiltroCF(lisCF, pnf + ".CF")
        s = s & " UNION "
        s = s & " SELECT " + sog + ".Uiu_Id," + pfa + ".CF," + DB.Concat(pfa + ".Cognome", "' '", pfa + ".Nome") + " AS Denominazione, " + uiu + ".Categoria, " + tcf + ".Descrizione AS DescrizioneCategoria," + _
                 DB.IIf(DB.IsNumeric(iup + ".SezUrb"), DB.fCnStr(DB.fCnLng(iup + ".SezUrb")), iup + ".SezUrb") & " AS SezUrb," + _
                 DB.IIf(DB.IsNumeric(iup + ".Foglio"), DB.fCnStr(DB.fCnLng(iup + ".Foglio")), iup + ".Foglio") & " AS Foglio," + _
                 DB.IIf(DB.IsNumeric(iup + ".Numero"), DB.fCnStr(DB.fCnLng(iup + ".Numero")), iup + ".Numero") & " AS Numero," + _
                 DB.IIf(iup + ".Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric(iup + ".Denominatore"), DB.fCnStr(DB.fCnLng(iup + ".Denominatore")), iup + ".Denominatore"))) & " AS Denominatore," + _
                 DB.IIf(DB.IsNumeric(iup + ".Sub"), DB.fCnStr(DB.fCnLng(iup + ".Sub")), iup + ".Sub") & " AS Sub," + _
                 uiu + ".Superficie, " + _
                 DB.Concat(iuz + ".Toponimo", "' '", iuz + ".Denom", "' '", iuz + ".Civico") & " AS IndirizzoFabbricato," + _
                 iuz + ".Localita, " + _
                 ubz + ".Piano, " + _
                 ubz + ".Interno, " + _
                 ubz + ".Scala," + _
                 pfa + ".Cognome AS CognomeRicerca," + _
                 pfa + ".Nome AS NomeRicerca  " + _
                 " FROM ((((((" + _
                     pfa & _
                     " INNER JOIN " & sog & " ON " & pfa & ".Soggetti_Id=" & sog & ".Soggetti_Id )" & _
                     " INNER JOIN " & uiu & " ON " & sog & ".Uiu_Id=" & uiu & ".Uiu_Id)" & _
                     " INNER JOIN " & dic & " ON " & sog & ".IDImport=" & dic & ".IDImport)" & _
                     " LEFT JOIN " & iup & " ON " & sog & ".Uiu_Id = " & iup & ".Uiu_Id)" _
                     & "  LEFT JOIN " & iuz & " ON " & iup & ".Uiu_Id = " & iuz & ".Uiu_Id)" _
                     & "  LEFT JOIN " & tcf & " ON " & uiu & ".Categoria = " & tcf & ".ID)" _
                     & "  LEFT JOIN " & ubz & " ON " & sog & ".Uiu_Id = " & ubz & ".Uiu_Id " _
                 & " WHERE   " + PreparaFiltroCF(lisCF, pfa + ".CF")


        ' Positions map to 2 CF, 6 SezUrb, 7 Foglio, 8 Numero, 9 Denominatore, 10 Sub, so rows
        ' come grouped by code and then by identifier.
        s = s & " ORDER BY 2,6,7,8,9,10"

        DB.ExecQry(s, tblDenTarsu, ConnessionUtilizzare, Nothing)

        Return tblDenTarsu
    End Function

    ''' <summary>
    ''' Returns TARSU returns up to the given year for the codes, ordered by code and year, or
    ''' Nothing for an empty list. CodiceFiscale feeds both the per-code filter in StampaVerifica
    ''' and the code list of OttieniTarsuOggetti; AnnoDenuncia, NumeroDenuncia and
    ''' CodiceContribuenteTARSU key the object lookup.
    ''' </summary>
    Public Function OttieniTarsuDenunce(ByVal lisCF As List(Of String), ByVal anno As String) As DataTable
        Dim s As String
        Dim tblDenunce As DataTable = Nothing
        If lisCF.Count = 0 Then Return Nothing

        s = "  SELECT ENT_TARSUDenunce.AnnoDenuncia" & _
        ",ENT_TARSUDenunce.NumeroDenuncia" & _
        ",ENT_TARSUDenunce.CodiceContribuenteTARSU," & _
        DB.fDateR("ENT_TARSUDenunce.DataDenuncia") & " FDataDenuncia," & _
        DB.fDateR("ENT_TARSUDenunce.DataVariazioneDenuncia") & " AS FDataVariazioneDenuncia ," & _
        DB.fDateR("ENT_TARSUDenunce.DataFineDenuncia") & " AS FDataFineDenuncia,  "
        s = s & "        ENT_TARSUDenunce.DescrizioneVecchiaVariazioneCessazione," & _
        "ENT_TARSUDenunce.CodiceOggetto," & _
        "ENT_TARSUDenunce.SuperficieDichiarata," & _
        "ENT_TARSUDenunce.SuperficieAccertata," & _
        "ENT_TARSUDenunce.AttivitaEconomica," & _
        "ENT_TARSUDenunce.DescrizioneAttivita,"
        s = s & "        ENT_TARSUDenunce.NumeroOccupanti," & _
        "ENT_TARSUDenunce.TipoEsenzioneRiduzione," & _
        "ENT_TARSUDenunce.DescrizioneEsenzioneRiduzione,"
        s = s & "        ENT_TARSUAnagraficheContribuenti.RagioneSociale," & _
        "ENT_TARSUAnagraficheContribuenti.PartitaIVA," & _
        "ENT_TARSUAnagraficheContribuenti.CodiceFiscale," & _
        "ENT_TARSUAnagraficheContribuenti.Cognome," & _
        "ENT_TARSUAnagraficheContribuenti.Nome," & _
        DB.fDateR("ENT_TARSUAnagraficheContribuenti.DataNascita") & " FDataNascita," & _
        "DescrizioneEsenzioneRiduzione "

        s = s & " FROM ENT_TARSUDenunce "
        s = s & "        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU= ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
        s = s & " WHERE   " + PreparaFiltroCF(lisCF, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale")
        s = s & "        AND  ENT_TARSUDenunce.AnnoDenuncia<=" & DB.fNum(anno)
        s = s & " ORDER BY ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUDenunce.AnnoDenuncia "


        DB.ExecQry(s, tblDenunce, ConnessionUtilizzare, Nothing)

        Return tblDenunce
    End Function

    ''' <summary>
    ''' Returns every column of RLO_DatiContabili rows joined to their holders, for reference years
    ''' up to anno and holders in lisCF, or Nothing for an empty list. StampaVerifica reads
    ''' CFIntestatarioRuolo, AnnoRiferimento, CodiceTributo, Imposta and InformazioniCartella by
    ''' name from this result.
    ''' </summary>
    Public Function OttieniRuoloTarsu(ByVal lisCF As List(Of String), ByVal anno As String) As DataTable
        Dim s As String
        Dim tblRuolo As DataTable = Nothing
        If lisCF.Count = 0 Then Return Nothing

        s = "  SELECT * "

        s = s & " FROM RLO_DatiContabili "
        s = s & "        INNER JOIN  RLO_Intestatario ON RLO_DatiContabili.CodicePartita= RLO_Intestatario.CodicePartita "


        ' Matching on fIDImport as well keeps holders of one import from pairing with accounting
        ' rows of another import that share the same CodicePartita.
        s = s & "                                    AND RLO_DatiContabili.fIDImport= RLO_Intestatario.fIDImport" + _
                    " WHERE RLO_DatiContabili.AnnoRiferimento<=" & DB.fNum(anno)
        s = s & "        AND " + PreparaFiltroCF(lisCF, "RLO_Intestatario.CFIntestatarioRuolo")

        s = s & " ORDER BY RLO_Intestatario.CFIntestatarioRuolo,RLO_DatiContabili.AnnoRiferimento "


        DB.ExecQry(s, tblRuolo, ConnessionUtilizzare, Nothing)

        Return tblRuolo
    End Function

    ''' <summary>
    ''' Returns candidate pairs (ANA_COD_FIS, ANA_COD_FIS_CONIUGE) for the year as a UNION of two
    ''' sets, both requiring non-blank codes after trimming. UNION removes exact duplicates but
    ''' keeps both directions of a pair, which ControllaCoppiaAnalizzata then skips.
    ''' </summary>
    Public Function RicercaCoppieDaAnalizzareAccertare(ByVal anno As String) As DataTable
        Dim sql As String
        Dim tblCoppie As New DataTable

        ' First set: the partner has a row for the year naming this person back with a different
        ' ANA_NUM_FAM, and no such reciprocal row shares this person's ANA_NUM_FAM. Example: X in
        ' family 10 and Y in family 20 naming each other give (X,Y) and (Y,X); if Y also had a
        ' reciprocal row in family 10, the pair is left out.
        sql = "   (SELECT DISTINCT  ANA_COD_FIS,ANA_COD_FIS_CONIUGE "
        sql = sql & "  FROM ENT_AnagrafeResidenti "
        sql = sql & "  WHERE ANA_ANNO_ANAGRAFICA = " & DB.fNum(anno)
        sql = sql & "        AND LTRIM(RTRIM(ISNULL(ANA_COD_FIS_CONIUGE,'')))<>''"
        sql = sql & "        AND LTRIM(RTRIM(ISNULL(ANA_COD_FIS,'')))<>''"
        sql = sql & "        AND ("
        sql = sql & "                SELECT COUNT(*)"
        sql = sql & "                FROM ENT_AnagrafeResidenti earconiug"
        sql = sql & "                WHERE earconiug.ANA_ANNO_ANAGRAFICA = " & DB.fNum(anno)
        sql = sql & "                  AND earconiug.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS_CONIUGE "
        sql = sql & "                  AND earconiug.ANA_COD_FIS_CONIUGE=ENT_AnagrafeResidenti.ANA_COD_FIS "
        sql = sql & "                  AND earconiug.ANA_NUM_FAM<>ENT_AnagrafeResidenti.ANA_NUM_FAM"
        sql = sql & "            )>0"
        sql = sql & "        AND ("
        sql = sql & "                SELECT COUNT(*)"
        sql = sql & "                FROM ENT_AnagrafeResidenti earconiug"
        sql = sql & "                WHERE earconiug.ANA_ANNO_ANAGRAFICA = " & DB.fNum(anno)
        sql = sql & "                  AND earconiug.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS_CONIUGE "
        sql = sql & "                  AND earconiug.ANA_COD_FIS_CONIUGE=ENT_AnagrafeResidenti.ANA_COD_FIS "
        sql = sql & "                  AND earconiug.ANA_NUM_FAM=ENT_AnagrafeResidenti.ANA_NUM_FAM"
        sql = sql & "            )=0"
        sql = sql & " )UNION( "
        ' Second set: the named partner has no register row at all for the year, and VEDOVA and
        ' VEDOVO are excluded; the NOT IN test also leaves out rows whose ANA_DES_STATO_CIV is
        ' NULL.
        sql = sql & "  SELECT DISTINCT  ANA_COD_FIS,ANA_COD_FIS_CONIUGE  "
        sql = sql & "  FROM ENT_AnagrafeResidenti "
        sql = sql & "  WHERE ANA_ANNO_ANAGRAFICA = " & DB.fNum(anno)
        sql = sql & "        AND LTRIM(RTRIM(ISNULL(ANA_COD_FIS_CONIUGE,'')))<>''"
        sql = sql & "        AND LTRIM(RTRIM(ISNULL(ANA_COD_FIS,'')))<>''"
        sql = sql & "        AND ("
        sql = sql & "            SELECT COUNT(*)"
        sql = sql & "            FROM ENT_AnagrafeResidenti earc"
        sql = sql & "            WHERE earc.ANA_COD_FIS = ENT_AnagrafeResidenti.ANA_COD_FIS_CONIUGE "
        sql = sql & "                AND earc.ANA_ANNO_ANAGRAFICA = " & DB.fNum(anno)
        sql = sql & "            )=0"
        sql = sql & "        AND ANA_DES_STATO_CIV NOT IN ('VEDOVA','VEDOVO')"
        sql = sql & ")"

        DB.ExecQry(sql, tblCoppie, ConnessionUtilizzare, Nothing)

        Return (tblCoppie)
    End Function

    ''' <summary>
    ''' Raised once per candidate row by AvviaVerifica, before the row is examined and on the thread
    ''' running the report; handlers can read ProgressoCorrente and NumeroRecordElaborare for the
    ''' current state.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' No parameters: progress values travel through the class properties rather than through event
    ''' arguments.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
End Class
