' Builds a semicolon-separated report that cross-checks each company from a business-registry
' search against several local data sources: leases, electricity and gas utilities, ICI
' declarations, TARSU objects, the TARSU roll, the cadastre and metric data.
' AvviaVerificaPartiteIVA drives the run. It opens the connection held in ConnessionUtilizzare,
' loads the search result and the optional exclude and include lists, and then handles each record
' in turn. For each record it builds one comma-separated list of identifiers, and every Ottieni*
' query embeds that list in an SQL IN clause. The result tables go to
' ControllaPersonaFisicaBancheDati for classification and to StampaVerifica for writing. Progress
' counters and the cancel flag are instance fields that listeners read on each
' AvanzamentoElaborazione event. Annulla takes effect only after a record has been written, and a
' failure on one record is counted and logged to a separate file while the loop goes on.
Imports System.Data.SqlClient
Imports System.IO
Imports GenericFormsExportManager
Imports ICSharpCode.SharpZipLib.Zip
Imports GenericFormsExportManager.ExportManager
''' <summary>
''' Holds the state of one verification run: the connection, the progress counters, the error count
''' and the cancel flag. AvviaVerificaPartiteIVA resets and reuses these fields, so two runs started
''' on the same instance at the same time would share them.
''' </summary>
Public Class Report09AnalisiSoggettiPIVA
    ''' <summary>
    ''' Assigned at the start of AvviaVerificaPartiteIVA and passed to most lookup queries. That
    ''' method closes it at the normal end, on cancellation and when setup fails.
    ''' </summary>
    Private mConnessioneUtilizzare As Data.Common.DbConnection
    ''' <summary>
    ''' Set only by Annulla and cleared at the start of each run. The loop reads it only after a
    ''' record's report lines are written, so records skipped by the lists or ending in an error do
    ''' not check it.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Counts records whose processing threw an exception. It is reset to 0 before the loop and
    ''' incremented in the per-record Catch.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' Position of the record being processed, counted from 1. It is incremented before the
    ''' progress event, so the first event sees 1.
    ''' </summary>
    Private mProgressoCorrente As Integer
    ''' <summary>
    ''' Total rows returned by the registry search, set before the loop. Together with
    ''' ProgressoCorrente it lets a listener compute the completed fraction, for example 25 of 200.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Sequence number written as the first column of every report line. It grows only for records
    ''' that reach StampaVerifica, so records excluded by the lists or failing earlier do not
    ''' consume a number.
    ''' </summary>
    Private mProgressivoVerifica As Integer
    ''' <summary>
    ''' Flow codes that select the registry RicercaPIVAOperanti searches. The first character of the
    ''' filtroIDImport argument of AvviaVerificaPartiteIVA is compared with these values.
    ''' </summary>
    Public Structure TipoFlusso
        Shared Sub New()
        End Sub
        ''' <summary>
        ''' Selects the ordinary registry, PartiteIVA.Ricerca.
        ''' </summary>
        Public Shared ReadOnly PartitaIVA As String = "P"
        ''' <summary>
        ''' Selects the bankruptcy registry, PartiteIVAStatoFallimentare.Ricerca.
        ''' </summary>
        Public Shared ReadOnly PartitaIVAFallite As String = "F"

    End Structure
    ''' <summary>
    ''' Takes no arguments, so listeners read ProgressoCorrente and NumeroRecordElaborare from the
    ''' instance instead.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    ''' <summary>
    ''' Raised once per search row before any filtering, so excluded records also advance the
    ''' progress. RaiseEvent runs the handlers synchronously on the thread doing the work.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato
    ''' <summary>
    ''' Any value set by a caller is replaced when AvviaVerificaPartiteIVA opens its own connection.
    ''' </summary>
    Public Property ConnessionUtilizzare As Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property
    ''' <summary>
    ''' Public setter, but AvviaVerificaPartiteIVA sets it to 0 at the start of the loop anyway.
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
    ''' Only raises the flag. The running loop notices it after finishing the current written
    ''' record, then closes both writers and the connection and returns.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub
    ' ------------------------------------------------------------
    ' <summary>
    ' Permette di consentire l'avanzamento dell'elaborazione
    ' all'utente mentre esegue un'azione
    ' </summary>
    ' ------------------------------------------------------------
    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            ' Written by the loop before each progress event; a value set from outside is
            ' overwritten on the next row.
            mProgressoCorrente = value
        End Set
    End Property
    Public Property NumeroRecordElaborare As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            ' Set once per run from the row count of the search result.
            mNumeroRecordElaborare = value
        End Set
    End Property
    Public Property ProgressivoVerifica As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            ' Incremented by the loop just before StampaVerifica, which reads it for every line it
            ' writes.
            mProgressivoVerifica = value
        End Set
    End Property
    ''' <summary>
    ''' Reads one identifier per line from a text file into a new list. The ByRef parameter is
    ''' always replaced, so whatever list the caller passed is discarded. A blank file name gives an
    ''' empty list, which AvviaVerificaPartiteIVA treats as "no filter".
    ''' </summary>
    Public Sub InizializzaAziendeEscludereIncludereElaborazione(ByVal fileName As String, ByRef elencoAE As System.Collections.Generic.List(Of String))
        ' Created before the file-name check, so even with no file the caller gets a non-Nothing
        ' list and can test Count directly.
        elencoAE = New System.Collections.Generic.List(Of String)
        If fileName.Trim <> "" Then
            ' The Using block closes the reader even when a read fails. The exception itself
            ' propagates to AvviaVerificaPartiteIVA's setup Catch.
            Using readerAziende As New StreamReader(fileName)
            Do Until readerAziende.EndOfStream


                Dim nuovoRecord As String = readerAziende.ReadLine()
                ' Blank lines are skipped. Non-blank lines are stored untrimmed, and
                ' ControllaCFPIVAPresenteInLista trims both sides when comparing.
                If nuovoRecord.Trim <> "" Then

                    ' Values shorter than 11 characters are left-padded with zeros, the usual
                    ' length of a numeric VAT number. For example, "1234567" becomes
                    ' "00001234567". Longer entries such as 16-character fiscal codes pass
                    ' unchanged.
                    If nuovoRecord.Length < 11 Then
                        nuovoRecord = nuovoRecord.PadLeft(11, "0"c)
                    End If
                    elencoAE.Add(nuovoRecord)
                End If
            Loop
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Scans the whole list and returns True when either identifier equals an entry, ignoring case
    ''' and surrounding spaces. An empty cf or piva never matches, so a record with both empty is
    ''' never found. The cost is linear in the list size for every record checked.
    ''' </summary>
    Public Function ControllaCFPIVAPresenteInLista(ByVal cf As String, ByVal piva As String, ByVal elencoAE As System.Collections.Generic.List(Of String)) As Boolean
        For Each elementoLista As String In elencoAE
            ' Example: the entry " abc12 " matches cf "ABC12" because both sides are trimmed and
            ' lower-cased.
            If cf.Trim <> "" AndAlso elementoLista.Trim.ToLower = cf.Trim.ToLower Then
                Return True
            End If
            ' Checked for each entry after the cf test, so the first entry matching either
            ' identifier ends the search.
            If piva.Trim <> "" AndAlso elementoLista.Trim.ToLower = piva.Trim.ToLower Then
                Return True
            End If
        Next
        ' Reached on an empty list or when nothing matched.
        Return False
    End Function
    ''' <summary>
    ''' Runs one complete verification. filtroIDImport packs two values: its first character is the
    ''' flow code and the rest is the import id. For example, "P15" searches the ordinary registry
    ''' restricted to import "15", and "F15" searches the bankruptcy registry. Setup failures close
    ''' the writers and the connection and are rethrown; failures on a single record are only
    ''' counted and logged.
    ''' </summary>
    Public Sub AvviaVerificaPartiteIVA(ByVal fileElencoAziendeEscludere As String, ByVal fileElencoAziendeIncludere As String,
                                       ByVal IDImportCatasto As String, _
                                       ByVal filtroDitteIndividuali As Boolean, _
                                       ByVal filtroEscludiDenominazioneLike As String, _
                                       ByVal filtroCodFiscalePiva As String, _
                                       ByVal filtroIDImport As String, _
                                       ByVal fileOutput As String)
        ' Filled with the entries to exclude. It stays empty when no exclusion file is given.
        Dim elencoAz As New System.Collections.Generic.List(Of String)
        ' Filled with the only entries to keep. An empty list lets every non-excluded record
        ' through.
        Dim elencoAzIncludere As New System.Collections.Generic.List(Of String)
        ' The report file is overwritten rather than appended (append = False) and written with
        ' Encoding.Default.
        Dim swLog As New System.IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        Dim swLogDettaglioCancellazioni As System.IO.StreamWriter
        ' The error log path is the LOG folder plus the report's base name. For example, report
        ' "out\verifica.csv" gives "LOG\verifica.log". It is opened before the Try, so setup
        ' failures can close it.
        swLogDettaglioCancellazioni = Fn.CreateStreamWriter("LOG\" & System.IO.Path.GetFileNameWithoutExtension(fileOutput) & ".log")


        ' Remains Nothing only when the search throws. In that case the Catch rethrows, so the
        ' loop below always starts with a table.
        Dim tblPartiteIVA As DataTable = Nothing
        ' Cleared here so a cancel from an earlier run does not stop this one.
        mElaborazioneAnnullata = False
        Try
            ' A new connection for every run, replacing any earlier value. The lease, utility,
            ' ICI, TARSU and metric queries all use it.
            ConnessionUtilizzare = DB.GetNewConnection
            ' Splits filtroIDImport as described above: Substring(1) is the import id and
            ' Substring(0, 1) is the flow code.
            tblPartiteIVA = RicercaPIVAOperanti(filtroDitteIndividuali, filtroEscludiDenominazioneLike, filtroCodFiscalePiva, filtroIDImport.Substring(1), filtroIDImport.Substring(0, 1))
            ' Exclusion list first, then the inclusion list. A blank file name leaves the matching
            ' list empty.
            InizializzaAziendeEscludereIncludereElaborazione(fileElencoAziendeEscludere, elencoAz)
            InizializzaAziendeEscludereIncludereElaborazione(fileElencoAziendeIncludere, elencoAzIncludere)
        Catch
            ' Both writers and the connection are closed before rethrowing, so a failed setup does
            ' not keep the files or the connection open.
            swLogDettaglioCancellazioni.Close()
            swLog.Close()
            ' Guarded because the failure may come from DB.GetNewConnection itself, before any
            ' connection exists.
            If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try
        ' Counters are reset here so an instance reused for another run starts from zero.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = tblPartiteIVA.Rows.Count
        ProgressivoVerifica = 0
        ' Rows are visited in the order the registry search returned them.
        For cont = 0 To tblPartiteIVA.Rows.Count - 1
            ' The Try covers one record, so an exception ends only that record and the loop moves
            ' on to the next.
            Try
                ' Incremented for every row, including rows skipped later. A complete run
                ' therefore ends with ProgressoCorrente equal to NumeroRecordElaborare.
                ProgressoCorrente = ProgressoCorrente + 1
                RaiseEvent AvanzamentoElaborazione()
                ' Exclusion is tested before inclusion, so a record listed in both files is
                ' excluded.
                If elencoAz.Count > 0 Then
                    ' Both values are trimmed before matching. They are read directly from the
                    ' registry row, before any quoting.
                    If ControllaCFPIVAPresenteInLista(tblPartiteIVA.Rows(cont)("C-FISCALE").ToString.Trim, tblPartiteIVA.Rows(cont)("PARTITA-IVA").ToString.Trim, elencoAz) Then
                        Continue For
                    End If
                End If
                ' Applied only when an inclusion list was loaded. Then records missing from it are
                ' skipped without writing anything.
                If elencoAzIncludere.Count > 0 Then
                    If Not ControllaCFPIVAPresenteInLista(tblPartiteIVA.Rows(cont)("C-FISCALE").ToString.Trim, tblPartiteIVA.Rows(cont)("PARTITA-IVA").ToString.Trim, elencoAzIncludere) Then
                        Continue For
                    End If
                End If


                ' Each record gets fresh tables. Nothing from the previous record carries over to
                ' the report.
                Dim tblLocazioni As Data.DataTable = Nothing
                Dim tblTarsuOggetti As Data.DataTable = Nothing
                Dim tblICI As Data.DataTable = Nothing
                Dim tblUtenze As Data.DataTable = Nothing
                Dim tblTarsuRuolo As Data.DataTable = Nothing
                Dim tblCatasto As Data.DataTable = Nothing
                Dim tblDatiMetrici As Data.DataTable = Nothing


                ' Will hold the IN-list body shared by all lookups. Example: VAT "12345678901" and
                ' fiscal code "98765432109" give the DB.fStr form of the VAT, a comma, then the
                ' DB.fStr form of the code.
                Dim cfpiva = ""
                ' Filled from the lease lookup. It holds either the owners' codes or the
                ' placeholder '-1'.
                Dim locazioneProprietarioCfPiva = ""
                Dim locazionePersonaFisica As Boolean = False
                ' Set when either the cadastre or the metric lookup had to use the lease owners
                ' instead of the subject.
                Dim cercaCatastoPerProprietarioDiLocazione As Boolean = False
                ' The VAT number comes first in the list when present.
                If tblPartiteIVA.Rows(cont)("PARTITA-IVA").ToString.Trim <> "" Then
                    cfpiva &= DB.fStr(tblPartiteIVA.Rows(cont)("PARTITA-IVA").ToString)
                End If
                If tblPartiteIVA.Rows(cont)("C-FISCALE").ToString.Trim <> "" Then
                    ' A comma is added only when a VAT entry is already in the list, so a record
                    ' with only a fiscal code produces a single entry.
                    cfpiva &= If(cfpiva.Trim <> "", ",", "") & DB.fStr(tblPartiteIVA.Rows(cont)("C-FISCALE").ToString)
                End If

                ' The registry subject is flagged as a natural person when its trimmed fiscal code
                ' has 16 characters. StampaVerifica combines this flag with the result of the
                ' source check.
                locazionePersonaFisica = tblPartiteIVA.Rows(cont)("C-FISCALE").ToString.Trim.Length = 16

                ' A record with neither identifier cannot be looked up. The exception is counted
                ' and logged by the Catch, and no report lines are written for it.
                If cfpiva.Trim = "" Then
                    Throw New Exception("Codice Fiscale/P.IVA non presente")
                End If

                ' Leases are fetched first because the owner lookup needs these rows and also
                ' writes CFPIVAProprietario into them before StampaVerifica prints them.
                tblLocazioni = OttieniDatiLocazioni(cfpiva)
                ' Returns the owners' quoted codes, or '-1' when no owner was found. The two
                ' fallbacks below test for '-1'.
                locazioneProprietarioCfPiva = OttieniLocazioneCfPIVAProprietario(tblLocazioni)
                ' The utility, ICI, TARSU object and TARSU roll lookups all use only the subject's
                ' own identifiers; they have no owner fallback.
                tblUtenze = OttieniDatiUtenze(cfpiva)
                tblICI = OttieniImmobiliICI(cfpiva)
                tblTarsuOggetti = OttieniTarsuOggetti(cfpiva)
                tblTarsuRuolo = OttieniRuoloTarsu(cfpiva)
                ' IDImportCatasto restricts the cadastre rows to one import. A blank value
                ' searches every import.
                tblCatasto = OttieniDatiCatasto(cfpiva, IDImportCatasto)
                ' Fallback: when the subject itself owns no cadastre property but lease owners
                ' exist, the owners' properties are loaded instead and the record is marked for
                ' the report.
                If tblCatasto.Rows.Count = 0 And locazioneProprietarioCfPiva <> "'-1'" Then
                    cercaCatastoPerProprietarioDiLocazione = True
                    tblCatasto = OttieniDatiCatasto(locazioneProprietarioCfPiva, IDImportCatasto)
                End If
                ' Metric data is looked up for the subject first, in the same way as the cadastre.
                tblDatiMetrici = OttieniDatiMetrici(cfpiva)
                ' The same owner fallback for metric data. It sets the same flag, so the report
                ' cannot tell which of the two lookups used it.
                If tblDatiMetrici.Rows.Count = 0 And locazioneProprietarioCfPiva <> "'-1'" Then
                    cercaCatastoPerProprietarioDiLocazione = True
                    tblDatiMetrici = OttieniDatiMetrici(locazioneProprietarioCfPiva)
                End If

                ' Runs after the fallbacks, so 16-character codes found among the lease owners'
                ' cadastre or metric rows also count.
                Dim cfpersonafisicaTrovatoBancheDati = ControllaPersonaFisicaBancheDati(tblLocazioni, tblUtenze, tblICI, tblTarsuOggetti, tblTarsuRuolo, tblCatasto, tblDatiMetrici)

                ' Incremented just before writing, so every line of this record carries the same
                ' number.
                ProgressivoVerifica = ProgressivoVerifica + 1
                ' Writes the title and data lines for the record, then one section for each source
                ' that returned rows.
                StampaVerifica(swLog, tblPartiteIVA.Rows(cont), tblLocazioni, tblUtenze, tblICI, tblTarsuOggetti, tblTarsuRuolo, tblCatasto, tblDatiMetrici, locazionePersonaFisica, cfpersonafisicaTrovatoBancheDati, cercaCatastoPerProprietarioDiLocazione)

                ' The only cancellation check. It is reached after a record's lines are written,
                ' so at most the current record finishes after Annulla.
                If ElaborazioneAnnullata Then
                    swLogDettaglioCancellazioni.Close()
                    swLog.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                ' Counted so the caller can report how many records failed.
                NumeroErrori = NumeroErrori + 1
                ' Logs the 0-based loop index and the VAT number with the message. Lines
                ' StampaVerifica already wrote for this record stay in the report.
                swLogDettaglioCancellazioni.WriteLine("Errore durante l'elaborazione della partita IVA " & cont.ToString & " P.IVA: " & tblPartiteIVA.Rows(cont)("PARTITA-IVA").ToString & ", Err:" & ex.Message)
            End Try
        Next
        ' Normal end: both files are flushed and closed, and the connection is released.
        swLogDettaglioCancellazioni.Close()
        swLog.Close()
        ConnessionUtilizzare.Close()

    End Sub
    ''' <summary>
    ''' Returns True as soon as any identifier column in any of the seven tables holds 16 characters
    ''' after trimming. The tables are scanned in a fixed order and the first hit stops the scan.
    ''' With no such value anywhere the result is False.
    ''' </summary>
    Public Function ControllaPersonaFisicaBancheDati(ByVal tblLocazioni As DataTable, ByVal tblUtenze As DataTable, ByVal tblOggettiIci As DataTable, ByVal tblOggettiTarsu As DataTable, ByVal tblTarsuRuolo As DataTable, ByVal tblCatasto As DataTable, ByVal tblDatiMetrici As DataTable) As Boolean
        ' Leases: the subject's code column of each contract row.
        For Each rigaLocazione As DataRow In tblLocazioni.Rows
            If rigaLocazione("CodiceFiscale").ToString.Trim.Length = 16 Then Return True
        Next
        ' Utilities: the holder's code, for both electricity and gas rows.
        For Each rigaUtenza As DataRow In tblUtenze.Rows
            If rigaUtenza("CodiceFiscaleTitolare").ToString.Trim.Length = 16 Then Return True
        Next
        For Each rigaIci As DataRow In tblOggettiIci.Rows
            If rigaIci("CodiceFiscale").ToString.Trim.Length = 16 Then Return True
        Next
        For Each rigaTarsu As DataRow In tblOggettiTarsu.Rows
            ' For TARSU objects the PartitaIVA column also counts when it holds 16 characters, not
            ' only CodiceFiscale.
            If rigaTarsu("CodiceFiscale").ToString.Trim.Length = 16 Or rigaTarsu("PartitaIVA").ToString.Trim.Length = 16 Then Return True
        Next
        For Each rigaTarsuRuolo As DataRow In tblTarsuRuolo.Rows
            ' TARSU roll: the roll holder's code.
            If rigaTarsuRuolo("CFIntestatarioRuolo").ToString.Trim.Length = 16 Then Return True
        Next
        ' Cadastre rows may belong to the lease owners when the fallback was used.
        For Each rigaCatasto As DataRow In tblCatasto.Rows
            If rigaCatasto("CodiceFiscale").ToString.Trim.Length = 16 Then Return True
        Next
        ' Metric rows may likewise come from the owner fallback.
        For Each rigaMetrici As DataRow In tblDatiMetrici.Rows
            If rigaMetrici("CF").ToString.Trim.Length = 16 Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns the first non-blank activity description, following the ORDER BY of
    ''' OttieniTarsuOggetti. Nothing or a table with no description gives an empty string.
    ''' </summary>
    Public Function TarsuOttieniAttivita(ByVal tbl As DataTable) As String
        If tbl IsNot Nothing Then
            For Each row As DataRow In tbl.Rows
                If row("DescrizioneAttivita").ToString.Trim <> "" Then
                    Return row("DescrizioneAttivita").ToString.Trim
                End If
            Next
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Compares every pair of rows and returns False as soon as two non-blank descriptions differ,
    ''' ignoring case and surrounding spaces. Blank descriptions are ignored. For example, "Bar", "
    ''' bar" and "" give True, while "Bar" and "Shop" give False. The cost is quadratic in the
    ''' number of rows.
    ''' </summary>
    Public Function TarsuAttivitaUnica(ByVal tbl As DataTable) As Boolean
        If tbl IsNot Nothing Then
            ' With zero or one row the upper bound Rows.Count - 2 is negative, so the loop does
            ' not run and the result is True. A Nothing table also gives True.
            For cont = 0 To tbl.Rows.Count - 2
                For cont2 = cont + 1 To tbl.Rows.Count - 1
                    ' And evaluates both sides. Only pairs where both descriptions are non-blank
                    ' are compared.
                    If tbl.Rows(cont)("DescrizioneAttivita").ToString.Trim <> "" And tbl.Rows(cont2)("DescrizioneAttivita").ToString.Trim <> "" Then
                        If tbl.Rows(cont)("DescrizioneAttivita").ToString.Trim.ToLower <> tbl.Rows(cont2)("DescrizioneAttivita").ToString.Trim.ToLower Then
                            Return False
                        End If
                    End If
                Next
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' Finds the address from the residents registry for either identifier. A missing identifier is
    ''' replaced by the '-1' placeholder, so the IN list always has two entries. The query is run
    ''' without ConnessionUtilizzare.
    ''' </summary>
    Public Function OttieniResidenzaAnagrafica(ByVal cf As String, ByVal piva As String) As String
        Dim tbl As DataTable = Nothing
        Dim qry = "  SELECT [ANA_INDIRIZZO] "
        qry &= " FROM [ENT_AnagrafeResidenti]"
        qry &= " WHERE [ANA_COD_FIS] IN ("
        If cf.Trim <> "" Then
            qry &= DB.fStr(cf)
        Else
            qry &= "'-1'"
        End If
        qry &= ","
        If piva.Trim <> "" Then
            qry &= DB.fStr(piva)
        Else
            qry &= "'-1'"
        End If
        qry &= " )"
        ' Newest registry year first, so row 0 holds the most recent address when several years
        ' match.
        qry &= " ORDER BY [ANA_ANNO_ANAGRAFICA] DESC"
        DB.ExecQry(qry, tbl)
        ' Returns an empty string when neither identifier is in the registry.
        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)("ANA_INDIRIZZO").ToString
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Writes one record's block. First comes a title line (T) and a data line (D) for the registry
    ''' record. Then, for each source table with rows, a T line of column titles followed by one D
    ''' line per row. Every line starts with ProgressivoVerifica, the T/D marker, a section code and
    ''' the subject type, so the file can be split by record and by section.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As StreamWriter, ByVal rigaPiva As DataRow, ByVal tblLocazioni As DataTable, ByVal tblUtenze As DataTable, ByVal tblOggettiIci As DataTable, ByVal tblOggettiTarsu As DataTable, ByVal tblTarsuRuolo As DataTable, ByVal tblCatasto As DataTable, ByVal tblDatiMetrici As DataTable, ByVal personaFisica As Boolean, ByVal personaFisicaBancheDati As Boolean, ByVal ricercaImmobiliPerProprietariLocazione As Boolean)
        ' "PERS. FIS." appears only when the registry code has 16 characters and a 16-character
        ' code was also found in the sources. Every other combination prints "PERS. GIUR.".
        Dim tipoSogg As String = If(personaFisica And personaFisicaBancheDati, "PERS. FIS.", "PERS. GIUR.")
        ' Counts TARSU objects whose AttivitaEconomica equals "s" after lower-casing, without
        ' trimming. Every other row, including empty values, counts toward the second figure. For
        ' example, 5 rows with 2 "S" give 2 and 3.
        Dim tarsuOggettiAttivitaIsola As Integer = tblOggettiTarsu.AsEnumerable.Where(Function(x) x("AttivitaEconomica").ToString.ToLower = "s").Count
        ' Derived by subtraction, so the two figures always add up to the TARSU object count.
        Dim tarsuOggettiAttivitaNonIsola As Integer = tblOggettiTarsu.Rows.Count - tarsuOggettiAttivitaIsola
        ' Title line of the record. Its column order must stay in step with the data line below,
        ' one title per value.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                    Fn.FormattaValoreCsv("T") & ";" & _
                    Fn.FormattaValoreCsv("PIVA") & ";" & _
                    Fn.FormattaValoreCsv("Nat.Giurid.") & ";" & _
                    Fn.FormattaValoreCsv("Cod.Fiscale") & ";" & _
                    Fn.FormattaValoreCsv("Partita IVA") & ";" & _
                    Fn.FormattaValoreCsv("Denominazione") & ";" & _
                    Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                    Fn.FormattaValoreCsv("Residenza Anagrafica") & ";" & _
                    Fn.FormattaValoreCsv("Stato") & ";" & _
                    Fn.FormattaValoreCsv("Data Iscriz.") & ";" & _
                    Fn.FormattaValoreCsv("Data Inizio Att.") & ";" & _
                    Fn.FormattaValoreCsv("Data Cess.") & ";" & _
                    Fn.FormattaValoreCsv("Data Fall.") & ";" & _
                    Fn.FormattaValoreCsv("Cod.Attività") & ";" & _
                    Fn.FormattaValoreCsv("Attività") & ";" & _
                    Fn.FormattaValoreCsv("Natura.Giuridica") & ";" & _
                    Fn.FormattaValoreCsv("E-Mail PEC") & ";" & _
                    Fn.FormattaValoreCsv("Altre info") & ";" & _
                    Fn.FormattaValoreCsv("LOCAZ.") & ";" & _
                    Fn.FormattaValoreCsv("UTENZ.") & ";" & _
                    Fn.FormattaValoreCsv("ICI") & ";" & _
                    Fn.FormattaValoreCsv("TARSU") & ";" & _
                    Fn.FormattaValoreCsv("N°DT") & ";" & _
                    Fn.FormattaValoreCsv("DEN.COMM.") & ";" & _
                    Fn.FormattaValoreCsv("DEN.DOM.") & ";" & _
                    Fn.FormattaValoreCsv("RUOLO TARSU") & ";" & _
                    Fn.FormattaValoreCsv("CATASTO") & ";" & _
                    Fn.FormattaValoreCsv("DATI METRICI") & ";" & _
                    Fn.FormattaValoreCsv("TARSU ATTIVITA") & ";" & _
                    Fn.FormattaValoreCsv("TARSU ATTIVIT.UNIVOCA") & ";" & _
                    Fn.FormattaValoreCsv("RICERCA IMMOBILI PROPRIETARIO LOCAZIONE") & ";")

        ' Data line of the record: registry fields, the residence address (one extra query per
        ' record), an S/N flag per source, the TARSU object count and the two activity counts
        ' (blank when zero), then the first activity, the uniqueness flag and the owner-fallback
        ' flag.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     Fn.FormattaValoreCsv("D") & ";" & _
                     Fn.FormattaValoreCsv("PIVA") & ";" & _
                     Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("C-FISCALE").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("PARTITA-IVA").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("DENOMINAZIONE").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("INDIRIZZO").ToString) & ";" & _
                     Fn.FormattaValoreCsv(OttieniResidenzaAnagrafica(rigaPiva("C-FISCALE").ToString, rigaPiva("PARTITA-IVA").ToString)) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("STATOIMP").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("DISCRI").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("DINIAT").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("DCESAT").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("DTFALLIM").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("CodAttivita").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("Attivita").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("NG").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("IND_PEC").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rigaPiva("ALTRE_INFORMAZIONI").ToString) & ";" & _
                     Fn.FormattaValoreCsv(If(tblLocazioni.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(If(tblUtenze.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(If(tblOggettiIci.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(If(tblOggettiTarsu.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(If(tblOggettiTarsu.Rows.Count > 0, tblOggettiTarsu.Rows.Count.ToString, String.Empty)) & ";" & _
                     Fn.FormattaValoreCsv(If(tarsuOggettiAttivitaIsola > 0, tarsuOggettiAttivitaIsola, String.Empty)) & ";" & _
                     Fn.FormattaValoreCsv(If(tarsuOggettiAttivitaNonIsola > 0, tarsuOggettiAttivitaNonIsola, String.Empty)) & ";" & _
                     Fn.FormattaValoreCsv(If(tblTarsuRuolo.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(If(tblCatasto.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(If(tblDatiMetrici.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(TarsuOttieniAttivita(tblOggettiTarsu)) & ";" & _
                     Fn.FormattaValoreCsv(If(TarsuAttivitaUnica(tblOggettiTarsu), "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(If(ricercaImmobiliPerProprietariLocazione, "S", "N")) & ";")

        ' Each section is written only when its table has rows. An empty source therefore leaves
        ' no title line in the report.
        If tblLocazioni.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                        "T" & ";" & _
                        "LOCAZI;" & _
                        Fn.FormattaValoreCsv(tipoSogg) & ";Cod.Fisc/P.IVA;Tipo sogg.;Data Iniz.;Data Fine;Indirizzo;Numero;Tipo canone;Importo;Proprietario;")
            ' CFPIVAProprietario was filled only for rows whose TipoSoggetto is "A". Other rows
            ' keep the empty value created by the lease query.
            For Each rigaLocazione As DataRow In tblLocazioni.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                             "D" & ";" & _
                             "LOCAZI;" & _
                             Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("CodiceFiscale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("DescrizioneTipoSoggetto").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("DataInizio").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("DataFine").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("Indirizzo").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("Numero").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("Descrizione").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("ImpCanone").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaLocazione("CFPIVAProprietario").ToString) & ";")
            Next
        End If
        ' Utility section. Its "Tipo utenza." column prints the "E" or "G" marker added by
        ' OttieniDatiUtenze.
        If tblUtenze.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                         Fn.FormattaValoreCsv("T") & ";" & _
                         Fn.FormattaValoreCsv("UTENZE") & ";" & _
                         Fn.FormattaValoreCsv(tipoSogg) & ";Cod.Fisc/P.IVA;" & _
                         Fn.FormattaValoreCsv("Tipo utenza.") & ";" & _
                         Fn.FormattaValoreCsv("Anno") & ";" & _
                         Fn.FormattaValoreCsv("Indirizzo Sede") & ";" & _
                         Fn.FormattaValoreCsv("Numero Mesi Fatt.") & ";" & _
                         Fn.FormattaValoreCsv("Spesa ") & ";")

            ' One line per utility row, electricity and gas mixed in the order the UNION returned
            ' them.
            For Each rigaUtenza As DataRow In tblUtenze.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                                Fn.FormattaValoreCsv("D") & ";" & _
                                Fn.FormattaValoreCsv("UTENZE") & ";" & _
                                Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                                Fn.FormattaValoreCsv(rigaUtenza("CodiceFiscaleTitolare").ToString) & ";" & _
                                Fn.FormattaValoreCsv(rigaUtenza("T").ToString) & ";" & _
                                Fn.FormattaValoreCsv(rigaUtenza("AnnoRiferimento").ToString) & ";" & _
                                Fn.FormattaValoreCsv(rigaUtenza("IndirizzoSede").ToString) & ";" & _
                                Fn.FormattaValoreCsv(rigaUtenza("NumeroMesiFatturazione").ToString) & ";" & _
                                Fn.FormattaValoreCsv(rigaUtenza("SpesaConsumo").ToString) & ";")
            Next
        End If

        ' ICI section: one line per declared property, with its cadastral references.
        If tblOggettiIci.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                        Fn.FormattaValoreCsv("T") & ";" & _
                        Fn.FormattaValoreCsv("GESICI") & ";" & _
                        Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                        Fn.FormattaValoreCsv("Cod.Fiscale") & ";" & _
                        Fn.FormattaValoreCsv("P.IVA") & ";" & _
                        Fn.FormattaValoreCsv("Anno.Dich.") & ";" & _
                        Fn.FormattaValoreCsv("Num.Dich.") & ";" & _
                        Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                        Fn.FormattaValoreCsv("Abit.Princip.") & ";" & _
                        Fn.FormattaValoreCsv("Sezione") & ";" & _
                        Fn.FormattaValoreCsv("Foglio") & ";" & _
                        Fn.FormattaValoreCsv("Numero") & ";" & _
                        Fn.FormattaValoreCsv("Sub.") & ";" & _
                        Fn.FormattaValoreCsv("Cat.Catas.") & ";" & _
                        Fn.FormattaValoreCsv("Tipo ogg.") & ";")

            ' Declarations appear in year and number order, as sorted by OttieniImmobiliICI.
            For Each rigaICI As DataRow In tblOggettiIci.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                                  Fn.FormattaValoreCsv("D") & ";" & _
                                  Fn.FormattaValoreCsv("GESICI") & ";" & _
                                  Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("CodiceFiscale").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("PartitaIVA").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("AnnoDichiarazione").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("NumeroDichiarazione").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("DenominazioneVia").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("AbitazionePrincipale").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("SezioneCatastale").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("FoglioCatastale").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("Mappale").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("Subalterno").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("CodiceCategoriaCatastale").ToString) & ";" & _
                                  Fn.FormattaValoreCsv(rigaICI("TipoOggetto").ToString) & ";")
            Next
        End If
        ' TARSU object section. Unlike most sections, its title cells are written as raw text.
        If tblOggettiTarsu.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                         "T" & ";" & _
                         "GESTAR;" & _
                         Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                         "Cod.Fiscale;" & _
                         "P.IVA;" & _
                         "Anno den.;" & _
                         "Num den.;" & _
                         "Indirizzo;" & _
                         "Sup.;" & _
                         "Cat.;" & _
                         "Sez.;" & _
                         "Fog.;" & _
                         "Num.;" & _
                         "Sub.;" & _
                         "Desc.Attività;")
            ' Sup. prints the SupCat value already divided by 100 in OttieniTarsuOggetti.
            For Each rigaTarsu As DataRow In tblOggettiTarsu.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                             Fn.FormattaValoreCsv("D") & ";" & _
                             Fn.FormattaValoreCsv("GESTAR") & ";" & _
                             Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("CodiceFiscale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("PartitaIVA").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("AnnoDichiarazione").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("NumeroDichiarazione").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("IndirizzoOggetto").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("SupCat").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("CodiceCategoriaCatastale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("SezioneCatastale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("FoglioCatastale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("NumeroMappaleCatastale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("SubalternoCatastale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaTarsu("DescrizioneAttivita").ToString) & ";")
            Next
        End If
        ' TARSU roll section, ordered by reference year as queried.
        If tblTarsuRuolo.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                        Fn.FormattaValoreCsv("T") & ";" & _
                        Fn.FormattaValoreCsv("RUOLO") & ";" & _
                        Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                        Fn.FormattaValoreCsv("Cod.Fisc/P.IVA") & ";" & _
                        Fn.FormattaValoreCsv("Anno rif.") & ";" & _
                        Fn.FormattaValoreCsv("Cod.Tributo") & ";" & _
                        Fn.FormattaValoreCsv("Informazioni cartella") & ";" & _
                        Fn.FormattaValoreCsv("Imposta") & ";")

            For Each rigaTarsuRuolo As DataRow In tblTarsuRuolo.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                        Fn.FormattaValoreCsv("D") & ";" & _
                        Fn.FormattaValoreCsv("RUOLO") & ";" & _
                        Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                        Fn.FormattaValoreCsv(rigaTarsuRuolo("CFIntestatarioRuolo").ToString) & ";" & _
                        Fn.FormattaValoreCsv(rigaTarsuRuolo("AnnoRiferimento").ToString) & ";" & _
                        Fn.FormattaValoreCsv(rigaTarsuRuolo("CodiceTributo").ToString) & ";" & _
                        Fn.FormattaValoreCsv(rigaTarsuRuolo("InformazioniCartella").ToString) & ";" & _
                        Fn.FormattaValoreCsv(rigaTarsuRuolo("Imposta").ToString) & ";")
            Next
        End If
        ' Guarded against Nothing as well as against zero rows. No cadastre result means no
        ' section.
        If tblCatasto IsNot Nothing AndAlso tblCatasto.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                        "T" & ";" & _
                        "CATASTO;" & _
                        Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                        "COD.FISC/P.IVA;" & _
                        "N.Nota;" & _
                        "DataReg.Atti;" & _
                        "Quota;" & _
                        "Indirizzo;" & _
                        "Sez.;" & _
                        "Fog.;Num.;Sub.;Sup.;")

            ' The address column joins Indirizzo and Civico1 with a space. The row may belong to a
            ' lease owner when the fallback was used.
            For Each rigaCatasto As DataRow In tblCatasto.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                             "D" & ";" & _
                             "CATASTO" & ";" & _
                             Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("CodiceFiscale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("NumNota").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("DataReg").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("Quota").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("Indirizzo").ToString & " " & rigaCatasto("Civico1").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("SezioneUrbana").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("Foglio").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("Numero").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("Subalterno").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaCatasto("Superficie").ToString) & ";")
            Next
        End If

        ' The three empty cells in place of note number, registration date and share keep address,
        ' section, sheet, number, sub and surface in the same columns as the CATASTO section.
        If tblDatiMetrici IsNot Nothing AndAlso tblDatiMetrici.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                        "T" & ";" & _
                        "DATMET;" & _
                        Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                        "COD.FISC/P.IVA;;;;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;")

            ' Rows follow the positional ORDER BY of OttieniDatiMetrici.
            For Each rigaMetrici As DataRow In tblDatiMetrici.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & _
                             "D" & ";" & _
                             "DATMET" & ";" & _
                             Fn.FormattaValoreCsv(tipoSogg) & ";" & _
                             Fn.FormattaValoreCsv(rigaMetrici("CF").ToString) & ";;;;" & _
                             Fn.FormattaValoreCsv(rigaMetrici("IndirizzoFabbricato").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaMetrici("SezUrb").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaMetrici("Foglio").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaMetrici("Numero").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaMetrici("Sub").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaMetrici("Superficie").ToString) & ";")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Loads roll entries whose holder code is in cfpiva. The join uses both CodicePartita and
    ''' fIDImport, so lines from different imports with the same partita code are not paired. SELECT
    ''' * returns the columns of both tables, and results are ordered by reference year.
    ''' </summary>
    Public Function OttieniRuoloTarsu(ByVal cfpiva As String) As DataTable
        Dim tbl As DataTable = Nothing

        Dim qry = "  SELECT * "
        qry &= " FROM RLO_DatiContabili "
        qry &= "        INNER JOIN  RLO_Intestatario ON RLO_DatiContabili.CodicePartita= RLO_Intestatario.CodicePartita "
        qry &= "                                    AND RLO_DatiContabili.fIDImport= RLO_Intestatario.fIDImport"
        qry &= " WHERE RLO_Intestatario.CFIntestatarioRuolo IN (" & cfpiva & ")"
        qry &= " ORDER BY RLO_DatiContabili.AnnoRiferimento "
        DB.ExecQry(qry, tbl, ConnessionUtilizzare)
        Return tbl
    End Function
    ''' <summary>
    ''' Loads TARSU objects of contributors whose fiscal code or VAT number is in cfpiva, keeping
    ''' only declarations with no end date or an end date later than GETDATE(). DISTINCT collapses
    ''' identical rows produced by the joins.
    ''' </summary>
    Public Function OttieniTarsuOggetti(ByVal cfpiva As String) As DataTable
        Dim tbl As DataTable = New DataTable
        Dim qry = "  SELECT DISTINCT ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.NumeroDichiarazione,ENT_TARSUOggetti.CodiceContribuente,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUOggetti.CodiceOggetto,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale, "
        ' SupCat is the cadastral surface divided by 100; for example, a stored 12550 gives 125.5.
        ' IndirizzoOggetto joins the street and the house number with a space.
        qry &= "                 ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale, " & DB.fDbl("ENT_TARSUOggetti.SuperficeCatastale") & "/100 SupCat,CodiceCategoriaCatastale," & DB.Concat(New String() {"ENT_TARSUOggetti.DescrizioneVia", "' '", DB.fCnStr("ENT_TARSUOggetti.NumeroCivico")}) & " AS IndirizzoOggetto,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUDenunce.DescrizioneAttivita,ENT_TARSUDenunce.AttivitaEconomica "
        qry &= " FROM         ENT_TARSUAnagraficheContribuenti "
        ' Declarations are linked to objects on year, number, contributor and object code
        ' together, so every object is matched to its own declaration line.
        qry &= "              INNER JOIN ENT_TARSUDenunce ON ENT_TARSUAnagraficheContribuenti.CodiceContribuente = ENT_TARSUDenunce.CodiceContribuenteTARSU "
        qry &= "              INNER JOIN ENT_TARSUOggetti ON ENT_TARSUDenunce.AnnoDenuncia = ENT_TARSUOggetti.AnnoDichiarazione AND "
        qry &= "                                             ENT_TARSUDenunce.NumeroDenuncia = ENT_TARSUOggetti.NumeroDichiarazione AND "
        qry &= "                                             ENT_TARSUDenunce.CodiceContribuenteTARSU = ENT_TARSUOggetti.CodiceContribuente AND "
        qry &= "                                             ENT_TARSUDenunce.CodiceOggetto = ENT_TARSUOggetti.CodiceOggetto"
        ' Each value in the list is tried against both the code column and the VAT column.
        qry &= " WHERE  (ENT_TARSUAnagraficheContribuenti.CodiceFiscale IN (" & cfpiva & ")"
        qry &= "     OR  ENT_TARSUAnagraficheContribuenti.PartitaIVA    IN (" & cfpiva & "))"
        ' GETDATE() makes the filter depend on the database server's clock at query time.
        qry &= "    AND (DataFineDenuncia>GETDATE() OR DataFineDenuncia IS NULL)"
        qry &= " ORDER BY  ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.NumeroDichiarazione,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale,ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale"

        DB.ExecQry(qry, tbl, ConnessionUtilizzare)

        Return tbl
    End Function
    ''' <summary>
    ''' Loads ICI properties whose declaration contributor has a code or VAT number in cfPiva. There
    ''' is no date filter, so every declaration year is returned, sorted by year and number.
    ''' </summary>
    Public Function OttieniImmobiliICI(ByVal cfPiva As String) As DataTable
        Dim tbl As DataTable = New DataTable


        Dim qry = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA,ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        qry &= " FROM  ENT_ICIOggetti INNER JOIN"
        ' Objects and contributors are linked only through declaration year and number.
        qry &= "       ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
        qry &= "                                         ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"
        qry &= " WHERE  (ENT_ICIAnagraficheContribuenti.CodiceFiscale IN (" & cfPiva & ")"
        qry &= "       OR  ENT_ICIAnagraficheContribuenti.PartitaIVA  IN (" & cfPiva & "))"
        qry &= " ORDER BY AnnoDichiarazione,NumeroDichiarazione "
        DB.ExecQry(qry, tbl, ConnessionUtilizzare)

        Return tbl
    End Function
    ''' <summary>
    ''' Finds the other subjects (TipoSoggetto not "A") of each contract where a row has
    ''' TipoSoggetto "A". The code found is written into that row's CFPIVAProprietario; with several
    ''' owners the last one stays. Every code is also added to a comma list. One query runs per
    ''' matching row, and tblLocazioni is modified in place.
    ''' </summary>
    Public Function OttieniLocazioneCfPIVAProprietario(ByVal tblLocazioni As DataTable) As String
        Dim risultato As String = ""
        Dim qry As String
        Dim tbl As DataTable = Nothing
        Dim riga As DataRow
        ' Table names come from Sincronizzazione.MappaTabella for the leases data bank, so the
        ' query follows whatever names the mapping returns.
        Dim tabDatiLoc = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tabTipisoggettiLoc = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tabSoggettiLoc = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)

        For Each riga In tblLocazioni.Rows
            ' Only rows with TipoSoggetto "A" trigger an owner lookup. Other rows are left
            ' unchanged.
            If riga("TipoSoggetto").ToString.Trim.ToUpper = "A" Then
                qry = "  SELECT " & tabSoggettiLoc & ".CodiceFiscale"
                qry &= " FROM " & tabDatiLoc
                qry &= "     LEFT JOIN " & tabSoggettiLoc & " ON " & tabSoggettiLoc & ".fIDDati = " & tabDatiLoc & ".IDDati  "
                ' Matches the contract through its IDDati value, passed through DB.fNum.
                qry &= " WHERE " & tabSoggettiLoc & ".fIDDati=" & DB.fNum(riga("IDDati").ToString)
                qry &= "    AND  " & tabSoggettiLoc & ".TipoSoggetto<>" & DB.fStr("A")
                DB.ExecQry(qry, tbl, ConnessionUtilizzare)
                For Each rigaProprietario As DataRow In tbl.Rows
                    riga("CFPIVAProprietario") = rigaProprietario("CodiceFiscale").ToString
                    ' Each owner is appended in DB.fStr form, with a comma only after the first.
                    ' For example, two owners X and Y give X,Y. The same owner found on two rows
                    ' appears twice.
                    risultato &= IIf(risultato.Trim <> "", ",", "") & DB.fStr(rigaProprietario("CodiceFiscale").ToString)
                Next
            End If
        Next
        ' The '-1' placeholder keeps the IN list valid, and callers compare against it to know
        ' that no owner was found.
        If risultato.Trim = "" Then
            risultato = "'-1'"
        End If
        Return risultato
    End Function
    ''' <summary>
    ''' Loads lease contracts where a subject's code is in cfPiva, with descriptions from the lookup
    ''' tables. The canone is divided by 100, and Variazione holds "Con variazione" when a matching
    ''' variation row exists. CFPIVAProprietario is created empty here so the owner lookup can fill
    ''' it later.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal cfPiva As String) As DataTable
        Dim tbl As DataTable = New DataTable
        Dim qry As String
        Dim tabDatiLoc = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tabTipisoggettiLoc = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tabSoggettiLoc = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tabComuniLoc = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim tabTipoCanoniLoc = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim tabUImmobiliLoc = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tabVariazioniDati = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tabVariazioniSoggetti = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tabImportLoc = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
        ' DISTINCT removes duplicates that the left joins on variation tables can produce for one
        ' contract subject.
        qry = " SELECT DISTINCT " & tabDatiLoc & ".IDDati," & tabDatiLoc & ".Anno, " & tabSoggettiLoc & ".CodiceFiscale," & tabSoggettiLoc & ".TipoSoggetto, " & tabTipisoggettiLoc & ".DescrizioneTipoSoggetto, " & tabUImmobiliLoc & ".DescrizioneOggetto, " & tabDatiLoc & ".Numero, " & tabComuniLoc & ".comune, " & tabComuniLoc & ".provincia, " & tabDatiLoc & ".Indirizzo, " & DB.fImpR(DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " & tabTipoCanoniLoc & ".Descrizione, " & DB.fDateR(tabDatiLoc & ".DataInizio") & " AS DataInizio," & DB.fDateR(tabDatiLoc & ".DataFine") & " AS DataFine, "
        qry &= DB.IIf(tabVariazioniDati & ".IDDati IS NULL AND " & tabVariazioniSoggetti & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione,'' AS CFPIVAProprietario "
        qry &= " FROM (((((((" & tabDatiLoc
        qry &= "               LEFT JOIN " & tabSoggettiLoc & " ON " & tabSoggettiLoc & ".fIDDati = " & tabDatiLoc & ".IDDati)  "
        qry &= "               LEFT JOIN " & tabComuniLoc & " ON " & tabComuniLoc & ".codice_catastale = " & tabDatiLoc & ".Comune) "
        qry &= "               LEFT JOIN " & tabTipisoggettiLoc & " ON " & tabTipisoggettiLoc & ".CodiceSoggetto = " & tabSoggettiLoc & ".TipoSoggetto) "
        qry &= "               LEFT JOIN " & tabTipoCanoniLoc & " ON " & tabTipoCanoniLoc & ".CodiceCanone = " & tabDatiLoc & ".TipoCanone) "
        qry &= "               LEFT JOIN " & tabUImmobiliLoc & "    ON " & tabDatiLoc & ".CodiceOggetto = " & tabUImmobiliLoc & ".CodiceOggetto) "
        ' Contract variations match on year, series and number. Subject variations match on code,
        ' type, progressive, number, series and year.
        qry &= "               LEFT JOIN " & tabVariazioniDati & " ON ((" & tabDatiLoc & ".Anno = " & tabVariazioniDati & ".Anno) "
        qry &= "                                                                             AND  (" & tabDatiLoc & ".Serie = " & tabVariazioniDati & ".Serie) "
        qry &= "                                                                             AND  (" & tabDatiLoc & ".Numero = " & tabVariazioniDati & ".Numero))) "
        qry &= "               LEFT JOIN " & tabVariazioniSoggetti & " ON ((" & tabSoggettiLoc & ".CodiceFiscale = " & tabVariazioniSoggetti & ".CodiceFiscale) "
        qry &= "                                                                                 AND  (" & tabSoggettiLoc & ".TipoSoggetto = " & tabVariazioniSoggetti & ".TipoSoggetto) "
        qry &= "                                                                                 AND  (" & tabSoggettiLoc & ".ProgressivoSoggetto = " & tabVariazioniSoggetti & ".ProgressivoSoggetto) "
        qry &= "                                                                                 AND  (" & tabSoggettiLoc & ".Numero = " & tabVariazioniSoggetti & ".Numero) "
        qry &= "                                                                                 AND  (" & tabSoggettiLoc & ".Serie = " & tabVariazioniSoggetti & ".Serie) "
        qry &= "                                                                                 AND  (" & tabSoggettiLoc & ".Anno = " & tabVariazioniSoggetti & ".Anno)))"
        qry &= "               LEFT JOIN " & tabImportLoc & " ON " & tabDatiLoc & ".fidImport=" & tabImportLoc & ".IDImport "
        ' Only the subject rows, not the contract data, are filtered by identifier. A contract
        ' where the subject appears twice yields one row per role.
        qry &= " WHERE " & tabSoggettiLoc & ".CodiceFiscale IN (" & cfPiva & ")"
        ' The correlated subquery counts versions of the same contract (year, number, subject
        ' code, comune) from an import with a later DataFile. "IN (0)" keeps the row only when
        ' that count is zero, so only the newest import of each contract survives.
        qry &= "  AND  ( SELECT COUNT(*)  " & _
               " FROM ((" & tabDatiLoc & " da " & _
                             "              INNER JOIN " & tabSoggettiLoc & " so ON da.iddati=so.fiddati )" & _
                             "               INNER JOIN " & tabImportLoc & " li ON da.fIDImport=li.IDImport) WHERE " & _
                "      da.anno=" & tabDatiLoc & ".Anno " & _
                "  AND da.Numero= " & tabDatiLoc & ".Numero " & _
                "  AND so.CodiceFiscale=" & tabSoggettiLoc & ".CodiceFiscale" & _
                " AND da.Comune=" & tabDatiLoc & ".Comune" & _
                " AND li.DataFile>" & tabImportLoc & ".DataFile )" & _
               " IN (0)"

        DB.ExecQry(qry, tbl, ConnessionUtilizzare)

        Return tbl
    End Function
    ''' <summary>
    ''' Combines electricity and gas utilities whose holder code is in cfpiva. Column T is "E" or
    ''' "G", and gas rows supply 0 for KWhFatturati to keep the two selects aligned. UNION removes
    ''' identical rows, and the column names come from the electricity select.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal cfpiva As String) As DataTable
        Dim tbl As DataTable = New DataTable
        Dim qry As String

        Dim tabUeElettriche = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tabUeElettricheTipi = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tabUeGas = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim tabUeGasTipi = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        ' The electricity CodiceMerceologico and the gas CodiceIdentificativo share the same
        ' position, so gas values appear under the electricity column name.
        qry = "  SELECT " & tabUeElettriche & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & tabUeElettriche & ".AnnoRiferimento, " & tabUeElettriche & ".CodiceFiscaleTitolare," & tabUeElettriche & ".Denominazione,  " & tabUeElettriche & ".IndirizzoSede, " & tabUeElettriche & ".NumeroMesiFatturazione, " & tabUeElettriche & ".SpesaConsumo," & tabUeElettriche & ".KWhFatturati,  " & tabUeElettricheTipi & ".Descrizione, " & tabUeElettriche & ".CodiceFiscaleErogante," & tabUeElettriche & ".CodiceMerceologico, " & DB.fDateR(tabUeElettriche & ".DataNascita") & " AS DataNascita, " & tabUeElettriche & ".ComuneNascita, " & tabUeElettriche & ".ProvinciaNascita  " & _
               " FROM " & tabUeElettriche & " LEFT JOIN " & tabUeElettricheTipi & " ON " & tabUeElettriche & ".TipoUtenza = " & tabUeElettricheTipi & ".IDTipo  " & _
               " WHERE " & tabUeElettriche & ".CodiceFiscaleTitolare IN (" & cfpiva & ")"
        qry &= " UNION "

        qry &= " SELECT " & tabUeGas & ".IDUtenzaGas AS IDUtenza,'G' AS T," & tabUeGas & ".AnnoRiferimento, " & tabUeGas & ".CodiceFiscaleTitolare," & tabUeGas & ".Denominazione, " & tabUeGas & ".IndirizzoSede, " & tabUeGas & ".NumeroMesiFatturazione, " & tabUeGas & ".SpesaConsumo,0 AS KWhFatturati , " & tabUeGasTipi & ".Descrizione, " & tabUeGas & ".CodiceFiscaleErogante, " & tabUeGas & ".CodiceIdentificativo," & DB.fDateR(tabUeGas & ".DataNascita") & " AS DataNascita, " & tabUeGas & ".ComuneNascita, " & tabUeGas & ".ProvinciaNascita  " & _
               " FROM " & tabUeGas & " LEFT JOIN " & tabUeGasTipi & " ON " & tabUeGas & ".TipoUtenza = " & tabUeGasTipi & ".IDTipo  " & _
               " WHERE " & tabUeGas & ".CodiceFiscaleTitolare  IN (" & cfpiva & ")"

        DB.ExecQry(qry, tbl, ConnessionUtilizzare)
        Return tbl
    End Function
    ''' <summary>
    ''' Loads buildings held by natural-person (PF) and legal-person (PG) subjects whose code is in
    ''' cfpiva. Each half can be limited to one import. The left joins keep subjects with no titles,
    ''' which gives rows with empty property columns. Quota is computed as numerator / denominator *
    ''' 100.
    ''' </summary>
    Public Function OttieniDatiCatasto(ByVal cfpiva As String, ByVal fIDImportFabbricati As String) As DataTable
        Dim tbl As DataTable = New DataTable


        ' Natural persons get Denominazione as surname and name joined by a space.
        Dim qry = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat(New String() {"CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome"}) & " Denominazione, "
        qry &= "        CAT_SoggettiPF.DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        qry &= "        " & DB.Concat(New String() {"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo"}) & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        qry &= " FROM CAT_SoggettiPF "
        qry &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        qry &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        qry &= " WHERE CAT_SoggettiPF.CodiceFiscale IN (" & cfpiva & ")"
        ' A blank fIDImportFabbricati leaves every import in, in both halves of the UNION.
        If fIDImportFabbricati.Trim <> "" Then
            qry &= "          AND  CAT_SoggettiPF.fIDImport=" & DB.fNum(fIDImportFabbricati)
        End If
        qry &= "  UNION "
        qry &= "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        ' The empty DataNascita keeps the legal-person select aligned with the natural-person one.
        qry &= "         '' AS DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        qry &= "         " & DB.Concat(New String() {"CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo"}) & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        qry &= " FROM CAT_SoggettiPG "
        qry &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        qry &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        qry &= " WHERE CAT_SoggettiPG.CodiceFiscale IN (" & cfpiva & ")"
        If fIDImportFabbricati.Trim <> "" Then
            qry &= "          AND  CAT_SoggettiPG.fIDImport=" & DB.fNum(fIDImportFabbricati)
        End If
        ' This ORDER BY sorts the whole UNION by section, sheet, number, denominator and sub.
        qry &= " ORDER BY "
        qry &= "      CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "
        ' Passes Nothing as the connection, unlike the other lookups, which pass
        ' ConnessionUtilizzare.
        DB.ExecQry(qry, tbl, Nothing)

        Return tbl
    End Function
    ''' <summary>
    ''' Loads metric data for subjects whose CF is in cfpiva, from the tables mapped for the Tarsu
    ''' data bank. Non-natural (Pnf) and natural (Pf) subjects are combined with UNION. Natural
    ''' persons get Denominazione as surname and name, and CognomeRicerca and NomeRicerca are filled
    ''' only for them.
    ''' </summary>
    Public Function OttieniDatiMetrici(ByVal cfpiva As String) As DataTable
        Dim tbl As DataTable = New DataTable
        Dim tabPnf = Sincronizzazione.MappaTabella("Pnf", Sincronizzazione.BancaDati.Tarsu)
        Dim tabPf = Sincronizzazione.MappaTabella("Pf", Sincronizzazione.BancaDati.Tarsu)
        Dim tabSoggetti = Sincronizzazione.MappaTabella("soggetti", Sincronizzazione.BancaDati.Tarsu)
        Dim tabUiu = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        Dim tabDatiRichiesta = Sincronizzazione.MappaTabella("DatiRichiesta", Sincronizzazione.BancaDati.Tarsu)
        Dim tabIdentificativo = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        Dim tabIndirizzo = Sincronizzazione.MappaTabella("Indirizzo", Sincronizzazione.BancaDati.Tarsu)
        Dim tabTipCategorieFabbricati = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.Tarsu)
        Dim tabUbicazione = Sincronizzazione.MappaTabella("Ubicazione", Sincronizzazione.BancaDati.Tarsu)

        ' For SezUrb, Foglio, Numero, Denominatore and Sub, values that DB.IsNumeric accepts go
        ' through fCnLng and then fCnStr, and others are kept as stored. Denominatore 0 becomes an
        ' empty string.
        Dim qry = " SELECT " & tabSoggetti & ".Uiu_Id," & tabPnf & ".CF," & tabPnf & ".Denominazione, " & tabUiu & ".Categoria, " & tabTipCategorieFabbricati & ".Descrizione AS DescrizioneCategoria," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".SezUrb"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".SezUrb")), tabIdentificativo & ".SezUrb") & " AS SezUrb," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".Foglio"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Foglio")), tabIdentificativo & ".Foglio") & " AS Foglio," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".Numero"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Numero")), tabIdentificativo & ".Numero") & " AS Numero," & DB.IIf(tabIdentificativo & ".Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric(tabIdentificativo & ".Denominatore"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Denominatore")), tabIdentificativo & ".Denominatore"))) & " AS Denominatore," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".Sub"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Sub")), tabIdentificativo & ".Sub") & " AS Sub," & tabUiu & ".Superficie," & DB.Concat(New String() {tabIndirizzo & ".Toponimo", "' '", tabIndirizzo & ".Denom", "' '", tabIndirizzo & ".Civico"}) & " AS IndirizzoFabbricato," & tabIndirizzo & ".Localita, " & tabUbicazione & ".Piano, " & tabUbicazione & ".Interno, " & tabUbicazione & ".Scala," & tabPnf & ".Denominazione AS CognomeRicerca,'' AS NomeRicerca  FROM ((((((" & tabPnf & " INNER JOIN " & tabSoggetti & " ON " & tabPnf & ".Soggetti_Id=" & tabSoggetti & ".Soggetti_Id ) INNER JOIN " & tabUiu & " ON " & tabSoggetti & ".Uiu_Id=" & tabUiu & ".Uiu_Id) INNER JOIN " & tabDatiRichiesta & " ON " & tabSoggetti & ".IDImport=" & tabDatiRichiesta & ".IDImport) LEFT JOIN " & tabIdentificativo & " ON " & tabSoggetti & ".Uiu_Id = " & tabIdentificativo & ".Uiu_Id)  LEFT JOIN " & tabIndirizzo & " ON " & tabIdentificativo & ".Uiu_Id = " & tabIndirizzo & ".Uiu_Id)  LEFT JOIN " & tabTipCategorieFabbricati & " ON " & tabUiu & ".Categoria = " & tabTipCategorieFabbricati & ".ID)  LEFT JOIN " & tabUbicazione & " ON " & tabSoggetti & ".Uiu_Id = " & tabUbicazione & ".Uiu_Id  WHERE   " & tabPnf & ".CF  IN (" & cfpiva & ")"
        ' UNION removes identical rows between the two subject kinds.
        qry &= " UNION "
        qry &= " SELECT " & tabSoggetti & ".Uiu_Id," & tabPf & ".CF," & DB.Concat(New String() {tabPf & ".Cognome", "' '", tabPf & ".Nome"}) & " AS Denominazione, " & tabUiu & ".Categoria, " & tabTipCategorieFabbricati & ".Descrizione AS DescrizioneCategoria," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".SezUrb"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".SezUrb")), tabIdentificativo & ".SezUrb") & " AS SezUrb," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".Foglio"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Foglio")), tabIdentificativo & ".Foglio") & " AS Foglio," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".Numero"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Numero")), tabIdentificativo & ".Numero") & " AS Numero," & DB.IIf(tabIdentificativo & ".Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric(tabIdentificativo & ".Denominatore"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Denominatore")), tabIdentificativo & ".Denominatore"))) & " AS Denominatore," & DB.IIf(DB.IsNumeric(tabIdentificativo & ".Sub"), DB.fCnStr(DB.fCnLng(tabIdentificativo & ".Sub")), tabIdentificativo & ".Sub") & " AS Sub," & tabUiu & ".Superficie, " & DB.Concat(New String() {tabIndirizzo & ".Toponimo", "' '", tabIndirizzo & ".Denom", "' '", tabIndirizzo & ".Civico"}) & " AS IndirizzoFabbricato," & tabIndirizzo & ".Localita, " & tabUbicazione & ".Piano, " & tabUbicazione & ".Interno, " & tabUbicazione & ".Scala," & tabPf & ".Cognome AS CognomeRicerca," & tabPf & ".Nome AS NomeRicerca   FROM ((((((" & tabPf & " INNER JOIN " & tabSoggetti & " ON " & tabPf & ".Soggetti_Id=" & tabSoggetti & ".Soggetti_Id ) INNER JOIN " & tabUiu & " ON " & tabSoggetti & ".Uiu_Id=" & tabUiu & ".Uiu_Id) INNER JOIN " & tabDatiRichiesta & " ON " & tabSoggetti & ".IDImport=" & tabDatiRichiesta & ".IDImport) LEFT JOIN " & tabIdentificativo & " ON " & tabSoggetti & ".Uiu_Id = " & tabIdentificativo & ".Uiu_Id)  LEFT JOIN " & tabIndirizzo & " ON " & tabIdentificativo & ".Uiu_Id = " & tabIndirizzo & ".Uiu_Id)  LEFT JOIN " & tabTipCategorieFabbricati & " ON " & tabUiu & ".Categoria = " & tabTipCategorieFabbricati & ".ID)  LEFT JOIN " & tabUbicazione & " ON " & tabSoggetti & ".Uiu_Id = " & tabUbicazione & ".Uiu_Id  WHERE   " & tabPf & ".CF IN (" & cfpiva & ")"
        ' The sort is by position: 2 = CF, 6 = SezUrb, 7 = Foglio, 8 = Numero, 9 = Denominatore,
        ' 10 = Sub. Adding or moving select columns changes what is sorted.
        qry &= " ORDER BY 2,6,7,8,9,10"

        DB.ExecQry(qry, tbl, ConnessionUtilizzare)
        Return tbl
    End Function
    ''' <summary>
    ''' Chooses the registry by flow code: "P" uses PartiteIVA and "F" uses
    ''' PartiteIVAStatoFallimentare. Any other code returns Nothing. Both calls select the same
    ''' column aliases, which StampaVerifica reads by name. Results are ordered by DENOMINAZIONE.
    ''' </summary>
    Public Function RicercaPIVAOperanti(ByVal filtroDitteIndividuali As Boolean, _
                                ByVal filtroEscludiDenominazioneLike As String, _
                                ByVal filtroCodFiscalePiva As String, _
                                ByVal filtroIDImport As String, _
                                ByVal filtroTipoFlussoPIVA As String) As Object
        Dim tbl As DataTable = Nothing
        ' The comparison is exact and case-sensitive, so "p" matches neither branch.
        If filtroTipoFlussoPIVA = TipoFlusso.PartitaIVA Then

            ' STATOIMP is the registry state when it is non-empty. Otherwise it is "CESSATA" when
            ' a cessation date exists, or else "REGISTRATA". Dates come back through DB.fDateR
            ' under short aliases.
            tbl = PartiteIVA.Ricerca("IDDato,[C-FISCALE],[PARTITA-IVA],DENOMINAZIONE,INDIRIZZO,[N-REG-IMP]," & DB.IIf("[STATO-IMPRESA]<>''", "[STATO-IMPRESA]", DB.IIf("[DT-CES-AT] IS NOT NULL", "'CESSATA'", "'REGISTRATA'")) & " AS STATOIMP," & DB.fDateR("[DT-ISCR-RI]") & " AS DISCRI," & DB.fDateR("[DT-INI-AT]") & " AS DINIAT," & DB.fDateR("[DT-CES-AT]") & " AS DCESAT,[DT-FALLIM] AS DTFALLIM,[DT-LIQUID] AS DTLIQ,STRAD,CAP,COMUNE,FRAZIONE,[ALTRE-INDICAZIONI] AS ALTRIND,[AA-ADD] AS AAADD,IND,DIP,TELEFONO,CAPITALE,[VALUTA-CAPITALE] AS Valuta,[CODICI-ATTIVITA] AS CodAttivita,[ATTIVITA'] AS Attivita,NG,IND_PEC,ALTRE_INFORMAZIONI ", _
                "DENOMINAZIONE", "", "", "", "", "", "", "S", filtroDitteIndividuali, filtroEscludiDenominazioneLike, filtroCodFiscalePiva, filtroIDImport, "")

        ElseIf filtroTipoFlussoPIVA = TipoFlusso.PartitaIVAFallite Then
            ' The bankruptcy query returns an empty ALTRE_INFORMAZIONI, so the column
            ' StampaVerifica prints exists for both flows.
            tbl = PartiteIVAStatoFallimentare.Ricerca("IDDato,[C-FISCALE],[PARTITA-IVA],DENOMINAZIONE,INDIRIZZO,[N-REG-IMP]," & DB.IIf("[STATO-IMPRESA]<>''", "[STATO-IMPRESA]", DB.IIf("[DT-CES-AT] IS NOT NULL", "'CESSATA'", "'REGISTRATA'")) & " AS STATOIMP," & DB.fDateR("[DT-ISCR-RI]") & " AS DISCRI," & DB.fDateR("[DT-INI-AT]") & " AS DINIAT," & DB.fDateR("[DT-CES-AT]") & " AS DCESAT,[DT-FALLIM] AS DTFALLIM,[DT-LIQUID] AS DTLIQ,STRAD,CAP,COMUNE,FRAZIONE,[ALTRE-INDICAZIONI] AS ALTRIND,[AA-ADD] AS AAADD,IND,DIP,TELEFONO,CAPITALE,[VALUTA-CAPITALE] AS Valuta,[CODICI-ATTIVITA] AS CodAttivita,[ATTIVITA'] AS Attivita,NG,IND_PEC,'' AS ALTRE_INFORMAZIONI ", _
                "DENOMINAZIONE", "", "", "", "", "", "", filtroDitteIndividuali, filtroEscludiDenominazioneLike, filtroCodFiscalePiva, filtroIDImport, "")
        End If
        ' Typed as Object; the caller assigns it to a DataTable variable.
        Return tbl
    End Function
End Class
