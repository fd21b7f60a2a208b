' Finds the holders of electricity, gas or water supplies for one reference year who have no TARSU
' declaration and no RLO role row, and writes a semicolon-separated report about each of them.
' AvviaVerificaEvasione loads the supply rows sorted by holder fiscal code and groups consecutive
' rows of the same holder. For each group it builds the list of codes to search: either the holder
' alone or the holder's resident household from the registry. AnalizzaBancheDatiNucleo queries
' TARSU, role, lease, metric and ICI data for that list, and calls StampaAccertamento only when
' both TARSU sources are empty. Every query passes the shared ConnessionUtilizzare, which the run
' opens and closes, while public counters let AvanzamentoElaborazione subscribers follow progress.
Imports GALLAREX.Dichiarazioni
Imports System.Data.Common
Imports System.IO

''' <summary>
''' An instance keeps its counters and its connection field between runs, and each call to
''' AvviaVerificaEvasione overwrites them, so two concurrent runs on one instance would share the
''' same state.
''' </summary>
Public Class Report20VerificaEvasoriTarsu

    ''' <summary>
    ''' Every DB.ExecQry call in this class passes this connection. It is replaced at the start of
    ''' each run, and after the run it still refers to the connection that was closed.
    ''' </summary>
    Dim mConnessioneUtilizzare As DbConnection

    ''' <summary>
    ''' Set by Annulla and cleared at the start of each run. The loop reads it only when a holder's
    ''' group closes, so a request takes effect after the holder being analysed at that moment.
    ''' </summary>
    Dim mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Incremented once for each failed group analysis or failed row, and each increment has a
    ''' matching line in the repair log.
    ''' </summary>
    Dim mNumeroErrori As Integer
    ''' <summary>
    ''' Incremented before AvanzamentoElaborazione is raised, so a handler sees values from 1 up to
    ''' the total number of rows.
    ''' </summary>
    Dim mProgressoCorrente As Integer
    ''' <summary>
    ''' Total number of supply rows returned by the query, not the number of holders.
    ''' </summary>
    Dim mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Running count of the holders found in neither TARSU source. It also serves as the
    ''' progressive number at the start of every line printed for a holder.
    ''' </summary>
    Dim mNumeroUtenzeNonIscritte As Integer
    Dim mProgressivoVerifica As Integer

    ''' <summary>
    ''' Values of the tipoUtenza parameter. RicercaUtenzeDaAnalizzareAccertare and
    ''' StampaAccertamento switch on the literals 0, 1 and 2 rather than on these names, so changing
    ''' a value here must be mirrored there by hand.
    ''' </summary>
    Public Const TIPO_UTENZA_ELETTRICA As Integer = 0
    Public Const TIPO_UTENZA_GAS As Integer = 1
    Public Const TIPO_UTENZA_IDRICA As Integer = 2

    ''' <summary>
    ''' Compared with the trimmed CodiceTipoUtenza of each supply row to mark the row as
    ''' non-domestic. It is a string because that column is read through ToString before the
    ''' comparison.
    ''' </summary>
    Public Const TIPO_FORNITURA_NON_DOMESTICA As String = "2"

    ''' <summary>
    ''' Public and settable, so a caller can supply a connection before calling the query methods
    ''' directly. AvviaVerificaEvasione overwrites it with a connection of its own.
    ''' </summary>
    Public Property ConnessionUtilizzare() As DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property
    ''' <summary>
    ''' Stays True after Annulla until the next run starts, which lets the caller tell an early stop
    ''' from a complete run.
    ''' </summary>
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' The run resets this to zero after the supply query and then increments the backing field
    ''' directly, so a value set from outside only lasts until the next run.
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
    ''' Only raises the flag. When the current holder's group closes, the run closes both writers
    ''' and the connection and returns, leaving a partial report. A call made before
    ''' AvviaVerificaEvasione starts is lost, because the run clears the flag first.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub
    ''' <summary>
    ''' Together with NumeroRecordElaborare this gives the progress fraction. It equals the number
    ''' of rows already visited, including the one being processed.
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
    ''' Set from Utenze.Rows.Count once the query has finished. For example, a handler that sees
    ''' ProgressoCorrente 30 with 120 here can show 25 percent.
    ''' </summary>
    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property
#Region "Variabili d'appoggio elaborazione"

    ''' <summary>
    ''' AnalizzaBancheDatiNucleo increments this before printing, so the first holder reported has
    ''' its lines numbered 1, the second 2, and so on. After a run it equals the number of holders
    ''' reported.
    ''' </summary>
    Public Property NumeroUtenzeNonIscritte() As Integer
        Get
            Return mNumeroUtenzeNonIscritte
        End Get
        Set(ByVal value As Integer)
            mNumeroUtenzeNonIscritte = value
        End Set
    End Property
    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property


#End Region


    ''' <summary>
    ''' Runs the whole verification. It opens the report and repair-log writers, opens a connection,
    ''' loads the supply rows, then walks them in holder order. A group is analysed when the next
    ''' row belongs to another holder, and the last group is analysed after the loop. Failures of
    ''' single rows or groups are logged and counted without stopping the run. Only a failure while
    ''' opening the connection or loading the supply rows reaches the caller. CFEscludere lists
    ''' holder codes that the supply query leaves out.
    ''' </summary>
    Public Sub AvviaVerificaEvasione(ByVal anno As String, ByVal tipoSoggetto As Integer, ByVal tipoUtenza As Integer, ByVal annoAnagrafe As String, ByVal tipoFornitura As String, ByVal nonIncrociareAnafrafeUtenzeNonDomestiche As Boolean, ByVal fileOutput As String, ByVal CFEscludere() As String)

        ' Report writer, passed down to StampaAccertamento, which appends the block of every
        ' non-registered holder to it.
        Dim sw As StreamWriter
        Dim swRepairLog As StreamWriter
        Dim numScanSione As Integer
        Dim nomeFileRepairLog As String

        Dim puoContinuare As Boolean = True
        Dim Utenze As DataTable
        Dim NucleoFamiliareCitUtenza As New DataTable
        Dim CFDaCercare As New List(Of String)
        Dim NucleoFamiliareTutteUtenze As New DataTable

        Dim codiceUtenza As String
        Dim verificaAnagrafe As Boolean

        ' StreamWriter(path) replaces any existing file at fileOutput and writes UTF-8. Both
        ' writers are closed when the first query fails, at the cancellation return and at the end
        ' of the method.
        sw = New StreamWriter(fileOutput)

        ' The name has no directory, so the log is created in the process's current directory. The
        ' timestamp has one-second resolution, so two runs started in the same second get the same
        ' name, and the later StreamWriter replaces the earlier file.
        nomeFileRepairLog = String.Format("report20Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        swRepairLog = New StreamWriter(nomeFileRepairLog)

        ' Cleared before anything else, so an Annulla left over from a previous run does not stop
        ' this one.
        mElaborazioneAnnullata = False
        Try
            ' The connection has to exist before the supply query, because that query and every
            ' later lookup pass ConnessionUtilizzare.
            ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection
            Utenze = RicercaUtenzeDaAnalizzareAccertare(anno, tipoSoggetto, tipoUtenza, tipoFornitura, CFEscludere)
        Catch
            sw.Close()
            swRepairLog.Close()
            If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try

        ' These resets run after the query. NumeroRecordElaborare counts supply rows, not holders,
        ' and ProgressoCorrente equals it after the last row.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = Utenze.Rows.Count
        NumeroUtenzeNonIscritte = 0
        ProgressivoVerifica = 0

        ' Holds the code of the holder whose rows are being collected. An empty value means no
        ' group has started yet.
        codiceUtenza = ""
        ' Starting at True lets the first holder's rows, which all take the matching branch, apply
        ' the same per-row rule as every other holder.
        verificaAnagrafe = True

        ' Receives the codes searched for the holder under analysis. It is replaced after each
        ' group closes.
        CFDaCercare = New List(Of String)
        ' Clone copies the columns of Utenze without any rows. This gives an empty table shaped
        ' like the query result, which CaricaUtenzeDaStampare fills with one holder's rows at a
        ' time.
        NucleoFamiliareTutteUtenze = Utenze.Clone()

        ' The grouping relies on the ORDER BY CodiceFiscaleTitolare of the supply query. Rows for
        ' holders A, A, B form the groups {A, A} and {B}. Unsorted rows A, B, A would form {A},
        ' {B}, {A}, and A would then be analysed and possibly printed twice.
        For numScanSione = 0 To Utenze.Rows.Count - 1

            Try

                ' This check runs on every row while no holder code is set. Rows at the head of
                ' the list whose holder code is empty leave codiceUtenza empty, so those rows join
                ' the group of the first holder with a non-empty code. If every code is empty, no
                ' group is analysed after the loop.
                If codiceUtenza = "" Then
                    codiceUtenza = Utenze.Rows(numScanSione)("CodiceFiscaleTitolare").ToString()
                End If

                'incremento progress
                ProgressoCorrente += 1
                ' Raised synchronously on this thread, so a slow handler delays the loop. A
                ' handler already sees the count including the current row.
                RaiseEvent AvanzamentoElaborazione()

                ' A row of the current holder only extends the group. A different code closes the
                ' group and triggers the analysis of the holder collected so far.
                If codiceUtenza = Utenze.Rows(numScanSione)("CodiceFiscaleTitolare").ToString() Then

                    ' verificaAnagrafe starts True for each holder and stays True only while every
                    ' row of the holder is non-domestic and
                    ' nonIncrociareAnafrafeUtenzeNonDomestiche is set. A single domestic row, or
                    ' the flag being off, makes it False for the rest of the group. While it is
                    ' True, the household lookup is skipped and only the holder's own code is
                    ' searched.
                    If Utenze.Rows(numScanSione)("CodiceTipoUtenza").ToString().Trim() = TIPO_FORNITURA_NON_DOMESTICA And nonIncrociareAnafrafeUtenzeNonDomestiche Then
                        verificaAnagrafe = puoContinuare And verificaAnagrafe
                    Else
                        verificaAnagrafe = False
                    End If

                    'carica utenzeDaStampare()
                    CaricaUtenzeDaStampare(Utenze.Rows(numScanSione), NucleoFamiliareTutteUtenze)
                    ' The group table collects every supply row of the holder, and
                    ' StampaAccertamento prints all of them under UTENZE.
                    NucleoFamiliareTutteUtenze.AcceptChanges()

                Else

                    ' A failure while analysing the previous holder is counted and logged here, so
                    ' the steps below still start the group of the current row.
                    Try
                        ' A fresh empty table is needed for each group because
                        ' OttieniNucleoFamiliare leaves this reference untouched when the holder
                        ' has no household in the registry. Without the reset, the previous
                        ' holder's household would be printed and would set INC.ANAG for this
                        ' holder.
                        NucleoFamiliareCitUtenza = New DataTable

                        ' The list was emptied when the previous group closed, or created before
                        ' the loop for the first holder, so after this Add it holds exactly one
                        ' code.
                        If verificaAnagrafe Then
                            CFDaCercare.Add(codiceUtenza)
                        Else
                            ' Both arguments are ByRef and are replaced by the call. On return the
                            ' list holds the household's codes, or just the holder's code when the
                            ' registry has no family number for annoAnagrafe.
                            OttieniNucleoFamiliare(codiceUtenza, annoAnagrafe, NucleoFamiliareCitUtenza, CFDaCercare)
                        End If

                        'analisi dei dati
                        AnalizzaBancheDatiNucleo(sw, CFDaCercare, NucleoFamiliareTutteUtenze, NucleoFamiliareCitUtenza, tipoUtenza)
                    Catch exErr As Exception
                        ' The failure is counted here rather than in the outer catch, so the steps
                        ' after this Try still run: the next group opens and the current row is
                        ' not lost. The log line names the holder whose analysis failed, not the
                        ' holder of the current row.
                        mNumeroErrori += 1
                        swRepairLog.WriteLine("Errore durante l'elaborazione dell'utenza Cod.Fiscale:" & codiceUtenza & ", Err:" & exErr.Message)
                    End Try

                    ' The current row has already been counted in ProgressoCorrente, but it is
                    ' never analysed. Neither the report nor the repair log records that the run
                    ' stopped early.
                    If ElaborazioneAnnullata Then
                        swRepairLog.Close()
                        sw.Close()
                        ConnessionUtilizzare.Close()
                        Return
                    End If

                    ' Each new holder starts with the verificaAnagrafe its first row gives; the
                    ' matching branch above handles the holder's further rows.
                    verificaAnagrafe = Utenze.Rows(numScanSione)("CodiceTipoUtenza").ToString().Trim() = TIPO_FORNITURA_NON_DOMESTICA And nonIncrociareAnafrafeUtenzeNonDomestiche
                    ' The code is switched only after the analysis above, which still needed the
                    ' previous holder's code.
                    codiceUtenza = Utenze.Rows(numScanSione)("CodiceFiscaleTitolare").ToString()

                    ' Clear removes the previous holder's rows but keeps the cloned columns, so
                    ' the same table can collect the next group.
                    NucleoFamiliareTutteUtenze.Clear()

                    'carica utenzeDaStampare()
                    CaricaUtenzeDaStampare(Utenze.Rows(numScanSione), NucleoFamiliareTutteUtenze)
                    NucleoFamiliareTutteUtenze.AcceptChanges()

                    ' Reset only after the analysis that read the list. The next group adds its
                    ' codes when it closes.
                    CFDaCercare = New List(Of String)

                End If


            Catch exErr As Exception
                ' Catches failures outside the group analysis, such as an error while copying a
                ' row into the group table. The row is logged with its index and holder code, and
                ' the loop moves on to the next row.
                mNumeroErrori += 1
                swRepairLog.WriteLine("Errore durante l'elaborazione dell'utenza " & numScanSione.ToString() & " Cod.Fiscale:" & Utenze.Rows(numScanSione)("CodiceFiscaleTitolare").ToString() & ", Err:" & exErr.Message)
            End Try

        Next

        'analisi dell'ultimo titolare
        If codiceUtenza <> "" Then
            ' The loop analyses a holder only when it meets the next holder's first row, so the
            ' last group is handled here with the same steps. No cancellation check follows it.
            ' With an empty Utenze, codiceUtenza is still empty and nothing is analysed.
            Try
                NucleoFamiliareCitUtenza = New DataTable
                If verificaAnagrafe Then
                    CFDaCercare.Add(codiceUtenza)
                Else
                    OttieniNucleoFamiliare(codiceUtenza, annoAnagrafe, NucleoFamiliareCitUtenza, CFDaCercare)
                End If
                AnalizzaBancheDatiNucleo(sw, CFDaCercare, NucleoFamiliareTutteUtenze, NucleoFamiliareCitUtenza, tipoUtenza)
            Catch exErr As Exception
                mNumeroErrori += 1
                swRepairLog.WriteLine("Errore durante l'elaborazione dell'utenza Cod.Fiscale:" & codiceUtenza & ", Err:" & exErr.Message)
            End Try
        End If

        ' Closing a StreamWriter flushes its buffer, so the report file is complete only after
        ' this point.
        swRepairLog.Close()
        sw.Close()
        ' The property keeps referring to this closed connection until the next run replaces it.
        ConnessionUtilizzare.Close()

    End Sub

    ''' <summary>
    ''' Appends a copy of one supply row to the group table, field by field. The 17 names match the
    ''' aliases that every branch of RicercaUtenzeDaAnalizzareAccertare selects, and the target is a
    ''' clone of that result. A column renamed in those queries must therefore be renamed here too,
    ''' because the DataRow indexer throws ArgumentException for a name either row lacks.
    ''' </summary>
    Private Sub CaricaUtenzeDaStampare(ByVal UtenzaDat As DataRow, ByRef tblUtenzeDaStampare As DataTable)
        Dim CurRow As DataRow
        CurRow = tblUtenzeDaStampare.NewRow
        CurRow("ID") = UtenzaDat("ID")
        CurRow("AnnoRiferimento") = UtenzaDat("AnnoRiferimento")
        CurRow("CodiceCatastale") = UtenzaDat("CodiceCatastale")
        CurRow("CodiceFiscaleErogante") = UtenzaDat("CodiceFiscaleErogante")
        CurRow("CodiceFiscaleTitolare") = UtenzaDat("CodiceFiscaleTitolare")
        CurRow("Denominazione") = UtenzaDat("Denominazione")
        CurRow("DataNascita") = UtenzaDat("DataNascita")
        CurRow("ComuneNascita") = UtenzaDat("ComuneNascita")
        CurRow("CodiceIdentificativo") = UtenzaDat("CodiceIdentificativo")
        CurRow("CodiceMerceologico") = UtenzaDat("CodiceMerceologico")
        CurRow("IndirizzoSede") = UtenzaDat("IndirizzoSede")
        CurRow("Consumo") = UtenzaDat("Consumo")
        CurRow("SpesaConsumo") = UtenzaDat("SpesaConsumo")
        CurRow("NumeroMesiFatturazione") = UtenzaDat("NumeroMesiFatturazione")
        CurRow("TipoUtenza") = UtenzaDat("TipoUtenza")
        CurRow("TipoSoggetto") = UtenzaDat("TipoSoggetto")
        CurRow("CodiceTipoUtenza") = UtenzaDat("CodiceTipoUtenza")

        tblUtenzeDaStampare.Rows.Add(CurRow)

    End Sub

    ''' <summary>
    ''' Decides whether a holder's group is reported. All five lookups run on the same code list
    ''' before the check, so lease, metric and ICI data are fetched even for holders who turn out to
    ''' be registered. The last three tables matter only to StampaAccertamento.
    ''' </summary>
    Private Sub AnalizzaBancheDatiNucleo(ByVal sw As StreamWriter, ByVal lstCF As List(Of String), ByVal Utenze As DataTable, ByVal tblNucleoFamiliare As DataTable, ByVal TipoUtenza As Integer)

        Dim tblLocazioni As DataTable
        Dim tblTARSUDenunce As DataTable
        Dim tblTARSURuolo As DataTable
        Dim tblDatiMetrici As DataTable
        Dim tblDatiIci As DataTable

        ' Both TARSU lookups return Nothing without querying when the list is empty.
        tblTARSURuolo = OttieniRuoloTarsu(lstCF)
        tblTARSUDenunce = OttieniTarsuDenunce(lstCF)

        tblLocazioni = OttieniDatiLocazioni(lstCF)

        tblDatiMetrici = OttieniDatiMetrici(lstCF)
        tblDatiIci = OttieniDatiIci(lstCF)

        ' And evaluates both sides, and a single row in either source is enough to skip the
        ' holder. For example, zero declarations and three role rows means the holder is not
        ' printed, while zero and zero means the holder is counted and printed.
        If tblTARSUDenunce.Rows.Count = 0 And tblTARSURuolo.Rows.Count = 0 Then

            ' Incremented before printing, so the block written by StampaAccertamento carries the
            ' new number.
            NumeroUtenzeNonIscritte += 1
            StampaAccertamento(sw, Utenze, tblNucleoFamiliare, tblLocazioni, tblDatiMetrici, tblDatiIci, TipoUtenza)

        End If

    End Sub

    ''' <summary>
    ''' Returns the ICI objects declared by any code in the list, matched either as a fiscal code or
    ''' as a VAT number, because the list may contain both kinds. Each object row is joined to its
    ''' declaration's contributor through the declaration year and number.
    ''' </summary>
    Public Function OttieniDatiIci(ByVal lisCF As List(Of String)) As DataTable
        Dim retSql As String
        Dim dt As New DataTable

        ' Denominazione is the expression DB.IIf builds from the test on RagioneSociale being null
        ' or empty, choosing between the Cognome-space-Nome concatenation and RagioneSociale.
        retSql = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," & DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione,ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,NumeroCivico,Esponente,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        retSql &= " FROM  ENT_ICIOggetti "
        retSql &= "       INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
        retSql &= "                                                    ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"
        retSql &= " WHERE "
        ' The two filters form separate parenthesised groups joined by OR, and no other condition
        ' follows them. With an empty list both become (1=0 ) and the query returns no rows.
        retSql &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale") & " OR "
        retSql &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.PartitaIVA")
        ' Sorting by code and then by cadastral coordinates keeps each owner's objects together,
        ' in that order, in the GESICI section.
        retSql &= " ORDER BY ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA,SezioneCatastale,FoglioCatastale,Mappale,Subalterno "
        DB.ExecQry(retSql, dt, ConnessionUtilizzare, Nothing)
        Return (dt)
    End Function

    ''' <summary>
    ''' Returns metric data for the codes, read from the tables whose names
    ''' Sincronizzazione.MappaTabella gives for the Tarsu data bank. Two SELECTs, one over the Pnf
    ''' table and one over the Pf table, share the same joins and output shape and are combined with
    ''' UNION. The identifier, address, category and location tables are LEFT joined, so a unit
    ''' without them still appears, with nulls in those columns.
    ''' </summary>
    Public Function OttieniDatiMetrici(ByVal lisCF As List(Of String)) As DataTable

        Dim retSql As String
        Dim dt As New DataTable
        Dim NomeTblPnf As String
        Dim NomeTblPf As String
        Dim NomeTblSoggetti As String
        Dim NomeTblUiu As String
        Dim NomeTblDatiRichiesta As String
        Dim nomeTblIdentificativo As String
        Dim NomeTblIndirizzo As String
        Dim NomeTblTipCategorieFabbricati As String
        Dim NomeTblUbicazione As String

        ' Each returned name is spliced into the SQL text as a table name and used to qualify
        ' columns, so every column reference below depends on these mappings.
        NomeTblPnf = Sincronizzazione.MappaTabella("Pnf", Sincronizzazione.BancaDati.Tarsu)
        NomeTblPf = Sincronizzazione.MappaTabella("Pf", Sincronizzazione.BancaDati.Tarsu)
        NomeTblSoggetti = Sincronizzazione.MappaTabella("soggetti", Sincronizzazione.BancaDati.Tarsu)
        NomeTblUiu = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        NomeTblDatiRichiesta = Sincronizzazione.MappaTabella("DatiRichiesta", Sincronizzazione.BancaDati.Tarsu)
        nomeTblIdentificativo = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        NomeTblIndirizzo = Sincronizzazione.MappaTabella("Indirizzo", Sincronizzazione.BancaDati.Tarsu)
        NomeTblTipCategorieFabbricati = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.Tarsu)
        NomeTblUbicazione = Sincronizzazione.MappaTabella("Ubicazione", Sincronizzazione.BancaDati.Tarsu)

        ' Each cadastral coordinate goes through an expression in which DB.IsNumeric selects
        ' between the DB.fCnLng/DB.fCnStr form and the raw column. Denominatore has an extra test
        ' for 0 that yields ''. The Pnf branch has a single Denominazione, so it returns '' as
        ' NomeRicerca to match the Pf branch's Nome column. UNION needs the same number of
        ' columns, in the same positions, in both branches.
        retSql = " SELECT " & NomeTblSoggetti & ".Uiu_Id," & NomeTblPnf & ".CF," & NomeTblPnf & ".Denominazione, " & NomeTblUiu & ".Categoria, " & NomeTblTipCategorieFabbricati & ".Descrizione AS DescrizioneCategoria," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".SezUrb"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".SezUrb")), nomeTblIdentificativo & ".SezUrb") & " AS SezUrb," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Foglio"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Foglio")), nomeTblIdentificativo & ".Foglio") & " AS Foglio," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Numero"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Numero")), nomeTblIdentificativo & ".Numero") & " AS Numero," & _
                    DB.IIf(nomeTblIdentificativo & ".Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Denominatore"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Denominatore")), nomeTblIdentificativo & ".Denominatore"))) & " AS Denominatore," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Sub"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Sub")), nomeTblIdentificativo & ".Sub") & " AS Sub," & _
                    NomeTblUiu & ".Superficie," & DB.Concat(NomeTblIndirizzo & ".Toponimo", "' '", NomeTblIndirizzo & ".Denom", "' '", NomeTblIndirizzo & ".Civico") & " AS IndirizzoFabbricato," & NomeTblIndirizzo & ".Localita, " & NomeTblUbicazione & ".Piano, " & NomeTblUbicazione & ".Interno, " & NomeTblUbicazione & ".Scala," & NomeTblPnf & ".Denominazione AS CognomeRicerca,'' AS NomeRicerca " & _
                    " FROM ((((((" & NomeTblPnf & " INNER JOIN " & NomeTblSoggetti & " ON " & NomeTblPnf & ".Soggetti_Id=" & NomeTblSoggetti & ".Soggetti_Id ) INNER JOIN " & NomeTblUiu & " ON " & NomeTblSoggetti & ".Uiu_Id=" & NomeTblUiu & ".Uiu_Id) INNER JOIN " & NomeTblDatiRichiesta & " ON " & NomeTblSoggetti & ".IDImport=" & NomeTblDatiRichiesta & ".IDImport)" & _
                    " LEFT JOIN " & nomeTblIdentificativo & " ON " & NomeTblSoggetti & ".Uiu_Id = " & nomeTblIdentificativo & ".Uiu_Id) " & _
                    " LEFT JOIN " & NomeTblIndirizzo & " ON " & nomeTblIdentificativo & ".Uiu_Id = " & NomeTblIndirizzo & ".Uiu_Id) " & _
                    " LEFT JOIN " & NomeTblTipCategorieFabbricati & " ON " & NomeTblUiu & ".Categoria = " & NomeTblTipCategorieFabbricati & ".ID) " & _
                    " LEFT JOIN " & NomeTblUbicazione & " ON " & NomeTblSoggetti & ".Uiu_Id = " & NomeTblUbicazione & ".Uiu_Id " & _
                    " WHERE   " & _
                    PreparaFiltroCF(lisCF, NomeTblPnf & ".CF")
        ' UNION rather than UNION ALL removes identical rows from the combined result, including
        ' rows repeated by the LEFT joins.
        retSql = retSql & " UNION "
        ' This branch must list its columns in exactly the order of the first branch, because
        ' UNION pairs them by position and the ORDER BY below uses ordinals.
        retSql = retSql & " SELECT " & NomeTblSoggetti & ".Uiu_Id," & NomeTblPf & ".CF," & DB.Concat(NomeTblPf & ".Cognome", "' '", NomeTblPf & ".Nome") & " AS Denominazione, " & NomeTblUiu & ".Categoria, " & NomeTblTipCategorieFabbricati & ".Descrizione AS DescrizioneCategoria," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".SezUrb"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".SezUrb")), nomeTblIdentificativo & ".SezUrb") & " AS SezUrb," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Foglio"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Foglio")), nomeTblIdentificativo & ".Foglio") & " AS Foglio," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Numero"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Numero")), nomeTblIdentificativo & ".Numero") & " AS Numero," & _
                    DB.IIf(nomeTblIdentificativo & ".Denominatore=0", "''", DB.fCnStr(DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Denominatore"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Denominatore")), nomeTblIdentificativo & ".Denominatore"))) & " AS Denominatore," & _
                    DB.IIf(DB.IsNumeric(nomeTblIdentificativo & ".Sub"), DB.fCnStr(DB.fCnLng(nomeTblIdentificativo & ".Sub")), nomeTblIdentificativo & ".Sub") & " AS Sub," & _
                    NomeTblUiu & ".Superficie, " & DB.Concat(NomeTblIndirizzo & ".Toponimo", "' '", NomeTblIndirizzo & ".Denom", "' '", NomeTblIndirizzo & ".Civico") & " AS IndirizzoFabbricato," & NomeTblIndirizzo & ".Localita, " & NomeTblUbicazione & ".Piano, " & NomeTblUbicazione & ".Interno, " & NomeTblUbicazione & ".Scala," & NomeTblPf & ".Cognome AS CognomeRicerca," & NomeTblPf & ".Nome AS NomeRicerca  " & _
                    " FROM ((((((" & NomeTblPf & " INNER JOIN " & NomeTblSoggetti & " ON " & NomeTblPf & ".Soggetti_Id=" & NomeTblSoggetti & ".Soggetti_Id ) INNER JOIN " & NomeTblUiu & " ON " & NomeTblSoggetti & ".Uiu_Id=" & NomeTblUiu & ".Uiu_Id) INNER JOIN " & NomeTblDatiRichiesta & " ON " & NomeTblSoggetti & ".IDImport=" & NomeTblDatiRichiesta & ".IDImport)" & _
                    " LEFT JOIN " & nomeTblIdentificativo & " ON " & NomeTblSoggetti & ".Uiu_Id = " & nomeTblIdentificativo & ".Uiu_Id) " & _
                    " LEFT JOIN " & NomeTblIndirizzo & " ON " & nomeTblIdentificativo & ".Uiu_Id = " & NomeTblIndirizzo & ".Uiu_Id) " & _
                    " LEFT JOIN " & NomeTblTipCategorieFabbricati & " ON " & NomeTblUiu & ".Categoria = " & NomeTblTipCategorieFabbricati & ".ID) " & _
                    " LEFT JOIN " & NomeTblUbicazione & " ON " & NomeTblSoggetti & ".Uiu_Id = " & NomeTblUbicazione & ".Uiu_Id " & _
                    " WHERE   " & _
                    PreparaFiltroCF(lisCF, NomeTblPf & ".CF")
        ' The ordinals refer to the SELECT list: 2 is CF, 6 SezUrb, 7 Foglio, 8 Numero, 9
        ' Denominatore and 10 Sub. Inserting a column before Sub in both branches shifts them.
        retSql = retSql & " ORDER BY 2,6,7,8,9,10"

        DB.ExecQry(retSql, dt, ConnessionUtilizzare, Nothing)

        Return (dt)
    End Function

    ''' <summary>
    ''' Builds the code list for a holder from the residents registry of year anno. It first reads
    ''' the holder's family number, then takes every resident who shares it. Both parameters are
    ''' ByRef, and lstCF is always replaced by a new list. tblNucleoFamiliare is replaced only when
    ''' a family number is found; otherwise it keeps the reference the caller passed.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String))
        Dim retSql As String
        Dim dt As DataTable
        dt = Nothing

        lstCF = New List(Of String)


        retSql = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        retSql &= " FROM     ENT_AnagrafeResidenti "
        ' Matches the holder's code and registry year exactly, so a holder without a row for that
        ' year counts as absent from the registry.
        retSql &= " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        retSql &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(retSql, dt, ConnessionUtilizzare, Nothing)

        'non presente in anagrafe
        If dt.Rows.Count = 0 OrElse dt.Rows(0)("ANA_NUM_FAM").ToString().Trim() = "" Then

            ' The holder is still searched alone, so a person missing from the registry is checked
            ' against TARSU on their own code.
            lstCF.Add(codFiscaleContribuente)
            Exit Sub

        End If

        ' Fetches the whole household of that family number for the same year. The holder's own
        ' row is part of it.
        tblNucleoFamiliare = RicercaNucleoFamiliare(dt.Rows(0)("ANA_NUM_FAM").ToString, anno)

        ' The household table goes to AnagrafeValidaService.RimuoviConviventi before the codes are
        ' extracted. Any rows it removes are therefore neither searched nor printed under ANARES.
        AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)

        ' The list comes from the ANA_COD_FIS column of the rows that remain, in table order.
        lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")

    End Sub


    ''' <summary>
    ''' Writes the full block for one non-registered holder. Each section has a header line T
    ''' followed by data lines D. Every line starts with the progressive number, the record type and
    ''' four presence flags, followed by a section tag. The flags are computed once, so a holder
    ''' with a household and ICI objects but no leases or metric data carries INC.ANAG and
    ''' INC.GES.ICI., with the two other flags empty, on every line. Sections with no rows are
    ''' skipped, except UTENZE.
    ''' </summary>
    Public Sub StampaAccertamento(ByVal sw As StreamWriter, ByVal Utenze As DataTable, ByVal tblNucleoFamiliare As DataTable, ByVal tblLocazioni As DataTable, ByVal tblDatiMetrici As DataTable, ByVal tblDatiICI As DataTable, ByVal TipoUtenza As Integer)

        Dim presenteInAnagrafe As String = IIf(tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count <> 0, "INC.ANAG", "")
        Dim presenteInLocazioni As String = IIf(tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count <> 0, "INC.LOCAZ", "")
        Dim presenteInDatiMetrici As String = IIf(tblDatiMetrici IsNot Nothing AndAlso tblDatiMetrici.Rows.Count <> 0, "INC.DAT.MET.", "")
        Dim presenteInICI As String = IIf(tblDatiICI IsNot Nothing AndAlso tblDatiICI.Rows.Count <> 0, "INC.GES.ICI.", "")
        Dim DescTipoConsumo As String = String.Empty

        ' Chooses the unit label used as the header of the consumption column: 0 gives kW, while 1
        ' and 2 give m³. Any other value leaves the header empty.
        Select Case TipoUtenza
            Case 0
                DescTipoConsumo = "kW"
            Case 1
                DescTipoConsumo = "m³"
            Case 2
                DescTipoConsumo = "m³"
        End Select



        ' The padding spaces after the header labels become part of the header cells themselves.
        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("UTENZE") & "         ;" & Fn.FormattaValoreCsv("Anno") & "         ;" & Fn.FormattaValoreCsv("CodiceFiscaleTitolare") & "         ;" & Fn.FormattaValoreCsv("CodiceFiscaleErogante") & "         ;" & Fn.FormattaValoreCsv("Denominazione") & "         ;" & Fn.FormattaValoreCsv("DataNascita") & "         ;" & Fn.FormattaValoreCsv("IndirizzoSede") & "         ;" & Fn.FormattaValoreCsv(DescTipoConsumo) & "         ;" & Fn.FormattaValoreCsv("SpesaConsumo") & "         ;" & Fn.FormattaValoreCsv("NumeroMesiFatturazione") & "         ;" & Fn.FormattaValoreCsv("TipoUtenza") & "         ;" & Fn.FormattaValoreCsv("TipoSoggetto") & ";")

        ' Writes one D line for each supply row of the holder's group, in query order, so a holder
        ' with three supplies gets three UTENZE data lines.
        For Each utenza As DataRow In Utenze.Rows

            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("UTENZE") & ";" & utenza("AnnoRiferimento").ToString() & ";" & utenza("CodiceFiscaleTitolare").ToString() & ";" & utenza("CodiceFiscaleErogante").ToString() & ";" & utenza("Denominazione").ToString() & ";" & utenza("DataNascita").ToString() & ";" & utenza("IndirizzoSede").ToString() & ";" & utenza("Consumo").ToString() & ";" & utenza("SpesaConsumo").ToString() & ";" & utenza("NumeroMesiFatturazione").ToString() & ";" & utenza("TipoUtenza").ToString() & ";" & utenza("TipoSoggetto").ToString() & ";")

        Next

        'nucleo familiare
        If tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count > 0 Then
            'POS: CODICE FISCALE  COGNOME/NOME  DATA NASCITA COMUNIT
            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("ANARES") & ";" & Fn.FormattaValoreCsv("NumFam") & ";" & Fn.FormattaValoreCsv("Cod.Ficale") & "    ;" & Fn.FormattaValoreCsv("Denominazione") & "                                   ;" & Fn.FormattaValoreCsv("DataNascita") & ";" & Fn.FormattaValoreCsv("TipoSoggetto") & ";" & Fn.FormattaValoreCsv("IndirizzoResidenza") & ";")

            ' The household rows come from RicercaNucleoFamiliare. TipoSoggetto is the relation
            ' description, and IndirizzoResidenza is the address from the resident's most recent
            ' registry year.
            For Each rigaNuc As DataRow In tblNucleoFamiliare.Rows

                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("ANARES") & ";" & rigaNuc("ANA_NUM_FAM").ToString() & ";" & rigaNuc("ANA_COD_FIS").ToString() & ";" & rigaNuc("ANA_COGNOME").ToString() & " " & rigaNuc("ANA_NOME").ToString() & ";" & rigaNuc("FANA_DATA_NAS").ToString() & ";" & rigaNuc("TipoSoggetto").ToString() & ";" & rigaNuc("IndirizzoResidenza").ToString() & ";")

            Next

        End If

        'localizza i soggetti locazione
        If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then

            ' Prints each lease row of OttieniDatiLocazioni as its own block, fetching the details
            ' by its IDDati.
            For i As Integer = 0 To tblLocazioni.Rows.Count - 1

                ' TipoFlusso is text holding the integer of a Locazioni.TipoImport member, and the
                ' Case values convert the same members to strings, so the comparison is textual. A
                ' flow that matches no Case prints nothing.
                Select Case tblLocazioni.Rows(i)("TipoFlusso").ToString()

                    Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString(), Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString(), Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione).ToString()
                        'Locazione cedolini AAIT

                        Dim TblAppoggio As DataTable = Locazioni.LocazioneTelematicaDettaglio(tblLocazioni.Rows(i)("IDDati").ToString())
                        ' The detail, subject and property tables are fetched separately for each
                        ' lease row, so a holder with many contracts costs three lookups per
                        ' contract.
                        Dim TblSoggAppoggio As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(i)("IDDati").ToString())
                        Dim TblImmAppoggio As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(i)("IDDati").ToString())

                        ' The LOCT section has one header and one data line per contract, built
                        ' from the first detail row only.
                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCT" & ";" & "Anno                                                                " & ";" & "Serie                                                              " & ";" & "Numero                                                               " & ";" & "Data registrazione                                                              " & ";" & "Data stipula                                                                " & ";" & "Indirizzo                                                               " & ";" & "Comune                                                               " & ";" & "Oggetto                                                                          " & ";" & "Importo canone                                                          " & ";" & "Tipo canone                                                               " & ";" & "Data inizio                                                               " & ";" & "Data fine                                                               " & ";")

                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCT" & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Anno").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Serie").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("NUmero").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataRegistrazione").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataStipula").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Indirizzo").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Comune").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("DescrizioneOggetto").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("ImpCanone").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Descrizione").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataInizio").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataFine").ToString()) & ";")

                        If TblSoggAppoggio IsNot Nothing AndAlso TblAppoggio.Rows.Count > 0 Then

                            ' LOCTSOGG lists the contract's parties, one D line per subject row,
                            ' after the contract line.
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTSOGG" & ";" & "Progressivo                                                                " & ";" & "Soggetto                                                                    " & ";" & "Cod.Fiscale                                                      " & ";" & "Data nascita                                                       " & ";" & "Data subentro                                                     " & ";" & "Indrizzo residenza                                                     " & ";" & "Civico                                                     " & ";" & "Comune residenza                                                   " & ";" & "Data cessione                                                     " & ";")

                            For Each rigaSoggLoc As DataRow In TblSoggAppoggio.Rows

                                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTSOGG" & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("ProgressivoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("DescrizioneTipoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataNascita").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataSubentro").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("IndirizzoResidenza").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("Civico").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("CittaResidenza").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataCessione").ToString()) & ";")

                            Next
                        End If

                        ' LOCTIMM lists the leased properties with their cadastral coordinates and
                        ' address.
                        If TblImmAppoggio IsNot Nothing AndAlso TblImmAppoggio.Rows.Count > 0 Then

                            ' The header starts with an extra empty cell (;; Sezione), matched by
                            ' the extra ";" in the data line, so both lines have the same number
                            ' of cells.
                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTIMM" & ";" & "; Sezione                                                              " & ";" & "Foglio                                                    " & ";" & "Particella                                                      " & ";" & "Subalterno                                                  " & ";" & "Indirizzo" & " ;")

                            For Each rigaImmLoc As DataRow In TblImmAppoggio.Rows

                                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTIMM" & ";" & ";" & Fn.FormattaValoreCsv(rigaImmLoc("SezioneUrbana").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Foglio").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Particella").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Subalterno").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Indirizzo").ToString()) & ";")

                            Next
                        End If

                    ' Manual deeds have only detail and subject tables and print fewer columns
                    ' than telematic contracts. The data line reads DataRegistrazione, not
                    ' FDataRegistrazione.
                    Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString()
                        ' Locazione Manuale
                        Dim tblAppoggio As DataTable = Locazioni.AttiLocazioneDettaglio(tblLocazioni.Rows(i)("IDDati").ToString())
                        Dim TblSoggAppoggio As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(i)("IDDati").ToString())

                        ' The LOCM header must list its columns in the same order as the LOCM data
                        ' line below, because nothing else aligns them.
                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCM" & ";" & "Anno                                                                " & ";" & "Serie                                                              " & ";" & "Numero                                                               " & ";" & "Data registrazione                                                              " & ";" & "Data stipula                                                               " & ";" & "Importo canone                                                          " & ";" & "Data inizio                                                               " & ";" & "Data fine                                                               " & ";")

                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCM" & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("Anno").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("Serie").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("NUmero").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("DataRegistrazione").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("FDataStipula").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("ImpCanone").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("FDataInizio").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("FDataFine").ToString()) & ";")

                        If TblSoggAppoggio IsNot Nothing AndAlso TblSoggAppoggio.Rows.Count > 0 Then

                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCMSOGG" & ";" & "Progressivo                                                                " & ";" & "Soggetto                                                                    " & ";" & "Cod.Fiscale                                                      " & ";" & "Data subentro                                                      " & ";" & "Data cessione                                                     " & ";")

                            For Each rigaSoggLoc As DataRow In TblSoggAppoggio.Rows

                                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCMSOGG" & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("ProgressivoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("DescrizioneTipoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataSubentro").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataCessione").ToString()) & ";")

                            Next
                        End If

                End Select
            Next
        End If

        'dati metrici
        If tblDatiMetrici IsNot Nothing AndAlso tblDatiMetrici.Rows.Count > 0 Then

            ' DATMET prints one line per metric row in the order set by OttieniDatiMetrici. The
            ' labels Superficie, Indirizzo, Sez., Fog., Num. and Sub. are written as literals,
            ' without FormattaValoreCsv.
            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("DATMET") & ";Superficie;" & Fn.FormattaValoreCsv("Cod.Ficale") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("Categoria") & ";" & Fn.FormattaValoreCsv("Descr.Cat.") & ";Indirizzo;Sez.;Fog.;Num.;Sub.;")

            For Each RigaDatiMetrici As DataRow In tblDatiMetrici.Rows

                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("DATMET") & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Superficie").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("CF").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Denominazione").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Categoria").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("DescrizioneCategoria").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("IndirizzoFabbricato").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("SezUrb").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Foglio").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Numero").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Sub").ToString()) & ";")
            Next
        End If

        'ici
        If tblDatiICI IsNot Nothing AndAlso tblDatiICI.Rows.Count > 0 Then

            ' In this header the record type T goes through FormattaValoreCsv and is followed by
            ' padding, unlike the other sections.
            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";" & Fn.FormattaValoreCsv("T") & "    ;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("GESICI") & ";" & Fn.FormattaValoreCsv("C.F.") & "                            ;" & Fn.FormattaValoreCsv("P.IVA") & "                        ;" & Fn.FormattaValoreCsv("Denominazione") & "                   ;" & Fn.FormattaValoreCsv("Abit.Princ.") & "                            ;" & Fn.FormattaValoreCsv("Cat.") & "                                       ;" & Fn.FormattaValoreCsv("Indirizzo") & "                          ;" & Fn.FormattaValoreCsv("Sez.") & "                               ;" & Fn.FormattaValoreCsv("Fog.") & "                              ;" & Fn.FormattaValoreCsv("Num.") & "                      ;" & Fn.FormattaValoreCsv("Sub.") & "                         ;" & Fn.FormattaValoreCsv("Tipo ogg.") & "                     ;" & Fn.FormattaValoreCsv("Anno Dich.") & "                          ;" & Fn.FormattaValoreCsv("Num.Dich.") & ";")

            For Each RigaDatiICI As DataRow In tblDatiICI.Rows

                ' The address cell joins DenominazioneVia, a space, NumeroCivico and Esponente
                ' with no separator between the last two. For example, a street name Roma, number
                ' 12 and suffix B give "Roma 12B".
                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("GESICI") & ";" & Fn.FormattaValoreCsv(RigaDatiICI("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("PartitaIVA").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("Denominazione").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("AbitazionePrincipale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("CodiceCategoriaCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("DenominazioneVia").ToString() & " " & RigaDatiICI("NumeroCivico").ToString() & RigaDatiICI("Esponente").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("SezioneCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("FoglioCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("Mappale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("Subalterno").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("TipoOggetto").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("AnnoDichiarazione").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("NumeroDichiarazione").ToString()) & ";")

            Next
        End If
    End Sub


    ''' <summary>
    ''' Prints a single supply row instead of a group. It writes the same sections and flags as the
    ''' other overload, but UTENZE shows CapSede where the other shows consumption, and there is no
    ''' TipoUtenza parameter for a unit label. The row passed in must carry a CapSede column.
    ''' </summary>
    Public Sub StampaAccertamento(ByVal sw As StreamWriter, ByVal rigaUtenzaCorrente As DataRow, ByVal tblNucleoFamiliare As DataTable, ByVal tblLocazioni As DataTable, ByVal tblDatiMetrici As DataTable, ByVal tblDatiICI As DataTable)

        Dim presenteInAnagrafe As String = IIf(tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count <> 0, "INC.ANAG", "")
        Dim presenteInLocazioni As String = IIf(tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count <> 0, "INC.LOCAZ", "")
        Dim presenteInDatiMetrici As String = IIf(tblDatiMetrici IsNot Nothing AndAlso tblDatiMetrici.Rows.Count <> 0, "INC.DAT.MET.", "")
        Dim presenteInICI As String = IIf(tblDatiICI IsNot Nothing AndAlso tblDatiICI.Rows.Count <> 0, "INC.GES.ICI.", "")

        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("UTENZE") & "         ;" & Fn.FormattaValoreCsv("Anno") & "         ;" & Fn.FormattaValoreCsv("CodiceFiscaleTitolare") & "         ;" & Fn.FormattaValoreCsv("CodiceFiscaleErogante") & "         ;" & Fn.FormattaValoreCsv("Denominazione") & "         ;" & Fn.FormattaValoreCsv("DataNascita") & "         ;" & Fn.FormattaValoreCsv("IndirizzoSede") & "         ;" & Fn.FormattaValoreCsv("CapSede") & "         ;" & Fn.FormattaValoreCsv("SpesaConsumo") & "         ;" & Fn.FormattaValoreCsv("NumeroMesiFatturazione") & "         ;" & Fn.FormattaValoreCsv("TipoUtenza") & "         ;" & Fn.FormattaValoreCsv("TipoSoggetto") & ";")

        ' Writes exactly one UTENZE data line, because this overload receives one row rather than
        ' the holder's group.
        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("UTENZE") & ";" & rigaUtenzaCorrente("AnnoRiferimento").ToString() & ";" & rigaUtenzaCorrente("CodiceFiscaleTitolare").ToString() & ";" & rigaUtenzaCorrente("CodiceFiscaleErogante").ToString() & ";" & rigaUtenzaCorrente("Denominazione").ToString() & ";" & rigaUtenzaCorrente("DataNascita").ToString() & ";" & rigaUtenzaCorrente("IndirizzoSede").ToString() & ";" & rigaUtenzaCorrente("CapSede").ToString() & ";" & rigaUtenzaCorrente("SpesaConsumo").ToString() & ";" & rigaUtenzaCorrente("NumeroMesiFatturazione").ToString() & ";" & rigaUtenzaCorrente("TipoUtenza").ToString() & ";" & rigaUtenzaCorrente("TipoSoggetto").ToString() & ";")

        'nucleo familiare
        If tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count > 0 Then
            'POS: CODICE FISCALE  COGNOME/NOME  DATA NASCITA COMUNIT
            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("ANARES") & ";" & Fn.FormattaValoreCsv("NumFam") & ";" & Fn.FormattaValoreCsv("Cod.Ficale") & "    ;" & Fn.FormattaValoreCsv("Denominazione") & "                                   ;" & Fn.FormattaValoreCsv("DataNascita") & ";" & Fn.FormattaValoreCsv("TipoSoggetto") & ";" & Fn.FormattaValoreCsv("IndirizzoResidenza") & ";")

            For Each rigaNuc As DataRow In tblNucleoFamiliare.Rows

                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("ANARES") & ";" & rigaNuc("ANA_NUM_FAM").ToString() & ";" & rigaNuc("ANA_COD_FIS").ToString() & ";" & rigaNuc("ANA_COGNOME").ToString() & " " & rigaNuc("ANA_NOME").ToString() & ";" & rigaNuc("FANA_DATA_NAS").ToString() & ";" & rigaNuc("TipoSoggetto").ToString() & ";" & rigaNuc("IndirizzoResidenza").ToString() & ";")

            Next

        End If

        'localizza i soggetti locazione
        If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then

            ' The lease, metric and ICI printing below repeats the other overload line for line,
            ' so a change to the report format must be made in both places.
            For i As Integer = 0 To tblLocazioni.Rows.Count - 1

                Select Case tblLocazioni.Rows(i)("TipoFlusso").ToString()

                    Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString(), Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString(), Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione).ToString()
                        'Locazione cedolini AAIT

                        Dim TblAppoggio As DataTable = Locazioni.LocazioneTelematicaDettaglio(tblLocazioni.Rows(i)("IDDati").ToString())
                        Dim TblSoggAppoggio As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(i)("IDDati").ToString())
                        Dim TblImmAppoggio As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(i)("IDDati").ToString())

                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCT" & ";" & "Anno                                                                " & ";" & "Serie                                                              " & ";" & "Numero                                                               " & ";" & "Data registrazione                                                              " & ";" & "Data stipula                                                                " & ";" & "Indirizzo                                                               " & ";" & "Comune                                                               " & ";" & "Oggetto                                                                          " & ";" & "Importo canone                                                          " & ";" & "Tipo canone                                                               " & ";" & "Data inizio                                                               " & ";" & "Data fine                                                               " & ";")

                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCT" & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Anno").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Serie").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("NUmero").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataRegistrazione").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataStipula").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Indirizzo").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Comune").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("DescrizioneOggetto").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("ImpCanone").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("Descrizione").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataInizio").ToString()) & ";" & Fn.FormattaValoreCsv(TblAppoggio.Rows(0)("FDataFine").ToString()) & ";")

                        If TblSoggAppoggio IsNot Nothing AndAlso TblAppoggio.Rows.Count > 0 Then

                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTSOGG" & ";" & "Progressivo                                                                " & ";" & "Soggetto                                                                    " & ";" & "Cod.Fiscale                                                      " & ";" & "Data nascita                                                       " & ";" & "Data subentro                                                     " & ";" & "Indrizzo residenza                                                     " & ";" & "Civico                                                     " & ";" & "Comune residenza                                                   " & ";" & "Data cessione                                                     " & ";")

                            For Each rigaSoggLoc As DataRow In TblSoggAppoggio.Rows

                                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTSOGG" & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("ProgressivoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("DescrizioneTipoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataNascita").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataSubentro").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("IndirizzoResidenza").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("Civico").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("CittaResidenza").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataCessione").ToString()) & ";")

                            Next
                        End If

                        If TblImmAppoggio IsNot Nothing AndAlso TblImmAppoggio.Rows.Count > 0 Then

                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTIMM" & ";" & "; Sezione                                                              " & ";" & "Foglio                                                    " & ";" & "Particella                                                      " & ";" & "Subalterno                                                  " & ";" & "Indirizzo" & " ;")

                            For Each rigaImmLoc As DataRow In TblImmAppoggio.Rows

                                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCTIMM" & ";" & ";" & Fn.FormattaValoreCsv(rigaImmLoc("SezioneUrbana").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Foglio").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Particella").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Subalterno").ToString()) & ";" & Fn.FormattaValoreCsv(rigaImmLoc("Indirizzo").ToString()) & ";")

                            Next
                        End If

                    Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString()
                        ' Locazione Manuale
                        Dim tblAppoggio As DataTable = Locazioni.AttiLocazioneDettaglio(tblLocazioni.Rows(i)("IDDati").ToString())
                        Dim TblSoggAppoggio As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(i)("IDDati").ToString())

                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCM" & ";" & "Anno                                                                " & ";" & "Serie                                                              " & ";" & "Numero                                                               " & ";" & "Data registrazione                                                              " & ";" & "Data stipula                                                               " & ";" & "Importo canone                                                          " & ";" & "Data inizio                                                               " & ";" & "Data fine                                                               " & ";")

                        sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCM" & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("Anno").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("Serie").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("NUmero").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("DataRegistrazione").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("FDataStipula").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("ImpCanone").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("FDataInizio").ToString()) & ";" & Fn.FormattaValoreCsv(tblAppoggio.Rows(0)("FDataFine").ToString()) & ";")

                        If TblSoggAppoggio IsNot Nothing AndAlso TblSoggAppoggio.Rows.Count > 0 Then

                            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCMSOGG" & ";" & "Progressivo                                                                " & ";" & "Soggetto                                                                    " & ";" & "Cod.Fiscale                                                      " & ";" & "Data subentro                                                      " & ";" & "Data cessione                                                     " & ";")

                            For Each rigaSoggLoc As DataRow In TblSoggAppoggio.Rows

                                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & "LOCMSOGG" & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("ProgressivoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("DescrizioneTipoSoggetto").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataSubentro").ToString()) & ";" & Fn.FormattaValoreCsv(rigaSoggLoc("FDataCessione").ToString()) & ";")

                            Next
                        End If

                End Select
            Next
        End If

        'dati metrici
        If tblDatiMetrici IsNot Nothing AndAlso tblDatiMetrici.Rows.Count > 0 Then

            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";T;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("DATMET") & ";Superficie;" & Fn.FormattaValoreCsv("Cod.Ficale") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("Categoria") & ";" & Fn.FormattaValoreCsv("Descr.Cat.") & ";Indirizzo;Sez.;Fog.;Num.;Sub.;")

            For Each RigaDatiMetrici As DataRow In tblDatiMetrici.Rows

                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";D;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("DATMET") & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Superficie").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("CF").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Denominazione").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Categoria").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("DescrizioneCategoria").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("IndirizzoFabbricato").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("SezUrb").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Foglio").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Numero").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiMetrici("Sub").ToString()) & ";")
            Next
        End If

        'ici
        If tblDatiICI IsNot Nothing AndAlso tblDatiICI.Rows.Count > 0 Then

            sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";" & Fn.FormattaValoreCsv("T") & "    ;" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("GESICI") & ";" & Fn.FormattaValoreCsv("C.F.") & "                            ;" & Fn.FormattaValoreCsv("P.IVA") & "                        ;" & Fn.FormattaValoreCsv("Denominazione") & "                   ;" & Fn.FormattaValoreCsv("Abit.Princ.") & "                            ;" & Fn.FormattaValoreCsv("Cat.") & "                                       ;" & Fn.FormattaValoreCsv("Indirizzo") & "                          ;" & Fn.FormattaValoreCsv("Sez.") & "                               ;" & Fn.FormattaValoreCsv("Fog.") & "                              ;" & Fn.FormattaValoreCsv("Num.") & "                      ;" & Fn.FormattaValoreCsv("Sub.") & "                         ;" & Fn.FormattaValoreCsv("Tipo ogg.") & "                     ;" & Fn.FormattaValoreCsv("Anno Dich.") & "                          ;" & Fn.FormattaValoreCsv("Num.Dich.") & ";")

            For Each RigaDatiICI As DataRow In tblDatiICI.Rows

                sw.WriteLine(Fn.FormattaValoreCsv(NumeroUtenzeNonIscritte.ToString()) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv(presenteInAnagrafe) & ";" & Fn.FormattaValoreCsv(presenteInLocazioni) & ";" & Fn.FormattaValoreCsv(presenteInDatiMetrici) & ";" & Fn.FormattaValoreCsv(presenteInICI) & ";" & Fn.FormattaValoreCsv("GESICI") & ";" & Fn.FormattaValoreCsv(RigaDatiICI("CodiceFiscale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("PartitaIVA").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("Denominazione").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("AbitazionePrincipale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("CodiceCategoriaCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("DenominazioneVia").ToString() & " " & RigaDatiICI("NumeroCivico").ToString() & RigaDatiICI("Esponente").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("SezioneCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("FoglioCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("Mappale").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("Subalterno").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("TipoOggetto").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("AnnoDichiarazione").ToString()) & ";" & Fn.FormattaValoreCsv(RigaDatiICI("NumeroDichiarazione").ToString()) & ";")

            Next
        End If

    End Sub


    ''' <summary>
    ''' Ritorna il dataltra del nuvevo nucleo familiare
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable
        Dim retSql As String
        Dim dt As DataTable
        dt = Nothing

        ' Selects every resident with this family number in year anno. TipoSoggetto comes from the
        ' relation table through a LEFT join, so it is null when the relation code has no match.
        ' IndirizzoResidenza is a correlated subquery that takes the address of the same fiscal
        ' code in its most recent registry year (TOP 1, ordered by year descending), while
        ' IndirizzoStorico is the address in year anno. A member who moved after anno therefore
        ' shows the newer address in the report.
        retSql = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,(SELECT TOP 1  " & DB.Concat("ar.ANA_INDIRIZZO", "' '", "ar.ANA_NUM_CIVICO") & " FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza," & DB.Concat("ANA_INDIRIZZO", "' '", "ANA_NUM_CIVICO") & " AS IndirizzoStorico," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR "
        retSql &= " FROM ENT_AnagrafeResidenti "
        retSql &= "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        retSql &= " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        retSql &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(retSql, dt, ConnessionUtilizzare, Nothing)

        Return (dt)
    End Function

    ''' <summary>
    ''' Builds a parenthesised OR chain of campo equal to each non-empty code, each formatted by
    ''' DB.fStr. With codes X, an empty string and Y, the text grows as "(", then "campo=fStr(X) OR
    ''' ", skips the empty code, then "campo=fStr(Y) OR ". The final "OR " is then cut and ")"
    ''' added, giving "(campo=fStr(X) OR campo=fStr(Y) )". lstCF must not be Nothing, since Count is
    ''' read directly.
    ''' </summary>
    Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String

        Dim retsql As String = "("
        Dim filtro As Boolean

        filtro = False

        For i As Integer = 0 To lstCF.Count - 1

            If lstCF(i) <> "" Then
                retsql = retsql & campo & "=" & DB.fStr(lstCF(i)) & " OR "
                filtro = True
            End If

        Next

        ' A list that is empty or holds only empty codes produces "(1=0 )". This keeps the SQL
        ' valid and matches no row, instead of leaving an empty pair of parentheses.
        If Not filtro Then
            retsql &= "1=0 "
        Else
            ' Removes exactly the last three characters, "OR ", which leaves the space that
            ' preceded them.
            retsql = retsql.Substring(0, retsql.Length - 3)
        End If

        retsql = retsql & ")"

        Return retsql

    End Function


    ''' <summary>
    ''' Returns the lease contracts involving the codes, as found by Locazioni.Ricerca. Each of the
    ''' three select lists tags its rows with a TipoFlusso, a short DescFlusso and the IDDati of its
    ''' table, and StampaAccertamento uses TipoFlusso and IDDati to fetch the details. The remaining
    ''' arguments are passed as empty strings and fixed booleans, and the code list goes last.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable

        Dim NomeTabellaLocazioniContratti As String
        Dim nomeTabelllaLocazioniManuali As String

        ' The mapped names qualify IDDati in the select lists, so they must name the tables
        ' Locazioni.Ricerca actually queries.
        NomeTabellaLocazioniContratti = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        nomeTabelllaLocazioniManuali = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)

        ' Each TipoFlusso is written as a quoted literal, so the column is text, and
        ' StampaAccertamento compares it with ToString of the same enum members.
        Dim dt As DataTable = Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString() & "' AS TipoFlusso,'LT' AS DescFlusso," & NomeTabellaLocazioniContratti & ".IDDati ", _
                                         " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString() & "' AS TipoFlusso,'LTI' AS DescFlusso," & NomeTabellaLocazioniContratti & ".IDDati  ", _
                                         " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString() & "' AS TipoFlusso,'AL' AS DescFlusso," & nomeTabelllaLocazioniManuali & ".IDDati ", _
                                         "", "", "", "", "", "", False, True, "", "", "", "", "", "", lisCF)

        Return dt

    End Function

    ''' <summary>
    ''' Returns the TARSU declarations of contributors whose fiscal code or VAT number is in the
    ''' list, each joined to its contributor on the contributor code.
    ''' </summary>
    Public Function OttieniTarsuDenunce(ByVal lisCF As List(Of String)) As DataTable
        Dim retSql As String
        Dim dt As DataTable
        dt = Nothing

        ' Returns Nothing without querying when the list is empty, so a caller reading Rows must
        ' have passed at least one code.
        If lisCF.Count = 0 Then
            Return Nothing
        End If

        retSql = "  SELECT ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUDenunce.NumeroDenuncia,ENT_TARSUDenunce.CodiceContribuenteTARSU," & DB.fDateR("ENT_TARSUDenunce.DataDenuncia") & " FDataDenuncia," & DB.fDateR("ENT_TARSUDenunce.DataVariazioneDenuncia") & " AS FDataVariazioneDenuncia ," & DB.fDateR("ENT_TARSUDenunce.DataFineDenuncia") & " AS FDataFineDenuncia,  "
        retSql &= "        ENT_TARSUDenunce.DescrizioneVecchiaVariazioneCessazione,ENT_TARSUDenunce.CodiceOggetto,ENT_TARSUDenunce.SuperficieDichiarata,ENT_TARSUDenunce.SuperficieAccertata,ENT_TARSUDenunce.AttivitaEconomica,ENT_TARSUDenunce.DescrizioneAttivita,"
        retSql &= "        ENT_TARSUDenunce.NumeroOccupanti,ENT_TARSUDenunce.TipoEsenzioneRiduzione,ENT_TARSUDenunce.DescrizioneEsenzioneRiduzione,"
        retSql &= "        ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome," & DB.fDateR("ENT_TARSUAnagraficheContribuenti.DataNascita") & " FDataNascita "
        retSql &= " FROM ENT_TARSUDenunce "
        retSql &= "        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU= ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
        ' The extra opening parenthesis, closed after the second filter, wraps both groups
        ' together.
        retSql &= " WHERE   (" & PreparaFiltroCF(lisCF, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale")
        retSql &= "    OR    " & PreparaFiltroCF(lisCF, "ENT_TARSUAnagraficheContribuenti.PartitaIVA") & ")"
        ' The order affects only how rows are listed, because AnalizzaBancheDatiNucleo uses
        ' nothing but the row count.
        retSql &= " ORDER BY ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUDenunce.AnnoDenuncia "

        DB.ExecQry(retSql, dt, ConnessionUtilizzare, Nothing)

        Return (dt)
    End Function

    ''' <summary>
    ''' Returns RLO role rows whose holder code is in the list. Accounting data and holder rows are
    ''' joined on both CodicePartita and fIDImport, so a partita is matched within its own import.
    ''' Only CFIntestatarioRuolo is compared, not a VAT number column. SELECT * returns the columns
    ''' of both tables, but AnalizzaBancheDatiNucleo only counts the rows.
    ''' </summary>
    Public Function OttieniRuoloTarsu(ByVal lisCF As List(Of String)) As DataTable
        Dim retSql As String
        Dim dt As DataTable
        dt = Nothing

        ' Like OttieniTarsuDenunce, returns Nothing for an empty list without touching the
        ' database.
        If lisCF.Count = 0 Then
            Return Nothing
        End If

        retSql = "  SELECT * "
        retSql &= " FROM RLO_DatiContabili "
        retSql &= "        INNER JOIN  RLO_Intestatario ON RLO_DatiContabili.CodicePartita= RLO_Intestatario.CodicePartita "
        retSql &= "                                    AND RLO_DatiContabili.fIDImport= RLO_Intestatario.fIDImport"
        retSql &= " WHERE   " & PreparaFiltroCF(lisCF, "RLO_Intestatario.CFIntestatarioRuolo")
        retSql &= " ORDER BY RLO_Intestatario.CFIntestatarioRuolo,RLO_DatiContabili.AnnoRiferimento "

        DB.ExecQry(retSql, dt, ConnessionUtilizzare, Nothing)

        Return (dt)
    End Function


    ''' <summary>
    ''' Carica le utenze da analizzare.
    ''' </summary>
    ''' <param name="anno">l'anno indicato dall'utente</param>
    ''' <param name="tipoSoggetto">Tipo Soggetto: 0 - Tutti,1 - Persone fisiche,2 - Persone Giuridiche</param>
    ''' <param name="tipoUtenza">valori possibili: '0 elettrica, 1 - gas, 2 Acqua</param>
    Public Function RicercaUtenzeDaAnalizzareAccertare(ByVal anno As String, ByVal tipoSoggetto As Integer, ByVal tipoUtenza As Integer, ByVal tipoFornitura As String, ByVal CFEscludere() As String) As DataTable
        Dim retSql As String
        Dim dt As New DataTable()

        retSql = ""

        ' 0 reads GDT_utenzeelettriche, 1 GDT_utenzegas and 2 GDT_utenzeacqua, each with type and
        ' subject-type descriptions through LEFT joins, so rows with unknown type codes remain,
        ' with null descriptions. All three branches select the same 17 aliases in the same order;
        ' for example, Consumo is KWhFatturati or ConsumoFatturato. CaricaUtenzeDaStampare and
        ' StampaAccertamento depend on these names. Any other tipoUtenza matches no Case, and
        ' retSql stays as initialised.
        Select Case tipoUtenza
            Case 0
                retSql = "  SELECT IDUtenzaElettrica AS ID,AnnoRiferimento,CodiceCatastale,CodiceFiscaleErogante,CodiceFiscaleTitolare,Denominazione,DataNascita,ComuneNascita,CodiceIdentificativo,CodiceMerceologico,IndirizzoSede,KWhFatturati AS [Consumo],SpesaConsumo,NumeroMesiFatturazione,GDT_utenzeelettrichetipi.Descrizione AS TipoUtenza,GDT_utenzeelettrichetipisoggetti.Descrizione AS TipoSoggetto,TipoUtenza AS CodiceTipoUtenza "
                retSql &= " FROM GDT_utenzeelettriche "
                retSql &= "    LEFT JOIN GDT_utenzeelettrichetipi ON GDT_utenzeelettriche.TipoUtenza=GDT_utenzeelettrichetipi.IDTipo "
                retSql &= "    LEFT JOIN GDT_utenzeelettrichetipisoggetti ON GDT_utenzeelettriche.TipoSoggetto=GDT_utenzeelettrichetipisoggetti.IDTipoSoggetto "
                retSql &= " WHERE AnnoRiferimento=" & DB.fNum(anno)

                ' 1 keeps holders whose right-trimmed code is 16 characters long, and 2 keeps all
                ' others; 0 or any other value adds no condition. For example, a 16-character
                ' fiscal code passes 1, while an 11-character code passes 2.
                Select Case tipoSoggetto
                    Case 1
                        retSql &= " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))=16"
                    Case 2
                        retSql &= " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))<>16"
                End Select

                ' A blank or spaces-only tipoFornitura adds no condition. Trim is called on the
                ' parameter, so it must not be Nothing.
                If tipoFornitura.Trim <> "" Then
                    retSql &= " AND TipoUtenza=" & DB.fStr(tipoFornitura)
                End If

                ' Builds a NOT IN list with each code formatted by DB.fStr. With three codes, the
                ' first iteration writes " AND CodiceFiscaleTitolare NOT IN (fStr(c0),", the
                ' second adds "fStr(c1),", and the last closes with "fStr(c2))".
                If CFEscludere IsNot Nothing AndAlso CFEscludere.Length > 0 Then

                    Dim TotCodFis As Integer = CFEscludere.Length

                    ' One code needs its own branch, because in the loop the first element opens
                    ' the list with a trailing comma and only a later, last element closes it.
                    If TotCodFis = 1 Then

                        retSql &= String.Format(" AND CodiceFiscaleTitolare NOT IN ({0})", DB.fStr(CFEscludere(0)))


                    Else
                        For i As Integer = 0 To TotCodFis - 1

                            If i = 0 Then
                                retSql &= String.Format(" AND CodiceFiscaleTitolare NOT IN ({0},", DB.fStr(CFEscludere(i)))
                            Else

                                If i = TotCodFis - 1 Then
                                    retSql &= String.Format("{0})", DB.fStr(CFEscludere(i)))
                                Else
                                    retSql &= String.Format("{0},", DB.fStr(CFEscludere(i)))
                                End If
                            End If
                        Next

                    End If
                End If

                ' The grouping loop in AvviaVerificaEvasione detects a new holder only between
                ' adjacent rows, so this ordering is required, not cosmetic.
                retSql = retSql & " ORDER BY CodiceFiscaleTitolare"

            Case 1
                retSql = "  SELECT IDUtenzaGas AS ID,AnnoRiferimento,CodiceCatastale,CodiceFiscaleErogante,CodiceFiscaleTitolare,Denominazione,DataNascita,ComuneNascita,CodiceIdentificativo,CodiceMerceologico,IndirizzoSede,ConsumoFatturato AS [Consumo],SpesaConsumo,NumeroMesiFatturazione,GDT_utenzegastipi.Descrizione AS TipoUtenza,GDT_utenzegastipisoggetti.Descrizione AS TipoSoggetto,TipoUtenza AS CodiceTipoUtenza "
                retSql &= " FROM GDT_utenzegas "
                retSql &= "    LEFT JOIN GDT_utenzegastipi ON GDT_utenzegas.TipoUtenza=GDT_utenzegastipi.IDTipo "
                retSql &= "    LEFT JOIN GDT_utenzegastipisoggetti ON GDT_utenzegas.TipoSoggetto=GDT_utenzegastipisoggetti.IDTipoSoggetto "
                retSql &= " WHERE AnnoRiferimento=" & DB.fNum(anno)

                Select Case tipoSoggetto
                    Case 1
                        retSql &= " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))=16"
                    Case 2
                        retSql &= " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))<>16"
                End Select

                If tipoFornitura.Trim <> "" Then
                    retSql &= " AND TipoUtenza=" & DB.fStr(tipoFornitura)
                End If

                ' The same NOT IN construction as the electricity branch, so a change to the
                ' exclusion rule must be repeated in all three branches.
                If CFEscludere IsNot Nothing AndAlso CFEscludere.Length > 0 Then

                    Dim TotCodFis As Integer = CFEscludere.Length

                    If TotCodFis = 1 Then

                        retSql &= String.Format(" AND CodiceFiscaleTitolare NOT IN ({0})", DB.fStr(CFEscludere(0)))


                    Else
                        For i As Integer = 0 To TotCodFis - 1

                            If i = 0 Then
                                retSql &= String.Format(" AND CodiceFiscaleTitolare NOT IN ({0},", DB.fStr(CFEscludere(i)))
                            Else

                                If i = TotCodFis - 1 Then
                                    retSql &= String.Format("{0})", DB.fStr(CFEscludere(i)))
                                Else
                                    retSql &= String.Format("{0},", DB.fStr(CFEscludere(i)))
                                End If
                            End If
                        Next

                    End If
                End If

                retSql = retSql & " ORDER BY CodiceFiscaleTitolare"

            ' The water branch filters only by year and exclusions. tipoSoggetto and tipoFornitura
            ' are not applied here.
            Case 2
                ' NULL AS CodiceMerceologico keeps the column in its usual position, so the row
                ' copy finds it.
                retSql = "  SELECT IDUtenzaAcqua AS ID,AnnoRiferimento,CodiceCatastale,CodiceFiscaleErogante,CodiceFiscaleTitolare,Denominazione,DataNascita,ComuneNascita,CodiceIdentificativo,NULL AS CodiceMerceologico,IndirizzoSede,ConsumoFatturato AS [Consumo],SpesaConsumo,NumeroMesiFatturazione,GDT_utenzeacquatipi.Descrizione AS TipoUtenza,GDT_utenzeacquatipisoggetti.Descrizione AS TipoSoggetto,TipoUtenza AS CodiceTipoUtenza "
                retSql &= " FROM GDT_utenzeacqua "
                retSql &= "    LEFT JOIN GDT_utenzeacquatipi ON GDT_utenzeacqua.TipoUtenza=GDT_utenzeacquatipi.IDTipo "
                retSql &= "    LEFT JOIN GDT_utenzeacquatipisoggetti ON GDT_utenzeacqua.TipoSoggetto=GDT_utenzeacquatipisoggetti.IDTipoSoggetto "
                retSql &= " WHERE AnnoRiferimento =" & DB.fNum(anno)

                If CFEscludere IsNot Nothing AndAlso CFEscludere.Length > 0 Then

                    Dim TotCodFis As Integer = CFEscludere.Length

                    If TotCodFis = 1 Then

                        retSql &= String.Format(" AND CodiceFiscaleTitolare NOT IN ({0})", DB.fStr(CFEscludere(0)))

                    Else
                        For i As Integer = 0 To TotCodFis - 1

                            If i = 0 Then
                                retSql &= String.Format(" AND CodiceFiscaleTitolare NOT IN ({0},", DB.fStr(CFEscludere(i)))
                            Else

                                If i = TotCodFis - 1 Then
                                    retSql &= String.Format("{0})", DB.fStr(CFEscludere(i)))
                                Else
                                    retSql &= String.Format("{0},", DB.fStr(CFEscludere(i)))
                                End If
                            End If
                        Next

                    End If
                End If

                retSql = retSql & " ORDER BY CodiceFiscaleTitolare"
        End Select

        ''Le utenze idrice vengono considerate esenti

        DB.ExecQry(retSql, dt, ConnessionUtilizzare, Nothing)
        ' The rows come back in holder order with the 17 aliased columns. NumeroRecordElaborare is
        ' set from their count.
        Return dt
    End Function

    ''' <summary>
    ''' Raised once per supply row, after ProgressoCorrente is incremented. It carries no arguments,
    ''' so handlers read the public counters of this instance.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' The signature has no parameters, so any state a handler needs comes from the raising
    ''' instance's properties.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
End Class
