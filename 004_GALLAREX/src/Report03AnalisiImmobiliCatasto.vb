''' <summary>
''' Cross-checks cadastral buildings against waste-tax (TARSU) declarations and writes a
''' semicolon-separated report of the properties that have no declaration.
''' AvviaAnalisiImmobiliCatasto opens one connection into ConnessionUtilizzare, loads the filtered
''' buildings, and then for each one fetches its holders, their registry addresses and death dates,
''' and the declarations of the holders and their families. Properties whose holders appear in an
''' exclusion file are skipped, and properties with no matching declaration are printed by
''' StampaAccertamento. Progress and result counters live in the public properties, and the
''' AvanzamentoElaborazione event is raised once per property so a caller can read them. Annulla
''' stops the loop at the next check.
''' </summary>
Public Class Report03AnalisiImmobiliCatasto


    ''' <summary>
    ''' Shared connection used by most queries; it is replaced with a new connection at the start of
    ''' AvviaAnalisiImmobiliCatasto and closed when that run ends, fails or is cancelled.
    ''' </summary>
    Private mConnessioneUtilizzare As Common.DbConnection

    Public Property ConnessionUtilizzare As Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(value As Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    ''' <summary>
    ''' Cancellation flag, reset to False when a run starts and set only by Annulla.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean

    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' Count of properties whose processing threw an exception; each one is also written to the
    ''' error log.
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
    ''' Only raises the flag; the loop in AvviaAnalisiImmobiliCatasto checks it after a property has
    ''' been fully handled, then closes the files and the connection and returns early.
    ''' </summary>
    Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' One-based index of the property being processed, read by event handlers together with
    ''' NumeroRecordElaborare to show progress.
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
    ''' Total number of buildings returned by the cadastral search, set once before the loop starts.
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
    ''' Properties skipped because at least one holder is in the exclusion list; these are counted
    ''' in neither the present nor the not-present totals.
    ''' </summary>
    Private mNumeroImmobiliEsclusiDallaVerifica As Integer
    Public Property NumeroImmobiliEsclusiDallaVerifica() As Integer
        Get
            Return mNumeroImmobiliEsclusiDallaVerifica
        End Get
        Set(ByVal value As Integer)
            mNumeroImmobiliEsclusiDallaVerifica = value
        End Set
    End Property


    ''' <summary>
    ''' Properties for which at least one TARSU object row matched the cadastral identifiers.
    ''' </summary>
    Private mNumeroImmobiliPresentiGestionale As Integer
    Public Property NumeroImmobiliPresentiGestionale() As Integer
        Get
            Return mNumeroImmobiliPresentiGestionale
        End Get
        Set(ByVal value As Integer)
            mNumeroImmobiliPresentiGestionale = value
        End Set
    End Property

    ''' <summary>
    ''' Properties with no matching TARSU row; each one also increments NumeroAccertamenti and gets
    ''' printed.
    ''' </summary>
    Private mNumeroImmobiliNonPresentiGestionale As Integer
    Public Property NumeroImmobiliNonPresentiGestionale() As Integer
        Get
            Return mNumeroImmobiliNonPresentiGestionale
        End Get
        Set(ByVal value As Integer)
            mNumeroImmobiliNonPresentiGestionale = value
        End Set
    End Property

    ''' <summary>
    ''' Running number of printed findings; StampaAccertamento writes its current value as the first
    ''' column of every row of a block, so it must be incremented before printing.
    ''' </summary>
    Private mNumeroAccertamenti As Integer
    Public Property NumeroAccertamenti() As Integer
        Get
            Return mNumeroAccertamenti
        End Get
        Set(ByVal value As Integer)
            mNumeroAccertamenti = value
        End Set
    End Property

    ''' <summary>
    ''' Reads one tax code or VAT number per line; blank lines are skipped and lines shorter than 11
    ''' characters are left-padded with zeros, so "123" becomes "00000000123". A blank file name
    ''' leaves the list empty and nothing is read.
    ''' </summary>
    Public Sub InizializzaElencoSoggettiEscludereElaborazione(fileName As String, ByRef elencoAE As List(Of String))
        ' The ByRef list is always replaced with a new instance, so the caller's variable points
        ' at the fresh list even when no file is given.
        elencoAE = New List(Of String)
        If fileName.Trim() <> "" Then
            Using sr As New System.IO.StreamReader(fileName)
            Do While Not sr.EndOfStream
                Dim l As String = sr.ReadLine()
                If l.Trim() <> "" Then
                    If l.Length < 11 Then l = l.PadLeft(11, "0"c)
                    elencoAE.Add(l)
                End If
            Loop
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Linear search that ignores case and surrounding spaces on both sides; a blank input returns
    ''' False without scanning.
    ''' </summary>
    Public Function ControllaCFPivaDaEscludere(cfpivaInput As String, elencoAE As List(Of String)) As Boolean
        If cfpivaInput.Trim() <> "" Then
            For Each l As String In elencoAE
                If l.Trim().ToLower() = cfpivaInput.Trim().ToLower() Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Empty filter strings disable the matching cadastral condition. The year is used both to pick
    ''' registry rows and to expand holders to their families. The output file is overwritten on
    ''' every run.
    ''' </summary>
    Public Sub AvviaAnalisiImmobiliCatasto(filtroSezione As String,
                                           filtroFoglio As String,
                                           filtroNumero As String,
                                           filtroSubalterno As String,
                                           filtroCategoria As String,
                                           filtroCatastoIDImportFabbricati As String,
                                           filtroAnnoAnagrafeRiferimento As String,
                                           fileElencoSoggettiEscludere As String,
                                           fileOutput As String)

        'inizializza apertura file di output
        Dim elencoAE = New List(Of String)
        ' Opened with the system default encoding and without appending, so an existing report is
        ' truncated.
        Dim sw As New System.IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        ' The log name carries a yyyyMMddHHmmss timestamp and has no directory, so it is created
        ' in the current working directory.
        Dim nomeFileLog As String = $"report3Err_{DateTime.Now.ToString("yyyyMMddHHmmss")}.log"
        Dim sr As New System.IO.StreamWriter(nomeFileLog)

        Dim tblCatastoImmoiliDaAnalizzare As DataTable = Nothing
        ' Only the setup steps are wrapped here; on failure both writers and the connection are
        ' closed and the exception is rethrown to the caller, leaving an empty output file.
        Try
            mElaborazioneAnnullata = False
            ' Every later query in this run that passes ConnessionUtilizzare uses this same
            ' connection.
            ConnessionUtilizzare = DB.GetNewConnection()

            'ricerca catasto immobili da analizzare
            tblCatastoImmoiliDaAnalizzare = RicercaCatastoImmobili(filtroCatastoIDImportFabbricati, filtroSezione, filtroFoglio, filtroNumero, filtroSubalterno, filtroCategoria)
            'inizializza soggetti da non analizzare
            InizializzaElencoSoggettiEscludereElaborazione(fileElencoSoggettiEscludere, elencoAE)
        Catch
            sr.Close()
            sw.Close()
            If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try

        ' All counters are reset here, after setup has succeeded, so a failed setup leaves the
        ' values of the previous run.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = tblCatastoImmoiliDaAnalizzare.Rows.Count
        NumeroImmobiliPresentiGestionale = 0
        NumeroImmobiliNonPresentiGestionale = 0
        NumeroImmobiliEsclusiDallaVerifica = 0
        NumeroAccertamenti = 0

        ' Each property gets its own Try, so an exception on one row is logged and counted and the
        ' loop moves on to the next.
        For i As Integer = 0 To tblCatastoImmoiliDaAnalizzare.Rows.Count - 1
            Try
                ProgressoCorrente += 1
                ' Raised before the property is processed, so ProgressoCorrente already includes
                ' the current row.
                RaiseEvent AvanzamentoElaborazione()


                'Ottieni intestatari dal catasto (con eventuale indirizzo)
                Dim lisCF As New List(Of String)
                Dim tblCatastoIntestatari As DataTable = Nothing
                Dim tblCatastoSoggettiDenunce As DataTable = Nothing
                Dim tblAnagrafeResidenti As DataTable = Nothing

                ' Holders are looked up by import batch and building identifier, the two keys that
                ' link identifiers, ownership and subject tables.
                tblCatastoIntestatari = OttieniCatastoIntestatari(tblCatastoImmoiliDaAnalizzare.Rows(i)("fIDImport").ToString(), tblCatastoImmoiliDaAnalizzare.Rows(i)("IdentificativoImmobile").ToString())
                ' Only the tax codes are extracted; they drive the exclusion check, the
                ' declaration search and the registry search.
                lisCF = Fn.DatatableToList(Of String)(tblCatastoIntestatari, "CodiceFiscale")


                'Controlla che la persona non sia presente tra quelle da escludere dall'elaborazione
                For Each cfpi As String In lisCF
                    ' A single excluded holder excludes the whole property, even if it has other
                    ' owners.
                    If ControllaCFPivaDaEscludere(cfpi, elencoAE) Then
                        NumeroImmobiliEsclusiDallaVerifica += 1
                        ' Jumps to the label at the end of the Try block, so the loop proceeds to
                        ' the next property; this path also skips the cancellation check below.
                        GoTo FINECICLO
                    End If
                Next

                ' The decision depends only on whether any TARSU object row carries the same
                ' section, sheet, parcel and sub-unit; declarations found through the holders are
                ' used only for printing.
                Dim tblImmobiliDenunceTarsu As DataTable = OttieniDenunceTarsuImmobile(tblCatastoImmoiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString(), tblCatastoImmoiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString(), tblCatastoImmoiliDaAnalizzare.Rows(i)("Mappale").ToString(), tblCatastoImmoiliDaAnalizzare.Rows(i)("Subalterno").ToString())

                ' Declarations are looked up by the holders' codes and, when a year is given, by
                ' the codes of their family members, to show in the report what the family already
                ' declares elsewhere.
                tblCatastoSoggettiDenunce = OttieniDenunceTarsuSoggetti(lisCF, filtroAnnoAnagrafeRiferimento)
                tblAnagrafeResidenti = RicercaAnagrafeResidenti(lisCF, filtroAnnoAnagrafeRiferimento)

                ' Must run before StampaAccertamento, because the holder rows carry empty address
                ' columns until this fills them.
                CatastoAssociaIndirizzoAnagrafico(tblCatastoIntestatari, tblAnagrafeResidenti)

                ' True when any holder has a death date, which marks every row of the printed
                ' block as DEFUNTO.
                Dim soggettoAttivoDefunto As Boolean = Me.SoggettoAttivoDefunto(tblCatastoIntestatari)

                If tblImmobiliDenunceTarsu.Rows.Count = 0 Then
                    'non sono state trovate denunce Tarsu presenti per l'immobile
                    NumeroImmobiliNonPresentiGestionale += 1
                    ' Incremented before printing so that the first flagged property writes block
                    ' number 1, the second block number 2, and so on.
                    NumeroAccertamenti += 1
                    StampaAccertamento(sw, tblCatastoImmoiliDaAnalizzare.Rows(i), tblCatastoIntestatari, soggettoAttivoDefunto, tblCatastoSoggettiDenunce)
                Else
                    'trovate denunce tarsu per quest'immobile, quindi non va segnalato
                    NumeroImmobiliPresentiGestionale += 1
                End If

                ' Checked once per fully processed property; on cancel the files and connection
                ' are closed here because the final close below is skipped by Exit Sub.
                If ElaborazioneAnnullata Then
                    sr.Close()
                    sw.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If

' Target of the exclusion GoTo; reaching it ends the Try block normally and moves to Next.
FINECICLO:
            Catch ex As Exception
                NumeroErrori += 1
                ' The log line holds the zero-based row index and the building identifier, so the
                ' failing property can be found again.
                sr.WriteLine("Errore durante l'elaborazione dell'immobile " & i.ToString & " Ident.Immobil.:" & tblCatastoImmoiliDaAnalizzare.Rows(i)("IdentificativoImmobile").ToString & ", Err:" & ex.Message)
                Continue For
            End Try
        Next
        ' Normal completion: closes the error log, the report and the shared connection.
        sr.Close()
        sw.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' For each holder, scans every registry row and copies both addresses when the tax codes
    ''' match, ignoring case and spaces. If several rows match, the last one wins. Holders without a
    ''' match keep the empty strings set by the holder query, and a Nothing table on either side
    ''' leaves everything unchanged.
    ''' </summary>
    Public Sub CatastoAssociaIndirizzoAnagrafico(ByRef tblCatastoIntestatari As DataTable, tblAnagrafeResidenti As DataTable)
        If (tblAnagrafeResidenti IsNot Nothing) AndAlso (tblCatastoIntestatari IsNot Nothing) Then
            For i As Integer = 0 To tblCatastoIntestatari.Rows.Count - 1
                For j As Integer = 0 To tblAnagrafeResidenti.Rows.Count - 1
                    If tblCatastoIntestatari.Rows(i)("CodiceFiscale").ToString.Trim.ToUpper = tblAnagrafeResidenti.Rows(j)("ANA_COD_FIS").ToString.Trim.ToUpper Then
                        ' IndirizzoStorico is the address in the requested registry year, while
                        ' IndirizzoResidenza comes from the most recent year on record for that
                        ' person.
                        tblCatastoIntestatari.Rows(i)("IndirizzoStorico") = tblAnagrafeResidenti.Rows(j)("IndirizzoStorico").ToString.Trim
                        tblCatastoIntestatari.Rows(i)("IndirizzoAttuale") = tblAnagrafeResidenti.Rows(j)("IndirizzoResidenza").ToString.Trim
                    End If
                Next
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns True as soon as any row has a non-blank DataMorte; this relies on
    ''' OttieniCatastoIntestatari having filled that column. A Nothing or empty table gives False.
    ''' </summary>
    Public Function SoggettoAttivoDefunto(tblCatasto As DataTable) As Boolean
        If tblCatasto IsNot Nothing Then
            For Each dr As DataRow In tblCatasto.Rows
                If dr("DataMorte").ToString.Trim <> "" Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the surface area of the first TARSU unit whose identifier matches the four cadastral
    ''' keys, or "" when none matches. The physical table names come from
    ''' Sincronizzazione.MappaTabella.
    ''' </summary>
    Public Function DatiMetriciTarsuSuperficieCatastale(filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String) As String
        Dim tblTemp As New DataTable
        Dim qry As String
        Dim nomeTabUiu As String = Sincronizzazione.MappaTabella("Uiu", Sincronizzazione.BancaDati.Tarsu)
        Dim nomeTabIdentificativo As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.Tarsu)
        qry = " SELECT " & nomeTabUiu & ".Superficie "
        qry += " FROM   " & nomeTabUiu
        qry += " LEFT JOIN " & nomeTabIdentificativo & " ON " & nomeTabUiu & ".Uiu_Id = " & nomeTabIdentificativo & ".Uiu_Id "
        qry += " WHERE  1=1 "
        ' Numeric-looking identifier parts are cast to long and back to text, so a stored "007"
        ' compares equal to "7"; NULL becomes '' so an empty filter matches missing values.
        qry &= "    AND " & DB.IsNULL(DB.Trim(DB.IIf(DB.IsNumeric(nomeTabIdentificativo + ".SezUrb"), DB.fCnStr(DB.fCnLng(nomeTabIdentificativo + ".SezUrb")), nomeTabIdentificativo + ".SezUrb")), "''") & " =" & DB.fStr(filtroSez.Trim)
        qry &= "    AND " & DB.IsNULL(DB.Trim(DB.IIf(DB.IsNumeric(nomeTabIdentificativo + ".Foglio"), DB.fCnStr(DB.fCnLng(nomeTabIdentificativo + ".Foglio")), nomeTabIdentificativo + ".Foglio")), "''") & " =" & DB.fStr(filtroFog.Trim)
        qry &= "    AND " & DB.IsNULL(DB.Trim(DB.IIf(DB.IsNumeric(nomeTabIdentificativo + ".Numero"), DB.fCnStr(DB.fCnLng(nomeTabIdentificativo + ".Numero")), nomeTabIdentificativo + ".Numero")), "''") & " =" & DB.fStr(filtroNum.Trim)
        qry &= "    AND " & DB.IsNULL(DB.Trim(DB.IIf(DB.IsNumeric(nomeTabIdentificativo + ".Sub"), DB.fCnStr(DB.fCnLng(nomeTabIdentificativo + ".Sub")), nomeTabIdentificativo + ".Sub")), "''") & " = " & DB.fStr(filtroSub.Trim)

        ' With several matching units the query has no ORDER BY, so which unit's surface is
        ' returned is not fixed.
        DB.ExecQry(qry, tblTemp, ConnessionUtilizzare, Nothing)

        If tblTemp.Rows.Count > 0 Then
            Return tblTemp.Rows(0)("Superficie").ToString
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Writes one finding as a block of CSV rows. Each row starts with the finding number, a T
    ''' (title) or D (data) marker, a section tag, the holder and declaration counts and the DEFUNTO
    ''' flag, so rows can be filtered and grouped. CATIMM describes the property, CATSOG its holders
    ''' and GESTAR the holders' declarations.
    ''' </summary>
    Public Sub StampaAccertamento(sw As IO.StreamWriter, rigaCatastoImmobili As DataRow, tblCatastoIntestatari As DataTable, sogAttivoDefunto As Boolean, tblCatastoSoggettiDenunce As DataTable)

        Dim nIntestatari As String = ""
        Dim nDenunce As String = ""

        ' The surface is looked up here, only for printed properties, not for every property
        ' analysed.
        Dim supCat As String = DatiMetriciTarsuSuperficieCatastale(rigaCatastoImmobili("SezioneCatastale").ToString, rigaCatastoImmobili("FoglioCatastale").ToString, rigaCatastoImmobili("Mappale").ToString, rigaCatastoImmobili("Subalterno").ToString)

        Dim sup80 As String = ""
        ' 80% of the surface is computed only when it parses as an integer: "125" gives 125 / 100
        ' * 80 = 100, formatted by Fn.FormattaVirgola. A blank or non-integer surface leaves the
        ' column empty.
        If Fn.isLong(supCat, False) Then
            sup80 = Fn.FormattaVirgola(CStr(Fn.cnDouble(supCat) / 100 * 80))
        End If

        ' Counts are turned into text such as "3 intestatari" and repeated in every row of the
        ' block.
        If tblCatastoIntestatari IsNot Nothing Then
            nIntestatari = tblCatastoIntestatari.Rows.Count.ToString & " intestatari"
        Else
            nIntestatari = "0 intestatari"
        End If

        If tblCatastoSoggettiDenunce IsNot Nothing Then
            nDenunce = tblCatastoSoggettiDenunce.Rows.Count.ToString & " denunce"
        Else
            nDenunce = "0 denunce"
        End If


        Dim riga As String

        ' Property title row; its labels line up with the columns of the data row written next.
        riga = Fn.FormattaValoreCsv(NumeroAccertamenti.ToString) & ";" &
               Fn.FormattaValoreCsv("T") & ";" &
               Fn.FormattaValoreCsv("CATIMM") & ";" &
               Fn.FormattaValoreCsv(nIntestatari) & ";" &
               Fn.FormattaValoreCsv(nDenunce) & ";" &
               Fn.FormattaValoreCsv(IIf(sogAttivoDefunto, "DEFUNTO", "")) & ";" &
               Fn.FormattaValoreCsv("Sez.") & ";" &
               Fn.FormattaValoreCsv("Fog.") & ";" &
               Fn.FormattaValoreCsv("Num.") & ";" &
               Fn.FormattaValoreCsv("Sub.") & ";" &
               Fn.FormattaValoreCsv("Indirizzo") & ";" &
               Fn.FormattaValoreCsv("Categoria") & ";" &
               Fn.FormattaValoreCsv("Rendita") & ";" &
               Fn.FormattaValoreCsv("Sup.Cat") & ";" &
               Fn.FormattaValoreCsv("Sup.Cat.80%") & ";"
        sw.WriteLine(riga)

        ' Single property data row, using the cadastral address, category and rendita from the
        ' search query.
        riga = Fn.FormattaValoreCsv(NumeroAccertamenti.ToString) & ";" &
               Fn.FormattaValoreCsv("D") & ";" &
               Fn.FormattaValoreCsv("CATIMM") & ";" &
               Fn.FormattaValoreCsv(nIntestatari) & ";" &
               Fn.FormattaValoreCsv(nDenunce) & ";" &
               Fn.FormattaValoreCsv(IIf(sogAttivoDefunto, "DEFUNTO", "")) & ";" &
               Fn.FormattaValoreCsv(rigaCatastoImmobili("SezioneCatastale").ToString) & ";" &
               Fn.FormattaValoreCsv(rigaCatastoImmobili("FoglioCatastale").ToString) & ";" &
               Fn.FormattaValoreCsv(rigaCatastoImmobili("Mappale").ToString) & ";" &
               Fn.FormattaValoreCsv(rigaCatastoImmobili("Subalterno").ToString) & ";" &
               Fn.FormattaValoreCsv(rigaCatastoImmobili("IndirizzoCatasto").ToString) & ";" &
               Fn.FormattaValoreCsv(rigaCatastoImmobili("CategoriaCatasto").ToString) & ";" &
               Fn.FormattaValoreCsv(rigaCatastoImmobili("RenditaCatasto").ToString) & ";" &
               Fn.FormattaValoreCsv(supCat) & ";" &
               Fn.FormattaValoreCsv(sup80) & ";"
        sw.WriteLine(riga)

        ' Title row for the holder rows that follow.
        riga = Fn.FormattaValoreCsv(NumeroAccertamenti.ToString) & ";" &
                Fn.FormattaValoreCsv("T") & ";" &
                Fn.FormattaValoreCsv("CATSOG") & ";" &
                Fn.FormattaValoreCsv(nIntestatari) & ";" &
                Fn.FormattaValoreCsv(nDenunce) & ";" &
                Fn.FormattaValoreCsv(IIf(sogAttivoDefunto, "DEFUNTO", "")) & ";" &
               Fn.FormattaValoreCsv("Cod.Fiscale") & ";" &
               Fn.FormattaValoreCsv("Denominazione") & ";" &
               Fn.FormattaValoreCsv("DataNascita") & ";" &
               Fn.FormattaValoreCsv("DataMorte") & ";" &
               Fn.FormattaValoreCsv("Num.Nota") & ";" &
               Fn.FormattaValoreCsv("Data Reg.") & ";" &
               Fn.FormattaValoreCsv("Quota") & ";" &
               Fn.FormattaValoreCsv("Residenza Storica") & ";" &
               Fn.FormattaValoreCsv("Residenza Attuale") & ";"
        sw.WriteLine(riga)

        ' One data row per holder, including death date, share percentage and the two addresses
        ' filled by CatastoAssociaIndirizzoAnagrafico.
        For Each drcs As DataRow In tblCatastoIntestatari.Rows
            riga = Fn.FormattaValoreCsv(NumeroAccertamenti.ToString) & ";" &
                Fn.FormattaValoreCsv("D") & ";" &
                Fn.FormattaValoreCsv("CATSOG") & ";" &
                Fn.FormattaValoreCsv(nIntestatari) & ";" &
                Fn.FormattaValoreCsv(nDenunce) & ";" &
                Fn.FormattaValoreCsv(IIf(sogAttivoDefunto, "DEFUNTO", "")) & ";" &
                Fn.FormattaValoreCsv(drcs("CodiceFiscale").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("Denominazione").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("DataNascita").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("DataMorte").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("NumNota").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("DataReg").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("Quota").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("IndirizzoStorico").ToString) & ";" &
                Fn.FormattaValoreCsv(drcs("IndirizzoAttuale").ToString) & ";"

            sw.WriteLine(riga)
        Next

        ' The declaration section, title included, is written only when at least one declaration
        ' was found, so blocks without it end after the holder rows.
        If (tblCatastoSoggettiDenunce IsNot Nothing) AndAlso (tblCatastoSoggettiDenunce.Rows.Count > 0) Then
            ' The title row is written with literal separators instead of Fn.FormattaValoreCsv,
            ' but keeps the same six leading columns.
            sw.WriteLine(Fn.FormattaValoreCsv(NumeroAccertamenti.ToString) & ";T;GESTAR;" & Fn.FormattaValoreCsv(nIntestatari) & ";" & Fn.FormattaValoreCsv(nDenunce) & ";" & Fn.FormattaValoreCsv(IIf(sogAttivoDefunto, "DEFUNTO", "")) & ";Cod.Fiscale;P.IVA;Denominazione;Ragione sociale;Anno den.;Num den.;Indirizzo;Sup.Cat.;Sup.Dichiarata;Sez.;Fog.;Num.;Sub.;Cat.;Desc.Attività;")
            For Each dr As DataRow In tblCatastoSoggettiDenunce.Rows
                ' Each declaration row shows the cadastral identifiers declared by the family, so
                ' they can be compared with the property being reported.
                riga = Fn.FormattaValoreCsv(NumeroAccertamenti.ToString) & ";" &
                       Fn.FormattaValoreCsv("D") & ";" &
                       Fn.FormattaValoreCsv("GESTAR") & ";" &
                       Fn.FormattaValoreCsv(nIntestatari) & ";" &
                       Fn.FormattaValoreCsv(nDenunce) & ";" &
                       Fn.FormattaValoreCsv(IIf(sogAttivoDefunto, "DEFUNTO", "")) & ";" &
                       Fn.FormattaValoreCsv(dr("CodiceFiscale").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("PartitaIVA").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("Denominazione").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("RagioneSociale").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("AnnoDichiarazione").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("NumeroDichiarazione").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("IndirizzoOggetto").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("SupCat").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("SuperficieDichiarata").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("SezioneCatastale").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("FoglioCatastale").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("NumeroMappaleCatastale").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("SubalternoCatastale").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("CodiceCategoriaCatastale").ToString) & ";" &
                       Fn.FormattaValoreCsv(dr("DescrizioneAttivita").ToString) & ";"
                sw.WriteLine(riga)
            Next
        End If


    End Sub


    ''' <summary>
    ''' Returns the TARSU object rows whose trimmed, null-to-empty identifiers equal the trimmed
    ''' filters. The LEFT JOIN keeps an object row even if no declaration header matches, and the
    ''' caller only checks whether the row count is zero.
    ''' </summary>
    Public Function OttieniDenunceTarsuImmobile(filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String) As DataTable
        Dim tbl As DataTable = Nothing
        'cerca denunce tarsu per l'immobile
        Dim qry = "  SELECT AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataVariazioneDenuncia,DataFineDenuncia "
        qry += " FROM ENT_TARSUOggetti "
        qry += "    LEFT JOIN ENT_TARSUDenunce ON ENT_TARSUOggetti.AnnoDichiarazione=ENT_TARSUDenunce.AnnoDenuncia AND ENT_TARSUOggetti.NumeroDichiarazione=ENT_TARSUDenunce.NumeroDenuncia "
        qry += " WHERE  LTRIM(RTRIM(ISNULL(ENT_TARSUOggetti.SezioneCatastale,'')))=" & DB.fStr(filtroSez.Trim)
        qry += "    AND LTRIM(RTRIM(ISNULL(ENT_TARSUOggetti.FoglioCatastale,''))) =" & DB.fStr(filtroFog.Trim)
        qry += "    AND LTRIM(RTRIM(ISNULL(ENT_TARSUOggetti.NumeroMappaleCatastale,''))) =" & DB.fStr(filtroNum.Trim)
        qry += "    AND LTRIM(RTRIM(ISNULL(ENT_TARSUOggetti.SubalternoCatastale,''))) =" & DB.fStr(filtroSub.Trim)
        DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns registry rows for the given codes in one registry year, ordered by tax code. The
    ''' subquery picks the address from the highest registry year for each person, while
    ''' ANA_INDIRIZZO gives the address for the requested year.
    ''' </summary>
    Public Function RicercaAnagrafeResidenti(lstCF As List(Of String), anno As String) As DataTable
        Dim tblTemp As DataTable = Nothing
        Dim query As String = "  SELECT ANA_COD_FIS," & DB.fCnStr("ANA_NUM_FAM") & " ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,(SELECT TOP 1 ar.ANA_INDIRIZZO FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza,ANA_INDIRIZZO AS IndirizzoStorico,ANA_COD_FIS_CONIUGE,ANA_DES_STATO_CIV," & DB.fDateR("ANA_DATA_CB_ABIT") & " AS FANA_DATA_CB_ABIT"
        query += " FROM ENT_AnagrafeResidenti "
        query += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        ' PreparaFiltroCF turns an empty or all-blank list into a condition that matches nothing,
        ' so no residents are returned.
        query += " WHERE  " & PreparaFiltroCF(lstCF, "ANA_COD_FIS")
        query += "   AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        query += " ORDER BY ANA_COD_FIS"
        DB.ExecQry(query, tblTemp, ConnessionUtilizzare, Nothing)
        Return tblTemp
    End Function


    ''' <summary>
    ''' Builds the list of buildings to analyse; each non-empty filter adds an equality condition,
    ''' except the category, which matches as a substring through LIKE. The LEFT JOINs keep
    ''' buildings that have no data, address or street-name rows, with those columns NULL.
    ''' </summary>
    Public Function RicercaCatastoImmobili(fIDImportFabbricati As String, filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String, filtroCatastoCategoria As String) As DataTable
        Dim tblCatastoImmobili As DataTable = Nothing
        ' The rendita is divided by the fixed lire-to-euro rate 1936.27 and rounded to two
        ' decimals; a NULL rendita becomes an empty string so the column is always text.
        Dim qry As String = "  SELECT CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.SezioneUrbana AS SezioneCatastale, CAT_FabbricatiIdentificativi.Foglio AS FoglioCatastale, CAT_FabbricatiIdentificativi.Numero AS Mappale, CAT_FabbricatiIdentificativi.Subalterno, " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoCatasto,Categoria AS CategoriaCatasto," & DB.fCnStr(DB.IIf("RenditaLire IS NULL", "''", "ROUND(RenditaLire/1936.27,2)")) & " AS RenditaCatasto "
        qry += " FROM ((CAT_FabbricatiIdentificativi "
        qry += "                LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile AND CAT_FabbricatiDati.fIDImport=CAT_FabbricatiIdentificativi.fIDImport) "
        qry += "                LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport) "
        qry += "                LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        qry += " WHERE 1=1 "

        If fIDImportFabbricati.Trim <> "" Then
            qry += " AND  CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(fIDImportFabbricati)
        End If

        If filtroSez.Trim <> "" Then
            qry += " AND CAT_FabbricatiIdentificativi.SezioneUrbana=" & DB.fStr(filtroSez)
        End If
        If filtroFog.Trim <> "" Then
            qry += " AND CAT_FabbricatiIdentificativi.Foglio=" & DB.fStr(filtroFog)
        End If
        If filtroNum.Trim <> "" Then
            qry += " AND CAT_FabbricatiIdentificativi.Numero=" & DB.fStr(filtroNum)
        End If
        If filtroSub.Trim <> "" Then
            qry += " AND CAT_FabbricatiIdentificativi.Subalterno=" & DB.fStr(filtroSub)
        End If
        If filtroCatastoCategoria.Trim <> "" Then
            qry += " AND Categoria LIKE " & DB.fStr("%" & filtroCatastoCategoria & "%")
        End If
        ' Ordering by section, sheet, number and sub-unit fixes the order in which findings are
        ' numbered in the report.
        qry += " ORDER BY CAT_FabbricatiIdentificativi.SezioneUrbana , CAT_FabbricatiIdentificativi.Foglio , CAT_FabbricatiIdentificativi.Numero , CAT_FabbricatiIdentificativi.Subalterno "
        DB.ExecQry(qry, tblCatastoImmobili, ConnessionUtilizzare, Nothing)
        Return tblCatastoImmobili
    End Function

    ''' <summary>
    ''' Combines natural-person (PF) and legal-person (PG) holders of one building through UNION.
    ''' Legal persons have no birth date. DataMorte, IndirizzoStorico and IndirizzoAttuale start as
    ''' empty placeholders: DataMorte is filled below, and the addresses later by
    ''' CatastoAssociaIndirizzoAnagrafico.
    ''' </summary>
    Public Function OttieniCatastoIntestatari(filtroIDImport As String, filtroIdentificativoImmobile As String)
        'estrae i dati degli intestatari (persone fisiche e giuridiche) dell'immobile passato come parametro
        Dim tblTemp As New DataTable
        Dim qry As String
        ' Quota is numerator / denominator * 100, so 1 / 2 gives 50; it is NULL when either part
        ' is missing.
        qry = "   SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazione, " & DB.fDateR("CAT_SoggettiPF.DataNascita") & " DataNascita,'' AS DataMorte," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota,'' AS IndirizzoStorico,'' AS IndirizzoAttuale "
        qry += "  FROM CAT_SoggettiPF "
        qry += "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        ' Although the join to ownership is a LEFT JOIN, the WHERE on CAT_Titolarita keeps only
        ' subjects that actually hold this building.
        qry += "  WHERE CAT_Titolarita.IdentificativoImmobile =" & DB.fNum(filtroIdentificativoImmobile)
        qry += "            AND CAT_SoggettiPF.fIDImport=" & DB.fNum(filtroIDImport)
        qry += "  UNION "
        qry += "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,'' AS DataNascita,'' AS DataMorte," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota,'' AS IndirizzoStorico,'' AS IndirizzoAttuale  "
        qry += "  FROM CAT_SoggettiPG "
        qry += "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        qry += "  WHERE CAT_Titolarita.IdentificativoImmobile =" & DB.fNum(filtroIdentificativoImmobile)
        qry += "            AND CAT_SoggettiPG.fIDImport=" & DB.fNum(filtroIDImport)
        DB.ExecQry(qry, tblTemp, Nothing, Nothing)
        'ottiene la data di morte del soggetto
        For i As Integer = 0 To tblTemp.Rows.Count - 1
            ' One registry query per holder; holders without a tax code or without a recorded
            ' death keep "".
            tblTemp.Rows(i).Item("DataMorte") = SoggettoOttieniDataMorte(tblTemp.Rows(i).Item("CodiceFiscale").ToString)
        Next
        Return tblTemp
    End Function

    ''' <summary>
    ''' Returns the electricity and gas contracts held by the given tax codes in one table, with T
    ''' set to 'E' or 'G'. Gas rows carry 0 kWh, and the gas identifier sits in the column named
    ''' after the electricity merchandise code, because UNION takes column names from the first
    ''' SELECT.
    ''' </summary>
    Public Function OttieniDatiUtenze(lisCF As List(Of String)) As DataTable
        Dim tblUtenze As New DataTable
        Dim qry As String

        Dim nomeTabUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim nomeTabTipologieUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)

        Dim nomeTabUtenzeGas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim nomeTabTipologieUtenzeGas As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        qry = "  SELECT " & nomeTabUtenzeElettriche & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & nomeTabUtenzeElettriche & ".AnnoRiferimento, " & nomeTabUtenzeElettriche & ".CodiceFiscaleTitolare," & nomeTabUtenzeElettriche & ".Denominazione,  " & nomeTabUtenzeElettriche & ".IndirizzoSede, " & nomeTabUtenzeElettriche & ".NumeroMesiFatturazione, " & nomeTabUtenzeElettriche & ".SpesaConsumo," & nomeTabUtenzeElettriche & ".KWhFatturati,  " & nomeTabTipologieUtenzeElettriche & ".Descrizione, " & nomeTabUtenzeElettriche & ".CodiceFiscaleErogante," & nomeTabUtenzeElettriche & ".CodiceMerceologico, " & DB.fDateR(nomeTabUtenzeElettriche & ".DataNascita") & " AS DataNascita, " & nomeTabUtenzeElettriche & ".ComuneNascita, " & nomeTabUtenzeElettriche & ".ProvinciaNascita  " &
                " FROM " & nomeTabUtenzeElettriche & " LEFT JOIN " & nomeTabTipologieUtenzeElettriche & " ON " & nomeTabUtenzeElettriche & ".TipoUtenza = " & nomeTabTipologieUtenzeElettriche & ".IDTipo  " &
                " WHERE  " & PreparaFiltroCF(lisCF, nomeTabUtenzeElettriche & ".CodiceFiscaleTitolare")

        qry += " UNION "

        qry += " SELECT " & nomeTabUtenzeGas & ".IDUtenzaGas AS IDUtenza,'G' AS T," & nomeTabUtenzeGas & ".AnnoRiferimento, " & nomeTabUtenzeGas & ".CodiceFiscaleTitolare," & nomeTabUtenzeGas & ".Denominazione, " & nomeTabUtenzeGas & ".IndirizzoSede, " & nomeTabUtenzeGas & ".NumeroMesiFatturazione, " & nomeTabUtenzeGas & ".SpesaConsumo,0 AS KWhFatturati , " & nomeTabTipologieUtenzeGas & ".Descrizione, " & nomeTabUtenzeGas & ".CodiceFiscaleErogante, " & nomeTabUtenzeGas & ".CodiceIdentificativo," & DB.fDateR(nomeTabUtenzeGas & ".DataNascita") & " AS DataNascita, " & nomeTabUtenzeGas & ".ComuneNascita, " & nomeTabUtenzeGas & ".ProvinciaNascita  " &
                " FROM " & nomeTabUtenzeGas & " LEFT JOIN " & nomeTabTipologieUtenzeGas & " ON " & nomeTabUtenzeGas & ".TipoUtenza = " & nomeTabTipologieUtenzeGas & ".IDTipo  " &
                " WHERE " & PreparaFiltroCF(lisCF, nomeTabUtenzeGas & ".CodiceFiscaleTitolare")

        ' Orders by the third selected column, AnnoRiferimento.
        qry += " ORDER BY 3"

        DB.ExecQry(qry, tblUtenze, ConnessionUtilizzare, Nothing)
        Return tblUtenze
    End Function

    ''' <summary>
    ''' Takes no arguments; handlers read ProgressoCorrente and NumeroRecordElaborare from the
    ''' instance.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' Builds an OR chain of equality tests for the non-empty codes. For "A", "" and "B" on field X
    ''' the loop gives "(X=&lt;A&gt; OR X=&lt;B&gt; OR ", and the last three characters "OR " are
    ''' cut before closing the bracket. With no usable code it returns "(1=0 )", which matches no
    ''' rows.
    ''' </summary>
    Public Function PreparaFiltroCF(lstCF As List(Of String), campo As String) As String
        Dim filtro As String = "("
        Dim aggiunto As Boolean
        aggiunto = False
        For i As Integer = 0 To lstCF.Count - 1
            If lstCF(i) <> "" Then
                filtro += campo & "=" & DB.fStr(lstCF(i)) & " OR "
                aggiunto = True
            End If
        Next

        If Not aggiunto Then
            filtro += "1=0 "
        Else
            filtro = filtro.Substring(0, filtro.Length - 3)
        End If

        filtro += ")"
        Return filtro
    End Function


    ''' <summary>
    ''' A blank code returns "" without querying. Otherwise it returns the first death date found
    ''' for that code in any registry year, as formatted by DB.fDateR.
    ''' </summary>
    Public Function SoggettoOttieniDataMorte(cf As String) As String
        Dim tbl As DataTable = Nothing
        If cf.Trim = "" Then Return ""
        Dim qry As String = "  SELECT " & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR "
        qry += " FROM ENT_AnagrafeResidenti "
        qry += " WHERE ANA_COD_FIS=" & DB.fStr(cf)
        qry += "    AND ANA_DATA_MOR IS NOT NULL"
        DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)
        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)("FANA_DATA_MOR").ToString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the distinct TARSU declaration objects whose contributor's tax code or VAT number is
    ''' in the list, after the list has been widened to family members. The inner joins keep only
    ''' contributors that have both a declaration and a matching object.
    ''' </summary>
    Public Function OttieniDenunceTarsuSoggetti(lstCfPiva As List(Of String), annoAnagrafe As String) As DataTable
        Dim tblDenunceTarsu As New DataTable
        Dim qry As String

        lstCfPiva = EspandiComponentiConFamiliari(lstCfPiva, annoAnagrafe)

        qry = "  SELECT DISTINCT ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.NumeroDichiarazione,ENT_TARSUOggetti.CodiceContribuente,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.PartitaIVA," & DB.Concat("ENT_TARSUAnagraficheContribuenti.Cognome", "' '", "ENT_TARSUAnagraficheContribuenti.Nome") & " AS Denominazione ,ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUOggetti.CodiceOggetto,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale, "
        ' SupCat is the stored catastral surface divided by 100.
        qry += "                 ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale, " & DB.fDbl("ENT_TARSUOggetti.SuperficeCatastale") & "/100 SupCat,ENT_TARSUDenunce.SuperficieDichiarata,CodiceCategoriaCatastale," & DB.Concat("ENT_TARSUOggetti.DescrizioneVia", "' '", DB.fCnStr("ENT_TARSUOggetti.NumeroCivico")) & " AS IndirizzoOggetto,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUDenunce.DescrizioneAttivita "
        qry += " FROM         ENT_TARSUAnagraficheContribuenti "
        qry += "              INNER JOIN ENT_TARSUDenunce ON ENT_TARSUAnagraficheContribuenti.CodiceContribuente = ENT_TARSUDenunce.CodiceContribuenteTARSU "
        qry += "              INNER JOIN ENT_TARSUOggetti ON ENT_TARSUDenunce.AnnoDenuncia = ENT_TARSUOggetti.AnnoDichiarazione AND "
        qry += "                                             ENT_TARSUDenunce.NumeroDenuncia = ENT_TARSUOggetti.NumeroDichiarazione AND "
        qry += "                                             ENT_TARSUDenunce.CodiceContribuenteTARSU = ENT_TARSUOggetti.CodiceContribuente AND "
        qry += "                                             ENT_TARSUDenunce.CodiceOggetto = ENT_TARSUOggetti.CodiceOggetto"

        ' Each code is matched against both the tax code and the VAT number column, so a company's
        ' number listed as its tax code still finds its declarations.
        qry += " WHERE  (" & DB.InFilter(lstCfPiva, "ENT_TARSUAnagraficheContribuenti.CodiceFiscale", False, False)
        qry += "     OR  " & DB.InFilter(lstCfPiva, "ENT_TARSUAnagraficheContribuenti.PartitaIVA", False, False) & ")"
        qry += " ORDER BY  ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.NumeroDichiarazione,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale,ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale"
        DB.ExecQry(qry, tblDenunceTarsu, ConnessionUtilizzare, Nothing)

        Return tblDenunceTarsu
    End Function

    ''' <summary>
    ''' With a blank year the input list is returned as is and nothing is queried. Otherwise blank
    ''' codes are dropped and each code is replaced by its family's codes, appended in order.
    ''' Holders A and B, with A living with C, give A, C, B in the order the queries return them;
    ''' two holders in the same family add that family twice.
    ''' </summary>
    Public Function EspandiComponentiConFamiliari(lstCfPiva As List(Of String), annoAnagrafe As String) As List(Of String)
        Dim lstRet As New List(Of String)

        If annoAnagrafe.Trim <> "" Then
            Dim tbl As DataTable = Nothing
            Dim lstCFContr As New List(Of String)

            For i As Integer = 0 To lstCfPiva.Count - 1
                If lstCfPiva(i).Trim <> "" Then
                    ' The same tbl variable is passed ByRef on every call and is overwritten when
                    ' a family is found.
                    OttieniNucleoFamiliare(lstCfPiva(i).Trim, annoAnagrafe, tbl, lstCFContr)
                    lstRet.AddRange(lstCFContr)
                End If
            Next
        Else
            lstRet = lstCfPiva
        End If
        Return lstRet
    End Function

    ''' <summary>
    ''' Resets lstCF, then looks up the person's family number for the year. Without a registry row
    ''' or with a blank family number, the list holds only the input code and the table is left
    ''' untouched. Otherwise it loads the whole family, removes cohabitants and returns the
    ''' remaining tax codes.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(codFiscaleContribuente As String, anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String))

        Dim tblAnagrafe As DataTable = Nothing
        Dim query As String
        lstCF = New List(Of String)

        'ricerca la data iscrizione dell'anagrafe e il numero famiglia
        query = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        query += " FROM     ENT_AnagrafeResidenti "
        query += " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        query += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        DB.ExecQry(query, tblAnagrafe, ConnessionUtilizzare, Nothing)


        'lo aggiunge in caso non lo trovi
        If tblAnagrafe.Rows.Count = 0 OrElse
           tblAnagrafe.Rows(0)("ANA_NUM_FAM").ToString.Trim = "" Then
            ' Keeps the contributor in the search even when the registry does not know them, so
            ' their own declarations are still found.
            lstCF.Add(codFiscaleContribuente)
            Exit Sub
        End If

        ' Only the first registry row is used when the person has more than one row for that year.
        tblNucleoFamiliare = RicercaNucleoFamiliare(tblAnagrafe.Rows(0)("ANA_NUM_FAM").ToString, anno)

        'ESCLUDE I CONVIVENTI DAL NUCLEO FAMILIARE
        AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)

        ' The list comes from the table after cohabitants have been removed.
        lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
    End Sub

    ''' <summary>
    ''' All registry rows that share the family number in the given year, with the relationship code
    ''' needed to remove cohabitants.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(numFam As String, anno As String) As DataTable
        Dim tblNucleoFamiliare As DataTable = Nothing
        Dim query As String = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR "
        query += " FROM ENT_AnagrafeResidenti "
        query += " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        query += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        DB.ExecQry(query, tblNucleoFamiliare, ConnessionUtilizzare, Nothing)
        Return tblNucleoFamiliare
    End Function

    Public Delegate Sub AvanzamentoElaborazioneDelegato()
End Class
