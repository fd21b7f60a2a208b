' Builds a semicolon-separated report that, for each cadastral owner, sets the buildings recorded
' in the cadastre against the property rows derived from that owner's income tax returns.
' AvviaAnalisiSoggettiCatasto drives a run: it loads the owners, then for each one gathers
' cadastral properties, whether leases exist, registry residents, the returns and a count of young
' children. StampaAccertamento then compares these and writes the grouped CSV rows. Progress,
' error and report counters live in fields exposed as properties, and the AvanzamentoElaborazione
' event fires once per owner so a caller can read them or call Annulla. The class also offers
' lookups of household members and of electricity and gas supplies by fiscal code.
Imports GALLAREX.Dichiarazioni

''' <summary>
''' Counters, the cancel flag and the connection are instance fields that are reset at the start of
''' every run, so two runs started on the same instance at once would share and overwrite them.
''' </summary>
Public Class Report26VerificaImmobiliCatastoDichiarazioniAnalitiche

    ''' <summary>
    ''' Opened by AvviaAnalisiSoggettiCatasto through DB.GetNewConnection and closed on each of its
    ''' exits. RicercaAnagrafeResidenti, OttieniDatiUtenze, OttieniNucleoFamiliare and
    ''' RicercaNucleoFamiliare hand it to DB.ExecQry, so it must be set before they are called.
    ''' </summary>
    Private mConnessioneUtilizzare As System.Data.Common.DbConnection
    ''' <summary>
    ''' Set by Annulla and reset to False when a run starts. The run loop reads it once per owner,
    ''' right after raising the progress event.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Number of owners whose processing threw an exception during the run. Each one also gets a
    ''' line in the error log file.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' Owners reached so far. When a start row is given, this begins at that row's index, so
    ''' comparing it with mNumeroRecordElaborare still gives the share of the whole table.
    ''' </summary>
    Private mProgressoCorrente As Integer
    ''' <summary>
    ''' Row count of the owner table returned by RicercaCatastoSoggetti for the current run.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Running report number. It goes up only for owners that have at least one return, and it is
    ''' written as the first column of every row for that owner, so those rows can be grouped by it.
    ''' </summary>
    Private mNumeroAccertamenti As Integer

    Public Property ConnessionUtilizzare() As System.Data.Common.DbConnection
        Get
            ConnessionUtilizzare = mConnessioneUtilizzare

        End Get
        Set(ByVal Value As System.Data.Common.DbConnection)
            mConnessioneUtilizzare = Value
        End Set
    End Property

    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            ElaborazioneAnnullata = mElaborazioneAnnullata
        End Get
    End Property

    Public Property NumeroErrori() As Integer
        Get
            NumeroErrori = mNumeroErrori
        End Get
        Set(ByVal Value As Integer)
            mNumeroErrori = Value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; the run stops at the next owner, after the current one has been fully
    ''' written. Output written up to that point stays in the files.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    Public Property ProgressoCorrente() As Integer
        Get
            ProgressoCorrente = mProgressoCorrente
        End Get
        Set(ByVal Value As Integer)
            mProgressoCorrente = Value
        End Set
    End Property

    Public Property NumeroRecordElaborare() As Integer
        Get
            NumeroRecordElaborare = mNumeroRecordElaborare

        End Get
        Set(ByVal Value As Integer)
            mNumeroRecordElaborare = Value
        End Set
    End Property

    Public Property NumeroAccertamenti() As Integer
        Get
            NumeroAccertamenti = mNumeroAccertamenti
        End Get
        Set(ByVal Value As Integer)
            mNumeroAccertamenti = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads a list of fiscal codes, one per line, into elencoAE. The list is replaced, not
    ''' appended to, so it is empty after the call when the name is blank or the file has no
    ''' non-blank lines.
    ''' </summary>
    Public Overloads Sub InizializzaElencoSoggettiEscludereElaborazione(ByVal fileName As String, ByRef elencoAE As List(Of String))
        elencoAE = New List(Of String)
        ' A blank name is not an error: the caller gets an empty list instead of an exception from
        ' StreamReader.
        If fileName.Trim = "" Then Exit Sub
        Using objReader As New System.IO.StreamReader(fileName)
        Do While Not objReader.EndOfStream
            Dim x As String
            x = objReader.ReadLine
            ' Whitespace-only lines are dropped. Other lines are kept exactly as read, without
            ' trimming, so surrounding spaces count toward the length test below.
            If x.Trim <> "" Then
                ' Numbers that lost leading zeros are restored to eleven characters, for example
                ' "1234567" becomes "00001234567". Lines already 11 characters or longer are kept
                ' unchanged.
                If x.Length < 11 Then
                    'ripristina gli 0 a sinistra
                    x = x.PadLeft(11, "0")
                End If
                elencoAE.Add(x)
            End If
        Loop
        End Using

    End Sub


    ''' <param name="filtroAnnoRedditi">Filtra le dichiarazioni reddituali dell'anno indicato</param>
    ''' <param name="filtroAnnoAnagrafe">Filtra l'anagrafe degli anni indicati</param>
    Public Sub AvviaAnalisiSoggettiCatasto(ByVal filtroCatastoIDImportFabbricati As String, ByVal filtroAnnoRedditi As String, ByVal filtroAnnoAnagrafe As String, ByVal parCodiceComune As String, _
                                           ByVal parNumeroFigliConAnni As Integer, ByVal filtroCodiceFiscale As String, ByVal filtroPartiRiga As String, ByVal fileOutput As String)
        Dim tblSoggCatasto As DataTable

        Dim cntNucleoFamigliaMinore As Integer

        Dim tblDichiarazioniRedditiAnaliticheAssociate As DataTable
        Dim tblCatastoImmobili As DataTable, tblAnagrafeResidenti As DataTable = Nothing
        ' The report file is overwritten, not appended to, and is written with the platform
        ' default encoding.
        Dim swS As New System.IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        ' Relative name, so the log is created in the process's current directory. Its timestamp
        ' to the second keeps runs that are at least a second apart from overwriting each other's
        ' log.
        Dim fileOutputErrori As String = String.Format("report26Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim swE As New System.IO.StreamWriter(fileOutputErrori)
        ' Cleared here so that an Annulla from a previous run does not stop this one immediately.
        mElaborazioneAnnullata = False
        Try
            ' Opening the connection and loading the owners share one Try. If either fails, both
            ' writers and any opened connection are closed before the exception reaches the
            ' caller.
            ConnessionUtilizzare = DB.GetNewConnection

            tblSoggCatasto = RicercaCatastoSoggetti(filtroCatastoIDImportFabbricati, filtroCodiceFiscale)
        Catch
            swS.Close()
            swE.Close()
            If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try


        ' The counters are reset before the start-row logic, which may move ProgressoCorrente and
        ' NumeroAccertamenti forward.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = tblSoggCatasto.Rows.Count
        NumeroAccertamenti = 0
        Dim indexPartiRiga As Integer = 0
        ' filtroPartiRiga is a 1-based row number for resuming a run. For example "5" gives index
        ' 4, and both progress and report numbering start from 4, so the next owner counted is
        ' reported as the fifth.
        If Fn.isLong(filtroPartiRiga, False) Then
            indexPartiRiga = Fn.cnInt(filtroPartiRiga) - 1
            NumeroAccertamenti = Fn.cnInt(indexPartiRiga)
            Me.ProgressoCorrente = indexPartiRiga
            ' The row must exist in the owner table, so for 100 owners only 1 to 100 are accepted.
            ' Any other value closes the connection and aborts the run.
            If indexPartiRiga < 0 Or indexPartiRiga > (tblSoggCatasto.Rows.Count - 1) Then
                ConnessionUtilizzare.Close()
                Throw New Exception("Riga di partenza esterna al numero di righe da elaborare ")
            End If
        End If
        ' Each owner is processed inside its own Try, so a failure on one owner is logged and
        ' counted while the loop goes on with the next.
        For n As Integer = indexPartiRiga To tblSoggCatasto.Rows.Count - 1
            Try
                ' Progress is incremented before the event, so the first event of a full run
                ' reports 1, and of a run resumed at row 5 reports 5.
                ProgressoCorrente += 1

                RaiseEvent AvanzamentoElaborazione()
                ' Cancelling closes both files and the connection and returns. Rows for owners
                ' already processed stay in the report.
                If ElaborazioneAnnullata Then

                    swE.Close()
                    swS.Close()
                    ConnessionUtilizzare.Close()

                    Exit Sub
                End If

                ' Per-owner values are cleared first, so a value from the previous owner cannot
                ' carry over if a lookup below throws.
                tblCatastoImmobili = Nothing
                cntNucleoFamigliaMinore = 0

                Dim esistenzaContrattiLocazione As Boolean

                'IMMOBILI CATASTO
                '---------------------------
                tblCatastoImmobili = OttieniCatastoImmobili(tblSoggCatasto.Rows(n)("fIDImport").ToString, tblSoggCatasto.Rows(n)("IdentificativoSoggetto").ToString)

                ' Only whether any lease exists matters here; it becomes the SI/NO column of the
                ' report.
                esistenzaContrattiLocazione = OttieniLocazione(tblSoggCatasto.Rows(n)("CodiceFiscale").ToString).Rows.Count > 0


                'ANAGRAFE RESIDENTI
                tblAnagrafeResidenti = RicercaAnagrafeResidenti(tblSoggCatasto.Rows(n)("CodiceFiscale").ToString, filtroAnnoAnagrafe)
                ' This fills IndirizzoStorico and IndirizzoAttuale on the owner row itself. It has
                ' to run before StampaAccertamento, which reads those columns.
                CatastoAssociaIndirizzoAnagrafico(tblSoggCatasto.Rows(n), tblAnagrafeResidenti)

                'DICHIARAZIONI FONTE W
                tblDichiarazioniRedditiAnaliticheAssociate = OttieniDichiarazioniRedditiAnaliticheAssociate(filtroAnnoRedditi, tblSoggCatasto.Rows(n)("CodiceFiscale").ToString)

                'FIGLI MINORE 26
                cntNucleoFamigliaMinore = ContaFigliMenoAnni(tblSoggCatasto.Rows(n)("CodiceFiscale").ToString, parNumeroFigliConAnni, filtroAnnoAnagrafe)

                ' Owners with no return for the chosen year produce no report rows and do not use
                ' up a report number. All the lookups above have still been run for them.
                If tblDichiarazioniRedditiAnaliticheAssociate.Rows.Count = 0 Then Continue For
                NumeroAccertamenti += 1
                ' The number just incremented is the one StampaAccertamento prints on every row
                ' for this owner.
                StampaAccertamento(swS, tblSoggCatasto.Rows(n), tblCatastoImmobili, tblDichiarazioniRedditiAnaliticheAssociate, parCodiceComune, esistenzaContrattiLocazione, cntNucleoFamigliaMinore)


            Catch ex As Exception
                ' The logged n is the 0-based table index. To resume a run from an owner logged as
                ' 9, pass "10" as filtroPartiRiga.
                NumeroErrori += 1
                swE.WriteLine("Errore durante l'elaborazione dell'immobile " & n.ToString & " Ident.Sogg.:" & tblSoggCatasto.Rows(n)("IdentificativoSoggetto").ToString & "-CodiceFiscale:" & tblSoggCatasto.Rows(n)("CodiceFiscale").ToString & ", Err:" & ex.Message)
            End Try

        Next

        ' Normal end of a run: the writers are flushed and closed here, and the connection opened
        ' at the start is closed.
        swE.Close()
        swS.Close()
        ConnessionUtilizzare.Close()


    End Sub

    ''' <summary>
    ''' Counts household members coded as children whose age, at 31 December of annoAnagrafe, is at
    ''' most limiteEta. The limit is inclusive, so a child aged exactly 26 counts when limiteEta is
    ''' 26.
    ''' </summary>
    Public Function ContaFigliMenoAnni(ByVal cf As String, ByVal limiteEta As Integer, ByVal annoAnagrafe As String) As Integer
        Dim cnt As Integer = 0
        ' The birth date is read through DB.fDateR under the alias FANA_DATA_NAS, which is the
        ' column name the loop below reads.
        Dim f As String = "ANA_COD_FIS," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_RELAZ_PAR"
        Dim t As String = ""
        Dim w As String = ""
        Dim pout As Integer
        Dim anno As String = annoAnagrafe
        Dim codFiscale As String = cf
        Dim noConviventi As Boolean = False
        Dim soloResidenti As Boolean = False
        ' This is the household lookup of AnagrafeResidentiFilesAnnuali, not the
        ' RicercaNucleoFamiliare of this class. It gets an empty table and where string and the
        ' two flags as named.
        Dim tblNucleoFamiliare As DataTable = AnagrafeResidentiFilesAnnuali.RicercaNucleoFamiliare(f, t, w, anno, codFiscale, noConviventi, soloResidenti, pout)
        For Each riga In tblNucleoFamiliare.Rows
            'Tipo dichiarazione Altro (figlio)
            If riga("ANA_COD_RELAZ_PAR").ToString = "3" AndAlso riga("FANA_DATA_NAS").ToString <> "" Then
                ' The end date is built as "31/12/" plus the year, so annoAnagrafe must be a year
                ' that FN.cnDate can read in day/month/year form.
                If FN.DifferenzaAnni(FN.cnDate(riga("FANA_DATA_NAS").ToString), FN.cnDate("31/12/" & annoAnagrafe)) <= limiteEta Then
                    cnt += 1
                End If
            End If
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' Gathers the returns filed by a fiscal code from four return types joined by UNION. Each
    ''' branch returns the same ten columns in the same order, and TipoDichiarazione (UPF, USP, USC
    ''' or 730) is what StampaAccertamento later passes on to fetch the return details.
    ''' </summary>
    Public Function OttieniDichiarazioniRedditiAnaliticheAssociate(ByVal annoDichiarazione As String, ByVal codFiscale As String) As DataTable
        Dim src As String
        Dim tbll As DataTable = Nothing

        ' A blank code is replaced so that the fiscal code condition below is still added. Without
        ' it, the query would return the returns of every filer for the year.
        If codFiscale.Trim = "" Then codFiscale = "-1-"
        'TIPO DICHIARAZIONE SC-UNICO PF SC
        src = "  SELECT RDA_R0_Testa.AnnoImposta,'UPF' AS TipoDichiarazione,IDFrontespizioUnicoPF AS IDDichiarazione,RDA_RA_FrontespizioUnicoPF.fIDImport,IdentificativoTelematicoDichiarazione,NULL AS ProgressivoComunicazione,CodiceFiscaleDichiarante,Cognome,Nome,Denominazione "
        src = src & " FROM RDA_RA_FrontespizioUnicoPF "
        src = src & "         LEFT JOIN RDA_R0_Testa ON RDA_RA_FrontespizioUnicoPF.fIDImport=RDA_R0_Testa.fIDImport "
        src = src & " WHERE 1=1 "
        ' The year filter is optional; a blank year leaves every tax year in the result.
        If annoDichiarazione.Trim <> "" Then
            src = src & " AND AnnoImposta=" & DB.fNum(annoDichiarazione)
        End If
        If codFiscale.Trim <> "" Then
            ' The code is wrapped in % on both sides, so this is a substring match: any declarant
            ' code containing the given one is also returned.
            src = src & " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & codFiscale & "%")
        End If
        src = src & "    UNION  "
        src = src & " SELECT RDA_R0_Testa.AnnoImposta,'USP' AS TipoDichiarazione,IDFrontespizioUnicoSP AS IDDichiarazione,RDA_RB_FrontespizioUnicoSP.fIDImport,IdentificativoTelematicoDichiarazione,NULL AS ProgressivoComunicazione,CodiceFiscaleDichiarante,Cognome,Nome,Denominazione "
        src = src & " FROM RDA_RB_FrontespizioUnicoSP "
        src = src & "         LEFT JOIN RDA_R0_Testa ON RDA_RB_FrontespizioUnicoSP.fIDImport=RDA_R0_Testa.fIDImport "
        src = src & " WHERE 1=1 "
        If annoDichiarazione.Trim <> "" Then
            src = src & " AND AnnoImposta=" & DB.fNum(annoDichiarazione)
        End If
        If codFiscale.Trim <> "" Then
            src = src & " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & codFiscale & "%")
        End If
      
        src = src & "    UNION  "
        src = src & " SELECT RDA_R0_Testa.AnnoImposta,'USC' AS TipoDichiarazione,IDFrontespizioUnicoSC AS IDDichiarazione,RDA_RC_FrontespizioUnicoSC.fIDImport,IdentificativoTelematicoDichiarazione,NULL AS ProgressivoComunicazione,CodiceFiscaleDichiarante,Cognome,Nome,Denominazione "
        src = src & " FROM RDA_RC_FrontespizioUnicoSC "
        src = src & "         LEFT JOIN RDA_R0_Testa ON RDA_RC_FrontespizioUnicoSC.fIDImport=RDA_R0_Testa.fIDImport "
        src = src & " WHERE 1=1 "
        If annoDichiarazione.Trim <> "" Then
            src = src & " AND AnnoImposta=" & DB.fNum(annoDichiarazione)
        End If
        If codFiscale.Trim <> "" Then
            src = src & " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & codFiscale & "%")
        End If


        src = src & "    UNION  "
        ' The 730 form keeps the name in differently named columns, so they are aliased to Cognome
        ' and Nome. Denominazione is NULL so that all four branches keep the same shape for UNION.
        src = src & " SELECT RDA_R0_Testa.AnnoImposta,'730' AS TipoDichiarazione,IDFrontespizio730 AS IDDichiarazione,RDA_RE_Frontespizio730.fIDImport,IdentificativoTelematicoDichiarazione,NULL AS ProgressivoComunicazione,CodiceFiscaleDichiarante,CognomeDichiarante AS Cognome,NomeDichiarante AS Nome,NULL AS Denominazione "
        src = src & " FROM RDA_RE_Frontespizio730 "
        src = src & "         LEFT JOIN RDA_R0_Testa ON RDA_RE_Frontespizio730.fIDImport=RDA_R0_Testa.fIDImport "
        src = src & " WHERE 1=1 "
        If annoDichiarazione.Trim <> "" Then
            src = src & " AND AnnoImposta=" & DB.fNum(annoDichiarazione)
        End If
        If codFiscale.Trim <> "" Then
            src = src & " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & codFiscale & "%")
        End If

        ' UNION also drops rows that are identical across branches. The result table is created by
        ' DB.ExecQry.
        DB.ExecQry(src, tbll)
        Return tbll

    End Function


    ''' <summary>
    ''' Copies the residence addresses of the matching resident onto the owner row. The row starts
    ''' with empty placeholders from RicercaCatastoSoggetti and is changed in place.
    ''' </summary>
    Public Sub CatastoAssociaIndirizzoAnagrafico(ByRef rigaIntestatarioCatasto As DataRow, ByVal tblAnagrafeResidenti As DataTable)
        If tblAnagrafeResidenti IsNot Nothing Then
            For n As Integer = 0 To tblAnagrafeResidenti.Rows.Count - 1
                ' Codes are trimmed and upper-cased on both sides. If several resident rows match,
                ' the last one wins.
                If rigaIntestatarioCatasto("CodiceFiscale").ToString.Trim.ToUpper = tblAnagrafeResidenti.Rows(n)("ANA_COD_FIS").ToString.Trim.ToUpper Then
                    rigaIntestatarioCatasto("IndirizzoStorico") = tblAnagrafeResidenti.Rows(n)("IndirizzoStorico").ToString.Trim
                    rigaIntestatarioCatasto("IndirizzoAttuale") = tblAnagrafeResidenti.Rows(n)("IndirizzoResidenza").ToString.Trim
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns True when the ownership percentages in the cadastre equal, as a multiset, the
    ''' possession percentages of the return rows for codiceComune. For example, cadastre [50, 50]
    ''' against returns [50, 50] gives True, and cadastre [100] against [50, 50] gives False on the
    ''' count alone.
    ''' </summary>
    Public Function ControllaPercentualiComuneCorrispondenti(ByVal tblCatastoImmobili As DataTable, ByVal quadriRBAssociati() As DataTable, ByVal codiceComune As String) As Boolean
        Dim lisPercCatasto As New List(Of Nullable(Of Double))
        Dim lisPercUF57 As New List(Of Nullable(Of Double))

        If tblCatastoImmobili IsNot Nothing Then
            For Each ri As DataRow In tblCatastoImmobili.Rows
                Dim c As Nullable(Of Double)
                c = Nothing
                ' Non-numeric or missing quotas are still added, as Nothing, so they still count
                ' toward the length test.
                If Fn.isDouble(ri("Quota").ToString) Then c = Fn.cnDouble(ri("Quota").ToString)
                lisPercCatasto.Add(c)
            Next
        End If

        For n As Integer = 0 To quadriRBAssociati.Length - 1
            If quadriRBAssociati(n) IsNot Nothing Then
                For Each ri As DataRow In quadriRBAssociati(n).Rows
                    ' Commune codes are compared ignoring case. Rows for other communes do not
                    ' take part in the comparison.
                    If ri("CodiceComune").ToString.ToUpper = codiceComune.ToUpper Then
                        Dim c As Nullable(Of Double)
                        c = Nothing
                        If Fn.isDouble(ri("Possesso").ToString) Then c = Fn.cnDouble(ri("Possesso").ToString)
                        lisPercUF57.Add(c)
                    End If
                Next
            End If
        Next

        ' Both lists are sorted so that equal sets pair up position by position whatever their
        ' order. Nothing values sort before any number.
        lisPercCatasto.Sort()
        lisPercUF57.Sort()
        ' Lists of different lengths mean a different number of holdings, so False is returned
        ' without looking at the values.
        If lisPercCatasto.Count <> lisPercUF57.Count Then Return False

        For n As Integer = 0 To lisPercCatasto.Count - 1
            ' Values are compared exactly as doubles. When either value in a pair is Nothing, the
            ' lifted <> gives Nothing, which If treats as False, so that pair never causes a
            ' mismatch.
            If lisPercCatasto(n).HasValue AndAlso lisPercCatasto(n).HasValue AndAlso lisPercCatasto(n) <> lisPercUF57(n) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Writes all rows for one owner. First come the owner header and detail rows, then a property
    ''' header with one row per cadastral property, then, if there are returns, a return header and
    ''' per return a detail row followed by its own property header and rows.
    ''' </summary>
    Public Sub StampaAccertamento(ByVal sw As System.IO.StreamWriter, ByVal rigaSogg As DataRow, ByVal tblCatastoImmobili As DataTable, ByVal tblDichiarazioni As DataTable, ByVal codiceComune As String, ByVal esistenzaContrattiLocazione As Boolean, ByVal numeroFigliEtaMinore As Integer)
        Dim riga As String

        Dim cntImmobiliCatasto As Integer = 0
        Dim cntImmobiliDichiarazioni As Integer = 0
        Dim cntImmobiliDichiarazioniAltroComune As Integer = 0

        Dim logErrori As String = ""

        Dim quadriRBAssociati() As DataTable
        Dim tipoDichiarazioneImmobiliDichiarazione As String = ""
        Dim differenzaRendita As String = ""

        Dim percentualiComuneCorrispondenti As Boolean


        Dim deterNot As Boolean = False

        Dim dic As New DichiarazioniRedditiAnalitiche

        ' SI only when CatastoAssociaIndirizzoAnagrafico found a resident with the same fiscal
        ' code, since the owner row otherwise keeps its empty placeholder.
        Dim haResidenzaAttuale As String = IIf(rigaSogg("IndirizzoAttuale").ToString.Trim <> "", "SI", "NO")

        ' The array runs parallel to tblDichiarazioni: entry i holds the property rows of return
        ' i. The write loop at the end depends on this to place each block under its own return.
        ReDim quadriRBAssociati(tblDichiarazioni.Rows.Count - 1)
        Dim i As Integer
        For i = 0 To tblDichiarazioni.Rows.Count - 1
            Try
                ' Return details are fetched by import batch, type and telematic ID, then
                ' normalised into one property table per return, using the return type and tax
                ' year.
                quadriRBAssociati(i) = dic.OttieniNormalizzazioneImmobiliDettagliContabili(dic.OttieniDettagliContabili(tblDichiarazioni.Rows(i)("fIDImport").ToString, tblDichiarazioni.Rows(i)("TipoDichiarazione").ToString, tblDichiarazioni.Rows(i)("IdentificativoTelematicoDichiarazione").ToString, ""), tblDichiarazioni.Rows(i)("TipoDichiarazione").ToString, tblDichiarazioni.Rows(i)("AnnoImposta").ToString)
            Catch ex As Exception
                ' A return whose details fail stays Nothing and its message goes into the Errore
                ' column. The owner is still reported.
                quadriRBAssociati(i) = Nothing
                logErrori &= ex.Message & "; "
            End Try
        Next


        tipoDichiarazioneImmobiliDichiarazione = ""
        differenzaRendita = ""
        Try
            ' Sums RenditaNonRivalutata over the return property rows in the chosen commune,
            ' across all returns that loaded. Values that are not numbers add 0.
            Dim immDichiarazioni As Double = quadriRBAssociati.Where(Function(x) x IsNot Nothing).Sum(Function(x) x.AsEnumerable.Where(Function(y) y.Field(Of String)("CodiceComune") = codiceComune).Sum(Function(y) If(Fn.isDouble(y.Field(Of String)("RenditaNonRivalutata")), Fn.cnDouble(y.Field(Of String)("RenditaNonRivalutata")), 0)))
            ' Sums RenditaEuro over the cadastral properties. Null, DBNull and non-numeric values
            ' add 0.
            Dim immCatasto As Double = tblCatastoImmobili.AsEnumerable.Sum(Function(x) If(x.Field(Of Object)("RenditaEuro") Is Nothing OrElse x.Field(Of Object)("RenditaEuro") Is DBNull.Value OrElse Not Fn.isDouble(x.Field(Of Object)("RenditaEuro")), 0, x.Field(Of Double)("RenditaEuro")))
            ' The difference is shown only when both totals are non-zero. For example, a cadastre
            ' total of 1000 and a returns total of 800 give FormattaVirgola(200); a returns total
            ' of 0 leaves the column empty.
            differenzaRendita = If(immCatasto <> 0 And immDichiarazioni <> 0, Fn.FormattaVirgola(immCatasto - immDichiarazioni), "")

            ' Marks the Utilizzo column with "1" when any return property row, in any commune, has
            ' Utilizzo "1".
            Dim haAree As Boolean = quadriRBAssociati.Where(Function(x) x IsNot Nothing).Count(Function(x) x.AsEnumerable.Count(Function(y) y.Field(Of String)("Utilizzo") = "1") > 0) > 0
            If haAree Then
                tipoDichiarazioneImmobiliDichiarazione = "1"
            End If
        Catch ex As Exception
            ' If any of the sums above fails, the error is logged and differenzaRendita and the
            ' Utilizzo mark may stay empty.
            logErrori &= ex.Message & "; "
        End Try

        ' Without a property table the cadastre count stays 0.
        If tblCatastoImmobili IsNot Nothing Then
            cntImmobiliCatasto = tblCatastoImmobili.Rows.Count
        End If
        ' Counts return property rows whose commune equals codiceComune exactly, which is
        ' case-sensitive, unlike the percentage check. Rows are counted, so one property declared
        ' in two returns counts twice.
        cntImmobiliDichiarazioni = quadriRBAssociati.Where(Function(x) x IsNot Nothing).Sum(Function(x) x.AsEnumerable.Count(Function(y) y.Field(Of String)("CodiceComune") = codiceComune))
        cntImmobiliDichiarazioniAltroComune = quadriRBAssociati.Where(Function(x) x IsNot Nothing).Sum(Function(x) x.AsEnumerable.Count(Function(y) y.Field(Of String)("CodiceComune") <> codiceComune))

        ' Flags "Non corrisp." whenever the number of cadastre property rows differs from the
        ' number of return property rows in the commune.
        deterNot = (cntImmobiliCatasto <> cntImmobiliDichiarazioni)
        percentualiComuneCorrispondenti = ControllaPercentualiComuneCorrispondenti(tblCatastoImmobili, quadriRBAssociati, codiceComune)


        'SCRIVE RIGA SOGGETTO
        riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
        ";" & FN.FormattaValoreCsv("T") & _
        ";" & FN.FormattaValoreCsv("CATSOG") & _
        ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
        ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
        ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
        ";" & FN.FormattaValoreCsv("Imm Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
        ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
        ";" & FN.FormattaValoreCsv("Utilizzo") & _
        ";" & FN.FormattaValoreCsv("Differenza rendita catastale") & _
        ";" & FN.FormattaValoreCsv("Indir. Res.") & _
        ";" & FN.FormattaValoreCsv("Errore") & _
        ";" & FN.FormattaValoreCsv("Cod.Fiscale") & _
        ";" & FN.FormattaValoreCsv("Denominazione") & _
        ";" & FN.FormattaValoreCsv("DataNascita") & _
        ";" & FN.FormattaValoreCsv("Residenza Storica") & _
        ";" & FN.FormattaValoreCsv("Residenza Attuale") & _
         ";" & FN.FormattaValoreCsv("Contratti di locazione") & _
      ";" & FN.FormattaValoreCsv("Numero figli con età minore di") & ";"

        ' Every row starts with the same twelve columns: report number, T for a heading row or D
        ' for a data row, the section code, then the owner's summary values. Columns from the
        ' thirteenth on depend on the section; in this heading row they carry titles.
        sw.WriteLine(riga)

        riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
        ";" & FN.FormattaValoreCsv("D") & _
        ";" & FN.FormattaValoreCsv("CATSOG") & _
        ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
        ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
        ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
        ";" & FN.FormattaValoreCsv("Imm.Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
        ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
        ";" & FN.FormattaValoreCsv(tipoDichiarazioneImmobiliDichiarazione) & _
        ";" & FN.FormattaValoreCsv(differenzaRendita) & _
        ";" & FN.FormattaValoreCsv(haResidenzaAttuale) & _
        ";" & FN.FormattaValoreCsv(logErrori) & _
        ";" & FN.FormattaValoreCsv(rigaSogg("CodiceFiscale").ToString) & _
        ";" & FN.FormattaValoreCsv(rigaSogg("Denominazione").ToString) & _
        ";" & FN.FormattaValoreCsv(rigaSogg("DataNascita").ToString) & _
        ";" & FN.FormattaValoreCsv(rigaSogg("IndirizzoStorico").ToString) & _
        ";" & FN.FormattaValoreCsv(rigaSogg("IndirizzoAttuale").ToString) & _
        ";" & FN.FormattaValoreCsv(IIf(esistenzaContrattiLocazione, "SI", "NO")) & _
        ";" & FN.FormattaValoreCsv(numeroFigliEtaMinore.ToString) & ";"

        ' Owner data row, under the titles just written. It holds the owner's code, name, birth
        ' date, both addresses, lease SI/NO and the child count.
        sw.WriteLine(riga)

        '----------------------------
        'SCRIVE RIGHE IMMOBILI CATASTO
        '----------------------------

        'RIGA DETERMINATO IMMMOBILE
        riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
        ";" & FN.FormattaValoreCsv("T") & _
        ";" & FN.FormattaValoreCsv("CATIMM") & _
        ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
        ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
        ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
        ";" & FN.FormattaValoreCsv("Imm.Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
        ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
        ";" & FN.FormattaValoreCsv(tipoDichiarazioneImmobiliDichiarazione) & _
        ";" & FN.FormattaValoreCsv(differenzaRendita) & _
        ";" & FN.FormattaValoreCsv(haResidenzaAttuale) & _
        ";" & FN.FormattaValoreCsv(logErrori) & _
        ";" & FN.FormattaValoreCsv("Rendita") & _
        ";" & FN.FormattaValoreCsv("Sup.Cat") & _
        ";" & FN.FormattaValoreCsv("Categoria") & _
        ";" & FN.FormattaValoreCsv("Quota") & _
        ";" & FN.FormattaValoreCsv("Sez.") & _
        ";" & FN.FormattaValoreCsv("Fog.") & _
        ";" & FN.FormattaValoreCsv("Num.") & _
        ";" & FN.FormattaValoreCsv("Sub.") & _
        ";" & FN.FormattaValoreCsv("Indirizzo") & _
        ";" & FN.FormattaValoreCsv("Data Reg.") & _
        ";" & FN.FormattaValoreCsv("Num.Nota") & _
        ";"

        ' Heading for the cadastral property section (CATIMM), which always follows the two owner
        ' rows.
        sw.WriteLine(riga)

        ' One row per property row. The table must exist here, unlike in the counts above; if it
        ' is Nothing, the exception reaches the per-owner Catch of the run loop.
        For Each rigaCatasto As DataRow In tblCatastoImmobili.Rows
            riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
            ";" & FN.FormattaValoreCsv("D") & _
            ";" & FN.FormattaValoreCsv("CATIMM") & _
            ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
            ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
            ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
            ";" & FN.FormattaValoreCsv("Imm.Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
            ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
            ";" & FN.FormattaValoreCsv(tipoDichiarazioneImmobiliDichiarazione) & _
            ";" & FN.FormattaValoreCsv(differenzaRendita) & _
            ";" & FN.FormattaValoreCsv(haResidenzaAttuale) & _
            ";" & FN.FormattaValoreCsv(logErrori) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("RenditaEuro").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("Superficie").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("Categoria").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("Quota").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("SezioneUrbana").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("Foglio").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("Numero").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("Subalterno").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("IndirizImmobile").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("DataReg").ToString) & _
            ";" & FN.FormattaValoreCsv(rigaCatasto("NumNota").ToString) & _
            ";"

            sw.WriteLine(riga)
        Next

        ''RIGHE DICHIARAZIONI
        '------------
        If tblDichiarazioni IsNot Nothing AndAlso tblDichiarazioni.Rows.Count > 0 Then
            ' The return section is written only when there are returns. From
            ' AvviaAnalisiSoggettiCatasto this is always the case, since owners without returns
            ' are skipped.
            riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
            ";" & FN.FormattaValoreCsv("T") & _
            ";" & FN.FormattaValoreCsv("DICHANA") & _
            ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
            ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
            ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
            ";" & FN.FormattaValoreCsv("Imm.Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
            ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
            ";" & FN.FormattaValoreCsv(tipoDichiarazioneImmobiliDichiarazione) & _
            ";" & FN.FormattaValoreCsv(differenzaRendita) & _
            ";" & FN.FormattaValoreCsv(haResidenzaAttuale) & _
            ";" & FN.FormattaValoreCsv(logErrori) & _
                ";" & FN.FormattaValoreCsv("Tipo dichiarazione") & _
                ";" & FN.FormattaValoreCsv("Cod.Fiscale/P.IVA") & _
                ";" & FN.FormattaValoreCsv("Cognome") & _
                ";" & FN.FormattaValoreCsv("Nome") & _
                ";" & FN.FormattaValoreCsv("Denominazione") & _
                ";" & FN.FormattaValoreCsv("Identificativo") & _
                ";" & FN.FormattaValoreCsv("Prog.Comunicazione") & _
            ";"
            sw.WriteLine(riga)

            ' Reuses i. Row i of tblDichiarazioni and entry i of quadriRBAssociati describe the
            ' same return.
            For i = 0 To tblDichiarazioni.Rows.Count - 1


                riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
                ";" & FN.FormattaValoreCsv("D") & _
                ";" & FN.FormattaValoreCsv("DICHANA") & _
                ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
                ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
                ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
                ";" & FN.FormattaValoreCsv("Imm.Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
                ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
                ";" & FN.FormattaValoreCsv(tipoDichiarazioneImmobiliDichiarazione) & _
                ";" & FN.FormattaValoreCsv(differenzaRendita) & _
                ";" & FN.FormattaValoreCsv(haResidenzaAttuale) & _
                ";" & FN.FormattaValoreCsv(logErrori) & _
                            ";" & FN.FormattaValoreCsv(tblDichiarazioni.Rows(i)("TipoDichiarazione").ToString) & _
                            ";" & FN.FormattaValoreCsv(tblDichiarazioni.Rows(i)("CodiceFiscaleDichiarante").ToString) & _
                            ";" & FN.FormattaValoreCsv(tblDichiarazioni.Rows(i)("Cognome").ToString) & _
                            ";" & FN.FormattaValoreCsv(tblDichiarazioni.Rows(i)("Nome").ToString) & _
                            ";" & FN.FormattaValoreCsv(tblDichiarazioni.Rows(i)("Denominazione").ToString) & _
                            ";" & FN.FormattaValoreCsv(tblDichiarazioni.Rows(i)("IdentificativoTelematicoDichiarazione").ToString) & _
                           ";" & FN.FormattaValoreCsv(tblDichiarazioni.Rows(i)("ProgressivoComunicazione").ToString) & _
                ";"


                ' The return's own row comes before its property block, so each QUADRIRB block
                ' follows the DICHANA row it belongs to.
                sw.WriteLine(riga)

                ' Returns whose details failed or that have no property rows get no QUADRIRB
                ' heading or rows.
                If quadriRBAssociati(i) IsNot Nothing AndAlso quadriRBAssociati(i).Rows.Count > 0 Then
                    riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
                    ";" & FN.FormattaValoreCsv("T") & _
                    ";" & FN.FormattaValoreCsv("QUADRIRB") & _
                    ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
                    ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
                    ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
                    ";" & FN.FormattaValoreCsv("Imm.Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
                    ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
                    ";" & FN.FormattaValoreCsv(tipoDichiarazioneImmobiliDichiarazione) & _
                    ";" & FN.FormattaValoreCsv(differenzaRendita) & _
                    ";" & FN.FormattaValoreCsv(haResidenzaAttuale) & _
                    ";" & FN.FormattaValoreCsv(logErrori) & _
                    ";" & FN.FormattaValoreCsv("RenditaNonRivalutata") & _
                    ";" & FN.FormattaValoreCsv("RenditaCatastale") & _
                    ";" & FN.FormattaValoreCsv("Utilizzo") & _
                    ";" & FN.FormattaValoreCsv("Giorni") & _
                    ";" & FN.FormattaValoreCsv("Possesso") & _
                    ";" & FN.FormattaValoreCsv("CanoneLocazione") & _
                    ";" & FN.FormattaValoreCsv("CasiParticolari") & _
                    ";" & FN.FormattaValoreCsv("Continuazione") & _
                    ";" & FN.FormattaValoreCsv("Imponibile") & _
                    ";" & FN.FormattaValoreCsv("CodiceComune") & _
                    ";" & FN.FormattaValoreCsv("ICIDovuta") & _
                    ";"
                    sw.WriteLine(riga)
                    ' RenditaNonRivalutata is the only column passed through FN.FormattaVirgola;
                    ' the others are written as they come from the table.
                    For Each rigaQuadroRB As DataRow In quadriRBAssociati(i).Rows
                        riga = FN.FormattaValoreCsv(NumeroAccertamenti.ToString) & _
                        ";" & FN.FormattaValoreCsv("D") & _
                        ";" & FN.FormattaValoreCsv("QUADRIRB") & _
                        ";" & FN.FormattaValoreCsv("Imm.Cat:" & cntImmobiliCatasto.ToString) & _
                        ";" & FN.FormattaValoreCsv("Imm.Dich:" & cntImmobiliDichiarazioni.ToString) & _
                        ";" & FN.FormattaValoreCsv(IIf(deterNot, "Non corrisp.", "")) & _
                        ";" & FN.FormattaValoreCsv("Imm.Dich.Altri:" & cntImmobiliDichiarazioniAltroComune.ToString) & _
                        ";" & FN.FormattaValoreCsv(IIf(percentualiComuneCorrispondenti, "", "% diverse")) & _
                        ";" & FN.FormattaValoreCsv(tipoDichiarazioneImmobiliDichiarazione) & _
                        ";" & FN.FormattaValoreCsv(differenzaRendita) & _
                        ";" & FN.FormattaValoreCsv(haResidenzaAttuale) & _
                        ";" & FN.FormattaValoreCsv(logErrori) & _
                        ";" & FN.FormattaValoreCsv(FN.FormattaVirgola(rigaQuadroRB("RenditaNonRivalutata").ToString)) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("RenditaCatastale").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("Utilizzo").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("Giorni").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("Possesso").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("CanoneLocazione").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("CasiParticolari").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("Continuazione").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("Imponibile").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("CodiceComune").ToString) & _
                        ";" & FN.FormattaValoreCsv(rigaQuadroRB("ICIDovuta").ToString) & _
                        ";"
                        sw.WriteLine(riga)
                    Next
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Registry rows of one fiscal code for one registry year, with the relationship description
    ''' joined in.
    ''' </summary>
    Public Function RicercaAnagrafeResidenti(ByVal cf As String, ByVal anno As String) As DataTable
        Dim src As String
        Dim tbll As DataTable = Nothing


        ' IndirizzoResidenza comes from a subquery that takes the address of the latest registry
        ' year for this code, whatever anno is. IndirizzoStorico is the address held in the
        ' requested year.
        src = "  SELECT ANA_COD_FIS," & DB.fCnStr("ANA_NUM_FAM") & " ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,(SELECT TOP 1 ar.ANA_INDIRIZZO FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza,ANA_INDIRIZZO AS IndirizzoStorico,ANA_COD_FIS_CONIUGE,ANA_DES_STATO_CIV," & DB.fDateR("ANA_DATA_CB_ABIT") & " AS FANA_DATA_CB_ABIT"
        src = src & " FROM ENT_AnagrafeResidenti "
        src = src & "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        src = src & " WHERE ANA_COD_FIS=" & DB.fStr(cf)
        src = src & "   AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        src = src & " ORDER BY ANA_COD_FIS"

        ' Runs on the run's connection, so ConnessionUtilizzare must be open.
        DB.ExecQry(src, tbll, ConnessionUtilizzare, Nothing)

        Return tbll

    End Function

    ''' <summary>
    ''' Lists cadastral owners, both persons (PF) and companies (PG), merged by UNION. Later lookups
    ''' depend on fIDImport, IdentificativoSoggetto and CodiceFiscale. DataMorte, IndirizzoStorico
    ''' and IndirizzoAttuale are empty columns so that later steps have fields to fill on the rows.
    ''' </summary>
    Public Function RicercaCatastoSoggetti(ByVal filtroIDImportFabbricati As String, ByVal filtroCodiceFiscale As String) As DataTable
        Dim src As String
        Dim tbll As DataTable = Nothing
        ' For persons, Denominazione is surname, a space and first name, and the birth date is
        ' formatted by DB.fDateR. Companies get an empty DataNascita so both branches share one
        ' shape.
        src = " SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazione, " & DB.fDateR("CAT_SoggettiPF.DataNascita") & " DataNascita,'' AS DataMorte,'' AS IndirizzoStorico,'' AS IndirizzoAttuale"
        src = src & " FROM CAT_SoggettiPF "
        src = src & "        LEFT JOIN GDT_Comuni ON CAT_SoggettiPF.LuogoNascita=GDT_Comuni.codice_catastale "
        src = src & " WHERE 1=1 "
        If filtroIDImportFabbricati.Trim <> "" Then
            src = src & " AND CAT_SoggettiPF.fIDImport IN ("
            ' Accepts a comma-separated list of import IDs. Each item is trimmed and passed
            ' through DB.fNum, so "12, 15" becomes an IN list of those two values.
            If filtroIDImportFabbricati.Trim <> "" Then src = src & String.Join(",", filtroIDImportFabbricati.Split(","c).Select(Function(v) DB.fNum(v.Trim).ToString))
            src = src & ")"
        End If
        If filtroCodiceFiscale.Trim <> "" Then
            src = src & " AND CAT_SoggettiPF.CodiceFiscale=" & DB.fStr(filtroCodiceFiscale)
        End If


        src = src & "  UNION "
        src = src & " SELECT  CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,'' AS DataNascita,'' AS DataMorte,'' AS IndirizzoStorico,'' AS IndirizzoAttuale  "
        src = src & " FROM CAT_SoggettiPG "
        src = src & "        LEFT JOIN GDT_Comuni ON CAT_SoggettiPG.Sede=GDT_Comuni.codice_catastale "
        src = src & " WHERE 1=1 "
        If filtroIDImportFabbricati.Trim <> "" Then
            src = src & " AND CAT_SoggettiPG.fIDImport IN ("
            If filtroIDImportFabbricati.Trim <> "" Then src = src & String.Join(",", filtroIDImportFabbricati.Split(","c).Select(Function(v) DB.fNum(v.Trim).ToString))
            src = src & ")"
        End If
        If filtroCodiceFiscale.Trim <> "" Then
            src = src & " AND CAT_SoggettiPG.CodiceFiscale=" & DB.fStr(filtroCodiceFiscale)
        End If

        ' Sorted by the third column, CodiceFiscale, descending. This order sets the row numbers
        ' that filtroPartiRiga and the error log refer to, so changing it changes what a resume
        ' row means.
        src = src & " ORDER BY 3 DESC "

        DB.ExecQry(src, tbll)

        Return tbll
    End Function

    ''' <summary>
    ''' Returns one row per property and ownership-title pair for one owner in one import batch. A
    ''' property with several address rows yields several rows, and StampaAccertamento counts all of
    ''' them.
    ''' </summary>
    Public Shared Function OttieniCatastoImmobili(ByVal filtroIDImportFabbricati As String, ByVal filtroIdentificativoSoggetto As String)
        Dim src As String
        Dim tbll As DataTable = Nothing

        ' Quota is the owned share as a percentage, numerator over denominator times 100, so 1/2
        ' gives 50. It is NULL when either part is missing, which
        ' ControllaPercentualiComuneCorrispondenti then treats as Nothing.
        src = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota "
        src = src & " FROM  (((CAT_FabbricatiIdentificativi "
        src = src & "        LEFT JOIN  CAT_FabbricatiDati  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        src = src & "        LEFT JOIN  CAT_FabbricatiIndirizzi  ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        src = src & "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) "
        src = src & "        LEFT JOIN  CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile =  CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport =  CAT_Titolarita.fIDImport "
        ' A blank import ID is replaced by -1 so the SQL stays valid.
        src = src & " WHERE  CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(IIf(filtroIDImportFabbricati = "", "-1", filtroIDImportFabbricati))
        ' Filtering on a CAT_Titolarita column in WHERE keeps only properties that have a title
        ' row for this owner, so that LEFT JOIN acts as an inner join.
        src = src & "         AND CAT_Titolarita.IdentificativoSoggetto=" & DB.fNum(filtroIdentificativoSoggetto)

        DB.ExecQry(src, tbll)

        Return tbll
    End Function


    ''' <summary>
    ''' Lists electricity and gas supplies held by any of the given fiscal codes, one row per
    ''' supply, with T set to E or G.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal lisCF As List(Of String)) As DataTable
        Dim tbll As New DataTable


        ' Physical table names come from Sincronizzazione.MappaTabella for each data bank, so the
        ' SQL is built from the mapped names.
        Dim T_E As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim TT_E As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)

        Dim T_G As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim TT_G As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        Dim Qry As String
        Qry = "  SELECT " & T_E & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & T_E & ".AnnoRiferimento, " & _
            T_E & ".CodiceFiscaleTitolare," & T_E & ".Denominazione,  " & _
            T_E & ".IndirizzoSede, " & T_E & ".NumeroMesiFatturazione, " & _
            T_E & ".SpesaConsumo," & T_E & ".KWhFatturati,  " & _
            TT_E & ".Descrizione, " & T_E & ".CodiceFiscaleErogante," & T_E & ".CodiceMerceologico, " & DB.fDateR(T_E & ".DataNascita") & " AS DataNascita, " & T_E & ".ComuneNascita, " & T_E & ".ProvinciaNascita  " & _
            " FROM " & T_E & " LEFT JOIN " & TT_E & " ON " & T_E & ".TipoUtenza = " & TT_E & ".IDTipo  " & _
            " WHERE  " & DB.OrFilter(lisCF, T_E & ".CodiceFiscaleTitolare")

        ' UNION takes column names from the electricity branch. The gas CodiceIdentificativo
        ' therefore appears under the CodiceMerceologico column, and gas rows carry 0 as
        ' KWhFatturati.
        Qry &= " UNION "

        Qry &= " SELECT " & T_G & ".IDUtenzaGas AS IDUtenza,'G' AS T," & T_G & ".AnnoRiferimento, " & _
            T_G & ".CodiceFiscaleTitolare," & T_G & ".Denominazione, " & _
            T_G & ".IndirizzoSede, " & T_G & ".NumeroMesiFatturazione, " & _
            T_G & ".SpesaConsumo,0 AS KWhFatturati , " & _
            TT_G & ".Descrizione, " & T_G & ".CodiceFiscaleErogante, " & T_G & ".CodiceIdentificativo," & DB.fDateR(T_G & ".DataNascita") & " AS DataNascita, " & T_G & ".ComuneNascita, " & T_G & ".ProvinciaNascita  " & _
            " FROM " & T_G & " LEFT JOIN " & TT_G & " ON " & T_G & ".TipoUtenza = " & TT_G & ".IDTipo  " & _
            " WHERE " & DB.OrFilter(lisCF, T_G & ".CodiceFiscaleTitolare")

        ' Sorted by the third column, AnnoRiferimento.
        Qry &= " ORDER BY 3"

        DB.ExecQry(Qry, tbll, ConnessionUtilizzare)
        Return tbll

    End Function

    ''' <summary>
    ''' Raised once per owner, after ProgressoCorrente is incremented and before the cancel check,
    ''' so a handler can call Annulla and have the run stop at that owner.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' Looks up lease records for one fiscal code across telematic contracts, telematic contracts
    ''' with identifiers, and manual lease acts. Each source is tagged with its numeric import type
    ''' in TipoFlusso and LT, LTI or AL in DescFlusso. The run only uses whether any row comes back.
    ''' </summary>
    Public Function OttieniLocazione(ByVal cf As String) As DataTable
        Dim T_AT As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim T_AL As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)

        Return Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & T_AT & ".IDDati ", " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & T_AT & ".IDDati  ", " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & T_AL & ".IDDati ", "", cf, "", "", "", "", False, True, "", "", "", "", "", "", Nothing)


    End Function

    ''' <summary>
    ''' Espande l'elenco passato nel caso in cui una persona sia capofamiglia/contribuente
    ''' inserendo nell'elenco tutti i CF dei membri componenti
    ''' </summary>
    Public Function EspandiComponentiConFamiliari(ByVal lstCfPiva As List(Of String), ByVal annoAnagrafe As String) As List(Of String)
        ' With a registry year, each code is replaced by the codes of its household; without one,
        ' the same list object passed in is returned. There is no deduplication, so members of a
        ' shared household appear once per input code.
        Dim lstOut As New List(Of String)
        If annoAnagrafe.Trim <> "" Then
            Dim tbl As DataTable = Nothing
            Dim lst1 As New List(Of String)
            For n As Integer = 0 To lstCfPiva.Count - 1
                If lstCfPiva(n).Trim <> "" Then
                    ' lst1 is ByRef and is replaced on each call, so each pass adds the household
                    ' found for the current code.
                    OttieniNucleoFamiliare(lstCfPiva(n).Trim, annoAnagrafe, tbl, lst1)
                End If
                lstOut.AddRange(lst1)
            Next
        Else
            lstOut = lstCfPiva
        End If

        Return lstOut


    End Function

    ''' <summary>
    ''' Finds the household of a code in the given registry year and returns the members' codes in
    ''' lstCF. If the code has no registry row or no family number, the list holds just that code,
    ''' and tblNucleoFamiliare is left as passed in.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String))
        Dim src As String
        Dim tbll As DataTable = Nothing
        lstCF = New List(Of String)

        src = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        src = src & " FROM     ENT_AnagrafeResidenti "
        src = src & " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        src = src & "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        DB.ExecQry(src, tbll, ConnessionUtilizzare)

        ' Only the first registry row is used to get the family number.
        If tbll.Rows.Count = 0 OrElse tbll.Rows(0)("ANA_NUM_FAM").ToString.Trim = "" Then
            'Non è un'anagrafe digitale..
            lstCF.Add(codFiscaleContribuente)
            Exit Sub
        End If
        ' Members are all residents with the same family number in the same year.
        tblNucleoFamiliare = RicercaNucleoFamiliare(tbll.Rows(0)("ANA_NUM_FAM").ToString, anno)

        ' Cohabitants who are not family members are removed before the codes are collected.
        AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)

        lstCF = FN.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
    End Sub

    ''' <summary>
    ''' Residents with the given family number in the given registry year. Each household member is
    ''' a row, with the same date columns that RicercaAnagrafeResidenti formats.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable
        Dim src As String
        Dim tbll As DataTable = Nothing

        src = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR "
        src = src & " FROM ENT_AnagrafeResidenti "
        src = src & " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        src = src & "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(src, tbll, ConnessionUtilizzare)
        Return tbll
    End Function

    ''' <summary>
    ''' Handler signature for AvanzamentoElaborazione. It has no arguments, so handlers read the
    ''' progress properties of the instance.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

End Class
