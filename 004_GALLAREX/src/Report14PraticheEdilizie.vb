''' <summary>
''' Produces a semicolon-separated cross-check report for the records in ENT_PermessiCostruireUT.
''' AvviaAnalisiPraticheEdilizie selects the PR_COD_PRAT codes in a date range. For each code it
''' loads the detail rows and pulls out the distinct fiscal codes and cadastral identifiers, which
''' drive queries against cadastre, ICI, TARSU, utility, lease, resident-registry and income tables.
''' Income rows go through two pruning passes and a year-specific quadro filter before
''' StampaVerifica writes every result set as header (T) and detail (D) rows, each prefixed with the
''' running NumeroVerifiche. Most queries run on the connection held in ConnessionUtilizzare, which
''' the driver opens at the start and closes in its Finally block. The counters and the
''' AvanzamentoElaborazione event let a caller follow progress, and Annulla stops the run after the
''' current record.
''' </summary>
Public Class Report14PraticheEdilizie

    ''' <summary>
    ''' Cadastral key of a property (sezione, foglio, numero, subalterno), collected per pratica by
    ''' OttieniChiaviRicerca with every part stored uppercased. The ICI and TARSU identifier queries
    ''' match each key as an AND group.
    ''' </summary>
    Public Structure IdentificativoImmobile
        Public Sezione As String
        Public Foglio As String
        Public Numero As String
        Public Subalterno As String
        Public Sub New(ByVal sex As String, ByVal fog As String, ByVal num As String, ByVal suba As String)
            Sezione = sex
            Foglio = fog
            Numero = num
            Subalterno = suba
        End Sub
    End Structure

    ''' <summary>
    ''' Holds the latest IdentificativoTelematico seen for a pair of declarant and withholding-agent
    ''' fiscal codes. It is a class rather than a structure so that
    ''' OttieniRedditiUltimeDichiarazioni can overwrite the field in place through the list indexer.
    ''' </summary>
    Public Class DatiUltimaDichiarazione
        Public CFSoggetto As String
        Public IdentificativoTelematico As String
        Public CFSostitutoImposta As String
    End Class

#Region "Proprieta"
    ''' <summary>
    ''' Connection shared by the query methods. AvviaAnalisiPraticheEdilizie replaces it with a
    ''' fresh one at the start of a run and closes it in its Finally block, so callers that use the
    ''' lookups on their own must set it first.
    ''' </summary>
    Private mConnessioneUtilizzare As Common.DbConnection
    Public Property ConnessionUtilizzare() As Common.DbConnection
        Get
            ConnessionUtilizzare = mConnessioneUtilizzare
        End Get
        Set(ByVal value As Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property
    ''' <summary>
    ''' Cancellation flag. It is reset at the start of each run and tested once per record after
    ''' that record's output has been written.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            ElaborazioneAnnullata = mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' Count of records whose processing raised an exception. Each one is also written to the error
    ''' log with its index and PR_COD_PRAT.
    ''' </summary>
    Private mNumeroErrori As Integer
    Public Property NumeroErrori() As Integer
        Get
            NumeroErrori = mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Requests a stop. Because the flag is checked inside the loop after each record, calling this
    ''' from an AvanzamentoElaborazione handler ends the run once the current record is finished.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' Parameterless progress notification. Handlers read ProgressoCorrente and
    ''' NumeroRecordElaborare from the instance to compute their position.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' One-based position of the record being processed. It is incremented before the event is
    ''' raised, so the first notification reports 1.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Public Property ProgressoCorrente() As Integer
        Get
            ProgressoCorrente = mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property
    ''' <summary>
    ''' Total number of rows returned by RicercaPraticheEdilizie, set once before the loop; together
    ''' with ProgressoCorrente it gives the fraction done.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    Public Property NumeroRecordElaborare() As Integer
        Get
            NumeroRecordElaborare = mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    ''' <summary>
    ''' Sequence number of the record currently being written. StampaVerifica stamps it as the first
    ''' field of every output line, so all blocks for one record share the same value.
    ''' </summary>
    Private mNumeroVerifiche As Integer
    Public Property NumeroVerifiche() As Integer
        Get
            NumeroVerifiche = mNumeroVerifiche
        End Get
        Set(ByVal value As Integer)
            mNumeroVerifiche = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Main driver. It opens the output and log writers and a new connection, selects the matching
    ''' pratica codes, and then for each code gathers every related data set and writes one
    ''' verification block. Failures are isolated per record: an exception is counted and logged,
    ''' and the loop continues with the next code.
    ''' </summary>
    Public Sub AvviaAnalisiPraticheEdilizie(ByVal filtroDataInizioDal As String, ByVal filtroDataInizioAL As String, ByVal filtroDataFineDal As String, ByVal filtroDataFineAL As String, ByVal filtroCatastoIDImportFabbricati As String, ByVal fileOutput As String)
        Dim rs, dtp As DataTable
        Dim lisCF As List(Of String) = Nothing
        Dim lisIdent As List(Of IdentificativoImmobile) = Nothing
        Dim dtGestionaliIci, dtGestionaliTarsu, dtUtenze, dtLocazioni, dtAnagrafe, dtCatasto, dtRedditiPersone, dtRedditiPersoneImponibili As DataTable
        Dim rimosseDichiarazioniRedditi, rimossiModello770 As Boolean
        Dim anno As String

        ' The output file is overwritten. The log file is created in the current working directory
        ' with a timestamped name, for example report14Err_20240131093000.log for a run started at
        ' 09:30:00 on that day.
        Dim sw As New IO.StreamWriter(fileOutput)
        Dim fileErr As String = String.Format("report14Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
        Dim swLog As New IO.StreamWriter(fileErr)
        Try

        ' Cleared here so that a cancellation left over from a previous run does not stop this one
        ' immediately.
        mElaborazioneAnnullata = False
        ' Every lookup below except OttieniDatiCatasto passes this connection to ExecQry.
        Me.ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()

        ' Returns only PR_COD_PRAT. The full detail for each code is fetched again per iteration
        ' through OttieniDettaglioPratica.
        rs = RicercaPraticheEdilizie(filtroDataInizioDal, filtroDataInizioAL, filtroDataFineDal, filtroDataFineAL)

        ' Counters are reset before the loop so a reused instance reports figures for this run
        ' only.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = rs.Rows.Count
        NumeroVerifiche = 0

        ' The per-record Try sits inside the loop, so an error in one pratica does not abort the
        ' rest.
        For i As Integer = 0 To rs.Rows.Count - 1
            Try
                ' Progress is advanced before any work, so a record that later fails is still
                ' counted as reached.
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()

                ' The ICI and TARSU tables are assigned only conditionally further down. Clearing
                ' them here stops a non-empty table left from the previous record from suppressing
                ' the fiscal-code fallback when this record has no cadastral identifiers.
                dtGestionaliTarsu = Nothing
                dtGestionaliIci = Nothing
                dtLocazioni = Nothing
                dtUtenze = Nothing
                dtAnagrafe = Nothing
                dtCatasto = Nothing

                ' Detail rows for one pratica, one per subject/property combination. Row 0 also
                ' supplies the start date used for the income year, so a code with no detail rows
                ' raises and is logged as an error.
                dtp = OttieniDettaglioPratica(rs.Rows(i)("PR_COD_PRAT").ToString)
                ' Replaces lisCF and lisIdent with new lists built from this pratica's rows.
                OttieniChiaviRicerca(dtp, lisCF, lisIdent)

                ' These four lookups key only on fiscal codes. An empty lisCF makes
                ' PreparaFiltroCF emit 1=0, so they return no rows instead of everything.
                dtLocazioni = OttieniDatiLocazioni(lisCF)
                dtUtenze = OttieniDatiUtenze(lisCF)
                dtAnagrafe = OttieniDatiAnagrafe(lisCF)
                dtCatasto = OttieniDatiCatasto(lisCF, filtroCatastoIDImportFabbricati)
                ' Income year is the year before the pratica start date. For example, a start date
                ' in March 2009 gives 2008. The Integer result is stored in the String variable.
                anno = Fn.cnDate(dtp.Rows(0)("FPR_DAT_INI").ToString()).Year - 1
                ' Clamps the year into 2006..2010. A start in 2013 gives 2012, which becomes 2010;
                ' a start in 2004 gives 2003, which becomes 2006. For 2006, 2007 and 2008,
                ' FiltraRedditiImponibili throws, and that record is logged as an error.
                If Fn.cnInt(anno) > 2010 Then anno = 2010
                If Fn.cnInt(anno) < 2006 Then anno = 2006

                ' The two ByRef flags report whether 770 rows or older declarations were pruned.
                ' They are overwritten on every call.
                dtRedditiPersone = OttieniRedditiPersone(lisCF, anno, rimosseDichiarazioniRedditi, rimossiModello770)
                ' Keeps only income rows whose quadro code matches the year's list and whose
                ' declarant is at least 18 in that year.
                dtRedditiPersoneImponibili = FiltraRedditiImponibili(dtRedditiPersone, anno)

                ' TARSU data is first searched by cadastral identifiers; the fiscal-code search is
                ' used only when that finds nothing or there were no identifiers.
                If lisIdent.Count > 0 Then
                    dtGestionaliTarsu = OttieniDatiTarsuIdentificativo(lisIdent)
                End If
                ' Nothing covers the case where the identifier query was skipped because lisIdent
                ' was empty.
                If dtGestionaliTarsu Is Nothing OrElse dtGestionaliTarsu.Rows.Count = 0 Then
                    dtGestionaliTarsu = OttieniDatiTarsuCF(lisCF)
                End If
                ' Same precedence as TARSU: cadastral identifiers first, fiscal codes and VAT
                ' numbers as fallback.
                If lisIdent.Count > 0 Then
                    dtGestionaliIci = OttieniDatiIciIdentificativo(lisIdent)
                End If
                If dtGestionaliIci Is Nothing OrElse dtGestionaliIci.Rows.Count = 0 Then
                    dtGestionaliIci = OttieniDatiIciCF(lisCF)
                End If

                ' Incremented just before writing, so records that failed earlier do not consume a
                ' sequence number, and output numbers run consecutively.
                NumeroVerifiche += 1
                StampaVerifica(sw, dtp, dtCatasto, dtGestionaliIci, dtUtenze, dtLocazioni, dtGestionaliTarsu, dtAnagrafe, dtRedditiPersoneImponibili)

                ' Checked after the record has been fully written, so output never ends in a
                ' half-written block. Exit Sub still runs the Finally block, which also closes the
                ' connection.
                If ElaborazioneAnnullata Then
                    swLog.Close()
                    sw.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                ' The message includes the loop index and the code so the failing record can be
                ' found again in the selection order.
                NumeroErrori += 1
                swLog.WriteLine("Errore durante l'elaborazione del dettaglio " & i.ToString() & " Prot.Pratica.:" & rs.Rows(i)("PR_COD_PRAT").ToString() & ", Err:" & ex.Message)
            End Try
        Next

        Finally
            ' Runs on normal completion, on cancellation and on unhandled errors from the
            ' selection query, so both files are flushed and the connection is released.
            swLog.Close()
            sw.Close()
            If Me.ConnessionUtilizzare IsNot Nothing Then Me.ConnessionUtilizzare.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the search keys for one pratica from its detail rows. It collects fiscal codes,
    ''' deduplicated case-insensitively with blanks skipped, and cadastral identifiers, deduplicated
    ''' on all four parts. Both ByRef lists are replaced, never appended to, so keys from a previous
    ''' pratica cannot leak in.
    ''' </summary>
    Public Sub OttieniChiaviRicerca(ByVal tbldettpraticheedilizie As DataTable, ByRef lstcf As List(Of String), ByRef lstIdent As List(Of IdentificativoImmobile))
        lstcf = New List(Of String)
        lstIdent = New List(Of IdentificativoImmobile)

        For i As Integer = 0 To tbldettpraticheedilizie.Rows.Count - 1
            'CF
            Dim trov As Boolean = False
            ' Linear case-insensitive search. For rows "rssmra" and then "RSSMRA", only the first
            ' spelling is kept, as originally written.
            For j As Integer = 0 To lstcf.Count - 1
                If lstcf(j).ToUpper = tbldettpraticheedilizie.Rows(i)("M1_MAST_CODFIS").ToString.ToUpper Then
                    trov = True
                End If
            Next
            If Not trov Then
                ' Blank test uses a trimmed copy, but the value added is the untrimmed original.
                If tbldettpraticheedilizie.Rows(i)("M1_MAST_CODFIS").ToString.Trim <> "" Then
                    lstcf.Add(tbldettpraticheedilizie.Rows(i)("M1_MAST_CODFIS").ToString)
                End If
            End If

            'Immobili
            trov = False
            ' A property counts as a duplicate only when sezione, foglio, numero and subalterno
            ' all match ignoring case.
            For j As Integer = 0 To lstIdent.Count - 1
                If lstIdent(j).Sezione.ToUpper = tbldettpraticheedilizie.Rows(i)("M1_COD_SEZ").ToString.ToUpper And _
                    lstIdent(j).Foglio.ToUpper = tbldettpraticheedilizie.Rows(i)("M1_COD_FG").ToString.ToUpper And _
                    lstIdent(j).Numero.ToUpper = tbldettpraticheedilizie.Rows(i)("M1_COD_PART").ToString.ToUpper And _
                    lstIdent(j).Subalterno.ToUpper = tbldettpraticheedilizie.Rows(i)("M1_COD_SUB").ToString.ToUpper Then
                    trov = True
                End If
            Next
            If Not trov Then
                ' Foglio, particella and subalterno must be non-blank, while the sezione may be
                ' empty. A row lacking a subalterno therefore contributes no identifier and can
                ' only be matched through its fiscal code.
                If tbldettpraticheedilizie.Rows(i)("M1_COD_FG").ToString.ToUpper.Trim <> "" And _
                    tbldettpraticheedilizie.Rows(i)("M1_COD_PART").ToString.ToUpper.Trim <> "" And _
                    tbldettpraticheedilizie.Rows(i)("M1_COD_SUB").ToString.ToUpper.Trim <> "" Then
                    ' Stored uppercased, which is the form later passed to the ICI and TARSU
                    ' identifier queries.
                    lstIdent.Add(New IdentificativoImmobile(tbldettpraticheedilizie.Rows(i)("M1_COD_SEZ").ToString.ToUpper, _
                                                            tbldettpraticheedilizie.Rows(i)("M1_COD_FG").ToString.ToUpper, _
                                                            tbldettpraticheedilizie.Rows(i)("M1_COD_PART").ToString.ToUpper, _
                                                            tbldettpraticheedilizie.Rows(i)("M1_COD_SUB").ToString.ToUpper))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one verification block. It contains the pratica rows with S/N flags showing which
    ''' other sources returned data, followed by one section per non-empty source: C catasto, U
    ''' utenze, L locazioni, A anagrafe, GI ICI, GT TARSU, DR redditi. Each section has one T header
    ''' line and its D detail lines, and every line starts with NumeroVerifiche.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As IO.StreamWriter, _
                              ByVal tblPraticheEdilizie As DataTable, _
                              ByVal tblCatasto As DataTable, _
                              ByVal tblGestionaleICI As DataTable, _
                              ByVal tblUtenze As DataTable, _
                              ByVal tblLocazioni As DataTable, _
                              ByVal tblGestionaleTarsu As DataTable, _
                              ByVal tblAnagrafeResidenti As DataTable, _
                              ByVal tblRedditiImponibiliTotali As DataTable)
        Dim st As String
        ' Section PE is written only when detail rows exist. Its header lists the S/N flag columns
        ' that the detail lines fill.
        If tblPraticheEdilizie IsNot Nothing AndAlso tblPraticheEdilizie.Rows.Count > 0 Then
            st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("PE") & ";" & _
                 Fn.FormattaValoreCsv("Prot.Prat.") & ";" & Fn.FormattaValoreCsv("Descrizione") & ";" & _
                 Fn.FormattaValoreCsv("Data Inizio") & ";" & Fn.FormattaValoreCsv("Data Fine") & ";" & Fn.FormattaValoreCsv("Tipo soggetto") & ";" & _
                 Fn.FormattaValoreCsv("Cod.Fisc/P.IVA") & ";" & Fn.FormattaValoreCsv("Nominativo") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                 Fn.FormattaValoreCsv("Sezione") & ";" & Fn.FormattaValoreCsv("Foglio") & ";" & Fn.FormattaValoreCsv("Numero") & ";" & Fn.FormattaValoreCsv("Subalterno") & ";" & _
                 Fn.FormattaValoreCsv("Gest.ICI") & ";" & Fn.FormattaValoreCsv("Gest.TARSU") & ";" & Fn.FormattaValoreCsv("Utenze") & ";" & Fn.FormattaValoreCsv("Locazioni") & ";" & _
                 Fn.FormattaValoreCsv("Anagrafe") & ";" & Fn.FormattaValoreCsv("Catasto") & ";" & Fn.FormattaValoreCsv("Redditi") & ";"
            sw.WriteLine(st)
            For Each rwPe As DataRow In tblPraticheEdilizie.Rows
                ' The flags call Rows.Count on every other table, so all eight tables must be
                ' non-null here. An empty table yields N, any row yields S.
                st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("PE") & ";" & _
                     Fn.FormattaValoreCsv(rwPe("PR_COD_PRAT").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("PR_PRAT_DESC").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwPe("FPR_DAT_INI").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("FPR_DAT_FIN").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("M1_TAB_DES").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwPe("M1_MAST_CODFIS").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("NOMINATIVO").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("Indirizzo").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwPe("M1_COD_SEZ").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("M1_COD_FG").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("M1_COD_PART").ToString) & ";" & Fn.FormattaValoreCsv(rwPe("M1_COD_SUB").ToString) & ";" & _
                     Fn.FormattaValoreCsv(IIf(tblGestionaleICI.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblGestionaleTarsu.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblUtenze.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblLocazioni.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(IIf(tblAnagrafeResidenti.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblCatasto.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblRedditiImponibiliTotali.Rows.Count > 0, "S", "N")) & ";"
                sw.WriteLine(st)
            Next
        End If
        ' Header written as a literal string. The empty column after Quota matches the extra ";"
        ' in the detail line, so both have the same column count.
        If tblCatasto IsNot Nothing AndAlso tblCatasto.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";T;C;Cod.Fiscale;Denominazione;N.Nota;DataReg.Atti;Quota;;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")
            For Each rwCatasto As DataRow In tblCatasto.Rows
                ' Address is Indirizzo and Civico1 joined with a space into one field.
                sw.WriteLine(Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";D;C;" & _
                             Fn.FormattaValoreCsv(rwCatasto("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rwCatasto("Denominazione").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rwCatasto("NumNota").ToString) & ";" & Fn.FormattaValoreCsv(rwCatasto("DataReg").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rwCatasto("Quota").ToString) & ";" & ";" & Fn.FormattaValoreCsv(rwCatasto("Indirizzo").ToString & " " & rwCatasto("Civico1").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rwCatasto("SezioneUrbana").ToString) & ";" & Fn.FormattaValoreCsv(rwCatasto("Foglio").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rwCatasto("Numero").ToString) & ";" & Fn.FormattaValoreCsv(rwCatasto("Subalterno").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rwCatasto("Superficie").ToString) & ";" & Fn.FormattaValoreCsv(rwCatasto("Categoria").ToString) & ";")
            Next
        End If
        ' Column T carries E or G from the UNION in OttieniDatiUtenze, so the Tipo field shows
        ' whether the row is electric or gas.
        If tblUtenze IsNot Nothing AndAlso tblUtenze.Rows.Count > 0 Then
            st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("U") & ";" & Fn.FormattaValoreCsv("Tipo") & ";" & Fn.FormattaValoreCsv("Anno") & ";" & _
                 Fn.FormattaValoreCsv("C.F.Titolare") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                 Fn.FormattaValoreCsv("N.Mesi Fatt.") & ";" & Fn.FormattaValoreCsv("Spesa") & ";"
            sw.WriteLine(st)
            For Each rwutenze As DataRow In tblUtenze.Rows
                st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("U") & ";" & Fn.FormattaValoreCsv(rwutenze("T").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwutenze("AnnoRiferimento").ToString) & ";" & Fn.FormattaValoreCsv(rwutenze("CodiceFiscaleTitolare").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwutenze("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(rwutenze("IndirizzoSede").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwutenze("NumeroMesiFatturazione").ToString) & ";" & Fn.FormattaValoreCsv(rwutenze("SpesaConsumo").ToString) & ";"
                sw.WriteLine(st)
            Next
        End If
        ' ImpCanone is already divided by 100 in the query, and the dates are already formatted by
        ' fDateR.
        If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then
            st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("L") & ";" & Fn.FormattaValoreCsv("Anno") & ";" & Fn.FormattaValoreCsv("CodiceFiscale") & ";" & _
                 Fn.FormattaValoreCsv("Tipo Soggetto") & ";" & Fn.FormattaValoreCsv("Desc.Oggetto") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                 Fn.FormattaValoreCsv("Numero") & ";" & Fn.FormattaValoreCsv("Imp.Canone") & ";" & Fn.FormattaValoreCsv("Data Inizio") & ";" & _
                 Fn.FormattaValoreCsv("Data Fine") & ";"
            sw.WriteLine(st)
            For Each rwLocazioni As DataRow In tblLocazioni.Rows
                st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("L") & ";" & _
                     Fn.FormattaValoreCsv(rwLocazioni("Anno").ToString) & ";" & Fn.FormattaValoreCsv(rwLocazioni("CodiceFiscale").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwLocazioni("DescrizioneTipoSoggetto").ToString) & ";" & Fn.FormattaValoreCsv(rwLocazioni("DescrizioneOggetto").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwLocazioni("Indirizzo").ToString) & ";" & Fn.FormattaValoreCsv(rwLocazioni("Numero").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwLocazioni("ImpCanone").ToString) & ";" & Fn.FormattaValoreCsv(rwLocazioni("DataInizio").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwLocazioni("DataFine").ToString) & ";"
                sw.WriteLine(st)
            Next
        End If
        ' Uses the raw ANA_ columns from OttieniDatiAnagrafe. The formatted birth and cancellation
        ' dates selected there are not printed.
        If tblAnagrafeResidenti IsNot Nothing AndAlso tblAnagrafeResidenti.Rows.Count > 0 Then
            st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("A") & ";" & Fn.FormattaValoreCsv("Anno") & ";" & _
                 Fn.FormattaValoreCsv("CodiceFiscale") & ";" & Fn.FormattaValoreCsv("Cognome") & ";" & Fn.FormattaValoreCsv("Nome") & ";" & _
                 Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Nucleo Familiare") & ";"
            sw.WriteLine(st)
            For Each rwAnagrafe As DataRow In tblAnagrafeResidenti.Rows
                st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("A") & ";" & _
                     Fn.FormattaValoreCsv(rwAnagrafe("ANA_ANNO_ANAGRAFICA").ToString) & ";" & Fn.FormattaValoreCsv(rwAnagrafe("ANA_COD_FIS").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwAnagrafe("ANA_COGNOME").ToString) & ";" & Fn.FormattaValoreCsv(rwAnagrafe("ANA_NOME").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwAnagrafe("ANA_INDIRIZZO").ToString) & ";" & Fn.FormattaValoreCsv(rwAnagrafe("ANA_NUM_FAM").ToString) & ";"
                sw.WriteLine(st)
            Next
        End If
        ' Unlike the earlier sections this one has no Nothing test, so it relies on the caller
        ' always passing a table. The empty column after Denominazione keeps the address in the
        ' same position as in the TARSU section.
        If tblGestionaleICI.Rows.Count > 0 Then
            st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("GI") & ";" & Fn.FormattaValoreCsv("C.F.") & ";" & _
                 Fn.FormattaValoreCsv("P.IVA") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("") & ";" & _
                 Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Sez.") & ";" & Fn.FormattaValoreCsv("Fog.") & ";" & _
                 Fn.FormattaValoreCsv("Num.") & ";" & Fn.FormattaValoreCsv("Sub.") & ";" & Fn.FormattaValoreCsv("Cat.") & ";" & _
                 Fn.FormattaValoreCsv("Tipo ogg.") & ";" & Fn.FormattaValoreCsv("Abit.Princ.") & ";" & Fn.FormattaValoreCsv("Anno Dich.") & ";" & _
                 Fn.FormattaValoreCsv("Num.Dich.") & ";"
            sw.WriteLine(st)
            For Each rwGestICI As DataRow In tblGestionaleICI.Rows
                st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("GI") & ";" & Fn.FormattaValoreCsv(rwGestICI("CodiceFiscale").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwGestICI("PartitaIVA").ToString) & ";" & Fn.FormattaValoreCsv(rwGestICI("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv("") & ";" & _
                     Fn.FormattaValoreCsv(rwGestICI("DenominazioneVia").ToString) & ";" & Fn.FormattaValoreCsv(rwGestICI("SezioneCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rwGestICI("FoglioCatastale").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwGestICI("Mappale").ToString) & ";" & Fn.FormattaValoreCsv(rwGestICI("Subalterno").ToString) & ";" & Fn.FormattaValoreCsv(rwGestICI("CodiceCategoriaCatastale").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwGestICI("TipoOggetto").ToString) & ";" & Fn.FormattaValoreCsv(rwGestICI("AbitazionePrincipale").ToString) & ";" & Fn.FormattaValoreCsv(rwGestICI("AnnoDichiarazione").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwGestICI("NumeroDichiarazione").ToString) & ";"
                sw.WriteLine(st)
            Next
        End If
        ' Same column layout as the ICI section up to the category, with the denuncia year and
        ' number in place of the ICI object fields.
        If tblGestionaleTarsu.Rows.Count > 0 Then
            st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("GT") & ";" & Fn.FormattaValoreCsv("C.F.") & ";" & _
                 Fn.FormattaValoreCsv("P.IVA") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("") & ";" & _
                 Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Sez.") & ";" & Fn.FormattaValoreCsv("Fog.") & ";" & _
                 Fn.FormattaValoreCsv("Num.") & ";" & Fn.FormattaValoreCsv("Sub.") & ";" & Fn.FormattaValoreCsv("Cat.") & ";" & _
                 Fn.FormattaValoreCsv("Anno Denunc.") & ";" & Fn.FormattaValoreCsv("Num.Denunc.") & ";"
            sw.WriteLine(st)
            For Each rwGestTarsu As DataRow In tblGestionaleTarsu.Rows
                st = Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("GT") & ";" & Fn.FormattaValoreCsv(rwGestTarsu("CodiceFiscale").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwGestTarsu("PartitaIVA").ToString) & ";" & Fn.FormattaValoreCsv(rwGestTarsu("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv("") & ";" & _
                     Fn.FormattaValoreCsv(rwGestTarsu("IndirizzoImmobile").ToString) & ";" & Fn.FormattaValoreCsv(rwGestTarsu("SezioneCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rwGestTarsu("FoglioCatastale").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwGestTarsu("NumeroMappaleCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rwGestTarsu("SubalternoCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rwGestTarsu("CodiceCategoriaCatastale").ToString) & ";" & _
                     Fn.FormattaValoreCsv(rwGestTarsu("AnnoDenuncia").ToString) & ";" & Fn.FormattaValoreCsv(rwGestTarsu("NumeroDenuncia").ToString) & ";"
                sw.WriteLine(st)
            Next
        End If
        ' Header written as a literal string, with columns in the order produced by
        ' FiltraRedditiImponibili.
        If tblRedditiImponibiliTotali IsNot Nothing AndAlso tblRedditiImponibiliTotali.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";T;DR;Cod.Fiscale;Cognome;Nome;Data nascita;Modelllo;Quadro;Valore;Tipo modello;")
            For Each rwRedditi As DataRow In tblRedditiImponibiliTotali.Rows
                ' Detail values here are concatenated directly, without FormattaValoreCsv, and
                ' TipoModello is uppercased.
                sw.WriteLine(Fn.FormattaValoreCsv(Me.NumeroVerifiche.ToString) & ";D;DR;" & _
                             rwRedditi("CodiceFiscale").ToString & ";" & rwRedditi("Cognome").ToString & ";" & rwRedditi("Nome").ToString & ";" & rwRedditi("DataNascita").ToString & ";" & _
                             rwRedditi("DescrizioneModello").ToString & ";" & rwRedditi("CodiceQuadro").ToString & ";" & rwRedditi("ValoreQuadro").ToString & ";" & _
                             rwRedditi("TipoModello").ToString.ToUpper)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads every quadro row of the declarations for the given year and fiscal codes. It then
    ''' drops 770 rows for people who also have a 730 or UNICO, and keeps only each person's last
    ''' declaration per withholding agent. The two ByRef flags report whether either pruning step
    ''' removed rows.
    ''' </summary>
    Public Function OttieniRedditiPersone(ByVal lisCF As List(Of String), ByVal anno As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean) As DataTable
        Dim qry As String
        Dim dt As DataTable = Nothing
        ' FDataNascita is the converted and formatted birth date, which FiltraRedditiImponibili
        ' parses back for the age check. CodiceFiscaleSostituto and IdentificativoTelematico are
        ' the keys used by the pruning passes.
        qry = "  SELECT RDT_Flussi.Anno,RDT_Dichiarazioni.CodiceFiscaleDichiarante,Cognome,Nome," & Dichiarazioni.DBRedditi.fDateR(Dichiarazioni.DBRedditi.fCnDate("RDT_Dichiarazioni.DataNascita")) & " AS FDataNascita ,RDT_Dichiarazioni.TipoModello," & _
              "RDT_Modelli.Descrizione AS DescrizioneModello,RDT_DichiarazioniQuadri.CodiceQuadro,RDT_DichiarazioniQuadri.ValoreContabile AS ValoreContabile,RDT_DichiarazioniQuadri.NumeroOrdine," & _
              "RDT_Dichiarazioni.IdentificativoTelematico,CodiceFiscaleSostituto "
        qry += " FROM RDT_Flussi"
        qry += "     INNER JOIN RDT_Dichiarazioni ON RDT_Flussi.IDFlusso = RDT_Dichiarazioni.fIDFlusso"
        qry += "     INNER JOIN RDT_DichiarazioniQuadri ON RDT_Dichiarazioni.IDDichiarazione=RDT_DichiarazioniQuadri.fIDDichiarazione  "
        qry += "     LEFT JOIN  RDT_Modelli ON RDT_Dichiarazioni.TipoModello = RDT_Modelli.CodiceModello"
        ' The year comes from the caller already clamped to 2006..2010.
        qry += " WHERE   RDT_Flussi.Anno= " & Dichiarazioni.DB.fStr(anno)
        qry &= "        AND " & PreparaFiltroCF(lisCF, "RDT_Dichiarazioni.CodiceFiscaleDichiarante")
        ' This ordering is what makes "last seen" in OttieniRedditiUltimeDichiarazioni mean the
        ' highest IdentificativoTelematico for each declarant.
        qry += " ORDER BY   RDT_Dichiarazioni.CodiceFiscaleDichiarante,IdentificativoTelematico,RDT_DichiarazioniQuadri.NumeroOrdine "
        Dichiarazioni.DB.ExecQry(qry, dt, ConnessionUtilizzare, Nothing)

        ' Order matters: 770 rows are dropped first, so they take no part in choosing the last
        ' declaration.
        OttieniRedditiPriorità730Unico(dt, rimossi770)
        OttieniRedditiUltimeDichiarazioni(dt, rimosseDichiarazioni)

        OttieniRedditiPersone = dt
    End Function

    ''' <summary>
    ''' For each row with TipoModello S, removes it when the same declarant also has any row with
    ''' TipoModello 3 or U. For example, a person with quadro rows from both an S and a U
    ''' declaration keeps only the U rows. Rows are never merged, only removed.
    ''' </summary>
    Public Sub OttieniRedditiPriorità730Unico(ByRef tbl As DataTable, ByRef rimossi770 As Boolean)
        rimossi770 = False
        ' Iterating from the end lets RemoveAt(i) shift only rows that have already been visited.
        ' The inner scan covers the whole table, including rows after i.
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            If tbl.Rows(i)("TipoModello").ToString() = "S" Then
                For k As Integer = 0 To tbl.Rows.Count - 1
                    ' Uses Or/And without short-circuit, so all three string comparisons are
                    ' evaluated for every pair. The fiscal codes are compared exactly, without
                    ' trim or case folding.
                    If (tbl.Rows(k)("TipoModello").ToString() = "3" Or tbl.Rows(k)("TipoModello").ToString() = "U") And tbl.Rows(k)("CodiceFiscaleDichiarante").ToString() = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString() Then
                        tbl.Rows.RemoveAt(i) 'Elimino la 770 e siccome esiste 730/UNICO per la stessa persona tengo solo quella
                        rimossi770 = True
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Two passes. The first records, for every declarant/withholding-agent pair, the
    ''' IdentificativoTelematico of the last row seen. The second deletes every row whose identifier
    ''' differs from the recorded one for its pair. Example: rows for one pair with identifiers A,
    ''' A, B leave only the B rows.
    ''' </summary>
    Public Sub OttieniRedditiUltimeDichiarazioni(ByRef tbl As DataTable, ByRef rimosseDichiarazioni As Boolean)
        rimosseDichiarazioni = False
        Dim lstCfIdent As New List(Of DatiUltimaDichiarazione)
        Dim trov As Boolean

        'Leggi gli identificativivi delle ultime dichiarazioni per ogni cf
        For Each rw As DataRow In tbl.Rows
            trov = False
            ' When a pair already exists its identifier is overwritten, so the final value is the
            ' one from the pair's last row in table order.
            For i As Integer = 0 To lstCfIdent.Count - 1
                If lstCfIdent(i).CFSoggetto.ToUpper = rw("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And _
                    lstCfIdent(i).CFSostitutoImposta.ToUpper = rw("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    lstCfIdent(i).IdentificativoTelematico = rw("IdentificativoTelematico").ToString.ToUpper
                    trov = True
                End If
            Next
            ' Keys are stored trimmed and uppercased; the second pass trims and uppercases both
            ' sides again, so the comparison does not depend on spacing or case.
            If Not trov Then
                Dim d As New DatiUltimaDichiarazione
                d.CFSoggetto = rw("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
                d.IdentificativoTelematico = rw("IdentificativoTelematico").ToString.Trim.ToUpper
                d.CFSostitutoImposta = rw("CodiceFiscaleSostituto").ToString.Trim.ToUpper
                lstCfIdent.Add(d)
            End If
        Next

        'Elimina le Righe che non hanno come identificativo l'ultima dichiarazione
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            ' Scanned from the end so that removing row i does not skip the next row to test.
            Dim trovato As Boolean = False
            For Each dud As DatiUltimaDichiarazione In lstCfIdent
                If dud.CFSoggetto.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And _
                    dud.IdentificativoTelematico.Trim.ToUpper = tbl.Rows(i)("IdentificativoTelematico").ToString.Trim.ToUpper And _
                    dud.CFSostitutoImposta.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    trovato = True
                End If
            Next
            ' Any single removal sets the flag; it is never reset inside the loop.
            If Not trovato Then
                tbl.Rows.RemoveAt(i)
                rimosseDichiarazioni = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a new table with the declarant fields and only the income rows considered taxable for
    ''' the given year. A row qualifies when its TipoModello (3, U or S) and its CodiceQuadro match
    ''' that year's code list, and the declarant is at least 18 in that year. Any year outside 2005,
    ''' 2009 and 2010 raises an exception.
    ''' </summary>
    Public Function FiltraRedditiImponibili(ByVal tblNucleoFamiliareRedditi As DataTable, ByVal anno As String) As DataTable
        Dim tbl As New DataTable
        Dim reddito As Boolean
        Dim reddito3U As Boolean
        Dim redditoS As Boolean

        ' All columns are strings, so ValoreQuadro carries ValoreContabile as text, without
        ' numeric formatting.
        tbl.Columns.Add("CodiceFiscale", GetType(String))
        tbl.Columns.Add("Cognome", GetType(String))
        tbl.Columns.Add("Nome", GetType(String))
        tbl.Columns.Add("DataNascita", GetType(String))
        tbl.Columns.Add("DescrizioneModello", GetType(String))
        tbl.Columns.Add("CodiceQuadro", GetType(String))
        tbl.Columns.Add("ValoreQuadro", GetType(String))
        tbl.Columns.Add("TipoModello", GetType(String))

        For j As Integer = 0 To tblNucleoFamiliareRedditi.Rows.Count - 1
            ' Exactly one of the three flags can be True, depending on TipoModello. A row with any
            ' other model type never qualifies.
            reddito = tblNucleoFamiliareRedditi.Rows(j)("TipoModello").ToString.ToUpper = "3"
            reddito3U = tblNucleoFamiliareRedditi.Rows(j)("TipoModello").ToString.ToUpper = "U"
            redditoS = tblNucleoFamiliareRedditi.Rows(j)("TipoModello").ToString.ToUpper = "S"
            ' Each branch narrows the model flag by a substring test on CodiceQuadro. Contains is
            ' used, not equality, so any code that embeds a listed value also matches.
            Select Case anno
                Case "2005"
                    ' For 2005, type 3 rows qualify on the PL001..PL005 codes ending 001 or 002, U
                    ' rows on a list of R-quadro codes, and S rows on DB001001 only.
                    reddito = reddito And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL001001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL001002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL002001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL002002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL003001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL003002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL004001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL004002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL005001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL005002"))

                    reddito3U = reddito3U And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RA011009") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RA011010") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RB011008") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RC005002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RC009001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RD016001") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RE021001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RE022002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RF054001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RG032001") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RH016001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RL003002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RL018001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RL021002") Or _
                                      tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RL029001"))
                    redditoS = redditoS And tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("DB001001")
                ' These years have no code list and stop the whole record with an exception. The
                ' caller's catch counts it in NumeroErrori.
                Case "2006"
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
                Case "2007"
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
                Case "2008"
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
                Case "2009"
                    ' From 2009 on, type 3 rows qualify on PL014001 or PL011001 and U rows on
                    ' RN004001 or RN001004.
                    reddito = reddito And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL014001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL011001"))
                    reddito3U = reddito3U And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RN004001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RN001004"))
                    redditoS = redditoS And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("DB001001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("DB001001"))
                ' Same code lists as 2009.
                Case "2010"
                    reddito = reddito And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL014001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("PL011001"))
                    reddito3U = reddito3U And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RN004001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("RN001004"))
                    redditoS = redditoS And (tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("DB001001") Or tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString.Contains("DB001001"))
                ' Any other value, including a blank or non-numeric year, also raises.
                Case Else
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
            End Select
            ' The age check runs only on rows that already passed the code filter, which limits
            ' parsing of FDataNascita to those rows.
            If reddito3U Or redditoS Or reddito Then
                ' Age is the difference of years only. For anno 2010, a birth in December 1992
                ' gives 18 and is kept, while any birth in 1993 gives 17 and is dropped.
                If Fn.cnInt(anno) - Fn.cnDate(tblNucleoFamiliareRedditi.Rows(j)("FDataNascita").ToString()).Year >= 18 Then
                    tbl.Rows.Add(tblNucleoFamiliareRedditi.Rows(j)("CodiceFiscaleDichiarante").ToString, tblNucleoFamiliareRedditi.Rows(j)("Cognome").ToString, tblNucleoFamiliareRedditi.Rows(j)("Nome").ToString, tblNucleoFamiliareRedditi.Rows(j)("FDataNascita").ToString, tblNucleoFamiliareRedditi.Rows(j)("DescrizioneModello").ToString, tblNucleoFamiliareRedditi.Rows(j)("CodiceQuadro").ToString, tblNucleoFamiliareRedditi.Rows(j)("ValoreContabile").ToString, tblNucleoFamiliareRedditi.Rows(j)("TipoModello").ToString.ToUpper)
                End If
            End If
        Next

        FiltraRedditiImponibili = tbl
    End Function

    ''' <summary>
    ''' Finds TARSU declarations and their objects whose cadastral position matches any of the given
    ''' identifiers. Denominazione is RagioneSociale when present, otherwise Cognome and Nome joined
    ''' by a space. The LEFT JOINs keep declarations even without matching object or contributor
    ''' rows, but the WHERE on ENT_TARSUOggetti columns then requires an object row.
    ''' </summary>
    Public Function OttieniDatiTarsuIdentificativo(ByVal lstIdent As List(Of IdentificativoImmobile)) As DataTable
        Dim qry As String
        Dim dtgestionale As DataTable = Nothing

        'Sequenza colonne distribuite sulle regex tarsu la prima fase 
        'CodiceContribuente;AnnoDenuncia;
        'NumeroDenuncia;AnnoVariazioneDenuncia;
        'NumeroVariazioneDenuncia;AnnoFineDenuncia;
        'NumeroFineDenuncia;DataInizioRiduzione;
        'PercAbbattimentoRiduzione;CodiceAbbattimentoRiduzione;
        'DataInizioDichiarazioneTariffa;DataFineDichiarazioneTariffa;
        'CodTipoTariffa

        'La seconda fase 
        'CodiceContribuente;TipoOggetto;CodiceOggetto;
        'DescrizioneVia;NumeroCivico;SuffissoCivico;
        'CodiceTributo;DescrizionePertinenze;
        'Superficie;CodiceCategoriaCatastale;
        'SezioneCatastale;FoglioCatastale;
        'NumeroMappaleCatastale;SubalternoCatastale;
        'AnnoDichiarazione;NumeroDichiarazione;
        qry = "  SELECT AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,CodiceFiscale,PartitaIVA," & _
              Dichiarazioni.DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", Dichiarazioni.DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," & _
              "DataDenuncia,DataVariazioneDenuncia,DataFineDenuncia,CodiceCategoriaCatastale,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale," & _
              Dichiarazioni.DB.Concat("ENT_TARSUOggetti.DescrizioneVia", "' '", "ENT_TARSUOggetti.NumeroCivico") & " AS IndirizzoImmobile "
        qry += " FROM ENT_TARSUDenunce"
        qry += "    LEFT JOIN  ENT_TARSUOggetti ON ENT_TARSUDenunce.AnnoDenuncia=ENT_TARSUOggetti.AnnoDichiarazione "
        qry += "                                  AND ENT_TARSUDenunce.NumeroDenuncia=ENT_TARSUOggetti.NumeroDichiarazione "
        qry += "                                  AND ENT_TARSUDenunce.CodiceContribuenteTARSU=ENT_TARSUOggetti.CodiceContribuente "
        qry += "    LEFT JOIN  ENT_TARSUAnagraficheContribuenti ON ENT_TARSUAnagraficheContribuenti.CodiceContribuente=ENT_TARSUDenunce.CodiceContribuenteTARSU "
        qry += " WHERE  1=1 "
        ' An empty identifier list produces 1=0, giving an empty table rather than every
        ' declaration.
        If lstIdent.Count = 0 Then
            qry += " AND 1=0 "
        Else
            qry += " AND ("
            ' Builds one AND group per identifier joined by OR inside the outer parentheses. For
            ' two identifiers the result is (S=a AND F=b AND N=c AND Sub=d OR S=e AND ...), which
            ' is correct because AND binds tighter than OR.
            For j As Integer = 0 To lstIdent.Count - 1
                qry &= "        ENT_TARSUOggetti.SezioneCatastale=" & Dichiarazioni.DB.fStr(lstIdent(j).Sezione)
                qry &= "    AND ENT_TARSUOggetti.FoglioCatastale =" & Dichiarazioni.DB.fStr(lstIdent(j).Foglio)
                qry &= "    AND ENT_TARSUOggetti.NumeroMappaleCatastale =" & Dichiarazioni.DB.fStr(lstIdent(j).Numero)
                qry &= "    AND ENT_TARSUOggetti.SubalternoCatastale =" & Dichiarazioni.DB.fStr(lstIdent(j).Subalterno)
                If j < lstIdent.Count - 1 Then
                    qry += " OR "
                End If
            Next
            qry += " )"
        End If
        qry += " ORDER BY CodiceFiscale,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale"
        Dichiarazioni.DB.ExecQry(qry, dtgestionale, ConnessionUtilizzare, Nothing)
        OttieniDatiTarsuIdentificativo = dtgestionale

    End Function

    ''' <summary>
    ''' Same columns and joins as the identifier search, but matches the given codes against either
    ''' CodiceFiscale or PartitaIVA. This lets one list of codes find both persons and companies.
    ''' </summary>
    Public Function OttieniDatiTarsuCF(ByVal lstCF As List(Of String)) As DataTable
        Dim qry As String
        Dim dtgestionale As DataTable = Nothing

        'Sequenza colonne distribuite sulle regex tarsu la prima fase 
        'CodiceContribuente;AnnoDenuncia;
        'NumeroDenuncia;AnnoVariazioneDenuncia;
        'NumeroVariazioneDenuncia;AnnoFineDenuncia;
        'NumeroFineDenuncia;DataInizioRiduzione;
        'PercAbbattimentoRiduzione;CodiceAbbattimentoRiduzione;
        'DataInizioDichiarazioneTariffa;DataFineDichiarazioneTariffa;
        'CodTipoTariffa

        'La seconda fase 
        'CodiceContribuente;TipoOggetto;CodiceOggetto;
        'DescrizioneVia;NumeroCivico;SuffissoCivico;
        'CodiceTributo;DescrizionePertinenze;
        'Superficie;CodiceCategoriaCatastale;
        'SezioneCatastale;FoglioCatastale;
        'NumeroMappaleCatastale;SubalternoCatastale;
        'AnnoDichiarazione;NumeroDichiarazione;
        qry = "  SELECT AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,CodiceFiscale,PartitaIVA," & _
              Dichiarazioni.DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", Dichiarazioni.DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," & _
              "DataDenuncia,DataVariazioneDenuncia,DataFineDenuncia,CodiceCategoriaCatastale,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale," & _
              Dichiarazioni.DB.Concat("ENT_TARSUOggetti.DescrizioneVia", "' '", "ENT_TARSUOggetti.NumeroCivico") & " AS IndirizzoImmobile "
        qry += " FROM ENT_TARSUDenunce"
        qry += "    LEFT JOIN  ENT_TARSUOggetti ON ENT_TARSUDenunce.AnnoDenuncia=ENT_TARSUOggetti.AnnoDichiarazione "
        qry += "                                  AND ENT_TARSUDenunce.NumeroDenuncia=ENT_TARSUOggetti.NumeroDichiarazione "
        qry += "                                  AND ENT_TARSUDenunce.CodiceContribuenteTARSU=ENT_TARSUOggetti.CodiceContribuente "
        qry += "    LEFT JOIN  ENT_TARSUAnagraficheContribuenti ON ENT_TARSUAnagraficheContribuenti.CodiceContribuente=ENT_TARSUDenunce.CodiceContribuenteTARSU "
        ' Each PreparaFiltroCF result is parenthesised, so the OR between them cannot mix with
        ' other conditions. With an empty list both sides are 1=0 and nothing is returned.
        qry += " WHERE   "
        qry &= PreparaFiltroCF(lstCF, "CodiceFiscale")
        qry &= " OR "
        qry &= PreparaFiltroCF(lstCF, "PartitaIVA")
        qry += " ORDER BY CodiceFiscale,PartitaIVA,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale "
        Dichiarazioni.DB.ExecQry(qry, dtgestionale, ConnessionUtilizzare, Nothing)
        OttieniDatiTarsuCF = dtgestionale
    End Function

    ''' <summary>
    ''' Returns all detail rows of one pratica, with the start and end dates formatted by fDateR and
    ''' the address built from DES_VIA and NUMERO. The column names read here are the ones
    ''' OttieniChiaviRicerca and StampaVerifica depend on.
    ''' </summary>
    Public Function OttieniDettaglioPratica(ByVal protPrat As String) As DataTable
        Dim qry As String
        Dim dtOggetti As DataTable = Nothing

        qry = "  SELECT IDPermessoUT,PR_COD_PRAT,PR_PRAT_DESC," & Dichiarazioni.DB.fDateR("PR_DAT_INI") & " AS FPR_DAT_INI," & Dichiarazioni.DB.fDateR("PR_DAT_FIN") & " AS FPR_DAT_FIN,M1_TAB_DES,M1_MAST_CODFIS,NOMINATIVO," & Dichiarazioni.DB.Concat("DES_VIA", "' '", "NUMERO") & " AS Indirizzo," & _
                "M1_COD_SEZ,M1_COD_FG,M1_COD_PART,M1_COD_SUB "
        qry += " FROM ENT_PermessiCostruireUT "
        qry += " WHERE PR_COD_PRAT=" & Dichiarazioni.DB.fStr(protPrat)
        ' Ordering by fiscal code groups a person's properties together in the PE section of the
        ' report.
        qry += " ORDER BY M1_MAST_CODFIS,PR_COD_PRAT,M1_COD_SEZ,M1_COD_FG,M1_COD_BARRA,M1_COD_SUB"

        Dichiarazioni.DB.ExecQry(qry, dtOggetti, ConnessionUtilizzare, Nothing)

        OttieniDettaglioPratica = dtOggetti
    End Function

    ''' <summary>
    ''' Selects the pratica codes whose start and end dates fall in the given bounds. Each bound is
    ''' optional: a blank or whitespace string adds no condition, so four blanks select every row.
    ''' </summary>
    Public Function RicercaPraticheEdilizie(ByVal filtroDataInizioDal As String, ByVal filtroDataInizioAl As String, _
                                             ByVal filtroDataFineDal As String, ByVal filtroDataFineAl As String) As DataTable

        Dim qry As String
        Dim dtPraticheEdilizie As DataTable = Nothing

        qry = "  SELECT PR_COD_PRAT "
        qry += " FROM ENT_PermessiCostruireUT "
        qry += " WHERE 1=1"
        ' Bounds are inclusive on both sides and are converted for comparison by fDateCmp.
        If filtroDataInizioDal.Trim <> "" Then
            qry &= " AND PR_DAT_INI>= " & Dichiarazioni.DB.fDateCmp(filtroDataInizioDal)
        End If
        If filtroDataInizioAl.Trim <> "" Then
            qry &= " AND  PR_DAT_INI<= " & Dichiarazioni.DB.fDateCmp(filtroDataInizioAl)
        End If
        If filtroDataFineDal.Trim <> "" Then
            qry &= " AND PR_DAT_FIN>= " & Dichiarazioni.DB.fDateCmp(filtroDataFineDal)
        End If
        If filtroDataFineAl.Trim <> "" Then
            qry &= " AND  PR_DAT_FIN<= " & Dichiarazioni.DB.fDateCmp(filtroDataFineAl)
        End If
        qry += " ORDER BY PR_COD_PRAT "

        Dichiarazioni.DB.ExecQry(qry, dtPraticheEdilizie, ConnessionUtilizzare, Nothing)

        RicercaPraticheEdilizie = dtPraticheEdilizie
    End Function

    ''' <summary>
    ''' Returns the cadastral buildings held by the given fiscal codes. It is a UNION of
    ''' natural-person (CAT_SoggettiPF) and legal-person (CAT_SoggettiPG) subjects with identical
    ''' column lists. When filtroIDImportCatasto is not blank, each branch is restricted to that
    ''' import.
    ''' </summary>
    Public Function OttieniDatiCatasto(ByVal lisCF As List(Of String), ByVal filtroIDImportCatasto As String) As DataTable
        Dim qry As String
        Dim catasto As New DataTable

        ' For natural persons Denominazione is Cognome and Nome concatenated without a separator.
        ' The PG branch supplies its own Denominazione column instead.
        qry = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & Dichiarazioni.DB.Concat("CAT_SoggettiPF.Cognome", "CAT_SoggettiPF.Nome") & " Denominazione, "
        qry &= "        CAT_SoggettiPF.DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        ' Quota is the ownership share scaled to a percentage. Its precision depends on how the
        ' database divides QuotaNumeratore by QuotaDenominatore.
        qry &= "        " & Dichiarazioni.DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & Dichiarazioni.DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota,CAT_FabbricatiDati.Categoria "
        qry &= " FROM CAT_SoggettiPF "
        qry &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        qry &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        qry &= " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPF.CodiceFiscale ")
        ' The same import filter is appended to both branches of the UNION, so it applies equally
        ' to PF and PG subjects.
        If filtroIDImportCatasto.Trim <> "" Then
            qry &= " AND CAT_SoggettiPF.fIDImport=" & Dichiarazioni.DB.fNum(filtroIDImportCatasto)
        End If
        ' UNION rather than UNION ALL, so identical rows from the two branches appear once. The PG
        ' branch fills DataNascita with an empty string to keep the column count aligned.
        qry &= "  UNION "
        qry &= "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        qry &= "         '' AS DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        qry &= "         " & Dichiarazioni.DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie," & Dichiarazioni.DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota,CAT_FabbricatiDati.Categoria "
        qry &= " FROM CAT_SoggettiPG "
        qry &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        qry &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        qry &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        qry &= " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPG.CodiceFiscale ")
        If filtroIDImportCatasto.Trim <> "" Then
            qry &= " AND CAT_SoggettiPG.fIDImport=" & Dichiarazioni.DB.fNum(filtroIDImportCatasto)
        End If
        ' Column 3 is CodiceFiscale. After a UNION the ordering refers to it by position.
        qry &= " ORDER BY "
        qry &= "      3,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "
        ' Passes Nothing as the connection, unlike the other lookups that pass
        ' ConnessionUtilizzare.
        Dichiarazioni.DB.ExecQry(qry, catasto, Nothing, Nothing)

        OttieniDatiCatasto = catasto
    End Function

    ''' <summary>
    ''' Resident-registry rows for the given fiscal codes, with the relationship description from
    ''' ENT_AnagrafeRelazioniParentela as TipoSoggetto. Rows are ordered by code and registry year,
    ''' so each person's history appears chronologically.
    ''' </summary>
    Public Function OttieniDatiAnagrafe(ByVal lisCF As List(Of String)) As DataTable
        Dim qry As String
        Dim tbl As New DataTable
        qry = "  SELECT ANA_COD_FIS,ANA_ANNO_ANAGRAFICA,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & Dichiarazioni.DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & Dichiarazioni.DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ANA_INDIRIZZO "
        qry &= " FROM ENT_AnagrafeResidenti "
        qry &= "        LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        qry &= " WHERE " & PreparaFiltroCF(lisCF, "ANA_COD_FIS")
        qry &= " ORDER BY ANA_COD_FIS,ANA_ANNO_ANAGRAFICA "
        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)

        OttieniDatiAnagrafe = tbl
    End Function

    ''' <summary>
    ''' Electric and gas supplies held by the given fiscal codes, merged into one table. Column T
    ''' marks each row as E or G, and AnnoRiferimento, CodiceFiscaleTitolare and the other shared
    ''' fields line up by position.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal lisCF As List(Of String)) As DataTable
        Dim qry As String
        Dim tbl As New DataTable

        ' Physical table names come from Sincronizzazione.MappaTabella for each data bank, so the
        ' SQL is assembled from these variables rather than fixed names.
        Dim TabEle As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim TabEleT As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim TabGas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim TabGasT As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        ' Electric branch. Its column names define the names of the UNION result, so the columns
        ' read by StampaVerifica must exist under these aliases.
        qry = "  SELECT " & TabEle & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & _
        TabEle & ".AnnoRiferimento, " & _
        TabEle & ".CodiceFiscaleTitolare," & _
        TabEle & ".Denominazione,  " & _
        TabEle & ".IndirizzoSede, " & _
        TabEle & ".NumeroMesiFatturazione, " & _
        TabEle & ".SpesaConsumo," & _
        TabEle & ".KWhFatturati,  " & _
        TabEleT & ".Descrizione, " & _
        TabEle & ".CodiceFiscaleErogante," & _
        TabEle & ".CodiceMerceologico, " & _
        Dichiarazioni.DB.fDateR(TabEle & ".DataNascita") & " AS DataNascita, " & _
        TabEle & ".ComuneNascita, " & _
        TabEle & ".ProvinciaNascita " & _
        "  FROM " & TabEle & _
        " LEFT JOIN " & TabEleT & _
        " ON " & TabEle & ".TipoUtenza = " & TabEleT & ".IDTipo " & _
        "  WHERE  " & PreparaFiltroCF(lisCF, TabEle & ".CodiceFiscaleTitolare")
        qry &= " UNION "
        ' Gas branch. It fills KWhFatturati with 0 and places CodiceIdentificativo in the position
        ' of CodiceMerceologico, so in the result that column holds either value depending on T.
        qry &= " SELECT " & TabGas & ".IDUtenzaGas AS IDUtenza,'G' AS T," & _
        TabGas & ".AnnoRiferimento, " & _
        TabGas & ".CodiceFiscaleTitolare," & _
        TabGas & ".Denominazione, " & _
        TabGas & ".IndirizzoSede, " & _
        TabGas & ".NumeroMesiFatturazione, " & _
        TabGas & ".SpesaConsumo," & _
        "0 AS KWhFatturati , " & _
        TabGasT & ".Descrizione, " & _
        TabGas & ".CodiceFiscaleErogante," & _
        TabGas & ".CodiceIdentificativo, " & _
        Dichiarazioni.DB.fDateR(TabGas & ".DataNascita") & " AS DataNascita, " & _
        TabGas & ".ComuneNascita, " & _
        TabGas & ".ProvinciaNascita " & _
        "  FROM " & TabGas & _
        " LEFT JOIN " & TabGasT & _
        " ON " & TabGas & ".TipoUtenza = " & TabGasT & ".IDTipo " & _
        "  WHERE " & PreparaFiltroCF(lisCF, TabGas & ".CodiceFiscaleTitolare")
        ' Positional ordering: column 4 is CodiceFiscaleTitolare and column 3 is AnnoRiferimento,
        ' so each holder's supplies are listed by year across both types.
        qry &= " ORDER BY 4,3"
        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)

        OttieniDatiUtenze = tbl
    End Function

    ''' <summary>
    ''' ICI objects whose cadastral position matches any identifier, joined to the contributor of
    ''' the same declaration year and number. Denominazione is built from RagioneSociale or Cognome
    ''' and Nome, as in the TARSU queries.
    ''' </summary>
    Public Function OttieniDatiIciIdentificativo(ByVal lstIdent As List(Of IdentificativoImmobile)) As DataTable
        Dim tbl As New DataTable

        Dim qry As String = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," & _
                            Dichiarazioni.DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", Dichiarazioni.DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," & _
                            "ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        qry &= " FROM  ENT_ICIOggetti "
        qry &= "       INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
        qry &= "                                                    ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"
        qry &= " WHERE 1=1 "
        ' An empty list yields 1=0 and so an empty table; the caller invokes this only when
        ' identifiers exist.
        If lstIdent.Count = 0 Then
            qry += " AND 1=0 "
        Else
            qry += " AND ("
            For j As Integer = 0 To lstIdent.Count - 1
                qry += "        ENT_ICIOggetti.SezioneCatastale=" & Dichiarazioni.DB.fStr(lstIdent(j).Sezione)
                qry += "    AND ENT_ICIOggetti.FoglioCatastale =" & Dichiarazioni.DB.fStr(lstIdent(j).Foglio)
                qry += "    AND ENT_ICIOggetti.Mappale =" & Dichiarazioni.DB.fStr(lstIdent(j).Numero)
                qry += "    AND ENT_ICIOggetti.Subalterno =" & Dichiarazioni.DB.fStr(lstIdent(j).Subalterno)
                If j < lstIdent.Count - 1 Then
                    qry += " OR "
                End If
            Next
            qry += " )"
        End If
        qry &= " ORDER BY   ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA,SezioneCatastale,FoglioCatastale,Mappale,Subalterno"
        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)
        OttieniDatiIciIdentificativo = tbl
    End Function

    ''' <summary>
    ''' Fallback ICI search: declarations whose contributor's CodiceFiscale or PartitaIVA is in the
    ''' list. It returns the same columns as the identifier search, so StampaVerifica handles both
    ''' results alike.
    ''' </summary>
    Public Function OttieniDatiIciCF(ByVal lisCF As List(Of String)) As DataTable
        Dim tbl As New DataTable
        Dim qry As String = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," & _
                            Dichiarazioni.DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", Dichiarazioni.DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," & _
                            "ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        qry &= " FROM  ENT_ICIOggetti "
        qry &= "       INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
        qry &= "                                                    ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"
        qry &= " WHERE "
        qry &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")
        qry &= " OR "
        qry &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.PartitaIVA")
        qry &= " ORDER BY ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA,SezioneCatastale,FoglioCatastale,Mappale,Subalterno "
        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)
        OttieniDatiIciCF = tbl
    End Function

    ''' <summary>
    ''' Lease contracts in which any given fiscal code appears as a party. Each row carries the
    ''' contract, party and object descriptions, the fee converted to currency units, and a
    ''' Variazione marker. Only rows from the most recent import of each contract are kept.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable
        Dim qry As String
        Dim tbl As New DataTable

        ' All nine table names are resolved for the Locazioni data bank before the SQL is
        ' assembled.
        Dim LocCT As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim LocTS As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim LocCTS As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim areacom As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim LocTC As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim LocOG As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim LocVD As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim LocVS As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim LocImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

        ' ImpCanone divides ImportoCanone by 100.00 after converting it to a double, so a stored
        ' 123456 becomes 1234.56 before fImpR formats it.
        qry = " SELECT DISTINCT " & LocCT & ".IDDati," & LocCT & ".Anno, " & LocCTS & ".CodiceFiscale," & LocCTS & ".TipoSoggetto, " & LocTS & ".DescrizioneTipoSoggetto, " & LocOG & ".DescrizioneOggetto, " & LocCT & ".Numero, " & areacom & ".comune, " & areacom & ".provincia, " & LocCT & ".Indirizzo, " & Dichiarazioni.DB.fImpR(Dichiarazioni.DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " & LocTC & ".Descrizione, " & Dichiarazioni.DB.fDateR(LocCT & ".DataInizio") & " AS DataInizio," & Dichiarazioni.DB.fDateR(LocCT & ".DataFine") & " AS DataFine, "
        ' Variazione is 'Con variazione' when a matching row exists in either variation table,
        ' otherwise an empty string.
        qry = qry & Dichiarazioni.DB.IIf(LocVD & ".IDDati IS NULL AND " & LocVS & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "
        ' Joins are nested in parentheses one level per join, with the opening brackets written up
        ' front and each join closing one of them. Adding or removing a join requires changing the
        ' bracket count here.
        qry = qry & " FROM (((((((" & LocCT
        qry = qry & "               LEFT JOIN " & LocCTS & " ON " & LocCTS & ".fIDDati = " & LocCT & ".IDDati)  "
        qry = qry & "               LEFT JOIN " & areacom & " ON " & areacom & ".codice_catastale = " & LocCT & ".Comune) "
        qry = qry & "               LEFT JOIN " & LocTS & " ON " & LocTS & ".CodiceSoggetto = " & LocCTS & ".TipoSoggetto) "
        qry = qry & "               LEFT JOIN " & LocTC & " ON " & LocTC & ".CodiceCanone = " & LocCT & ".TipoCanone) "
        qry = qry & "               LEFT JOIN " & LocOG & "    ON " & LocCT & ".CodiceOggetto = " & LocOG & ".CodiceOggetto) "
        qry = qry & "               LEFT JOIN " & LocVD & " ON ((" & LocCT & ".Anno = " & LocVD & ".Anno) "
        qry = qry & "                                                                             AND  (" & LocCT & ".Serie = " & LocVD & ".Serie) "
        qry = qry & "                                                                             AND  (" & LocCT & ".Numero = " & LocVD & ".Numero))) "
        qry = qry & "               LEFT JOIN " & LocVS & " ON ((" & LocCTS & ".CodiceFiscale = " & LocVS & ".CodiceFiscale) "
        qry = qry & "                                                                                 AND  (" & LocCTS & ".TipoSoggetto = " & LocVS & ".TipoSoggetto) "
        qry = qry & "                                                                                 AND  (" & LocCTS & ".ProgressivoSoggetto = " & LocVS & ".ProgressivoSoggetto) "
        qry = qry & "                                                                                 AND  (" & LocCTS & ".Numero = " & LocVS & ".Numero) "
        qry = qry & "                                                                                 AND  (" & LocCTS & ".Serie = " & LocVS & ".Serie) "
        qry = qry & "                                                                                 AND  (" & LocCTS & ".Anno = " & LocVS & ".Anno)))"
        qry = qry & "               LEFT JOIN " & LocImport & " ON " & LocCT & ".fidImport=" & LocImport & ".IDImport "
        qry = qry & " WHERE " & PreparaFiltroCF(lisCF, LocCTS & ".CodiceFiscale")
        ' Correlated count of rows for the same year, number, comune and fiscal code that come
        ' from an import with a later DataFile. IN (0) keeps a row only when no later import
        ' exists, so older copies of a re-imported contract are dropped.
        qry = qry & "  AND  " & "( SELECT COUNT(*) " & _
          "  FROM ((" & LocCT & " da " & _
          "              INNER JOIN " & LocCTS & " so ON da.iddati=so.fiddati ) " & _
          "              INNER JOIN " & LocImport & " li ON da.fIDImport=li.IDImport) " & _
          "WHERE       " & _
          "da.anno=" & LocCT & ".Anno   AND " & _
          "da.Numero= " & LocCT & ".Numero   AND " & _
          "so.CodiceFiscale=" & LocCTS & ".CodiceFiscale AND " & _
          "da.Comune=" & LocCT & ".Comune AND " & _
          "li.DataFile>" & LocImport & ".DataFile )" & _
        " IN (0)"
        qry = qry & " ORDER BY  " & LocCTS & ".CodiceFiscale," & LocCT & ".Anno "
        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)
        OttieniDatiLocazioni = tbl
    End Function

    ''' <summary>
    ''' Builds a parenthesised OR list that compares campo with each non-empty code, formatted by
    ''' fStr. When no code is usable it returns (1=0 ), a condition that matches nothing, so callers
    ''' can always append it after WHERE or AND.
    ''' </summary>
    Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String
        Dim fil As String
        fil = "("
        Dim trovato As Boolean = False
        For j As Integer = 0 To lstCF.Count - 1
            ' Only exact empty strings are skipped here; strings of spaces are kept.
            ' OttieniChiaviRicerca already drops codes that are blank after trimming.
            If lstCF(j) <> "" Then
                fil &= campo & "=" & Dichiarazioni.DB.fStr(lstCF(j)) & " OR "
                trovato = True
            End If
        Next
        If Not trovato Then
            fil &= "1=0 "
        Else
            ' Removes the last "OR " while keeping the space before it. For codes A and B this
            ' gives (campo=A OR campo=B ) once the closing bracket is added.
            fil = fil.Substring(0, fil.Length - 3)
        End If
        fil &= ")"
        PreparaFiltroCF = fil
    End Function


End Class
