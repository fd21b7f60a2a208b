' Produces two semicolon-separated output files that split TARSU declarations by whether their
' household's taxable income exceeds an exemption ceiling, plus an error log. AvviaVerifica drives
' the run. It opens a connection and shares it through ConnessionUtilizzare, then loads
' declarations with RicercaDenunceAccertare. For every declaration that passes the filters, it
' resolves the household with OttieniNucleoFamiliare and loads incomes with OttieniRedditiPersone,
' which prunes rows through two priority passes. It then sums the qualifying incomes with
' FiltraRedditiImponibili and writes a block with StampaAccertamento. Counters live in fields
' exposed as properties, progress is signalled through AvanzamentoElaborazione, and Annulla sets a
' flag the loop polls between declarations.
Imports GALLAREX.Dichiarazioni.DBRedditi
Imports System.IO
Imports GALLAREX.Dichiarazioni
Imports System.Data.Common
Imports System.Text
Imports SharedUtils

''' <summary>
''' Holds the state of one verification run: the shared connection, the cancellation flag and the
''' counters that AvviaVerifica resets at the start of a run and that callers read while it runs.
''' </summary>
Public Class Report28VerificaRedditiPosizioniTARSU

    ''' <summary>
    ''' Connection used by most query helpers. AvviaVerifica replaces it at the start of a run and
    ''' closes it on setup failure, on cancellation and at the normal end, so a helper called
    ''' outside a run uses whatever was last assigned.
    ''' </summary>
    Private mConnessioneUtilizzare As System.Data.Common.DbConnection
    ''' <summary>
    ''' One entry per CFSoggetto/CFSostitutoImposta pair, filled by
    ''' OttieniRedditiUltimeDichiarazioni. Its IdentificativoTelematico ends up holding the
    ''' identifier of the last income row seen for that pair.
    ''' </summary>
    Public Class DatiUltimaDichiarazione
        Public CFSoggetto As String
        Public IdentificativoTelematico As String
        Public CFSostitutoImposta As String
    End Class
    Public Property ConnessionUtilizzare() As System.Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As System.Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property
    ''' <summary>
    ''' Becomes True once Annulla is called and stays so until the next AvviaVerifica sets it back
    ''' to False.
    ''' </summary>
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' Written by Annulla and read by the main loop. Because AvviaVerifica clears it before
    ''' starting, an Annulla issued before the run begins has no effect.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Counts declarations whose processing threw. Each one also gets a line in the timestamped
    ''' error log.
    ''' </summary>
    Private mNumeroErrori As Integer
    Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Incremented at the top of each loop pass, before any filtering. Declarations that are
    ''' skipped or that fail still advance it, so at the end it equals NumeroRecordElaborare.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Serves both as a count and as the progressive number printed in the first column of every
    ''' line of a block in the above-threshold file.
    ''' </summary>
    Private mNumeroDenunceRedditoSuperiore As Integer
    ''' <summary>
    ''' Same role as the above-threshold counter, but for the below-threshold file, whose blocks are
    ''' numbered independently starting from 1.
    ''' </summary>
    Private mNumeroDenunceRedditoInferiore As Integer
    Private mProgressivoVerifica As Integer

    ''' <summary>
    ''' Inputs are strings. An empty anno, letteraDa, letteraA, codFiscale, filtroCodiceTributo,
    ''' numComponentiDa or numComponentiA disables that filter. annoRedditi has to be one of the
    ''' years FiltraRedditiImponibili knows, otherwise every household with income rows ends up in
    ''' the error log.
    ''' </summary>
    Public Sub AvviaVerifica(ByVal anno As String, ByVal annoAnagrafe As String, ByVal annoRedditi As String, ByVal redditoImportoMaxEsenzione As String, _
                              ByVal letteraDa As String, ByVal letteraA As String, ByVal codFiscale As String, _
                              ByVal numComponentiDa As String, ByVal numComponentiA As String, ByVal filtroCodiceTributo As String, _
                              ByVal fileOutput As String)
        ' Replaced by the result of FiltraRedditiImponibili on every pass, so it only ever holds
        ' the current declaration's income lines.
        Dim dtRedditiImponibili As New DataTable
        Dim lstNucleo As New List(Of String)

        Dim dtDenunce As DataTable

        ' The suffix is inserted before the last four characters, so "out.csv" becomes
        ' "out_SUPERAREDDITO.csv". A name shorter than four characters makes Insert throw before
        ' any file is opened.
        Dim sw As New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_SUPERAREDDITO"), False, System.Text.Encoding.Default)
        ' Below-threshold companion of the file above, named the same way, for example
        ' "out_INFERIOREREDDITO.csv". Both files are overwritten, not appended.
        Dim sw_inferioriImposizione As New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_INFERIOREREDDITO"), False, System.Text.Encoding.Default)

        ' The name is relative, so the log lands in the process's current directory. The
        ' seconds-resolution timestamp keeps runs started at least a second apart from sharing a
        ' log.
        Dim nomeFileErrore As String = String.Format("report28Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
        Dim swe As New StreamWriter(nomeFileErrore)

        ' Cleared before any work so that a flag left over from an earlier cancelled run does not
        ' stop this one immediately.
        mElaborazioneAnnullata = False
        ' Only the connection and the declaration query are guarded here. If either fails, the
        ' three writers are closed and the exception propagates to the caller, so no loop pass
        ' runs with a missing dtDenunce.
        Try
            ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection

            dtDenunce = RicercaDenunceAccertare(anno, letteraDa, letteraA, codFiscale, filtroCodiceTributo)
        Catch
            sw.Close()
            sw_inferioriImposizione.Close()
            swe.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try

        ' Counters are reset only after the query succeeds, so a failed setup leaves the values of
        ' the previous run visible.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = dtDenunce.Rows.Count
        NumeroDenunceRedditoSuperiore = 0
        NumeroDenunceRedditoInferiore = 0
        ProgressivoVerifica = 0
        ' Each pass has its own Try, so one failing declaration is logged and counted while the
        ' rest still get processed.
        For j As Integer = 0 To dtDenunce.Rows.Count - 1
            Try
                ' Progress moves forward before the event, so handlers see a 1-based position, for
                ' example 1 of 250 during the first pass.
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()

                Dim numComponentiNucleo As Integer = 0
                ' Must start at zero on every pass because FiltraRedditiImponibili adds into the
                ' ByRef somma instead of assigning it.
                Dim somma As Integer = 0
                Dim dtNucleoFamiliare As DataTable = Nothing
                Dim valoreOltreSoglia As Integer = 0
                dtRedditiImponibili.Clear()
                ' A fresh list is required because OttieniNucleoFamiliare appends to the list it
                ' receives when the contributor is not in the registry. Reusing it would carry
                ' codes over from earlier declarations.
                lstNucleo = New List(Of String)
                Dim messSoggetto As String = ""
                Dim nucleoFamiliareValido As Boolean = False
                Dim rimosseDichiarazioni As Boolean = False
                Dim rimosse770 As Boolean = False

                ' Throwing here sends the declaration to the Catch below. It is logged with its
                ' index and counted in NumeroErrori rather than silently dropped.
                If dtDenunce.Rows(j)("CodiceFiscale").ToString.Trim = "" Then
                    Throw New Exception("Impossibile verificare la denuncia " & j.ToString & ": non è presente un codice fiscale")
                End If

                ' Fills dtNucleoFamiliare, lstNucleo and nucleoFamiliareValido through ByRef.
                ' dtNucleoFamiliare stays Nothing when the contributor has no usable registry row.
                OttieniNucleoFamiliare(dtDenunce.Rows(j)("CodiceFiscale").ToString, annoAnagrafe, dtNucleoFamiliare, lstNucleo, nucleoFamiliareValido, messSoggetto)

                ' In the not-registered case the list holds only the contributor, so the count is
                ' 1.
                numComponentiNucleo = lstNucleo.Count

                ' Both bounds are inclusive. With Da "2" and A "4", households of 1 or 5 members
                ' are skipped and 2 to 4 are processed. A skipped declaration reaches neither
                ' output file nor the cancellation check below.
                If numComponentiDa.Trim <> "" Then
                    If numComponentiNucleo < Fn.cnInt(numComponentiDa) Then
                        Continue For
                    End If
                End If
                If numComponentiA.Trim <> "" Then
                    If numComponentiNucleo > Fn.cnInt(numComponentiA) Then
                        Continue For
                    End If
                End If

                ' Income rows come from annoRedditi, which is independent of the declaration year
                ' anno and the registry year annoAnagrafe.
                Dim tblNucleoFamiliareRedditi As DataTable = OttieniRedditiPersone(lstNucleo, annoRedditi, rimosseDichiarazioni, rimosse770)
                dtRedditiImponibili = FiltraRedditiImponibili(tblNucleoFamiliareRedditi, annoRedditi, somma)

                ' Worked example with a ceiling of 25000: a sum of 31000 gives 6000 over, while a
                ' sum of 20000 gives -5000, clamped to 0.
                valoreOltreSoglia = somma - Fn.cnInt(redditoImportoMaxEsenzione)
                If valoreOltreSoglia < 0 Then
                    valoreOltreSoglia = 0
                End If

                ' A sum exactly equal to the ceiling goes to the below-threshold file.
                ' OttieniNucleoFamiliare sets nucleoFamiliareValido to True on both of its paths,
                ' so with the shown code the split depends on somma alone.
                If somma > Fn.cnInt(redditoImportoMaxEsenzione) And nucleoFamiliareValido Then
                    NumeroDenunceRedditoSuperiore += 1
                    ' The counter is incremented before the call, so the first block in each file
                    ' is numbered 1 and block numbers follow file order.
                    StampaAccertamento(sw, NumeroDenunceRedditoSuperiore, dtDenunce.Rows(j), dtNucleoFamiliare, dtRedditiImponibili, somma, valoreOltreSoglia, rimosseDichiarazioni, rimosse770, anno, numComponentiNucleo, lstNucleo)
                Else
                    NumeroDenunceRedditoInferiore += 1
                    StampaAccertamento(sw_inferioriImposizione, NumeroDenunceRedditoInferiore, dtDenunce.Rows(j), dtNucleoFamiliare, dtRedditiImponibili, somma, valoreOltreSoglia, rimosseDichiarazioni, rimosse770, anno, numComponentiNucleo, lstNucleo)
                End If


                ' Cancellation is honoured only here, after a declaration has been fully written.
                ' A pass that ends early through Continue For or an exception does not check the
                ' flag.
                If ElaborazioneAnnullata Then
                    swe.Close()
                    sw.Close()
                    sw_inferioriImposizione.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If

            Catch ex As Exception
                ' The log line uses the loop index plus year, number and contributor code from the
                ' declaration row. These columns come from RicercaDenunceAccertare's select list.
                NumeroErrori += 1

                swe.WriteLine("Errore durante l'elaborazione della denuncia " & j.ToString & " Anno:" & dtDenunce.Rows(j)("AnnoDenuncia").ToString _
                    & ", N°: " & dtDenunce.Rows(j)("NumeroDenuncia").ToString & ", Cod.Cotribuente " & dtDenunce.Rows(j)("CodiceContribuenteTARSU").ToString _
                    & ", Err:" & ex.Message)
            End Try
        Next
        ' Normal completion closes the log first, then both outputs, then the connection,
        ' mirroring the cancellation path.
        swe.Close()
        sw.Close()
        sw_inferioriImposizione.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Looks up the contributor's family number in the registry for the given year, then expands it
    ''' to all members of that family. If the contributor is missing or has a blank family number,
    ''' the household is just the contributor, and a note is appended to messaggioVerifica.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String), ByRef nucleoFamiliareValido As Boolean, ByRef messaggioVerifica As String)
        Dim tblDatiAnagrafici As DataTable = Nothing

        Dim strSQL As String

        strSQL = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        strSQL &= " FROM     ENT_AnagrafeResidenti "
        strSQL &= " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        strSQL &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        ' Only Rows(0) is read below, so if several registry rows exist for this code and year,
        ' the first one returned decides the family.
        DB.ExecQry(strSQL, tblDatiAnagrafici, ConnessionUtilizzare)

        ' OrElse matters here: with zero rows, Rows(0) would throw if the second test were
        ' evaluated.
        If tblDatiAnagrafici.Rows.Count = 0 OrElse tblDatiAnagrafici.Rows(0)("ANA_NUM_FAM").ToString.Trim = "" Then
            ' Appends to the caller's list instead of replacing it, which is why AvviaVerifica
            ' hands in a new list for each declaration.
            lstCF.Add(codFiscaleContribuente)
            AccodaMessaggio(messaggioVerifica, "Soggetto non presente in anagrafica")
        Else
            ' tblNucleoFamiliare is assigned only in this branch, so callers must handle it still
            ' being Nothing in the other branch.
            tblNucleoFamiliare = RicercaNucleoFamiliare(tblDatiAnagrafici.Rows(0)("ANA_NUM_FAM").ToString, anno)
            AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
            ' The list is built after RimuoviConviventi has had the table, so rows that call
            ' leaves out are left out of the list as well. The caller's list reference is replaced
            ' here, not appended to.
            lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")

        End If

        ' Set on both branches, so a caller never receives False from this method.
        nucleoFamiliareValido = True
    End Sub
    ''' <summary>
    ''' Joins messages with a semicolon and no separator before the first one: "" plus "A" gives
    ''' "A", then "A" plus "B" gives "A;B".
    ''' </summary>
    Public Sub AccodaMessaggio(ByRef mess As String, ByVal valoraAccodare As String)
        If mess <> "" Then
            mess = mess & ";" & valoraAccodare
        Else
            mess = valoraAccodare
        End If
    End Sub
    ''' <summary>
    ''' Returns the declarations joined with their contributor records, one row per declaration.
    ''' This table is what AvviaVerifica iterates, and its columns are the ones StampaAccertamento
    ''' and the error log read.
    ''' </summary>
    Public Function RicercaDenunceAccertare(ByVal anno As String, ByVal letteraDa As String, ByVal letteraA As String, _
                           ByVal codFiscale As String, ByVal filtroCodiceTributo As String) As DataTable
        Dim tblDatiAnagrafici As DataTable = Nothing
        Dim strSQL As String

        strSQL = "  SELECT  ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUDenunce.NumeroDenuncia,ENT_TARSUDenunce.CodiceContribuenteTARSU," & _
            DB.fDateR("ENT_TARSUDenunce.DataDenuncia") & " FDataDenuncia," & DB.fDateR("ENT_TARSUDenunce.DataVariazioneDenuncia") & " AS FDataVariazioneDenuncia ," & DB.fDateR("ENT_TARSUDenunce.DataFineDenuncia") & " AS FDataFineDenuncia,  "
        strSQL &= "        ENT_TARSUDenunce.DescrizioneVecchiaVariazioneCessazione,ENT_TARSUDenunce.CodiceOggetto,ENT_TARSUDenunce.SuperficieDichiarata,ENT_TARSUDenunce.SuperficieAccertata,ENT_TARSUDenunce.AttivitaEconomica,ENT_TARSUDenunce.DescrizioneAttivita,"
        strSQL &= "        ENT_TARSUDenunce.NumeroOccupanti,ENT_TARSUDenunce.TipoEsenzioneRiduzione,ENT_TARSUDenunce.DescrizioneEsenzioneRiduzione,"
        strSQL &= "        ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome,ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome," & DB.fDateR("ENT_TARSUAnagraficheContribuenti.DataNascita") & " FDataNascita "
        strSQL &= " FROM ENT_TARSUDenunce "
        strSQL &= "        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU= ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
        ' "1=1" lets every optional filter below start with AND, whichever ones are present.
        strSQL &= " WHERE 1=1 "
        ' Keeps declarations active at some point in the given year. For anno 2010, a declaration
        ' varied in 2008 and ending in 2012 is kept, one ending in 2009 is dropped, and one with
        ' no end date is kept.
        If anno <> "" Then
            strSQL &= "        AND " & DB.fNum(anno) & " >=YEAR(DataVariazioneDenuncia)"
            strSQL &= "        AND (" & DB.fNum(anno) & " <=YEAR(DataFineDenuncia) OR DataFineDenuncia IS NULL )"
        End If
        If letteraDa.Trim <> "" Then
            ' Bounds apply as an alphabetical range on as many leading letters as the bound has.
            ' From "BR", a surname starting "CA" is kept and one starting "BA" is excluded. The
            ' comparison is on upper-cased letters.
            strSQL &= " AND UPPER(" & DB.Mid("Cognome", 1, letteraDa.Length) & ")>=" & DB.fStr(letteraDa.ToUpper())
        End If
        ' Upper bound on the surname prefix of the bound's own length. With "BZ", a surname
        ' starting "BR" passes and one starting "CA" does not. A one-letter bound such as "C"
        ' therefore includes every surname starting with C.
        If letteraA.Trim <> "" Then
            strSQL &= " AND UPPER(" & DB.Mid("Cognome", 1, letteraA.Length) & ")<=" & DB.fStr(letteraA.ToUpper())
        End If
        ' Substring match on the fiscal code: the value is wrapped in % wildcards, so a partial
        ' code matches every contributor containing it.
        If codFiscale.Trim <> "" Then
            strSQL &= " AND ENT_TARSUAnagraficheContribuenti.CodiceFiscale LIKE " & DB.fStr("%" & codFiscale & "%")
        End If
        ' Exact equality against DescrizioneAttivita, not a pattern match.
        If filtroCodiceTributo.Trim <> "" Then
            strSQL &= " AND ENT_TARSUDenunce.DescrizioneAttivita=" & DB.fStr(filtroCodiceTributo)
        End If
        ' Surname-then-name ordering fixes the order in which blocks are written and numbered in
        ' the two output files.
        strSQL &= " ORDER BY ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome"

        DB.ExecQry(strSQL, tblDatiAnagrafici, ConnessionUtilizzare)
        Return tblDatiAnagrafici
    End Function

    ''' <summary>
    ''' Returns every registry row sharing the family number in the given registry year, with raw
    ''' and formatted dates. The column names are the ones StampaAccertamento looks up for each
    ''' household member.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable
        Dim tblDatiAnagrafici As DataTable = Nothing

        Dim strSQL As String

        ' IndirizzoResidenza comes from the person's row with the highest registry year, whatever
        ' anno is. IndirizzoStorico is the address in the requested year, so the two differ when
        ' the person has moved since.
        strSQL = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE," & _
            "ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & _
            DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR," & _
            "(SELECT TOP 1 ar.ANA_INDIRIZZO FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC) " & _
            " AS IndirizzoResidenza,ANA_INDIRIZZO AS IndirizzoStorico "

        strSQL &= " FROM ENT_AnagrafeResidenti "
        strSQL &= " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        strSQL &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(strSQL, tblDatiAnagrafici, ConnessionUtilizzare)
        Return tblDatiAnagrafici
    End Function
    ''' <summary>
    ''' Loads one row per return line for every code in the list and income year. It then prunes
    ''' rows twice in place, reporting through the ByRef flags whether anything was removed.
    ''' </summary>
    Public Function OttieniRedditiPersone(ByVal lisCF As List(Of String), ByVal anno As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean) As DataTable
        Dim dtRedditi As DataTable = Nothing
        Dim strSQL As String


        ' AnnoNascita is taken as the leading characters of DataNascita, and
        ' FiltraRedditiImponibili subtracts it from the year. The column must therefore start with
        ' the four-digit year.
        strSQL = "  SELECT RDT_Flussi.Anno,RDT_Dichiarazioni.CodiceFiscaleDichiarante," & DBRedditi.Mid("RDT_Dichiarazioni.DataNascita", 1, 4) & " AS AnnoNascita ,RDT_Dichiarazioni.TipoModello,RDT_Modelli.Descrizione AS DescrizioneModello,RDT_DichiarazioniQuadri.CodiceQuadro,RDT_DichiarazioniQuadri.ValoreContabile AS ValoreContabile,RDT_DichiarazioniQuadri.NumeroOrdine,RDT_Dichiarazioni.IdentificativoTelematico,CodiceFiscaleSostituto "
        strSQL &= " FROM RDT_Flussi"
        strSQL &= "     INNER JOIN RDT_Dichiarazioni ON RDT_Flussi.IDFlusso = RDT_Dichiarazioni.fIDFlusso"
        strSQL &= "     INNER JOIN RDT_DichiarazioniQuadri ON RDT_Dichiarazioni.IDDichiarazione=RDT_DichiarazioniQuadri.fIDDichiarazione  "
        strSQL &= "     LEFT JOIN  RDT_Modelli ON RDT_Dichiarazioni.TipoModello = RDT_Modelli.CodiceModello"
        strSQL &= " WHERE   RDT_Flussi.Anno= " & DB.fStr(anno)
        ' An empty or all-blank list turns into a condition that matches nothing, so the query
        ' returns an empty table rather than failing.
        strSQL &= "        AND " & PreparaFiltroCF(lisCF, "RDT_Dichiarazioni.CodiceFiscaleDichiarante")
        ' This order matters to OttieniRedditiUltimeDichiarazioni. Within one declarant and
        ' withholding pair, the last identifier in this sort order is the one whose rows survive.
        strSQL &= " ORDER BY   RDT_Dichiarazioni.CodiceFiscaleDichiarante,IdentificativoTelematico,RDT_DichiarazioniQuadri.NumeroOrdine "

        DB.ExecQry(strSQL, dtRedditi, ConnessionUtilizzare)

        'priorità modello 730 rispetto unico, l'unico deve sparire se trovo un 730
        OttieniRedditiPriorità730Unico(dtRedditi, rimossi770)
        'priorità modello dichiarazione più recente
        OttieniRedditiUltimeDichiarazioni(dtRedditi, rimosseDichiarazioni)

        Return dtRedditi
    End Function
    ''' <summary>
    ''' Removes every row of model "S" when the same declarant also has any row of model "3" or "U".
    ''' For example, a declarant with rows S, S and 3 keeps only the 3 row, while one with only S
    ''' rows keeps them all.
    ''' </summary>
    Public Sub OttieniRedditiPriorità730Unico(ByRef tbl As DataTable, ByRef rimossi770 As Boolean)
        rimossi770 = False
        ' Walking backwards lets RemoveAt drop row i without shifting any row the outer loop has
        ' yet to visit.
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            If tbl.Rows(i)("TipoModello").ToString = "S" Then
                For i1 As Integer = 0 To tbl.Rows.Count - 1
                    If (tbl.Rows(i1)("TipoModello").ToString = "3" Or tbl.Rows(i1)("TipoModello").ToString = "U") And _
                        tbl.Rows(i1)("CodiceFiscaleDichiarante").ToString = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString Then

                        ' Exit For stops scanning once row i is gone. Reading tbl.Rows(i) again
                        ' after the removal would refer to a different row.
                        tbl.Rows.RemoveAt(i)
                        rimossi770 = True
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps, for each declarant and substitute pair, only the rows carrying the telematic
    ''' identifier that appears last for that pair in table order. It sets the ByRef flag when
    ''' anything is dropped.
    ''' </summary>
    Public Sub OttieniRedditiUltimeDichiarazioni(ByRef tbl As DataTable, ByRef rimosseDichiarazioni As Boolean)
        rimosseDichiarazioni = False
        Dim lstDatiUltimaDich As New List(Of DatiUltimaDichiarazione)

        ' First pass: build one DatiUltimaDichiarazione per pair, comparing both codes trimmed and
        ' upper-cased.
        For Each myRow As DataRow In tbl.Rows

            Dim presente As Boolean = False
            For i As Integer = 0 To lstDatiUltimaDich.Count - 1
                    If lstDatiUltimaDich(i).CFSoggetto.ToUpper = myRow("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And _
                        lstDatiUltimaDich(i).CFSostitutoImposta.ToUpper = myRow("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                        ' Each later row of an existing pair overwrites the identifier, so after
                        ' the pass it holds the one from the pair's last row.
                        lstDatiUltimaDich(i).IdentificativoTelematico = myRow("IdentificativoTelematico").ToString.ToUpper()
                        presente = True
                    End If
            Next
            If Not presente Then
                Dim daAdd As New DatiUltimaDichiarazione
                daAdd.CFSoggetto = myRow("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
                daAdd.IdentificativoTelematico = myRow("IdentificativoTelematico").ToString.Trim.ToUpper
                daAdd.CFSostitutoImposta = myRow("CodiceFiscaleSostituto").ToString.Trim.ToUpper
                lstDatiUltimaDich.Add(daAdd)
            End If
        Next

        ' Second pass, backwards so RemoveAt is safe. Any row whose code, identifier and
        ' substitute do not all match a stored entry is removed.
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            Dim trovato As Boolean = False
            For Each daVerificare As DatiUltimaDichiarazione In lstDatiUltimaDich
                If daVerificare.CFSoggetto.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And _
                   daVerificare.IdentificativoTelematico.Trim.ToUpper = tbl.Rows(i)("IdentificativoTelematico").ToString.Trim.ToUpper And _
                   daVerificare.CFSostitutoImposta.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    trovato = True
                End If
            Next
            ' Example: declarant A with no substitute has rows under T1 (two lines) then T2 (one
            ' line). The entry ends at T2, both T1 lines are removed and the flag becomes True.
            If Not trovato Then
                tbl.Rows.RemoveAt(i)
                rimosseDichiarazioni = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists land parcels held by the given fiscal codes, from both CAT_SoggettiPF and
    ''' CAT_SoggettiPG, with the ownership share as a percentage of QuotaNumeratore over
    ''' QuotaDenominatore.
    ''' </summary>
    Public Function OttieniDatiCatastoTerreni(ByVal lisCF As List(Of String), ByVal fIDImportFabbricati As String)
        Dim dtTerreni As DataTable = Nothing
        Dim strSQL As String

        strSQL = "  SELECT CAT_TerrenoDati.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazion" & _
        "e, "
        strSQL &= "        CAT_SoggettiPF.DataNascita,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoD" & _
            "ati.Subalterno,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,R" & _
            "edditoDominicaleEuro,RedditoAgrarioEuro,Annotazione," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,Quot" & _
            "aNumeratore/QuotaDenominatore * 100 AS Quota "

        strSQL &= " FROM CAT_SoggettiPF "
        strSQL &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto "
        strSQL &= "      LEFT JOIN CAT_TerrenoDati ON CAT_Titolarita.fIDImport = CAT_TerrenoDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_TerrenoDati.IdentificativoImmobile"
        strSQL &= "      LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita "
        strSQL &= " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPF.CodiceFiscale ")
        ' fIDImportFabbricati is inserted verbatim inside IN (...), so it must already be a
        ' comma-separated list of values valid in SQL. A blank value drops the restriction.
        If fIDImportFabbricati.Trim() <> "" Then
            strSQL &= " AND  CAT_SoggettiPF.fIDImport IN (" & fIDImportFabbricati & ")"
        End If
        ' Both halves must list columns in the same order and count. UNION also removes rows that
        ' are identical across both halves.
        strSQL &= " UNION "
        strSQL &= " SELECT CAT_TerrenoDati.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione, " & _
        " "
        ' DataNascita is given as an empty string here to keep the column count aligned with the
        ' first half of the union.
        strSQL &= "         '' AS DataNascita,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoDati.Subal" & _
            "terno,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEu" & _
            "ro,RedditoAgrarioEuro,Annotazione," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/Quo" & _
            "taDenominatore * 100 AS Quota "

        strSQL &= " FROM CAT_SoggettiPG "
        strSQL &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto "
        strSQL &= "      LEFT JOIN CAT_TerrenoDati ON CAT_Titolarita.fIDImport = CAT_TerrenoDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_TerrenoDati.IdentificativoImmobile"
        strSQL &= "      LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita "
        strSQL &= " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPG.CodiceFiscale ")
        If fIDImportFabbricati.Trim() <> "" Then
            strSQL &= " AND  CAT_SoggettiPG.fIDImport IN (" & fIDImportFabbricati & ")"
        End If

        ' This query is run without passing ConnessionUtilizzare, unlike the helpers used by
        ' AvviaVerifica.
        DB.ExecQry(strSQL, dtTerreni)
        Return dtTerreni
    End Function
    ''' <summary>
    ''' Builds a parenthesised OR chain of equality tests on campo for the non-blank codes in lstCF.
    ''' For example, ["A", "", "B"] gives "(campo=A OR campo=B )" with each value in the form the
    ''' string formatter produces.
    ''' </summary>
    Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String
        Dim qrWhere As String = "("
        Dim almenoUnValore As Boolean = False
        For i As Integer = 0 To lstCF.Count - 1
            ' In Visual Basic, Nothing compares equal to "", so Nothing entries are skipped along
            ' with blank ones.
            If lstCF(i) <> "" Then
                qrWhere &= campo & "=" & DB.fStr(lstCF(i)) & " OR "
                almenoUnValore = True
            End If
        Next
        ' "1=0" keeps the parentheses valid and makes the whole condition false when there is
        ' nothing to match.
        If Not almenoUnValore Then
            qrWhere &= "1=0 "
        Else
            ' Cutting three characters removes the "OR " of the trailing " OR ", leaving a single
            ' space before the closing parenthesis.
            qrWhere = qrWhere.Substring(0, qrWhere.Length - 3)
        End If

        qrWhere &= ")"
        Return qrWhere
    End Function
    ''' <summary>
    ''' Keeps income rows whose model and return line belong to the allowed set for the year, and
    ''' whose declarant's age in that year is at least 18. It adds their ValoreContabile into the
    ''' ByRef somma and returns them in a five-column table shaped for StampaAccertamento.
    ''' </summary>
    Public Function FiltraRedditiImponibili(ByVal tblNucleoFamiliareRedditi As DataTable, ByVal anno As String, ByRef somma As Integer) As DataTable
        Dim tblReturn As New DataTable

        tblReturn.Columns.Add("CodiceFiscale", GetType(String))
        tblReturn.Columns.Add("DescrizioneModello", GetType(String))
        tblReturn.Columns.Add("CodiceQuadro", GetType(String))
        tblReturn.Columns.Add("ValoreQuadro", GetType(String))
        tblReturn.Columns.Add("TipoModello", GetType(String))

        For i As Integer = 0 To tblNucleoFamiliareRedditi.Rows.Count - 1
            Dim ModelloTerreni As Boolean
            Dim ModelloFabbricati As Boolean
            ' Each flag starts from the model code alone. The Select below then narrows it to
            ' specific return lines for the year.
            ModelloTerreni = (tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "3")
            ModelloFabbricati = (tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "U")
            'MODELLO TARSU
            Dim ModelloTarsu = (tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper = "S")

            ' Codes are matched with Contains, so a CodiceQuadro that merely includes one of the
            ' listed codes as a substring qualifies.
            Select Case anno
                Case "2005"
                    ModelloTerreni = ModelloTerreni And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005002"))

                    ModelloFabbricati = ModelloFabbricati And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011009") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011010") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RB011008") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC005002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC009001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RD016001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE021001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE022002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RF054001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RG032001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RH016001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL003002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL018001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL021002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL029001"))
                    ModelloTarsu = ModelloTarsu And tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001")

                Case "2006"
                    ModelloTerreni = ModelloTerreni And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL001002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL002002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL003002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL004002") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL005002"))

                    ModelloFabbricati = ModelloFabbricati And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011009") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RA011010") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RB011008") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC005002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RC009001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RD016001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE021001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RE022002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RF054001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RG032001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RH016001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL003002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL018001") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL021002") Or _
                                                               tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RL029001"))
                    ModelloTarsu = ModelloTarsu And tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001")

                ' From this year on, a single line code per model family is accepted for models
                ' "3" and "U", and "S" also accepts DB001002.
                Case "2010"
                    ModelloTerreni = ModelloTerreni And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014002"))

                    ModelloFabbricati = ModelloFabbricati And tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RN004001")
                    ModelloTarsu = ModelloTarsu And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") Or _
                                                    tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))

                Case "2011"
                    ModelloTerreni = ModelloTerreni And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014001") Or _
                                                           tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("PL014002"))

                    ModelloFabbricati = ModelloFabbricati And tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("RN004001")
                    ModelloTarsu = ModelloTarsu And (tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001001") Or _
                                                    tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString.Contains("DB001002"))

                ' The throw happens only when there is at least one row. A household with no
                ' income rows returns an empty table and somma unchanged, whatever the year.
                Case Else
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim())
            End Select

            ' Worked example: anno "2010", birth year 1980 gives 30 and the row counts, while
            ' birth year 1995 gives 15 and the row is left out of both the sum and the table.
            If (ModelloFabbricati Or ModelloTerreni Or ModelloTarsu) AndAlso _
                (Fn.cnInt(anno) - Fn.cnInt(tblNucleoFamiliareRedditi.Rows(i)("AnnoNascita").ToString) >= 18) Then

                ' Accumulates into the caller's variable, so the result is correct only if the
                ' caller set somma to zero beforehand.
                somma += Fn.cnInt(tblNucleoFamiliareRedditi.Rows(i)("ValoreContabile").ToString)
                tblReturn.Rows.Add(tblNucleoFamiliareRedditi.Rows(i)("CodiceFiscaleDichiarante").ToString, _
                                    tblNucleoFamiliareRedditi.Rows(i)("DescrizioneModello").ToString, _
                                    tblNucleoFamiliareRedditi.Rows(i)("CodiceQuadro").ToString, _
                                    tblNucleoFamiliareRedditi.Rows(i)("ValoreContabile").ToString, _
                                    tblNucleoFamiliareRedditi.Rows(i)("TipoModello").ToString.ToUpper)
            End If

        Next
        Return tblReturn
    End Function
    ''' <summary>
    ''' For each code, records S or N for five sources: lease contracts with TipoSoggetto 'D', ICI
    ''' contributors, electricity and gas holders, and CAT_SoggettiPF or CAT_SoggettiPG. It returns
    ''' True if any code appears in any source. An empty list gives False and an empty table.
    ''' </summary>
    Public Function SoggettiVerificaPresenteAltreBancheDati(ByVal lstCF As List(Of String), ByRef tblCodiceFiscaleBancheDati As DataTable) As Boolean
        Dim presenteAltreBancheDati As Boolean = False
        Dim strSQL As String
        Dim dtTemp As DataTable = Nothing

        tblCodiceFiscaleBancheDati = New DataTable()

        tblCodiceFiscaleBancheDati.Columns.Add("CodiceFiscale", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("LocazioniPresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("GestionaleICIPresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("UtenzeElettrichePresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("UtenzeGasPresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("CatastoPresente", GetType(String))

        For Each myCF As String In lstCF
            ' The row is added before the lookups so that every code in the list gets exactly one
            ' row, duplicates included.
            Dim newRow As DataRow = tblCodiceFiscaleBancheDati.Rows.Add(myCF)
            strSQL = " SELECT * FROM GDT_locazionicontrattitelematicisoggetti WHERE CodiceFiscale=" & DB.fStr(myCF) & " AND TipoSoggetto='D'"
            ' dtTemp is reused for all five queries, so each check relies on the query result
            ' replacing the previous contents.
            DB.ExecQry(strSQL, dtTemp, ConnessionUtilizzare)
            If dtTemp.Rows.Count > 0 Then
                presenteAltreBancheDati = True
                newRow("LocazioniPresente") = "S"
            Else
                newRow("LocazioniPresente") = "N"
            End If

            strSQL = " SELECT * FROM ENT_ICIAnagraficheContribuenti WHERE CodiceFiscale=" & DB.fStr(myCF)
            DB.ExecQry(strSQL, dtTemp, ConnessionUtilizzare)
            If dtTemp.Rows.Count > 0 Then
                presenteAltreBancheDati = True
                newRow("GestionaleICIPresente") = "S"
            Else
                newRow("GestionaleICIPresente") = "N"
            End If

            strSQL = " SELECT * FROM GDT_utenzeelettriche WHERE CodiceFiscaleTitolare=" & DB.fStr(myCF)
            DB.ExecQry(strSQL, dtTemp, ConnessionUtilizzare)
            If dtTemp.Rows.Count > 0 Then
                presenteAltreBancheDati = True
                newRow("UtenzeElettrichePresente") = "S"
            Else
                newRow("UtenzeElettrichePresente") = "N"
            End If
            strSQL = " SELECT * FROM GDT_utenzegas WHERE CodiceFiscaleTitolare=" & DB.fStr(myCF)
            DB.ExecQry(strSQL, dtTemp, ConnessionUtilizzare)
            If dtTemp.Rows.Count > 0 Then
                presenteAltreBancheDati = True
                newRow("UtenzeGasPresente") = "S"
            Else
                newRow("UtenzeGasPresente") = "N"
            End If

            ' A code counts as present in the land registry if it appears among either the
            ' natural-person or the legal-person subjects.
            strSQL = " SELECT IDSoggettoPF FROM CAT_SoggettiPF WHERE CodiceFiscale=" & DB.fStr(myCF)
            strSQL &= " UNION"
            strSQL &= " SELECT IDSoggettoPG FROM CAT_SoggettiPG WHERE CodiceFiscale=" & DB.fStr(myCF)
            DB.ExecQry(strSQL, dtTemp, ConnessionUtilizzare)
            If dtTemp.Rows.Count > 0 Then
                presenteAltreBancheDati = True
                newRow("CatastoPresente") = "S"
            Else
                newRow("CatastoPresente") = "N"
            End If
        Next
        ' True as soon as any single code was found in any single source, so it does not tell
        ' which code or source.
        Return presenteAltreBancheDati
    End Function

    ''' <summary>
    ''' Writes one block for a declaration: a header line and a data line tagged DENTAR, then a
    ''' header tagged ANAGRA and member lines. Every line starts with the progressive number and T
    ''' or D, so readers can regroup lines by block and type.
    ''' </summary>
    Public Sub StampaAccertamento(ByVal sw As StreamWriter, ByVal progressivo As Integer, _
                                   ByVal rigDenuncia As DataRow, ByVal tblNucleoFamiliare As DataTable, ByVal tblRedditiImponibiliTotali As DataTable, _
                                   ByVal sommaReddito As Integer, ByVal valoreOltreEsenzione As Integer, ByVal rimosseDichiarazioni As Boolean, _
                                   ByVal rimosse770 As Boolean, ByVal annoVerifica As String, _
                                   ByVal numeroComponentiNucleo As Integer, ByVal lstCF As List(Of String))
        ' Stays empty when the household table is Nothing or has no rows, which is the case for
        ' contributors not found in the registry.
        Dim numeroFamiglia As String = ""
        Dim testoRitornoDaLavorare As String
        ' The family number shown in the DENTAR line is taken from the first member row. Every row
        ' came from one family-number query, so any row would give the same value.
        If Not tblNucleoFamiliare Is Nothing AndAlso tblNucleoFamiliare.Rows.Count > 0 Then
            numeroFamiglia = tblNucleoFamiliare.Rows(0)("ANA_NUM_FAM").ToString
        End If
        'INTESTAZIONE
        sw.WriteLine(Fn.FormattaValoreCsv(progressivo.ToString) & ";T;" & "DENTAR" & _
                    "; " & "ANNO DEN.;COD.CONTR.;C.F. DICHIARANTE;COGNOME;NOME;RAG.SOCIALE;NUM.DENUNCIA;Data Denuncia;Data Var.Denuncia;Data Fine;Nucleo" & _
                    ";N°Comp." & _
                     "Nucleo" & _
                    ";Somma Redditi;Valore Oltre;" & _
                    "Rimosse dichiarazioni;" & _
                    "Rimosse 770;")
        'VALORI
        sw.WriteLine(Fn.FormattaValoreCsv(progressivo.ToString) & ";D;" & "DENTAR" & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("AnnoDenuncia").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("CodiceContribuenteTARSU").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("CodiceFiscale").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("Cognome").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("Nome").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("RagioneSociale").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("NumeroDenuncia").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("FDataDenuncia").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("FDataVariazioneDenuncia").ToString) & _
                     ";" & Fn.FormattaValoreCsv(rigDenuncia("FDataFineDenuncia").ToString) & _
                     ";" & Fn.FormattaValoreCsv(numeroFamiglia) & _
                     ";" & Fn.FormattaValoreCsv(numeroComponentiNucleo) & _
                     ";" & Fn.FormattaValoreCsv(sommaReddito) & _
                     ";" & Fn.FormattaValoreCsv(valoreOltreEsenzione) & _
                     ";" & Fn.FormattaValoreCsv(IIf(rimosseDichiarazioni, "S", "N")) & _
                     ";" & Fn.FormattaValoreCsv(IIf(rimosse770, "S", "N")) & ";")

        'INTESTAZIONE
        sw.WriteLine(Fn.FormattaValoreCsv(progressivo.ToString) & ";T;" & "ANAGRA" & _
            ";" & _
            "Nucleo ;Cod.Fiscale;Cognome;Nome;Indirizzo Storico;Indirizzo Residenza;Data nasc.;Data morte;Modello;Quadro;Valore reddito;Tipo sog.;" & _
            "Data Canc.;" & _
             "Data Cambio")



        'iterazione sui componenti del nucleo
        For Each cf As String In lstCF
            ' Becomes True once this member has at least one income line, so the fallback line
            ' below is written only for members without income rows.
            Dim daAllegare As Boolean = False
            Dim codNucleo As String = ""
            Dim cognome As String = ""
            Dim nome As String = ""
            Dim dataDiNascita As String = ""
            Dim indirizzoResidenza As String = ""
            Dim indirizzoStorico As String = ""
            Dim dataMorte As String = ""
            Dim codPosizione As String = ""
            Dim dataCancellazione As String = ""
            Dim dataCambioIndirizzo As String = ""

            ' With a household table, registry details come from the first row whose code equals
            ' this member's. A code with no matching row leaves all fields empty.
            If Not tblNucleoFamiliare Is Nothing Then
                'ricerca dati anagrafici
                For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
                    If tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString = cf Then
                        codNucleo = tblNucleoFamiliare.Rows(i)("ANA_NUM_FAM").ToString
                        cognome = tblNucleoFamiliare.Rows(i)("ANA_COGNOME").ToString
                        nome = tblNucleoFamiliare.Rows(i)("ANA_NOME").ToString
                        dataDiNascita = tblNucleoFamiliare.Rows(i)("FANA_DATA_NAS").ToString
                        dataMorte = tblNucleoFamiliare.Rows(i)("FANA_DATA_MOR").ToString
                        codPosizione = CodificaDescrizioneCodPosizione(tblNucleoFamiliare.Rows(i)("ANA_COD_POSIZIONE").ToString)
                        dataCancellazione = tblNucleoFamiliare.Rows(i)("FANA_DATA_CANC").ToString
                        dataCambioIndirizzo = tblNucleoFamiliare.Rows(i)("FANA_DATA_PROT_CB_ABIT").ToString
                        indirizzoResidenza = tblNucleoFamiliare.Rows(i)("IndirizzoResidenza").ToString
                        indirizzoStorico = tblNucleoFamiliare.Rows(i)("IndirizzoStorico").ToString
                        Exit For
                    End If
                Next
            Else
                ' Without a registry table the list holds only the contributor. The name and birth
                ' date are then taken from the declaration's own contributor record when the codes
                ' match.
                If rigDenuncia("CodiceFiscale").ToString = cf Then
                    cognome = rigDenuncia("Cognome").ToString
                    nome = rigDenuncia("Nome").ToString
                    dataDiNascita = rigDenuncia("FDataNascita").ToString
                End If
            End If
            ' Template for one member line. The three ç-delimited markers are filled per income
            ' row below, so the registry fields are formatted once per member rather than once per
            ' income line.
            testoRitornoDaLavorare = Fn.FormattaValoreCsv(progressivo.ToString) & ";D;" & "ANAGRA" & _
                      ";" & Fn.FormattaValoreCsv(codNucleo) & _
                      ";" & Fn.FormattaValoreCsv(cf) & _
                      ";" & Fn.FormattaValoreCsv(cognome) & _
                      ";" & Fn.FormattaValoreCsv(nome) & _
                      ";" & Fn.FormattaValoreCsv(indirizzoStorico) & _
                      ";" & Fn.FormattaValoreCsv(indirizzoResidenza) & _
                      ";" & Fn.FormattaValoreCsv(dataDiNascita) & _
                      ";" & Fn.FormattaValoreCsv(dataMorte) & _
                      ";" & "çMODELLOç" & _
                                    ";" & "çQUADROç" & _
                                    ";" & "çVALORE_REDDITOç" & _
                      ";" & Fn.FormattaValoreCsv(codPosizione) & _
                      ";" & Fn.FormattaValoreCsv(dataCancellazione) & _
                      ";" & Fn.FormattaValoreCsv(dataCambioIndirizzo)


            ' Writes one line per income row of this member. A member with three qualifying return
            ' lines therefore appears on three lines that differ only in model, line code and
            ' value.
            For j As Integer = 0 To tblRedditiImponibiliTotali.Rows.Count - 1
                If tblRedditiImponibiliTotali.Rows(j)("CodiceFiscale").ToString = cf Then
                    ' The model code is turned into its label, and the line code goes through
                    ' ReplacePrefissoQuadro before being placed in the template.
                    Dim rigaToAdd As String = testoRitornoDaLavorare.Replace("çMODELLOç", Fn.FormattaValoreCsv(CodificaDescrizioneModello(tblRedditiImponibiliTotali.Rows(j)("TipoModello").ToString))).Replace _
                    ("çQUADROç", Fn.FormattaValoreCsv(DichiarazioniRedditiSintetiche.ReplacePrefissoQuadro(tblRedditiImponibiliTotali.Rows(j)("CodiceQuadro").ToString))).Replace _
                    ("çVALORE_REDDITOç", Fn.FormattaValoreCsv(tblRedditiImponibiliTotali.Rows(j)("ValoreQuadro").ToString))
                    sw.WriteLine(rigaToAdd)
                    daAllegare = True
                End If
            Next
            ' A member with no income rows still gets one line, with the three income fields left
            ' empty, so every household member appears in the block.
            If Not daAllegare Then
                Dim rigaToAdd As String = testoRitornoDaLavorare.Replace("çMODELLOç", "").Replace _
                ("çQUADROç", "").Replace _
                ("çVALORE_REDDITOç", "")
                sw.WriteLine(rigaToAdd)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Turns registry position codes into short labels. Any code not listed here, including an
    ''' empty one, is returned unchanged.
    ''' </summary>
    Public Function CodificaDescrizioneCodPosizione(ByVal cod As String)
        Select Case cod
            Case "10"
                Return "Residente"
            Case "30"
                Return "Canc.APR"
            Case "40"
                Return "Iscr.AIRE"
            Case "60"
                Return "Canc.AIRE"
            Case Else
                Return cod
        End Select
    End Function
    ''' <summary>
    ''' Labels the three model codes used by the filters: "U", "3" and "S". Other values pass
    ''' through unchanged, so an unknown code still shows up in the output.
    ''' </summary>
    Public Function CodificaDescrizioneModello(ByVal tipoModello As String) As String
        Select Case tipoModello
            Case "U"
                Return "UNICO"
            Case "3"
                Return "730"
            Case "S"
                Return "770"
            Case Else
                Return tipoModello
        End Select
    End Function
    ''' <summary>
    ''' Returns every exemption or reduction type ordered by code. Like OttieniDatiCatastoTerreni,
    ''' it runs without passing ConnessionUtilizzare.
    ''' </summary>
    Public Function OttieniTipiEsenzione() As DataTable
        Dim dtTipiEsenzione As DataTable = Nothing

        DB.ExecQry("SELECT * FROM ENT_TARSUTipiEsenzione ORDER BY TipoEsenzioneRiduzione ", dtTipiEsenzione)

        Return dtTipiEsenzione
    End Function
    ''' <summary>
    ''' Only raises the flag. The running AvviaVerifica stops after it finishes writing the current
    ''' declaration, and closes its files and connection before returning.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' Raised once per declaration at the start of its pass, before filtering. Handlers can read
    ''' ProgressoCorrente against NumeroRecordElaborare to show a fraction.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato
    ''' <summary>
    ''' Current 1-based position in the declaration list during a run. After a complete run it
    ''' equals NumeroRecordElaborare.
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
    ''' Set once per run to the number of declarations returned by the query, before the first
    ''' progress event is raised.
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
    ''' Number of blocks written to the above-threshold file so far. It is also the progressive
    ''' number of the last block written there.
    ''' </summary>
    Public Property NumeroDenunceRedditoSuperiore() As Integer
        Get
            Return mNumeroDenunceRedditoSuperiore
        End Get
        Set(ByVal value As Integer)
            mNumeroDenunceRedditoSuperiore = value
        End Set
    End Property
    ''' <summary>
    ''' Number of blocks written to the below-threshold file so far. Declarations skipped by the
    ''' member-count filter or lost to errors are not included.
    ''' </summary>
    Public Property NumeroDenunceRedditoInferiore() As Integer
        Get
            Return mNumeroDenunceRedditoInferiore
        End Get
        Set(ByVal value As Integer)
            mNumeroDenunceRedditoInferiore = value
        End Set
    End Property
    ''' <summary>
    ''' Reset to zero at the start of AvviaVerifica. Nothing else in this class assigns it.
    ''' </summary>
    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' Handlers take no arguments, so progress has to be read from this object's properties inside
    ''' the handler.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

End Class
