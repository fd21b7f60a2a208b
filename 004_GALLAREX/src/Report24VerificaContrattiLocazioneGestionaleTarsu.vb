' Scans TARSU declarations and reports those whose taxpayer has neither ICI records nor lease
' contracts, writing each one as a header line and a data line to a semicolon-separated report
' file. AvviaVerificaEvasione opens a connection into ConnessionUtilizzare, which every query
' method here reads, so those methods need it set first. For each declaration row it builds a list
' of the taxpayer's fiscal code and VAT number and queries both sources with it. When both come
' back empty, it increments NumeroDenunceNonUtenze and prints the row. Row failures are counted
' and written to a timestamped log, progress is signalled through an event, and Annulla sets a
' flag that is checked after each row.
Imports System.IO

Public Class Report24VerificaContrattiLocazioneGestionaleTarsu
    ''' <summary>
    ''' Shared connection used by OttieniDatiIci and RicercaDenunceTarsuDaAnalizzareAccertare;
    ''' AvviaVerificaEvasione assigns a new one and closes it on every exit path it handles.
    ''' </summary>
    Private mConnessioneUtilizzare As Data.Common.DbConnection

    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    ''' <summary>
    ''' Reset to False at the start of AvviaVerificaEvasione and set by Annulla; the loop reads it
    ''' only after a row's queries and printing have finished.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean

    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' Count of rows whose processing threw; reset to 0 once the declarations have been loaded.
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
    ''' Takes effect at the next check in the loop, so the row in progress is completed and possibly
    ''' printed before the files and connection are closed.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' Incremented before the progress event is raised, so a handler sees 1 for the first row and
    ''' NumeroRecordElaborare for the last.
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
    ''' Also used as the record number in the first column of both lines written by
    ''' StampaAccertamento, so it must be incremented before printing; the first flagged declaration
    ''' is numbered 1.
    ''' </summary>
    Private mNumeroDenunceNonUtenze As Integer

    Public Property NumeroDenunceNonUtenze() As Integer
        Get
            Return mNumeroDenunceNonUtenze
        End Get
        Set(ByVal value As Integer)
            mNumeroDenunceNonUtenze = value
        End Set
    End Property

    Private mProgressivoVerifica As Integer

    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    Public Const TIPO_UTENZA_ELETTRICA As Integer = 0
    Public Const TIPO_UTENZA_GAS As Integer = 1

    ''' <param name="tipoSoggetto">(0=Tutti; 1=Persone fisiche; 2=Soggetti giuridici)</param>
    Public Sub AvviaVerificaEvasione(ByVal soloDenunceAttive As Boolean, ByVal tipoSoggetto As Integer, ByVal fileOutput As String)
        Dim listaCF As New List(Of String)
        Dim denunceGestionaleTarsu As DataTable
        Dim contrattiLocazione As DataTable
        ' The report file is opened before any query runs and is overwritten if it already exists;
        ' it is closed on the normal and the cancelled exit and when the first query fails.
        Dim swMancantiAccertamento As New StreamWriter(fileOutput)
        ' The log name carries the start time to the second and has no directory, so it is created
        ' in the current working directory; a run started in the same second reuses the name and
        ' overwrites the file.
        Dim sw As String = String.Format("report24Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim swErrori As New StreamWriter(sw)


        mElaborazioneAnnullata = False
        ' Opening the connection and running the first query share one handler, so a failure in
        ' either closes both writers before the exception goes back to the caller.
        Try
            ConnessionUtilizzare = DB.GetNewConnection

            denunceGestionaleTarsu = RicercaDenunceTarsuDaAnalizzareAccertare(soloDenunceAttive, tipoSoggetto)
        Catch
            swMancantiAccertamento.Close()
            swErrori.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try

        ' Counters are reset only after the query succeeds, so NumeroRecordElaborare holds the row
        ' count of the result.
        ProgressoCorrente = 0 'Contatore elementi da elaborare
        NumeroErrori = 0 'Contatore errori
        NumeroRecordElaborare = denunceGestionaleTarsu.Rows.Count 'Record da elaborare
        NumeroDenunceNonUtenze = 0 'Contatore denunce non utenze
        ProgressivoVerifica = 0 'Progressivo per numerare record accertati

        'blocco elementi
        For i As Integer = 0 To denunceGestionaleTarsu.Rows.Count - 1
            ' Each row has its own handler: an exception increments NumeroErrori, writes a log
            ' line and moves on to the next row.
            Try
                ProgressoCorrente += 1 'Avanzo contatore elementi totali da elaborare
                'Avanzamento elaborazione
                RaiseEvent AvanzamentoElaborazione()

                ' The list holds zero, one or two identifiers, fiscal code first; blank values are
                ' left out after trimming.
                listaCF = New List(Of String)

                If denunceGestionaleTarsu.Rows(i).Item("CodiceFiscale").ToString.Trim() <> "" Then
                    listaCF.Add(denunceGestionaleTarsu.Rows(i).Item("CodiceFiscale").ToString.Trim())
                End If

                If denunceGestionaleTarsu.Rows(i).Item("PartitaIVA").ToString.Trim() <> "" Then
                    listaCF.Add(denunceGestionaleTarsu.Rows(i).Item("PartitaIVA").ToString.Trim())
                End If

                Dim denunceICI As DataTable = OttieniDatiIci(listaCF)

                contrattiLocazione = OttieniDatiLocazioni(listaCF)

                ' A declaration is flagged only when both lookups return no rows; for example, 3
                ' ICI rows and 0 leases leave it unflagged. Only the row counts of the two results
                ' are used.
                If denunceICI.Rows.Count = 0 And contrattiLocazione.Rows.Count = 0 Then
                    'Aggiorno il contatore di quelle non presenti
                    NumeroDenunceNonUtenze += 1
                    'Stampa degli accertamenti delle denunce che risultano non utenze
                    StampaAccertamento(swMancantiAccertamento, denunceGestionaleTarsu.Rows(i))
                End If

                '· Verificare se si è premuto sul pulsante di ANNULLA.
                If ElaborazioneAnnullata Then
                    'Chiudo gli streamwriter
                    swErrori.Close()
                    swMancantiAccertamento.Close()
                    ConnessionUtilizzare.Close()
                    ' Leaving here stops any further events, and the counters keep the values they
                    ' had when the run was cancelled.
                    Exit Sub
                End If
            Catch ex As Exception
                ' The log uses the zero-based loop index, while ProgressoCorrente is one-based, so
                ' the third row is logged as 2.
                NumeroErrori += 1
                swErrori.WriteLine("Errore durante l'elaborazione dell'utenza " & i.ToString & " Cod.Fiscale:" & denunceGestionaleTarsu.Rows(i).Item("CodiceFiscale").ToString & ", Err:" & ex.Message)
            End Try
        Next

        'Chiudo gli streamwriter
        swErrori.Close()
        ' Normal completion closes both writers and the shared connection in the same way as the
        ' cancelled path.
        swMancantiAccertamento.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Joins ICI objects to taxpayer records by declaration year and number. Denominazione is the
    ''' company name, or surname plus a space plus first name when the company name is null or
    ''' empty.
    ''' </summary>
    Public Function OttieniDatiIci(ByVal lisCF As List(Of String)) As DataTable
        Dim dtICI As New DataTable
        Dim strSql As String

        strSql = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," &
                          DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," &
                          "ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto," &
                          "DenominazioneVia,NumeroCivico,Esponente,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "

        strSql &= " FROM  ENT_ICIOggetti "

        strSql &= "       INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND " &
                  "                                                    ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"

        strSql &= " WHERE "

        ' The same identifier list is matched against both the fiscal code and the VAT number
        ' columns, so a value stored in either column produces a match.
        strSql &= DB.InFilter(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale", False, False)

        strSql &= " OR "

        strSql &= DB.InFilter(lisCF, "ENT_ICIAnagraficheContribuenti.PartitaIVA", False, False)

        strSql &= " ORDER BY ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," &
                   "SezioneCatastale,FoglioCatastale,Mappale,Subalterno "

        ' Runs on the shared connection, which must already be open.
        DB.ExecQry(strSql, dtICI, ConnessionUtilizzare, Nothing)

        Return dtICI
    End Function

    ''' <summary>
    ''' Writes a T line with padded column labels and a D line with the declaration's values, both
    ''' prefixed by the current NumeroDenunceNonUtenze and the tag GESTAR. The address field joins
    ''' street and house number with a space. The F-prefixed date columns exist only in rows
    ''' produced by RicercaDenunceTarsuDaAnalizzareAccertare, so rigaGesTar must come from that
    ''' result.
    ''' </summary>
    Public Sub StampaAccertamento(ByVal sw As StreamWriter, ByVal rigaGesTar As DataRow)
        'Stampa dell'intestazione
        sw.WriteLine(FormattaValoreCsv(NumeroDenunceNonUtenze) & ";T;" &
                     FormattaValoreCsv("GESTAR") & ";" &
                     FormattaValoreCsv("Cod.Fiscale") & "  ;" &
                     FormattaValoreCsv("Partita IVA") & "                       ;" &
                     FormattaValoreCsv("Cognome") & "                       ;" &
                     FormattaValoreCsv("Nome") & "                       ;" &
                     FormattaValoreCsv("Denominazione") & "                          ;" &
                     FormattaValoreCsv("Indirizzo") & "                                                                          ;" &
                     FormattaValoreCsv("Sezione") & "                                ;" &
                     FormattaValoreCsv("Foglio") & "                               ;" &
                     FormattaValoreCsv("Numero") & "                                       ;" &
                     FormattaValoreCsv("Subalterno") & "                                 ;" &
                     FormattaValoreCsv("Categoria") & "                                      ;" &
                     FormattaValoreCsv("DataDenuncia") & "                       ;" &
                     FormattaValoreCsv("Data Variazione") & "                              ;" &
                     FormattaValoreCsv("Data Fine") & ";"
                     )
        'Stampa degli accertamenti delle denunce che risultano non utenze
        sw.WriteLine(FormattaValoreCsv(NumeroDenunceNonUtenze) & ";D;" &
                     FormattaValoreCsv("GESTAR") & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("CodiceFiscale").ToString) & ";" &
                     rigaGesTar.Item("PartitaIVA").ToString & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("Cognome").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("Nome").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("RagioneSociale").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("DescrizioneVia").ToString & " " & rigaGesTar.Item("NumeroCivico").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("SezioneCatastale").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("FoglioCatastale").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("NumeroMappaleCatastale").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("SubalternoCatastale").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("CodiceCategoriaCatastale").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("FDataDenuncia").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("FDataVariazioneDenuncia").ToString) & ";" &
                     FormattaValoreCsv(rigaGesTar.Item("FDataFineDenuncia").ToString) & ";"
                     )
    End Sub

    ''' <summary>
    ''' Resolves the logical table names through Sincronizzazione.MappaTabella. It then passes
    ''' Locazioni.Ricerca one select fragment per import type: telematic contracts (LT), telematic
    ''' contracts with identifiers (LTI) on the same table, and manual acts (AL). The identifier
    ''' list is the last argument.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable
        Dim tbContrattiTelematici As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tbAttiLocazioneManuali As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)

        ' Each numeric import type is embedded as a quoted literal, so TipoFlusso comes back as
        ' text beside its short description.
        Return Locazioni.Ricerca(" DISTINCT '" & cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & tbContrattiTelematici & ".IDDati ",
                        " DISTINCT '" & cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & tbContrattiTelematici & ".IDDati  ",
                        " DISTINCT '" & cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & tbAttiLocazioneManuali & ".IDDati ",
                        "", "", "", "", "", "", False, True, "", "", "", "", "", "", lisCF)
    End Function

    ''' <summary>
    ''' Ricerca tutte le denunce nella banca dati del tarsu che hanno ancora bisogno di essere controllate.
    ''' </summary>
    Public Function RicercaDenunceTarsuDaAnalizzareAccertare(ByVal soloDenunceAttive As Boolean, ByVal tipoSoggetto As Integer) As DataTable
        Dim dt As New DataTable
        Dim strSQL As String

        ' DISTINCT applies to the combination of cadastral, declaration and taxpayer columns, so a
        ' declaration with several objects yields several rows, and each row is checked
        ' separately.
        strSQL = "  SELECT DISTINCT eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale," & _
                " etd.NumeroDenuncia,etd.CodiceContribuenteTARSU," &
                            DB.fDateR("etd.DataDenuncia") & " AS FDataDenuncia," &
                            DB.fDateR("etd.DataVariazioneDenuncia") & " AS FDataVariazioneDenuncia," &
                            DB.fDateR("etd.DataFineDenuncia") & " AS FDataFineDenuncia," &
                "etd.CodiceOggetto,etc.CodiceFiscale,etc.PartitaIVA,etc.Cognome,etc.Nome,etc.RagioneSociale," &
                "eto.CodiceCategoriaCatastale,eto.DescrizioneVia,eto.NumeroCivico "

        ' Declarations join taxpayers on contributor code and objects on year, number, contributor
        ' and object code. WHERE 1=1 lets each optional filter be appended starting with AND.
        strSQL &= "  FROM ((ENT_TARSUDenunce etd" &
                  "        INNER JOIN ENT_TARSUAnagraficheContribuenti etc ON etd.CodiceContribuenteTARSU=etc.CodiceContribuente) " &
                  "        INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  " &
                  "                                       AND etd.NumeroDenuncia = eto.NumeroDichiarazione" &
                  "                                       AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente " &
                  "                                       AND etd.CodiceOggetto= eto.CodiceOggetto) " &
                  " WHERE 1=1 "

        ' A declaration counts as active when its end date is later than the database server's
        ' current time or has no end date.
        If soloDenunceAttive Then
            strSQL &= " AND (DataFineDenuncia>GETDATE() OR DataFineDenuncia IS NULL)"
        End If

        ' An 11-character fiscal code or VAT number marks a legal entity. Value 1 keeps rows where
        ' neither has that length, with nulls treated as empty, and 2 keeps rows where either has
        ' it. For example, a 16-character fiscal code with an empty VAT number is kept by 1 and
        ' dropped by 2. Any other value, including 0, adds no filter.
        Select Case tipoSoggetto
            Case 1 'Solo persone fisiche
                strSQL &= " AND NOT (LEN(RTRIM(RTRIM(COALESCE(CodiceFiscale,''))))=11 OR LEN(RTRIM(RTRIM(COALESCE(PartitaIVA,''))))=11) "
            Case 2 'Solo soggetti giuridici
                strSQL &= " AND (LEN(RTRIM(RTRIM(CodiceFiscale)))=11 OR LEN(RTRIM(RTRIM(PartitaIVA)))=11) "
        End Select

        ' Ordering by identifiers keeps each taxpayer's rows together; the loop still queries both
        ' sources again for every row.
        strSQL &= " ORDER BY etc.CodiceFiscale,etc.PartitaIVA,etc.Cognome,etc.Nome,etc.RagioneSociale"

        DB.ExecQry(strSQL, dt, ConnessionUtilizzare, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Raised once per row, before that row is processed; handlers run synchronously inside the
    ''' loop.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    Public Delegate Sub AvanzamentoElaborazioneDelegato()

End Class
