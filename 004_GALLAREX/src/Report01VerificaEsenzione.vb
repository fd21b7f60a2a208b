' Selects denuncia rows that carry an exemption or reduction type. For each one it collects the
' declarant's household from the residents registry, the household's incomes from tax declarations
' and their buildings and land from the cadastre, then writes the case to one of two
' semicolon-separated report files. AvviaVerificaEsenzione drives the run and calls the lookups in
' a fixed order, because the household fiscal-code list built first feeds every later query. Cases
' whose adult income exceeds the threshold go to the _ACCERTARE file through StampaAccertamento;
' the rest go to the _VERIFICARE file through ControllaVerifica, which also checks other
' databases. Counters are public properties reset at each run, an event fires once per
' declaration, and Annulla sets a flag that the loop checks to stop early.
Imports GALLAREX.Dichiarazioni.DB

''' <summary>
''' An instance holds per-run state (the connection, the counters and the cancel flag), so two runs
''' on the same instance at once would share and overwrite these values.
''' </summary>
Public Class Report01VerificaEsenzione

    ''' <summary>
    ''' Working record used only by OttieniRedditiUltimeDichiarazioni. There is one instance per
    ''' pair of declarant fiscal code and CodiceFiscaleSostituto value, holding the last
    ''' IdentificativoTelematico met for that pair while the sorted income rows are scanned. All
    ''' three fields are stored trimmed and upper-cased when the record is created.
    ''' </summary>
    Public Class DatiUltimaDichiarazione
        Public CFSoggetto As String
        Public IdentificativoTelematico As String
        Public CFSostitutoImposta As String
    End Class

    ''' <summary>
    ''' Connection shared by the queries of a run. AvviaVerificaEsenzione replaces it with
    ''' DB.GetNewConnection at the start and closes it on each exit path (search failure,
    ''' cancellation, normal end). The registry, income and other-database lookups pass it to
    ''' DB.ExecQry, while the two cadastre queries and OttieniTipiEsenzione call DB.ExecQry without
    ''' it.
    ''' </summary>
    Private mConnessioneUtilizzare As System.Data.Common.DbConnection
    Public Property ConnessionUtilizzare() As System.Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As System.Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Main entry point. A blank string turns off each optional filter (exemption type, letter
    ''' range, fiscal code, dates, cadastre import ids). redditoImportoMaxEsenzione goes through
    ''' cnInt at every comparison. annoRedditi must be one of the years FiltraRedditiImponibili
    ''' handles; otherwise every declaration whose household has income rows ends in the error log.
    ''' fileOutput must end in a four-character extension such as ".csv", because both report names
    ''' are made by inserting a suffix before its last four characters.
    ''' </summary>
    Public Sub AvviaVerificaEsenzione(ByVal annoDenuncia As String,
                                      ByVal redditoImportoMaxEsenzione As String,
                                      ByVal tipoEsenzione As String,
                                      ByVal letteraDa As String,
                                      ByVal letteraA As String,
                                      ByVal codFiscale As String,
                                      ByVal filtroIDFlussoCatastoFabbricati As String,
                                      ByVal filtroIDFlussoCatastoTerreni As String,
                                      ByVal dataDenuncia As String,
                                      ByVal dataFineDenuncia As String,
                                      ByVal annoRedditi As String,
                                      ByVal annoNucleoFamiliare As String,
                                      ByVal fileOutput As String)

        'In base ai parametri specificati cerca le denunce del comune, poi per ogni denuncia verifica le esenzioni
        Dim tbl As System.Data.DataTable
        ' Only tblNucleoFamiliareRedditi needs a real table at this point, because the loop calls
        ' Clear on it before its first assignment; the other tables are set to Nothing for each
        ' declaration.
        Dim tblNucleoFamiliareRedditi As System.Data.DataTable = New System.Data.DataTable
        Dim tblNucleoFamiliareCatastoFabbricati As System.Data.DataTable = New System.Data.DataTable
        Dim tblNucleoFamiliareCatastoTerreni As System.Data.DataTable = New System.Data.DataTable
        ' Whole-unit sums, since every quadro value passes through cnInt. redditoTotaleImponibile
        ' is passed ByRef to FiltraRedditiImponibili, which only adds to it, so it must be zeroed
        ' for each declaration.
        Dim redditoTotaleImponibile As Integer
        Dim valoreOltreEsenzione As Integer
        Dim tblNucleoFamiliare As System.Data.DataTable
        Dim lstCFNucleoFamiliare As New List(Of String)
        Dim messaggioVerifica As String
        Dim nucleoFamiliareValido As Boolean
        Dim rimosseDichiarazioni As Boolean
        Dim rimosse770 As Boolean
        Dim nucleoFamiliareSoggettoAttivoDefunto As Boolean
        Dim descSoggettoUnicoOccupante As String
        Dim descSoggettoUltraottantenne As String
        Dim impossibileContinuare As Boolean

        ' Example: fileOutput "esenzioni.csv" gives "esenzioni_ACCERTARE.csv" here and
        ' "esenzioni_VERIFICARE.csv" on the next line. A name shorter than four characters makes
        ' Insert throw before any file is opened. Both writers truncate existing files and are
        ' created before the connection is opened, so a failed search still leaves two empty
        ' reports.
        Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_ACCERTARE"))
        Dim swVerificare As System.IO.StreamWriter = New System.IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_VERIFICARE"))
        ' The error log has a relative name, so it is written to the process's current directory.
        ' The timestamp, to the second, keeps each run's log separate unless two runs start within
        ' the same second.
        Dim swLogErroriForm As System.IO.StreamWriter = New System.IO.StreamWriter(String.Format("report1Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss")))

        ' Cleared before any work so that an Annulla left over from an earlier run on the same
        ' instance does not stop this run at its first declaration.
        mElaborazioneAnnullata = False
        ' Only the connection and the search are guarded here. On failure the writers and the
        ' connection are closed and the exception is rethrown to the caller, leaving the report
        ' files empty. Failures inside the loop are handled per declaration instead.
        Try
            ConnessionUtilizzare = DB.GetNewConnection()

            tbl = RicercaDenunceAccertare(tipoEsenzione, annoDenuncia, letteraDa, letteraA, codFiscale, dataDenuncia, dataFineDenuncia)
        Catch
            sw.Close()
            swVerificare.Close()
            swLogErroriForm.Close()
            ' The null check covers a failure inside GetNewConnection: the property then still
            ' holds whatever an earlier run left there, which is Nothing on a fresh instance.
            If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try


        'Avvio dell'elaborazione
        ProgressoCorrente = 0
        ' All counters start from zero on each run and are read from outside through the
        ' properties. NumeroRecordElaborare is the total that ProgressoCorrente moves toward.
        NumeroErrori = 0
        NumeroRecordElaborare = tbl.Rows.Count
        NumeroEsenzioniNonValide = 0
        NumeroEsenzioniVerificare = 0
        ProgressivoVerifica = 0
        ' Each declaration runs in its own Try. A failing row is counted in NumeroErrori and
        ' logged with its index, year, number and contributor code, and the loop goes on to the
        ' next row.
        For i As Integer = 0 To tbl.Rows.Count - 1
            Try
                ' The counter rises and the event fires before the cancel check, so a handler that
                ' calls Annulla stops the run within this same iteration. The cancelled row is
                ' counted in ProgressoCorrente but not processed.
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()
                If ElaborazioneAnnullata Then
                    swLogErroriForm.Close()
                    sw.Close()
                    swVerificare.Close()
                    ConnessionUtilizzare.Close()
                    ' Exit Sub skips the closing code after the loop, which is why all three
                    ' writers and the connection are closed here as well.
                    Exit Sub
                End If

                ' Every per-declaration variable is reset because they are declared outside the
                ' loop and several are filled ByRef by the helpers. Without the reset, values from
                ' one declaration would reach the next declaration's report.
                redditoTotaleImponibile = 0
                valoreOltreEsenzione = 0
                tblNucleoFamiliare = Nothing
                tblNucleoFamiliareRedditi.Clear()
                tblNucleoFamiliareCatastoFabbricati = Nothing
                tblNucleoFamiliareCatastoTerreni = Nothing
                lstCFNucleoFamiliare = New List(Of String)
                messaggioVerifica = ""
                nucleoFamiliareValido = False
                rimosseDichiarazioni = False
                rimosse770 = False
                nucleoFamiliareSoggettoAttivoDefunto = False
                descSoggettoUnicoOccupante = ""
                descSoggettoUltraottantenne = ""
                impossibileContinuare = False

                ' A declaration with no fiscal code cannot be matched in the registry, income or
                ' cadastre. It goes straight to the _VERIFICARE file with the denuncia columns and
                ' a single contributor line, and impossibileContinuare skips all further checks.
                If tbl.Rows(i).Item("CodiceFiscale").ToString.Trim = "" Then
                    ' Incremented before printing because StampaVerifica prefixes every line of
                    ' the block with the current ProgressivoVerifica.
                    ProgressivoVerifica += 1
                    StampaVerifica(swVerificare, tbl.Rows(i), Nothing, Nothing, Nothing, redditoTotaleImponibile, valoreOltreEsenzione, "Codice fiscale del soggetto denunciante non disponibile",
                                   rimosseDichiarazioni, rimosse770, nucleoFamiliareSoggettoAttivoDefunto, tblNucleoFamiliareCatastoFabbricati, tblNucleoFamiliareCatastoTerreni, annoDenuncia,
                                   descSoggettoUnicoOccupante, descSoggettoUltraottantenne)
                    impossibileContinuare = True
                End If

                'Il nucleo familiare serve per ogni verifica;
                'Sia gli immobili che reddituale
                If Not impossibileContinuare Then

                    ' Must run first: it fills tblNucleoFamiliare and lstCFNucleoFamiliare, which
                    ' the age labels, the cadastre queries, the death check and the income query
                    ' all read. When the declarant is not in the registry for annoNucleoFamiliare,
                    ' the table stays Nothing and the list holds only the declarant's fiscal code.
                    OttieniNucleoFamiliare(tbl.Rows(i).Item("CodiceFiscale").ToString, annoNucleoFamiliare, tblNucleoFamiliare, lstCFNucleoFamiliare, nucleoFamiliareValido, messaggioVerifica)

                    Dim annoVerifica As String
                    ' Reference year for the age labels, taken from the first non-blank of:
                    ' annoDenuncia; the year of dataDenuncia if it passes Fn.IsDate as a full
                    ' date; the same for dataFineDenuncia; annoRedditi. Example: a blank
                    ' annoDenuncia and a valid dataDenuncia in 2008 give "2008". Only
                    ' VerificaAltreAgevolazioniNucleoFamiliare uses this derived year; the
                    ' printers later receive annoDenuncia itself.
                    annoVerifica = annoDenuncia
                    If annoVerifica.Trim = "" AndAlso Fn.IsDate(dataDenuncia, Fn.FormatoData.Completo) Then
                        annoVerifica = cnDate(dataDenuncia).Year.ToString
                    End If
                    If annoVerifica.Trim = "" AndAlso Fn.IsDate(dataFineDenuncia, Fn.FormatoData.Completo) Then
                        annoVerifica = cnDate(dataFineDenuncia).Year.ToString
                    End If
                    If annoVerifica.Trim = "" Then annoVerifica = annoRedditi
                    'determinazioni agevolazioni di abitazione principale su 1 solo soggetto occupante
                    VerificaAltreAgevolazioniNucleoFamiliare(tblNucleoFamiliare, annoVerifica, tbl.Rows(i).Item("CodiceFiscale").ToString, descSoggettoUnicoOccupante, descSoggettoUltraottantenne)


                    'Lista del catasto
                    tblNucleoFamiliareCatastoFabbricati = OttieniDatiCatastoFabbricati(lstCFNucleoFamiliare, filtroIDFlussoCatastoFabbricati)
                    ' Both cadastre lookups search every fiscal code in the household list, so the
                    ' report shows property held by any member, not only by the declarant. Blank
                    ' filter strings search all cadastre imports.
                    tblNucleoFamiliareCatastoTerreni = OttieniDatiCatastoTerreni(lstCFNucleoFamiliare, filtroIDFlussoCatastoTerreni)

                    'Verifica se il soggetto è defunto
                    nucleoFamiliareSoggettoAttivoDefunto = SoggettoAttivoDefunto(tblNucleoFamiliare, tbl.Rows(i).Item("CodiceFiscale").ToString)

                    'Lista dei redditi
                    tblNucleoFamiliareRedditi = OttieniRedditiPersone(lstCFNucleoFamiliare, annoRedditi, rimosseDichiarazioni, rimosse770)
                    ' OttieniRedditiPersone returns the raw quadro rows after dropping superseded
                    ' declarations and 770 rows shadowed by a 730 or Unico, and it sets the two
                    ' flags shown in the report. FiltraRedditiImponibili then keeps only the
                    ' quadri listed for annoRedditi from members aged 18 or more and adds their
                    ' values into redditoTotaleImponibile.
                    tblNucleoFamiliareRedditi = FiltraRedditiImponibili(tblNucleoFamiliareRedditi, annoRedditi, redditoTotaleImponibile)

                    ' Amount above the threshold, never negative. Example: a total of 12500 with
                    ' redditoImportoMaxEsenzione "10000" gives 2500; a total of 9000 gives 0.
                    valoreOltreEsenzione = redditoTotaleImponibile - cnInt(redditoImportoMaxEsenzione)
                    If valoreOltreEsenzione < 0 Then valoreOltreEsenzione = 0

                    'Verifica le esenzioni
                    If redditoTotaleImponibile > cnInt(redditoImportoMaxEsenzione) And nucleoFamiliareValido Then
                        'esenzioni da stampare in accertare
                        NumeroEsenzioniNonValide += 1
                        ' NumeroEsenzioniNonValide is incremented before the call because
                        ' StampaAccertamento uses it as the block number on every line it writes
                        ' to _ACCERTARE.
                        StampaAccertamento(sw, tbl.Rows(i), tblNucleoFamiliare, tblNucleoFamiliareRedditi, redditoTotaleImponibile, valoreOltreEsenzione,
                                           rimosseDichiarazioni, rimosse770, nucleoFamiliareSoggettoAttivoDefunto, tblNucleoFamiliareCatastoFabbricati, tblNucleoFamiliareCatastoTerreni, annoDenuncia,
                                           descSoggettoUnicoOccupante, descSoggettoUltraottantenne)
                    Else
                        'Verifiche da fare da parte dell'utente
                        If Not nucleoFamiliareValido Then AccodaMessaggio(messaggioVerifica, "Nucleo familiare non valido")
                        ' In this branch, income above the threshold can only occur together with
                        ' an invalid household, because the If above took every other such case.
                        ' AccodaMessaggio then joins the two notes with ";".
                        If redditoTotaleImponibile > cnInt(redditoImportoMaxEsenzione) Then AccodaMessaggio(messaggioVerifica, "Redditi superano esenzione")
                        ' ControllaVerifica checks the other databases, may add to its own copy of
                        ' messaggioVerifica (passed ByVal), advances ProgressivoVerifica and
                        ' prints the block to _VERIFICARE.
                        ControllaVerifica(swVerificare, tbl.Rows(i), tblNucleoFamiliare, tblNucleoFamiliareRedditi, redditoTotaleImponibile, valoreOltreEsenzione,
                                          messaggioVerifica, rimosseDichiarazioni, rimosse770, nucleoFamiliareSoggettoAttivoDefunto, tblNucleoFamiliareCatastoFabbricati, tblNucleoFamiliareCatastoTerreni,
                                          annoDenuncia, descSoggettoUnicoOccupante, descSoggettoUltraottantenne)
                    End If
                End If

            Catch ex As Exception
                ' Lines already written for a failed row stay in the report file. For example, a
                ' denuncia header printed before a later line threw remains, without the rest of
                ' its block.
                NumeroErrori += 1
                swLogErroriForm.WriteLine("Errore durante l'elaborazione della denuncia " & i.ToString & " Anno:" & tbl.Rows(i).Item("AnnoDenuncia").ToString & ", N°: " & tbl.Rows(i).Item("NumeroDenuncia").ToString & ", Cod.Cotribuente " & tbl.Rows(i).Item("CodiceContribuenteTARSU").ToString & ", Err:" & ex.Message)
            End Try
        Next
        ' Normal end: closing the writers flushes their buffers, so the report files are complete
        ' only from this point on.
        swLogErroriForm.Close()
        sw.Close()
        swVerificare.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' True when the household table holds the given fiscal code (compared case-insensitively) with
    ''' a non-blank formatted death date in FANA_DATA_MOR. Returns False when the table is Nothing,
    ''' which is the case when the declarant was not found in the registry.
    ''' </summary>
    Function SoggettoAttivoDefunto(ByVal tblNucleoFamiliare As System.Data.DataTable, ByVal cfSoggAttivo As String) As Boolean
        If Not tblNucleoFamiliare Is Nothing Then
            For Each rigga As System.Data.DataRow In tblNucleoFamiliare.Rows
                If rigga("ANA_COD_FIS").ToString.ToLower = cfSoggAttivo.ToLower And rigga("FANA_DATA_MOR").ToString.Trim <> "" Then Return True
            Next
        End If
        Return False
    End Function

    'Dato un codice fiscale popola il nucleo familiare e la lista dei codici fiscali 
    Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String,
                               ByVal anno As String,
                               ByRef tblNucleoFamiliare As System.Data.DataTable,
                               ByRef lstCF As List(Of String),
                               ByRef nucleoFamiliareValido As Boolean,
                               ByRef messaggioVerifica As String)


        ' Looks up the declarant's family number in the registry for year anno, then loads all
        ' members with that number for the same year. Outputs are ByRef: the table is replaced
        ' only when the family is found, and lstCF is either appended to (not found) or replaced
        ' by a new list of the members' fiscal codes. When the fiscal code has several registry
        ' rows that year, only the first one is used.
        Dim tbl As System.Data.DataTable = Nothing
        Dim sql As String

        'Anagrafe
        sql = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        sql = sql & " FROM     ENT_AnagrafeResidenti "
        sql = sql & " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        sql = sql & "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
        ' A blank family number counts the same as no registry row, because without it the
        ' household cannot be loaded. Only the declarant is then searched, and a note is queued
        ' for the _VERIFICARE report.
        If tbl.Rows.Count = 0 OrElse tbl.Rows(0).Item("ANA_NUM_FAM").ToString.Trim = "" Then
            lstCF.Add(codFiscaleContribuente)
            AccodaMessaggio(messaggioVerifica, "Soggetto non presente in anagrafica")
        Else
            tblNucleoFamiliare = RicercaNucleoFamiliare(tbl.Rows(0).Item("ANA_NUM_FAM").ToString, anno)
            ' The fiscal-code list is built after the table has been given to
            ' AnagrafeValidaService.RimuoviConviventi, so the list and the printed household both
            ' reflect whatever that call leaves in the table.
            AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
            lstCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If

        nucleoFamiliareValido = True

    End Sub

    ''' <summary>
    ''' Appends a note to a ";"-separated message. Example: starting from "", adding "A" gives "A",
    ''' and then adding "B" gives "A;B".
    ''' </summary>
    Sub AccodaMessaggio(ByRef mess As String, ByVal valoraAccodare As String)
        If mess <> "" Then mess &= ";"
        mess &= valoraAccodare
    End Sub

    ''' <summary>
    ''' Sets two labels that are printed on every report line of the case: the household size, and
    ''' how many members are 80 or older in annoVerifica. A Nothing table means the declarant was
    ''' not found in the registry.
    ''' </summary>
    Sub VerificaAltreAgevolazioniNucleoFamiliare(ByVal tblNucleoFamiliare As System.Data.DataTable,
                                                 ByVal annoVerifica As String,
                                                 ByVal cf As String,
                                                 ByRef descSoggettoUnicoOccupante As String,
                                                 ByRef descSoggettoUltraottantenne As String)

        'ELENCO STATI COMPORTATIVI
        'UNICO COMPONENTE NUCLEO 
        'PIU COMPONENTI NUCLEO
        'SOGGETTO NON TROVATO IN ANAGRAFE 

        'ELENCO STATI COMPORTATIVI
        'TUTTI ULTRAOTTANTENNI
        'MOLTI ULTRAOTTANTENNI
        'UNICO ULTRAOTTANTENNE
        'NESSUN ULTRAOTTANTENNE
        descSoggettoUnicoOccupante = ""
        descSoggettoUltraottantenne = ""
        'Indica se il componente del gruppo è unico e comporta quindi che l'immobile sia abitazione principale
        If tblNucleoFamiliare Is Nothing OrElse tblNucleoFamiliare.Rows.Count = 0 Then
            descSoggettoUnicoOccupante = "SOGGETTO NON TROVATO IN ANAGRAFE"

        ElseIf tblNucleoFamiliare.Rows.Count = 1 Then
            descSoggettoUnicoOccupante = "UNICO COMPONENTE NUCLEO"
        ElseIf tblNucleoFamiliare.Rows.Count > 1 Then
            descSoggettoUnicoOccupante = "PIU COMPONENTI NUCLEO"
        End If

        Dim annoNascita As Integer
        ' The declarant's age is taken from the fiscal code: characters 7-8 are read as a year in
        ' the 1900s when after the current two-digit year, otherwise in the 2000s. Example: "45"
        ' with annoVerifica "2009" gives 2009 - 1945 = 64, so the value is an age, not a birth year. It is computed on every call, before the household branch.
        ' A trimmed CF shorter than 8 characters therefore raises ArgumentOutOfRangeException even
        ' when the household table would be used, and the denuncia ends in the error log.
        annoNascita = cnInt(annoVerifica) - cnInt(If(cnInt(cf.Trim.Substring(6, 2)) > Date.Today.Year Mod 100, "19", "20") & cf.Trim.Substring(6, 2))
        ' With no household table, the age derived from the declarant's fiscal code decides alone,
        ' with 80 inclusive: an age of 80 gives UNICO ULTRAOTTANTENNE, and 79 gives NESSUN
        ' ULTRAOTTANTENNE.
        If tblNucleoFamiliare Is Nothing OrElse tblNucleoFamiliare.Rows.Count = 0 Then
            If annoNascita >= 80 Then
                descSoggettoUltraottantenne = "UNICO ULTRAOTTANTENNE"
            Else
                descSoggettoUltraottantenne = "NESSUN ULTRAOTTANTENNE"
            End If
        Else
            'Verifica la presenza di ultraottantenni
            Dim numeroUltraOttantenni As Integer = 0
            ' Each member's age is annoVerifica minus the birth year, ignoring month and day.
            ' Example: annoVerifica "2009" and a member born in 1929 give 80, so that member
            ' counts; a member born in 1930 gives 79 and does not.
            For Each rigga As System.Data.DataRow In tblNucleoFamiliare.Rows
                If cnInt(annoVerifica) - cnDate(rigga("FANA_DATA_NAS").ToString).Year >= 80 Then numeroUltraOttantenni = numeroUltraOttantenni + 1
            Next
            ' Tested first, so a one-member household whose member is 80 or older is labelled
            ' TUTTI, not UNICO; UNICO here means exactly one such member in a larger household.
            ' The zero-member case never reaches this test because it is handled above.
            If numeroUltraOttantenni = tblNucleoFamiliare.Rows.Count Then
                descSoggettoUltraottantenne = "TUTTI ULTRAOTTANTENNI"
            ElseIf numeroUltraOttantenni > 1 Then
                descSoggettoUltraottantenne = "MOLTI ULTRAOTTANTENNI"
            ElseIf numeroUltraOttantenni = 1 Then
                descSoggettoUltraottantenne = "UNICO ULTRAOTTANTENNE"
            Else
                descSoggettoUltraottantenne = "NESSUN ULTRAOTTANTENNE"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds and runs the search for declarations to check, joining each declaration to its
    ''' contributor record to get the fiscal code and name. Every blank argument drops its filter
    ''' except tipoEsenzione, whose blank value still limits the result to declarations with a
    ''' non-empty exemption type. Rows come back ordered by contributor surname and name, which
    ''' becomes the processing and report order.
    ''' </summary>
    Function RicercaDenunceAccertare(ByVal tipoEsenzione As String,
                                     ByVal filtroAnnoDenuncia As String,
                                     ByVal letteraDa As String,
                                     ByVal letteraA As String,
                                     ByVal codFiscale As String,
                                     ByVal dataDenuncia As String,
                                     ByVal dataFineDenuncia As String) As System.Data.DataTable
        Dim tbl As System.Data.DataTable = Nothing
        Dim sql As String

        ' The F-prefixed aliases are dates formatted by DB.fDateR; the printers read these exact
        ' column names from the row.
        sql = "  SELECT  ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUDenunce.NumeroDenuncia,ENT_TARSUDenunce.CodiceContribuenteTARSU," & DB.fDateR("ENT_TARSUDenunce.DataDenuncia") & " FDataDenuncia," & DB.fDateR("ENT_TARSUDenunce.DataVariazioneDenuncia") & " AS FDataVariazioneDenuncia ," & DB.fDateR("ENT_TARSUDenunce.DataFineDenuncia") & " AS FDataFineDenuncia,  "
        sql = sql & "        ENT_TARSUDenunce.DescrizioneVecchiaVariazioneCessazione,ENT_TARSUDenunce.CodiceOggetto,ENT_TARSUDenunce.SuperficieDichiarata,ENT_TARSUDenunce.SuperficieAccertata,ENT_TARSUDenunce.AttivitaEconomica,ENT_TARSUDenunce.DescrizioneAttivita,"
        sql = sql & "        ENT_TARSUDenunce.NumeroOccupanti,ENT_TARSUDenunce.TipoEsenzioneRiduzione,ENT_TARSUDenunce.DescrizioneEsenzioneRiduzione,"
        sql = sql & "        ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome,ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome," & DB.fDateR("ENT_TARSUAnagraficheContribuenti.DataNascita") & " FDataNascita "
        sql = sql & " FROM ENT_TARSUDenunce "
        sql = sql & "        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU= ENT_TARSUAnagraficheContribuenti.CodiceContribuente "
        ' 1=1 lets each optional condition below begin with AND, whichever of them are present.
        sql = sql & " WHERE 1=1 "

        ' Exact-date matches: these keep only declarations whose start or end date equals the
        ' given value, not a range.
        If dataDenuncia.Trim <> "" Then
            sql = sql & " AND DataDenuncia=" & DB.fDateCmp(dataDenuncia)
        End If
        If dataFineDenuncia.Trim <> "" Then
            sql = sql & " AND DataFineDenuncia=" & DB.fDateCmp(dataFineDenuncia)
        End If

        If tipoEsenzione.Trim <> "" Then
            sql = sql & "        AND TipoEsenzioneRiduzione= " & DB.fStr(tipoEsenzione)
        Else
            sql = sql & "        AND TipoEsenzioneRiduzione<>''"
        End If
        'Datat di denuncia in vigore nella parte dell'anno specificata
        If filtroAnnoDenuncia.Trim <> "" Then
            ' Keeps declarations in force for at least part of the year: changed in or before it,
            ' and ending in or after it or open-ended. Example: year 2008 keeps a declaration
            ' changed in 2006 and ending in 2009, or one with no end date. It drops one ending in
            ' 2007 and one changed in 2010.
            sql = sql & "        AND " & DB.fNum(filtroAnnoDenuncia) & " >=YEAR(DataVariazioneDenuncia)"
            sql = sql & "        AND (" & DB.fNum(filtroAnnoDenuncia) & " <=YEAR(DataFineDenuncia) OR DataFineDenuncia IS NULL )"
        End If
        If letteraDa.Trim <> "" Then
            ' The surname's leading letters, as many as typed, are compared with the bound as a
            ' word. Example: letteraDa "BE" keeps "CARLI", which sorts after "BE", and drops
            ' "BARBIERI". The comparison is after UPPER.
            sql = sql & " AND UPPER(" & Dichiarazioni.DB.Mid("Cognome", 1, letteraDa.Length) & ")>=" & DB.fStr(letteraDa.ToUpper())
        End If
        If letteraA.Trim <> "" Then
            ' The upper bound works the same way on as many leading letters as letteraA has.
            sql = sql & " AND UPPER(" & Dichiarazioni.DB.Mid("Cognome", 1, letteraA.Length) & ")<=" & DB.fStr(letteraA.ToUpper())
        End If
        If codFiscale.Trim <> "" Then
            ' Substring match: "%" is added on both sides, so a partial fiscal code selects every
            ' contributor whose code contains it.
            sql = sql & " AND ENT_TARSUAnagraficheContribuenti.CodiceFiscale LIKE " & DB.fStr("%" + codFiscale + "%")
        End If

        sql = sql & " ORDER BY ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome"
        DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns every registry row for the family number in the given year, one row per member.
    ''' Dates come back as formatted strings in the F-prefixed columns, which the callers compare
    ''' and print as text. IndirizzoResidenza comes from the person's most recent registry year,
    ''' while IndirizzoStorico is the address in the requested year, so the two differ when the
    ''' person later moved.
    ''' </summary>
    Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As System.Data.DataTable
        Dim tbl As System.Data.DataTable = Nothing
        Dim sql As String
        sql = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR,(SELECT TOP 1 ar.ANA_INDIRIZZO FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza,ANA_INDIRIZZO AS IndirizzoStorico "
        sql = sql & " FROM ENT_AnagrafeResidenti "
        sql = sql & " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        sql = sql & "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
        Return tbl
    End Function

    ''' <summary>
    ''' Loads every quadro row of every declaration filed, in the income flows of annoRedditi, by
    ''' any fiscal code in lisCF; an empty list makes the filter match nothing. AnnoNascita is the
    ''' first four characters of DataNascita and is later subtracted from annoRedditi as a year. The
    ''' sort by declarant, IdentificativoTelematico and quadro order is needed by
    ''' OttieniRedditiUltimeDichiarazioni, which treats the last identifier it meets as the latest.
    ''' </summary>
    Function OttieniRedditiPersone(ByVal lisCF As List(Of String), ByVal annoRedditi As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean) As System.Data.DataTable

        Dim tb As System.Data.DataTable = Nothing

        Dim sql As String

        sql = "  SELECT RDT_Flussi.Anno,RDT_Dichiarazioni.CodiceFiscaleDichiarante," & Dichiarazioni.DBRedditi.Mid("RDT_Dichiarazioni.DataNascita", 1, 4) & " AS AnnoNascita ,RDT_Dichiarazioni.TipoModello,RDT_Modelli.Descrizione AS DescrizioneModello,RDT_DichiarazioniQuadri.CodiceQuadro,RDT_DichiarazioniQuadri.ValoreContabile AS ValoreContabile,RDT_DichiarazioniQuadri.NumeroOrdine,RDT_Dichiarazioni.IdentificativoTelematico,CodiceFiscaleSostituto "
        sql = sql & " FROM RDT_Flussi"
        sql = sql & "     INNER JOIN RDT_Dichiarazioni ON RDT_Flussi.IDFlusso = RDT_Dichiarazioni.fIDFlusso"
        sql = sql & "     INNER JOIN RDT_DichiarazioniQuadri ON RDT_Dichiarazioni.IDDichiarazione=RDT_DichiarazioniQuadri.fIDDichiarazione  "
        sql = sql & "     LEFT JOIN  RDT_Modelli ON RDT_Dichiarazioni.TipoModello = RDT_Modelli.CodiceModello"

        sql = sql & " WHERE   RDT_Flussi.Anno= " & DB.fStr(annoRedditi)
        sql = sql & "        AND " & PreparaFiltroCF(lisCF, "RDT_Dichiarazioni.CodiceFiscaleDichiarante")

        sql = sql & " ORDER BY   RDT_Dichiarazioni.CodiceFiscaleDichiarante,IdentificativoTelematico,RDT_DichiarazioniQuadri.NumeroOrdine "
        DB.ExecQry(sql, tb, Me.ConnessionUtilizzare)

        ' Order matters: the 770 rows are removed first, so the latest-declaration pass works only
        ' on the rows that remain. Both flags are returned ByRef for the report.
        OttieniRedditiPriorità730Unico(tb, rimossi770)
        OttieniRedditiUltimeDichiarazioni(tb, rimosseDichiarazioni)

        Return tb

    End Function

    ''' <summary>
    ''' Removes each 770 row (TipoModello "S") whose declarant also has a 730 ("3") or Unico ("U")
    ''' row in the table. Example: for one fiscal code with rows S, S and 3, both S rows go and the
    ''' 3 row stays; a fiscal code with only S rows keeps them all. The outer loop runs backwards so
    ''' RemoveAt(i) only shifts rows already visited. The inner Exit For stops the use of index i
    ''' once its row is gone.
    ''' </summary>
    Sub OttieniRedditiPriorità730Unico(ByRef tbl As System.Data.DataTable, ByRef rimossi770 As Boolean)
        'Se è presente la dichiarazione 770 e la 730 viene rimossa la 770
        rimossi770 = False
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            If tbl.Rows(i).Item("TipoModello").ToString = "S" Then
                For in2 As Integer = 0 To tbl.Rows.Count - 1
                    If (tbl.Rows(in2).Item("TipoModello").ToString = "3" Or tbl.Rows(in2).Item("TipoModello").ToString = "U") And tbl.Rows(in2).Item("CodiceFiscaleDichiarante").ToString = tbl.Rows(i).Item("CodiceFiscaleDichiarante").ToString Then
                        tbl.Rows.RemoveAt(i)
                        rimossi770 = True
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub


    ''' <summary>
    ''' Keeps, for each pair of declarant and CodiceFiscaleSostituto, only the rows of the last
    ''' IdentificativoTelematico met in table order; with the sort from OttieniRedditiPersone, that
    ''' is the highest identifier. Pairs are compared trimmed and upper-cased. Example: one
    ''' declarant and one sostituto with identifiers T1, T1, T2 in that order keep only the T2 row
    ''' and set rimosseDichiarazioni. Rows with different CodiceFiscaleSostituto values are kept
    ''' side by side.
    ''' </summary>
    Sub OttieniRedditiUltimeDichiarazioni(ByRef tbl As System.Data.DataTable, ByRef rimosseDichiarazioni As Boolean)
        'Rimuove le dichiarazioni più vecchie (in caso di redditi), considerando solo le ultime
        rimosseDichiarazioni = False

        'Ottiene una lista di soggetti e di ultima dichiarazione
        Dim lstDatiUltimaDichiarazione As List(Of DatiUltimaDichiarazione) = New List(Of DatiUltimaDichiarazione)
        ' First pass: each later row of the same pair overwrites the stored identifier, so after
        ' the loop each entry holds the last one.
        For Each rigga As System.Data.DataRow In tbl.Rows
            Dim esisteSoggetto As Boolean = False
            For i As Integer = 0 To lstDatiUltimaDichiarazione.Count - 1
                If lstDatiUltimaDichiarazione(i).CFSoggetto.ToUpper = rigga("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And lstDatiUltimaDichiarazione(i).CFSostitutoImposta.ToUpper = rigga("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then

                    lstDatiUltimaDichiarazione(i).IdentificativoTelematico = rigga("IdentificativoTelematico").ToString.ToUpper
                    esisteSoggetto = True
                End If
            Next
            If Not esisteSoggetto Then
                Dim nuovaDichUltima As DatiUltimaDichiarazione = New DatiUltimaDichiarazione
                nuovaDichUltima.CFSoggetto = rigga("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
                nuovaDichUltima.IdentificativoTelematico = rigga("IdentificativoTelematico").ToString.Trim.ToUpper
                nuovaDichUltima.CFSostitutoImposta = rigga("CodiceFiscaleSostituto").ToString.Trim.ToUpper
                lstDatiUltimaDichiarazione.Add(nuovaDichUltima)
            End If
        Next
        'Cancella le dichiarazioni che non corrispondono a quelle dell'ultima dichiarazione per la persona
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            ' Second pass, run backwards so RemoveAt does not skip rows. daCancellare becomes True
            ' when the row matches its pair's last identifier, and only the rows left False are
            ' removed.
            Dim daCancellare As Boolean = False
            For Each rigga2 As DatiUltimaDichiarazione In lstDatiUltimaDichiarazione

                If rigga2.CFSoggetto.Trim.ToUpper = tbl.Rows(i).Item("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And _
                    rigga2.IdentificativoTelematico.Trim.ToUpper = tbl.Rows(i).Item("IdentificativoTelematico").ToString.Trim.ToUpper And _
                    rigga2.CFSostitutoImposta.Trim.ToUpper = tbl.Rows(i).Item("CodiceFiscaleSostituto").ToString.Trim.ToUpper _
                    Then
                    daCancellare = True
                End If
            Next
            If Not daCancellare Then
                tbl.Rows.RemoveAt(i)
                rimosseDichiarazioni = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the land titles of every fiscal code in lisCF as a DataTable, although the declared
    ''' return type is Object; the caller assigns the result to a DataTable variable. Subjects from
    ''' CAT_SoggettiPF and CAT_SoggettiPG are combined with UNION, the second with an empty
    ''' DataNascita so the column lists line up. All joins are LEFT, so a cadastre subject with no
    ''' land title still yields one row whose parcel columns are null.
    ''' </summary>
    Function OttieniDatiCatastoTerreni(ByVal lisCF As List(Of String), ByVal fIDImportFabbricati As String) As Object
        Dim tb As System.Data.DataTable = Nothing
        Dim sql As String

        sql = "  SELECT CAT_TerrenoDati.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazione, "
        sql = sql & "        CAT_SoggettiPF.DataNascita,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoDati.Subalterno,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEuro,RedditoAgrarioEuro,Annotazione," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        sql = sql & " FROM CAT_SoggettiPF "
        sql = sql & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto "
        sql = sql & "      LEFT JOIN CAT_TerrenoDati ON CAT_Titolarita.fIDImport = CAT_TerrenoDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_TerrenoDati.IdentificativoImmobile"
        sql = sql & "      LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita "
        sql = sql & " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPF.CodiceFiscale ")
        ' The import-id filter accepts a comma-separated list: each part goes through Val and
        ' CLng, so the SQL only receives whole numbers. Example: "12, 7,x" becomes IN (12,7,0),
        ' with the non-numeric part turned into 0. The same filter is applied to both halves of
        ' the UNION.
        If fIDImportFabbricati.Trim <> "" Then sql = sql & " AND  CAT_SoggettiPF.fIDImport IN (" + String.Join(",", fIDImportFabbricati.Split(","c).Select(Function(idImport) CLng(Val(idImport)).ToString())) + ")"

        sql = sql & " UNION "
        sql = sql & " SELECT CAT_TerrenoDati.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        sql = sql & "         '' AS DataNascita,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoDati.Subalterno,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEuro,RedditoAgrarioEuro,Annotazione," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        sql = sql & " FROM CAT_SoggettiPG "
        sql = sql & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto "
        sql = sql & "      LEFT JOIN CAT_TerrenoDati ON CAT_Titolarita.fIDImport = CAT_TerrenoDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_TerrenoDati.IdentificativoImmobile"
        sql = sql & "      LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita "
        sql = sql & " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPG.CodiceFiscale ")
        If fIDImportFabbricati.Trim <> "" Then sql = sql & " AND  CAT_SoggettiPG.fIDImport IN (" + String.Join(",", fIDImportFabbricati.Split(","c).Select(Function(idImport) CLng(Val(idImport)).ToString())) + ")"

        DB.ExecQry(sql, tb)
        Return tb
    End Function

    'Ottiene i dati del catasto dei fabbricati dei soggetti del nucleo familiare
    Function OttieniDatiCatastoFabbricati(ByVal lisCF As List(Of String), ByVal fIDImportFabbricati As String) As System.Data.DataTable

        ' Returns the building titles for the fiscal codes in lisCF and is built like the land
        ' query. It combines CAT_SoggettiPF and CAT_SoggettiPG with UNION and uses LEFT joins
        ' through titles to building data, addresses, identifiers and street names, so a subject
        ' without building titles still appears once with null building columns. Unlike the land
        ' query, the import filter here is a single value passed through DB.fNum, not a comma
        ' list.
        Dim tb As System.Data.DataTable = New System.Data.DataTable
        Dim sql As String

        sql = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazione, "
        sql = sql & "        CAT_SoggettiPF.DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        ' The address is DescrizioneToponimo and Indirizzo joined with a space through DB.Concat.
        ' The house number stays in a separate column, which the printers append after the
        ' address.
        sql = sql & "        " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie,CAT_FabbricatiDati.Categoria," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        sql = sql & " FROM CAT_SoggettiPF "
        sql = sql & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        sql = sql & "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        sql = sql & "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        sql = sql & "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        sql = sql & "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        sql = sql & " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPF.CodiceFiscale ")
        If fIDImportFabbricati.Trim <> "" Then sql = sql & "          AND  CAT_SoggettiPF.fIDImport=" & DB.fNum(fIDImportFabbricati)

        sql = sql & "  UNION "

        sql = sql & "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        sql = sql & "         '' AS DataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        sql = sql & "         " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie,CAT_FabbricatiDati.Categoria," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        sql = sql & " FROM CAT_SoggettiPG "
        sql = sql & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        sql = sql & "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        sql = sql & "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        sql = sql & "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        sql = sql & "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        sql = sql & " WHERE " & PreparaFiltroCF(lisCF, "CAT_SoggettiPG.CodiceFiscale ")
        If fIDImportFabbricati.Trim <> "" Then sql = sql & "          AND  CAT_SoggettiPG.fIDImport=" & DB.fNum(fIDImportFabbricati)

        ' The ORDER BY applies to the whole UNION result, so rows from both subject tables are
        ' interleaved by building identifiers, and units of the same building sit next to each
        ' other in the report.
        sql = sql & " ORDER BY "
        sql = sql & "      CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "

        DB.ExecQry(sql, tb)
        Return tb
    End Function

    ''' <summary>
    ''' Builds a parenthesised OR of equality tests on campo, skipping empty fiscal codes, with each
    ''' value formatted by DB.fStr. Example: ["A", "", "B"] gives (campo=A OR campo=B). When no
    ''' non-empty code remains, including for an empty list, it returns "(1=0 )". That condition
    ''' matches no row, so the caller's WHERE stays well formed and returns nothing.
    ''' </summary>
    Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String
        Dim filtroCF As String
        filtroCF = "("
        Dim qualcheCF As Boolean = False
        For i As Integer = 0 To lstCF.Count - 1
            If lstCF(i) <> "" Then
                filtroCF = filtroCF & campo & "=" & DB.fStr(lstCF(i)) & " OR "
                qualcheCF = True
            End If
        Next
        ' When a code was added, the string ends in " OR "; the Else branch cuts the last three
        ' characters, "OR ", leaving a space before the closing parenthesis that SQL ignores.
        If Not qualcheCF Then
            filtroCF = filtroCF & "1=0 "
        Else
            'Rimuove l'ultimo " OR "
            filtroCF = filtroCF.Substring(0, filtroCF.Length - 3)
        End If
        filtroCF = filtroCF & ")"

        Return filtroCF

    End Function

    ''' <summary>
    ''' Reduces the raw quadro rows to the ones counted as income and sums them. A row counts when
    ''' its TipoModello is "3", "U" or "S" and its CodiceQuadro contains one of the codes listed for
    ''' that model in annoRedditi; the match is by substring. The result uses its own column names
    ''' (CodiceFiscale, ValoreQuadro), which both printers read. somma is ByRef and only added to,
    ''' so the caller must zero it first.
    ''' </summary>
    Function FiltraRedditiImponibili(ByVal tblNucleoFamiliareRedditi As System.Data.DataTable, ByVal annoRedditi As String, ByRef somma As Integer) As System.Data.DataTable

        Dim tblRisultato As System.Data.DataTable = New System.Data.DataTable

        tblRisultato.Columns.Add("CodiceFiscale", GetType(String))
        tblRisultato.Columns.Add("DescrizioneModello", GetType(String))
        tblRisultato.Columns.Add("CodiceQuadro", GetType(String))
        tblRisultato.Columns.Add("ValoreQuadro", GetType(String))
        tblRisultato.Columns.Add("TipoModello", GetType(String))

        ' An annoRedditi outside 2005 to 2009 throws on the first row. With no income rows the
        ' loop body never runs, so the same year returns an empty table and a zero sum without an
        ' error.
        For i As Integer = 0 To tblNucleoFamiliareRedditi.Rows.Count - 1
            Dim su730 As Boolean = tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper = "3"
            Dim suUnico As Boolean = tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper = "U"
            Dim suModello770 As Boolean = tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper = "S"

            ' Each case narrows the three model flags to the quadri listed for that year. A row of
            ' any other model type leaves all three flags False and is ignored.
            Select Case annoRedditi
                Case "2005"
                    su730 = su730 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL001001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL001002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL002001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL002002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL003001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL003002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL004001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL004002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL005001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL005002"))
                    suUnico = suUnico And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RA011009") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RA011010") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RB011008") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RC005002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RC009001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RD016001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RE021001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RE022002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RF054001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RG032001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RH016001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL003002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL018001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL021002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL029001"))
                    suModello770 = suModello770 And tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001")
                Case "2006"
                    su730 = su730 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL011001"))
                    suUnico = suUnico And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RN006001"))
                    suModello770 = suModello770 And tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001019")
                Case "2007"
                    su730 = su730 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL001001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL002001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL003001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL004001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL005001"))
                    suUnico = suUnico And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RA011009") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RA011010") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RB011008") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RC005002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RC009001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RD018001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RE025001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RF053001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RG034001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RH018001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL003002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL019001") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL022002") Or tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL030001"))
                    suModello770 = suModello770 And tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001")
                Case "2008"
                    su730 = su730 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL006001"))
                    suUnico = suUnico And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RN006001"))
                    suModello770 = suModello770 And tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001")
                Case "2009"
                    su730 = su730 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL011001"))
                    suUnico = suUnico And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RN006001"))
                    suModello770 = suModello770 And tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001")
                Case Else
                    Throw New System.Exception("Impossibile verificare i redditi imponibili per l'anno " & annoRedditi.Trim)
            End Select

            If suUnico Or suModello770 Or su730 Then
                ' Rows of members under 18 in annoRedditi are left out of the sum and the result
                ' table, but each such row adds one to NumeroEsenzioniVerificare. Example:
                ' annoRedditi "2008" with AnnoNascita "1991" gives 17, so the row is skipped;
                ' "1990" gives 18, so it counts. The count is per quadro row, so one minor with
                ' two matching quadri adds 2.
                If cnInt(annoRedditi) - cnInt(tblNucleoFamiliareRedditi.Rows(i).Item("AnnoNascita").ToString) < 18 Then
                    'Non considera chi ha meno di 18 anni
                    NumeroEsenzioniVerificare += 1
                Else
                    ' ValoreContabile is converted with cnInt for the sum but stored as text in
                    ' ValoreQuadro. TipoModello is upper-cased so it matches the codes that
                    ' CodificaDescrizioneModello maps.
                    somma = somma + cnInt(tblNucleoFamiliareRedditi.Rows(i).Item("ValoreContabile").ToString)
                    tblRisultato.Rows.Add( _
                                            tblNucleoFamiliareRedditi.Rows(i).Item("CodiceFiscaleDichiarante").ToString, _
                                            tblNucleoFamiliareRedditi.Rows(i).Item("DescrizioneModello").ToString, _
                                            tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString, _
                                            tblNucleoFamiliareRedditi.Rows(i).Item("ValoreContabile").ToString, _
                                            tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper)
                End If
            End If
        Next
        Return tblRisultato


    End Function

    ''' <summary>
    ''' For each fiscal code, checks GDT_locazionicontrattitelematicisoggetti (TipoSoggetto 'D'),
    ''' ENT_ICIAnagraficheContribuenti, GDT_utenzeelettriche, GDT_utenzegas and the two cadastre
    ''' subject tables. It records "S" or "N" for each source in one row of
    ''' tblCodiceFiscaleBancheDati and returns True if any code appears in any source. Each code
    ''' costs five queries on ConnessionUtilizzare. A duplicate code in lstCF gets a second row, but
    ''' StampaVerifica reads only the first matching row.
    ''' </summary>
    Function SoggettiVerificaPresenteAltreBancheDati(ByVal lstCF As List(Of String), ByRef tblCodiceFiscaleBancheDati As System.Data.DataTable) As Boolean
        Dim soggettoInAltreBancheDati As Boolean = False

        Dim sql As String
        Dim tbl As System.Data.DataTable = Nothing
        tblCodiceFiscaleBancheDati = New System.Data.DataTable
        tblCodiceFiscaleBancheDati.Columns.Add("CodiceFiscale", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("LocazioniPresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("GestionaleICIPresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("UtenzeElettrichePresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("UtenzeGasPresente", GetType(String))
        tblCodiceFiscaleBancheDati.Columns.Add("CatastoPresente", GetType(String))
        For Each cf As String In lstCF
            ' Rows.Add with one value fills only CodiceFiscale. Each of the five checks below then
            ' sets its own flag column, so every row ends with a value in all of them.
            Dim tbToAdd As System.Data.DataRow = tblCodiceFiscaleBancheDati.Rows.Add(cf)

            'VERIFICA LOCAZIONI
            sql = " SELECT * FROM GDT_locazionicontrattitelematicisoggetti WHERE CodiceFiscale=" & DB.fStr(cf) & " AND TipoSoggetto='D'"
            DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
            If tbl.Rows.Count > 0 Then
                soggettoInAltreBancheDati = True
                tbToAdd.Item("LocazioniPresente") = "S"
            Else : tbToAdd.Item("LocazioniPresente") = "N"
            End If

            'VERIFICA GESTINALE ICI
            sql = " SELECT * FROM ENT_ICIAnagraficheContribuenti WHERE CodiceFiscale=" & DB.fStr(cf)
            DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
            If tbl.Rows.Count > 0 Then
                soggettoInAltreBancheDati = True
                tbToAdd.Item("GestionaleICIPresente") = "S"
            Else : tbToAdd.Item("GestionaleICIPresente") = "N"
            End If

            'VERIFICA UTENZE ELETTRICHE
            sql = " SELECT * FROM GDT_utenzeelettriche WHERE CodiceFiscaleTitolare=" & DB.fStr(cf)
            DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
            If tbl.Rows.Count > 0 Then
                soggettoInAltreBancheDati = True
                tbToAdd.Item("UtenzeElettrichePresente") = "S"
            Else : tbToAdd.Item("UtenzeElettrichePresente") = "N"
            End If

            'VERIFICA UTENZE GAS
            sql = " SELECT * FROM GDT_utenzegas WHERE CodiceFiscaleTitolare=" & DB.fStr(cf)
            DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
            If tbl.Rows.Count > 0 Then
                soggettoInAltreBancheDati = True
                tbToAdd.Item("UtenzeGasPresente") = "S"
            Else : tbToAdd.Item("UtenzeGasPresente") = "N"
            End If

            'VERIFICA CATASTO
            sql = " SELECT IDSoggettoPF FROM CAT_SoggettiPF WHERE CodiceFiscale=" & DB.fStr(cf)
            ' Both cadastre subject tables are searched in one query; the test only needs the
            ' combined result to have at least one row.
            sql = sql & " UNION"
            sql = sql & " SELECT IDSoggettoPG FROM CAT_SoggettiPG WHERE CodiceFiscale=" & DB.fStr(cf)
            DB.ExecQry(sql, tbl, Me.ConnessionUtilizzare)
            If tbl.Rows.Count > 0 Then
                soggettoInAltreBancheDati = True
                tbToAdd.Item("CatastoPresente") = "S"
            Else : tbToAdd.Item("CatastoPresente") = "N"
            End If

        Next
        Return soggettoInAltreBancheDati
    End Function

    ''' <summary>
    ''' Finishes a _VERIFICARE case. It builds the fiscal-code list the same way the printers do
    ''' (household members, or only the denuncia's code when there is no household), checks the list
    ''' against other databases, and prints. ProgressivoVerifica is advanced on both branches before
    ''' printing, so each block has its own number. Only the branch that finds the household
    ''' elsewhere adds to NumeroEsenzioniVerificare, and "OK" is written only when there is no
    ''' earlier note.
    ''' </summary>
    Sub ControllaVerifica(ByVal sw As System.IO.StreamWriter, ByVal rigDenuncia As System.Data.DataRow,
                                                              ByVal tblNucleoFamiliare As System.Data.DataTable,
                                                              ByVal tblRedditiImponibiliTotali As System.Data.DataTable,
                                                              ByVal sommaReddito As Integer,
                                                              ByVal valoreOltreEsenzione As Integer,
                                                              ByVal messaggioVerifica As String,
                                                              ByVal rimosseDichiarazioni As Boolean,
                                                              ByVal rimosse770 As Boolean,
                                                              ByVal nucleoFamiliareSoggettoAttivoDefunto As Boolean,
                                                              ByVal tblNucleoFamiliareCatastoFabbricati As System.Data.DataTable,
                                                              ByVal tblNucleoFamiliareCatastoTerreni As System.Data.DataTable,
                                                              ByVal anno As String,
                                                              ByVal descSoggettoUnicoOccupante As String,
                                                              ByVal descSoggettoUltraottantenne As String)
        'Date le verifiche fatte e le verifica su diverse banche dati verifica se per il soggetto in esame sia possibile 
        'accertare l'esenzione

        'Determina la presenza del soggetto su altre banche dati
        Dim tblCodiceFiscaleBancheDati As System.Data.DataTable = New System.Data.DataTable
        Dim lisCF As List(Of String) = New List(Of String)
        If tblNucleoFamiliare Is Nothing Then
            lisCF.Add(rigDenuncia.Item("CodiceFiscale").ToString)
        Else
            lisCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If
        If SoggettiVerificaPresenteAltreBancheDati(lisCF, tblCodiceFiscaleBancheDati) Then
            NumeroEsenzioniVerificare += 1
            ProgressivoVerifica += 1
            AccodaMessaggio(messaggioVerifica, "Soggetti presenti in altre banche dati")
        Else
            ProgressivoVerifica += 1
            If messaggioVerifica.Trim = "" Then AccodaMessaggio(messaggioVerifica, "OK")
        End If
        StampaVerifica(sw, rigDenuncia, tblNucleoFamiliare, tblRedditiImponibiliTotali, tblCodiceFiscaleBancheDati, sommaReddito,
                       valoreOltreEsenzione, messaggioVerifica, rimosseDichiarazioni, rimosse770, nucleoFamiliareSoggettoAttivoDefunto,
                       tblNucleoFamiliareCatastoFabbricati, tblNucleoFamiliareCatastoTerreni, anno, descSoggettoUnicoOccupante, descSoggettoUltraottantenne)

    End Sub

    ''' <summary>
    ''' Sorts the household's cadastre holdings into the three codes listed below. A building is
    ''' counted once per distinct SezioneUrbana, Foglio, Numero and Subalterno (case-insensitive).
    ''' Any category containing the letter A counts as a dwelling; anything else, including an empty
    ''' category from a row without building data, counts as non-dwelling. Both tables must be
    ''' non-Nothing because both are read; the printers call this only when at least one of them has
    ''' rows.
    ''' </summary>
    Sub ControllaRequisitoPatrimoniale(ByVal tblDatiCatastoFabbricati As System.Data.DataTable, ByVal tblDatiCatastoTerreni As System.Data.DataTable, ByRef esitoControllo As String)
        'SE IL REQUISITO NON PUO ESSERE VERIFICATO CON GLI IMMOBILI REGISTRATI PER IL SOGGETTO O IL SUO NUCLEO
        'ELENCO STATI COMPORTATIVI
        'Req.Immob:N      non vi sono immobili abitativi associati al soggetto o nucleo, non verificabile
        'Req.Immob:S      soddisfatto il requisito a condizione che l'immobile non sia censito come A10
        'Req.Immob:V      soddisfatto il requisito a condizione che non vi siano immobili aggiuntivi non considerati

        Dim immobiliAbitativi As Integer = 0
        Dim immobiliNonAbitativi As Integer = 0
        Dim esisteGiaImmobileCensito As Boolean
        For i As Integer = 0 To tblDatiCatastoFabbricati.Rows.Count - 1
            'Controlla che immobile sia stato già censito
            esisteGiaImmobileCensito = False
            ' Only earlier rows are compared, so the first occurrence of a unit is counted and
            ' later repeats, such as the same unit held by two subjects, are skipped whatever the
            ' row order.
            For i2 As Integer = i - 1 To 0 Step -1
                If tblDatiCatastoFabbricati.Rows(i).Item("SezioneUrbana").ToString.ToUpper = tblDatiCatastoFabbricati.Rows(i2).Item("SezioneUrbana").ToString.ToUpper And _
                        tblDatiCatastoFabbricati.Rows(i).Item("Foglio").ToString.ToUpper = tblDatiCatastoFabbricati.Rows(i2).Item("Foglio").ToString.ToUpper And _
                        tblDatiCatastoFabbricati.Rows(i).Item("Numero").ToString.ToUpper = tblDatiCatastoFabbricati.Rows(i2).Item("Numero").ToString.ToUpper And _
                        tblDatiCatastoFabbricati.Rows(i).Item("Subalterno").ToString.ToUpper = tblDatiCatastoFabbricati.Rows(i2).Item("Subalterno").ToString.ToUpper Then
                    esisteGiaImmobileCensito = True
                    Exit For
                End If
            Next
            If Not esisteGiaImmobileCensito Then
                If tblDatiCatastoFabbricati.Rows(i).Item("Categoria").ToString.ToUpper.Contains("A") Then
                    immobiliAbitativi += 1
                Else
                    immobiliNonAbitativi += 1
                End If
            End If
        Next


        ' Example: two rows for the same unit with category A/2, plus one row with category C/6
        ' and no land, give 1 dwelling and 1 other unit, so V. The A/2 unit alone gives S, and two
        ' distinct A-category units give N whatever else is held. Any land row, even one with null
        ' parcel columns, turns S into V, and zero dwellings also counts as at most one.
        If immobiliAbitativi <= 1 And immobiliNonAbitativi = 0 And tblDatiCatastoTerreni.Rows.Count = 0 Then
            esitoControllo = "Req.Immob:S"
        ElseIf immobiliAbitativi <= 1 And (immobiliNonAbitativi > 0 Or tblDatiCatastoTerreni.Rows.Count > 0) Then
            esitoControllo = "Req.Immob:V"
        Else
            esitoControllo = "Req.Immob:N"
        End If
    End Sub

    ''' <summary>
    ''' Writes one case to the _VERIFICARE file as a block of lines that all start with the same
    ''' ProgressivoVerifica. That number is followed by T (column titles) or D (data), a section tag
    ''' (DENTAR, ANAGRA, CATFAB, CATTER) and the same five status columns, so any single line can be
    ''' picked out of the file and still be identified. The ANAGRA section has one D line per fiscal
    ''' code, and the cadastre sections appear only when their table has rows.
    ''' </summary>
    Sub StampaVerifica(ByVal sw As System.IO.StreamWriter, ByVal rigDenuncia As System.Data.DataRow,
                                                           ByVal tblNucleoFamiliare As System.Data.DataTable,
                                                           ByVal tblRedditiImponibiliTotali As System.Data.DataTable,
                                                           ByVal tblCodiceFiscaleBancheDati As System.Data.DataTable,
                                                           ByVal sommaReddito As Integer,
                                                           ByVal valoreOltreEsenzione As Integer,
                                                           ByVal messaggioverifica As String,
                                                           ByVal rimosseDichiarazioni As Boolean,
                                                           ByVal rimosse770 As Boolean,
                                                           ByVal nucleoFamiliareSoggettoAttivodefunto As Boolean,
                                                           ByVal tblNucleoFamiliareCatastoFabbricati As System.Data.DataTable,
                                                           ByVal tblNucleoDatiCatastoTerreni As System.Data.DataTable,
                                                           ByVal annoVerifica As String,
                                                           ByVal descSoggettoUnicoOccupante As String,
                                                           ByVal descSoggettoUltraottantenne As String)
        'VERIFICA NOTE
        'Cambio abitazione anno
        'Requisito immobiliare
        Dim lisCF As List(Of String) = New List(Of String)
        ' strReq stays empty when neither cadastre table has rows, so an empty property column
        ' means there was no cadastre data, not a failed check.
        Dim strCambioAbit As String = ""
        Dim strReq As String = ""


        If (tblNucleoFamiliareCatastoFabbricati IsNot Nothing AndAlso tblNucleoFamiliareCatastoFabbricati.Rows.Count > 0) Or _
                (tblNucleoDatiCatastoTerreni IsNot Nothing AndAlso tblNucleoDatiCatastoTerreni.Rows.Count > 0) Then
            ControllaRequisitoPatrimoniale(tblNucleoFamiliareCatastoFabbricati, tblNucleoDatiCatastoTerreni, strReq)
        End If

        If tblNucleoFamiliare IsNot Nothing Then
            For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
                ' Marks the whole block when any member's formatted change-of-address date ends
                ' with "/" plus annoVerifica, which is the annoDenuncia passed by the caller.
                ' Example: "14/06/2008" matches "2008". A blank annoDenuncia turns the test into
                ' EndsWith("/"), and a Nothing household leaves the mark empty.
                If tblNucleoFamiliare.Rows(i).Item("FANA_DATA_PROT_CB_ABIT").ToString.Trim.EndsWith("/" & annoVerifica) Then
                    strCambioAbit = "CAMBIO ABITAZIONE ANNO"
                End If
            Next
        End If

        'Stampa la riga di denuncia su file VERIFICA
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";T;DENTAR;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";ANNO DEN.;COD.CONTR.;C.F. DICHIARANTE;NUM.DENUNCIA;Data Denuncia;Data Var.Denuncia;Data Fine;Tipo es.;Descrizione esenzione;Somma Redditi;Valore Oltre;Rimosse dichiarazioni;Rimosse 770;Messaggio;")

        ' The DENTAR data line carries the search row's columns, the income sum and excess, the
        ' two removal flags and the joined message. The title line above lists the same columns in
        ' the same order, so both lines must change together.
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";D;DENTAR;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & FormattaValoreCsv(rigDenuncia("AnnoDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("CodiceContribuenteTARSU").ToString) & ";" & FormattaValoreCsv(rigDenuncia("CodiceFiscale").ToString) & ";" & FormattaValoreCsv(rigDenuncia("NumeroDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("FDataDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("FDataVariazioneDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("FDataFineDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("TipoEsenzioneRiduzione").ToString) & ";" & FormattaValoreCsv(rigDenuncia("DescrizioneEsenzioneRiduzione").ToString) & ";" & FormattaValoreCsv(sommaReddito) & ";" & FormattaValoreCsv(valoreOltreEsenzione) & ";" & FormattaValoreCsv(IIf(rimosseDichiarazioni, "S", "N")) & ";" & FormattaValoreCsv(IIf(rimosse770, "S", "N")) & ";" & FormattaValoreCsv(messaggioverifica))

        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";T;ANAGRA;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";Nucleo;Cod.Fiscale;Cognome;Nome;Indirizzo Storico;Indirizzo Residenza;Data nasc.;Data morte;Data Canc.;Data Cambio;Redditi;Locazioni;Gest.ICI;Uten.Elettr.;Uten.gas;Catasto")

        ' Same list rule as ControllaVerifica, so the ANAGRA lines line up with the rows of
        ' tblCodiceFiscaleBancheDati built there. In the blank-fiscal-code case this yields one
        ' line with an empty code.
        If tblNucleoFamiliare Is Nothing Then
            lisCF.Add(rigDenuncia.Item("CodiceFiscale").ToString)
        Else
            lisCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If

        For Each currCF As String In lisCF
            Dim codPosizione As String
            Dim numFam, cognome, nome, dataNascita, dataMorte, dataCanc, dataCb, indirizzoResidenza, indirizzoStorico As String
            Dim flagRichiestaRedditi770_730_Unico As String = "N"
            Dim flagLocazioni As String = "N"
            Dim flagICI As String = "N"
            Dim flagUtEl As String = "N"
            Dim flagUtGas As String = "N"
            Dim flagCatasto As String = "N"
            Dim sommaRedditi As Integer = 0
            numFam = ""
            cognome = ""
            nome = ""
            dataNascita = ""
            dataMorte = ""
            dataCanc = ""
            dataCb = ""
            indirizzoResidenza = ""
            indirizzoStorico = ""

            ' The income column shows the member's sum of kept quadri when there is at least one,
            ' otherwise the letter N. Members under 18 were already dropped, so they show N even
            ' if they filed a declaration.
            If tblRedditiImponibiliTotali IsNot Nothing Then
                For i As Integer = 0 To tblRedditiImponibiliTotali.Rows.Count - 1
                    If tblRedditiImponibiliTotali.Rows(i).Item("CodiceFiscale").ToString = currCF Then
                        flagRichiestaRedditi770_730_Unico = "S"
                        sommaRedditi = sommaRedditi + cnInt(tblRedditiImponibiliTotali.Rows(i).Item("ValoreQuadro").ToString)
                    End If
                Next
            End If
            ' The flags default to N when tblCodiceFiscaleBancheDati is Nothing, as in the
            ' blank-fiscal-code case, or when it has no row for this code.
            If tblCodiceFiscaleBancheDati IsNot Nothing Then
                For i As Integer = 0 To tblCodiceFiscaleBancheDati.Rows.Count - 1
                    If tblCodiceFiscaleBancheDati.Rows(i).Item("CodiceFiscale").ToString = currCF Then
                        flagLocazioni = tblCodiceFiscaleBancheDati.Rows(i).Item("LocazioniPresente").ToString
                        flagICI = tblCodiceFiscaleBancheDati.Rows(i).Item("GestionaleICIPresente").ToString
                        flagUtEl = tblCodiceFiscaleBancheDati.Rows(i).Item("UtenzeElettrichePresente").ToString
                        flagUtGas = tblCodiceFiscaleBancheDati.Rows(i).Item("UtenzeGasPresente").ToString
                        flagCatasto = tblCodiceFiscaleBancheDati.Rows(i).Item("CatastoPresente").ToString
                        Exit For
                    End If
                Next
            End If
            ' Registry details come from the household row. With no household, only the denuncia's
            ' own contributor name and birth date are available, and only when the code matches.
            If Not tblNucleoFamiliare Is Nothing Then
                For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
                    If tblNucleoFamiliare.Rows(i).Item("ANA_COD_FIS").ToString = currCF Then
                        numFam = tblNucleoFamiliare.Rows(i).Item("ANA_NUM_FAM").ToString
                        cognome = tblNucleoFamiliare.Rows(i).Item("ANA_COGNOME").ToString
                        nome = tblNucleoFamiliare.Rows(i).Item("ANA_NOME").ToString
                        dataNascita = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_NAS").ToString
                        dataMorte = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_MOR").ToString
                        codPosizione = CodificaDescrizioneCodPosizione(tblNucleoFamiliare.Rows(i).Item("ANA_COD_POSIZIONE").ToString)
                        dataCanc = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_CANC").ToString
                        dataCb = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_PROT_CB_ABIT").ToString
                        indirizzoResidenza = tblNucleoFamiliare.Rows(i).Item("IndirizzoResidenza").ToString
                        indirizzoStorico = tblNucleoFamiliare.Rows(i).Item("IndirizzoStorico").ToString
                        Exit For
                    End If
                Next
            Else
                If rigDenuncia.Item("CodiceFiscale").ToString = currCF Then
                    cognome = rigDenuncia.Item("Cognome").ToString
                    nome = rigDenuncia.Item("Nome").ToString
                    dataNascita = rigDenuncia.Item("FDataNascita").ToString
                End If
            End If
            ' The column order must match the T;ANAGRA title line written before the loop.
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";D;ANAGRA;" & _
                         FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & _
                         FormattaValoreCsv(strCambioAbit) & ";" & _
                         FormattaValoreCsv(strReq) & ";" & _
                         FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & _
                         FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & _
                         FormattaValoreCsv(numFam) & ";" & _
                         FormattaValoreCsv(currCF) & ";" & _
                         FormattaValoreCsv(cognome) & ";" & _
                         FormattaValoreCsv(nome) & ";" & _
                         FormattaValoreCsv(indirizzoStorico) & ";" & _
                         FormattaValoreCsv(indirizzoResidenza) & ";" & _
                         FormattaValoreCsv(dataNascita) & ";" & _
                         FormattaValoreCsv(dataMorte) & ";" & _
                         FormattaValoreCsv(dataCanc) & ";" & _
                         FormattaValoreCsv(dataCb) & ";" & _
                         FormattaValoreCsv(IIf(flagRichiestaRedditi770_730_Unico = "S", sommaRedditi, flagRichiestaRedditi770_730_Unico)) & ";" & _
                         FormattaValoreCsv(flagLocazioni) & ";" & _
                         FormattaValoreCsv(flagICI) & ";" & _
                         FormattaValoreCsv(flagUtEl) & ";" & _
                         FormattaValoreCsv(flagUtGas) & ";" & _
                         FormattaValoreCsv(flagCatasto))

        Next

        ' Cadastre lines print every row as returned, including repeated units and rows with null
        ' property columns, so they can outnumber the units counted by
        ' ControllaRequisitoPatrimoniale.
        If (tblNucleoFamiliareCatastoFabbricati IsNot Nothing AndAlso tblNucleoFamiliareCatastoFabbricati.Rows.Count > 0) Then
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";T;CATFAB;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";N.Nota;DataReg.Atti;Cod.Fiscale;Denominazione;Quota;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")

            For Each rigga As System.Data.DataRow In tblNucleoFamiliareCatastoFabbricati.Rows
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";D;CATFAB;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & FormattaValoreCsv(rigga("NumNota").ToString) & ";" & FormattaValoreCsv(rigga("DataReg").ToString) & ";" & FormattaValoreCsv(rigga("CodiceFiscale").ToString) & ";" & FormattaValoreCsv(rigga("Denominazione").ToString) & ";" & FormattaValoreCsv(rigga("Quota").ToString) & ";" & FormattaValoreCsv(rigga("Indirizzo").ToString & " " & rigga("Civico1").ToString) & ";" & FormattaValoreCsv(rigga("SezioneUrbana").ToString) & ";" & FormattaValoreCsv(rigga("Foglio").ToString) & ";" & FormattaValoreCsv(rigga("Numero").ToString) & ";" & FormattaValoreCsv(rigga("Subalterno").ToString) & ";" & FormattaValoreCsv(rigga("Superficie").ToString) & ";" & FormattaValoreCsv(rigga("Categoria").ToString) & ";")

            Next

        End If

        If (tblNucleoDatiCatastoTerreni IsNot Nothing AndAlso tblNucleoDatiCatastoTerreni.Rows.Count > 0) Then
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";T;CATTER;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";N.Nota;DataReg.Atti;Cod.Fiscale;Denominazione;Quota;Fog.;Num.;Sub.;Ettari;Are;Centiare;Qualita;Classe;")

            For Each rigga As System.Data.DataRow In tblNucleoDatiCatastoTerreni.Rows
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";D;CATTER;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & FormattaValoreCsv(rigga("NumNota").ToString) & ";" & FormattaValoreCsv(rigga("DataReg").ToString) & ";" & FormattaValoreCsv(rigga("CodiceFiscale").ToString) & ";" & FormattaValoreCsv(rigga("Denominazione").ToString) & ";" & FormattaValoreCsv(rigga("Quota").ToString) & ";" & FormattaValoreCsv(rigga("Foglio").ToString) & ";" & FormattaValoreCsv(rigga("Numero").ToString) & ";" & FormattaValoreCsv(rigga("Subalterno").ToString) & ";" & FormattaValoreCsv(rigga("Ettari").ToString) & ";" & FormattaValoreCsv(rigga("Are").ToString) & ";" & FormattaValoreCsv(rigga("Centiare").ToString) & ";" & FormattaValoreCsv(rigga("DescrizioneQualita").ToString) & ";" & FormattaValoreCsv(rigga("Classe").ToString) & ";")
            Next

        End If
    End Sub

    ''' <summary>
    ''' Writes one case to the _ACCERTARE file in the same block layout as StampaVerifica, but
    ''' numbered with NumeroEsenzioniNonValide and without the message column or the other-database
    ''' flags. tblRedditiImponibiliTotali must not be Nothing; the main loop always passes the table
    ''' returned by FiltraRedditiImponibili.
    ''' </summary>
    Sub StampaAccertamento(ByVal sw As System.IO.StreamWriter, ByVal rigDenuncia As System.Data.DataRow,
                           ByVal tblNucleoFamiliare As System.Data.DataTable,
                           ByVal tblRedditiImponibiliTotali As System.Data.DataTable,
                           ByVal sommaReddito As Integer,
                           ByVal valoreOltreEsenzione As Integer,
                           ByVal rimosseDichiarazioni As Boolean,
                           ByVal rimosse770 As Boolean,
                           ByVal nucleoFamiliareSoggettoAttivodefunto As Boolean,
                           ByVal tblNucleoFamiliareCatastoFabbricati As System.Data.DataTable,
                           ByVal tblNucleoDatiCatastoTerreni As System.Data.DataTable,
                           ByVal annoVerifica As String,
                           ByVal descSoggettoUnicoOccupante As String,
                           ByVal descSoggettoUltraottantenne As String)


        Dim lisCF As List(Of String) = New List(Of String)
        Dim strCambioAbit As String = ""
        Dim strReq As String = ""

        If (tblNucleoFamiliareCatastoFabbricati IsNot Nothing AndAlso tblNucleoFamiliareCatastoFabbricati.Rows.Count > 0) Or _
                (tblNucleoDatiCatastoTerreni IsNot Nothing AndAlso tblNucleoDatiCatastoTerreni.Rows.Count > 0) Then
            ControllaRequisitoPatrimoniale(tblNucleoFamiliareCatastoFabbricati, tblNucleoDatiCatastoTerreni, strReq)
        End If

        ' As in StampaVerifica, annoVerifica here is the annoDenuncia passed by
        ' AvviaVerificaEsenzione, so the residence-change mark follows the declaration year and
        ' not the derived reference year.
        If tblNucleoFamiliare IsNot Nothing Then
            For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
                If tblNucleoFamiliare.Rows(i).Item("FANA_DATA_PROT_CB_ABIT").ToString.Trim.EndsWith("/" & annoVerifica) Then
                    strCambioAbit = "CAMBIO ABITAZIONE ANNO"
                End If
            Next
        End If
        'Stampa la riga di denuncia su file ACCERTARE
        sw.WriteLine(FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";T;DENTAR;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";ANNO DEN.;COD.CONTR.;C.F. DICHIARANTE;NUM.DENUNCIA;Data Denuncia;Data Var.Denuncia;Data Fine;Tipo es.;Descrizione esenzione;Somma Redditi;Valore Oltre;Rimosse dichiarazioni;Rimosse 770;")
        sw.WriteLine(FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";D;DENTAR;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & FormattaValoreCsv(rigDenuncia("AnnoDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("CodiceContribuenteTARSU").ToString) & ";" & FormattaValoreCsv(rigDenuncia("CodiceFiscale").ToString) & ";" & FormattaValoreCsv(rigDenuncia("NumeroDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("FDataDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("FDataVariazioneDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("FDataFineDenuncia").ToString) & ";" & FormattaValoreCsv(rigDenuncia("TipoEsenzioneRiduzione").ToString) & ";" & FormattaValoreCsv(rigDenuncia("DescrizioneEsenzioneRiduzione").ToString) & ";" & FormattaValoreCsv(sommaReddito) & ";" & FormattaValoreCsv(valoreOltreEsenzione) & ";" & FormattaValoreCsv(IIf(rimosseDichiarazioni, "S", "N")) & ";" & FormattaValoreCsv(IIf(rimosse770, "S", "N")) & ";")
        'Stampa la riga di dichiarante su file ACCERTARE
        sw.WriteLine(FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";T;ANAGRA;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";Nucleo ;Cod.Fiscale;Cognome;Nome;Indirizzo Storico;Indirizzo Residenza;Data nasc.;Data morte;Modello;Quadro;Valore reddito;Tipo sog.;Data Canc.;Data Cambio")

        If tblNucleoFamiliare Is Nothing Then
            lisCF.Add(rigDenuncia.Item("CodiceFiscale").ToString)
        Else
            lisCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If


        For Each currCF As String In lisCF
            Dim soggettoStampaTROVATO As Boolean = False
            Dim numFam As String = ""
            Dim cognome As String = ""
            Dim nome As String = ""
            Dim dataNascita As String = ""
            Dim dataMorte As String = ""
            Dim indirizzoResidenza As String = ""
            Dim indirizzoStorico As String = ""
            Dim codPosizione As String = ""
            Dim dataCanc As String = ""
            Dim dataCb As String = ""
            If Not tblNucleoFamiliare Is Nothing Then
                For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
                    If tblNucleoFamiliare.Rows(i).Item("ANA_COD_FIS").ToString = currCF Then
                        numFam = tblNucleoFamiliare.Rows(i).Item("ANA_NUM_FAM").ToString
                        cognome = tblNucleoFamiliare.Rows(i).Item("ANA_COGNOME").ToString
                        nome = tblNucleoFamiliare.Rows(i).Item("ANA_NOME").ToString
                        dataNascita = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_NAS").ToString
                        dataMorte = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_MOR").ToString
                        codPosizione = CodificaDescrizioneCodPosizione(tblNucleoFamiliare.Rows(i).Item("ANA_COD_POSIZIONE").ToString)
                        dataCanc = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_CANC").ToString
                        dataCb = tblNucleoFamiliare.Rows(i).Item("FANA_DATA_PROT_CB_ABIT").ToString
                        indirizzoResidenza = tblNucleoFamiliare.Rows(i).Item("IndirizzoResidenza").ToString
                        indirizzoStorico = tblNucleoFamiliare.Rows(i).Item("IndirizzoStorico").ToString


                        Exit For
                    End If
                Next
            Else
                If rigDenuncia.Item("CodiceFiscale").ToString = currCF Then
                    'Dati prelevati dalla denuncia
                    cognome = rigDenuncia.Item("Cognome").ToString
                    nome = rigDenuncia.Item("Nome").ToString
                    dataNascita = rigDenuncia.Item("FDataNascita").ToString
                End If
            End If

            'Stampa il legame tra il campione e la riga di denuncia
            Dim stringaStampa As String
            ' Template for a member line with three placeholders delimited by ç, filled in once
            ' per income row below. The position code is printed here as the Tipo sog. column,
            ' translated by CodificaDescrizioneCodPosizione.
            stringaStampa = FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";D;ANAGRA;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & FormattaValoreCsv(numFam) & ";" & FormattaValoreCsv(currCF) & ";" & FormattaValoreCsv(cognome) & ";" & FormattaValoreCsv(nome) & ";" & FormattaValoreCsv(indirizzoStorico) & ";" & FormattaValoreCsv(indirizzoResidenza) & ";" & FormattaValoreCsv(dataNascita) & ";" & FormattaValoreCsv(dataMorte) & ";çMODELLOç;çQUADROç;çVALORE_REDDITOç;" & FormattaValoreCsv(codPosizione) & ";" & FormattaValoreCsv(dataCanc) & ";" & FormattaValoreCsv(dataCb)

            Dim stringaTmp As String
            ' Writes one ANAGRA line per kept quadro of this member, so a member with three quadri
            ' gets three lines that differ only in model, quadro and value. The model code is
            ' replaced by its name, and the quadro code goes through
            ' DichiarazioniRedditiSintetiche.ReplacePrefissoQuadro before printing.
            For i As Integer = 0 To tblRedditiImponibiliTotali.Rows.Count - 1
                If tblRedditiImponibiliTotali.Rows(i).Item("CodiceFiscale").ToString = currCF Then
                    stringaTmp = stringaStampa.Replace("çMODELLOç", FormattaValoreCsv(CodificaDescrizioneModello(tblRedditiImponibiliTotali.Rows(i).Item("TipoModello").ToString))).Replace("çQUADROç", FormattaValoreCsv(DichiarazioniRedditiSintetiche.ReplacePrefissoQuadro((tblRedditiImponibiliTotali.Rows(i).Item("CodiceQuadro").ToString)))).Replace("çVALORE_REDDITOç", FormattaValoreCsv(tblRedditiImponibiliTotali.Rows(i).Item("ValoreQuadro").ToString))
                    sw.WriteLine(stringaTmp)
                    soggettoStampaTROVATO = True
                End If
            Next

            ' A member with no kept quadro (no filing, only dropped rows, or under 18) still gets
            ' one line with empty income columns, so every household member appears in the block.
            If Not soggettoStampaTROVATO Then
                'Stampa almeno un soggetto che attualmente non dichara alcun reddito
                stringaTmp = stringaStampa.Replace("çMODELLOç", "").Replace("çQUADROç", "").Replace("çVALORE_REDDITOç", "")
                sw.WriteLine(stringaTmp)
            End If
        Next

        ' The cadastre sections are the same as in StampaVerifica except for the block number at
        ' the start of each line.
        If (tblNucleoFamiliareCatastoFabbricati IsNot Nothing AndAlso tblNucleoFamiliareCatastoFabbricati.Rows.Count > 0) Then
            sw.WriteLine(FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";T;CATFAB;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";N.Nota;DataReg.Atti;Cod.Fiscale;Denominazione;Quota;Indirizzo;Sez.;Fog.;Num.;Sub.;Sup.;Cat.;")

            For Each rigga As System.Data.DataRow In tblNucleoFamiliareCatastoFabbricati.Rows
                sw.WriteLine(FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";D;CATFAB;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & FormattaValoreCsv(rigga("NumNota").ToString) & ";" & FormattaValoreCsv(rigga("DataReg").ToString) & ";" & FormattaValoreCsv(rigga("CodiceFiscale").ToString) & ";" & FormattaValoreCsv(rigga("Denominazione").ToString) & ";" & FormattaValoreCsv(rigga("Quota").ToString) & ";" & FormattaValoreCsv(rigga("Indirizzo").ToString & " " & rigga("Civico1").ToString) & ";" & FormattaValoreCsv(rigga("SezioneUrbana").ToString) & ";" & FormattaValoreCsv(rigga("Foglio").ToString) & ";" & FormattaValoreCsv(rigga("Numero").ToString) & ";" & FormattaValoreCsv(rigga("Subalterno").ToString) & ";" & FormattaValoreCsv(rigga("Superficie").ToString) & ";" & FormattaValoreCsv(rigga("Categoria").ToString) & ";")
            Next

        End If

        If (tblNucleoDatiCatastoTerreni IsNot Nothing AndAlso tblNucleoDatiCatastoTerreni.Rows.Count > 0) Then
            sw.WriteLine(FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";T;CATTER;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";N.Nota;DataReg.Atti;Cod.Fiscale;Denominazione;Quota;Fog.;Num.;Sub.;Ettari;Are;Centiare;Qualita;Classe;")

            For Each rigga As System.Data.DataRow In tblNucleoDatiCatastoTerreni.Rows
                sw.WriteLine(FormattaValoreCsv(NumeroEsenzioniNonValide.ToString) & ";D;CATTER;" & FormattaValoreCsv(IIf(nucleoFamiliareSoggettoAttivodefunto, "DEFUNTO", "")) & ";" & FormattaValoreCsv(strCambioAbit) & ";" & FormattaValoreCsv(strReq) & ";" & FormattaValoreCsv(descSoggettoUltraottantenne) & ";" & FormattaValoreCsv(descSoggettoUnicoOccupante) & ";" & FormattaValoreCsv(rigga("NumNota").ToString) & ";" & FormattaValoreCsv(rigga("DataReg").ToString) & ";" & FormattaValoreCsv(rigga("CodiceFiscale").ToString) & ";" & FormattaValoreCsv(rigga("Denominazione").ToString) & ";" & FormattaValoreCsv(rigga("Quota").ToString) & ";" & FormattaValoreCsv(rigga("Foglio").ToString) & ";" & FormattaValoreCsv(rigga("Numero").ToString) & ";" & FormattaValoreCsv(rigga("Subalterno").ToString) & ";" & FormattaValoreCsv(rigga("Ettari").ToString) & ";" & FormattaValoreCsv(rigga("Are").ToString) & ";" & FormattaValoreCsv(rigga("Centiare").ToString) & ";" & FormattaValoreCsv(rigga("DescrizioneQualita").ToString) & ";" & FormattaValoreCsv(rigga("Classe").ToString) & ";")
            Next

        End If


    End Sub

    ''' <summary>
    ''' Lists all exemption types ordered by their code. It passes no connection to DB.ExecQry, so
    ''' it does not depend on ConnessionUtilizzare being set.
    ''' </summary>
    Function OttieniTipiEsenzione() As System.Data.DataTable
        Dim tbl As System.Data.DataTable = Nothing
        DB.ExecQry("SELECT * FROM ENT_TARSUTipiEsenzione ORDER BY TipoEsenzioneRiduzione ", tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Set by Annulla and cleared at the start of AvviaVerificaEsenzione. The loop reads it once
    ''' per declaration, right after raising AvanzamentoElaborazione.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' Only requests a stop. A declaration already past the check finishes, and the loop closes the
    ''' files and the connection at its next check. A call made while no run is active has no
    ''' lasting effect, because the next run clears the flag.
    ''' </summary>
    Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' Number of declarations started in the current run, 1 for the first. It counts a declaration
    ''' even when that declaration then fails or is cancelled.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' Row count of the search result, set once before the loop.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    ''' <summary>
    ''' Declarations whose processing threw; each of them also has a line in the report1Err log.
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
    ''' Number of cases written to _ACCERTARE, which is also the block number of the latest case
    ''' there.
    ''' </summary>
    Private mNumeroEsenzioniNonValide As Integer
    Property NumeroEsenzioniNonValide() As Integer
        Get
            Return mNumeroEsenzioniNonValide
        End Get
        Set(ByVal value As Integer)
            mNumeroEsenzioniNonValide = value
        End Set
    End Property

    ''' <summary>
    ''' Incremented in two places: once per under-18 quadro row dropped by FiltraRedditiImponibili,
    ''' across all declarations, and once per _VERIFICARE case whose household appears in another
    ''' database. It is therefore not a count of cases.
    ''' </summary>
    Private mNumeroEsenzioniVerificare As Integer
    Property NumeroEsenzioniVerificare() As Integer
        Get
            Return mNumeroEsenzioniVerificare
        End Get
        Set(ByVal value As Integer)
            mNumeroEsenzioniVerificare = value
        End Set
    End Property

    ''' <summary>
    ''' Block number for _VERIFICARE, incremented once per case before printing, including cases
    ''' with no fiscal code.
    ''' </summary>
    Private mProgressivoVerifica As Integer
    Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' Turns a registry position code into a short label; unknown codes, including an empty one,
    ''' are returned unchanged. With no As clause the result is typed Object, and the callers assign
    ''' it to a String.
    ''' </summary>
    Public Function CodificaDescrizioneCodPosizione(ByVal cod As String)
        'ELENCO STATI COMPORTATIVI
        'RESIDENTE
        'CANC.APR.
        'ISCR.AIRE
        'CANC.AIRE
        Select Case cod
            Case "10" : Return "Residente"
            Case "30" : Return "Canc.APR"
            Case "40" : Return "Iscr.AIRE"
            Case "60" : Return "Canc.AIRE"
            Case Else : Return cod
        End Select
    End Function


    ''' <summary>
    ''' Maps the TipoModello codes used in the income filtering to printable names; any other code
    ''' is printed as it is.
    ''' </summary>
    Public Function CodificaDescrizioneModello(ByVal tipoModello As String) As String
        Select Case tipoModello
            Case "U" : Return "UNICO"
            Case "3" : Return "730"
            Case "S" : Return "770"
            Case Else : Return tipoModello
        End Select
    End Function

    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' Raised once per declaration, before the cancel check, with no arguments; handlers read
    ''' ProgressoCorrente and NumeroRecordElaborare. It runs synchronously on the thread that called
    ''' AvviaVerificaEsenzione, and the loop waits for every handler to return.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

End Class
