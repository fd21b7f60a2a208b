''' <summary>
''' Runs a batch check of property-tax benefit records with code 18 against a household's taxable
''' income for the year before, and writes a semicolon-separated report plus an error log.
''' AvviaVerificaAgevolazioniUltraottantenni opens one connection and fetches the benefit rows. For
''' each row it chains the lookups: taxpayer and property details, the taxpayer's fiscal code, the
''' registry household, the household's income declarations, and the filtered taxable sum. It then
''' compares that sum with the exemption amount and passes everything to StampaVerifica. All queries
''' share the connection in ConnessionUtilizzare, which is opened at the start of a run and closed
''' in its Finally; a record that throws is logged and counted in NumeroErrori, and the loop goes
''' on.
''' </summary>
Public Class Report08ControlloAliquoteAgevolateUltraottantenni

    ''' <summary>
    ''' Backing field of ConnessionUtilizzare; every query in the class passes that property to
    ''' Dichiarazioni.DB.ExecQry, so all of them run on the one connection opened at the start of a
    ''' run.
    ''' </summary>
    Dim mConnessioneUtilizzare As Common.DbConnection
    ''' <summary>
    ''' Set to True by Annulla and cleared at the start of each run; the record loop reads it only
    ''' after a record has been written, so a request takes effect between records.
    ''' </summary>
    Dim mElaborazioneAnnullata As Boolean

    ''' <summary>
    ''' Signature of AvanzamentoElaborazione; it carries no arguments, so handlers read
    ''' ProgressoCorrente and NumeroRecordElaborare from the instance to show progress.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' Replaced with a new connection at the start of each run and closed, if set, in the run's
    ''' Finally, so a connection assigned from outside does not survive a run.
    ''' </summary>
    Public Property ConnessionUtilizzare() As Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    ''' <summary>
    ''' Lets the caller tell, after the run returns, whether it stopped early because Annulla was
    ''' called.
    ''' </summary>
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' Counts records whose processing threw; reset to zero once the benefit rows have been
    ''' fetched, so it reflects only the current run.
    ''' </summary>
    Dim mNumeroErrori As Integer
    Public Property NumeroErrori As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; the run checks it after each record's output, then closes both writers
    ''' and leaves, and the Finally also closes the connection.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' Number of records started so far; it is incremented before the event is raised, so the first
    ''' event sees 1 and the last sees NumeroRecordElaborare, including records that later fail.
    ''' </summary>
    Dim mProgressoCorrente As Integer
    Public Property ProgressoCorrente As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' Total of benefit rows returned by the search, set before the loop; with ProgressoCorrente it
    ''' gives the fraction done, e.g. 25 of 200.
    ''' </summary>
    Dim mNumeroRecordElaborare As Integer
    Public Property NumeroRecordElaborare As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    ''' <summary>
    ''' Number of the record in the report; it prefixes every line written for one record, so all
    ''' its blocks can be grouped. It grows only just before printing, so records that fail earlier
    ''' leave no gap in the numbering.
    ''' </summary>
    Dim mProgressivoVerifica As Integer
    Public Property ProgressivoVerifica As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' Raised once per benefit row at the start of its iteration, before any query for that row.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' Empty filters are left out of the search, and an empty filtroAnnoVerifica makes each record
    ''' use its own start year instead. redditoImportoMaxEsenzione is converted with cnInt and
    ''' subtracted from each household sum. The report goes to fileOutput and errors to a separate
    ''' log.
    ''' </summary>
    Public Sub AvviaVerificaAgevolazioniUltraottantenni(ByVal filtroAnnoVerifica As String, ByVal redditoImportoMaxEsenzione As String, ByVal filtroLetteraDa As String, ByVal filtroLetteraA As String, ByVal filtroCodFiscale As String, ByVal fileOutput As String)
        Dim lstCF As New List(Of String)
        Dim tbl As DataTable
        Dim CFPIVA As String
        Dim tblNucleoFamiliare As DataTable

        ' Both writers are created before the Try, and the Finally closes them together with the
        ' connection on every way out, including the Exit Sub taken on cancellation.
        Dim swOutputVerifica As New IO.StreamWriter(fileOutput)
        ' The log name carries the run's timestamp to the second and no folder, so the file is
        ' created in the process's current directory.
        Dim nomeFileLogErrori As String = String.Format("report8Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim swErr As New IO.StreamWriter(nomeFileLogErrori)
        Try

        Dim tblDettaglioOggetto As DataTable
        Dim tblDettaglioContribuente As DataTable
        Dim nucleoFamiliarePresente As Boolean
        Dim tblRedditiImponibiliTotali As DataTable
        Dim tblRedditiImponibiliNucleiFamiliari As DataTable
        Dim rimosseDichiarazioni As Boolean
        Dim rimossi770 As Boolean
        Dim somma, valoreOltreEsenzione As Integer


        ' The flag is reset before the search query, so an Annulla made during the query is kept.
        mElaborazioneAnnullata = False
        ' The connection must exist before the first query below; it is kept in the property that
        ' every lookup method reads.
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection


        ' Runs once, before the loop, ahead of the
        ' AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica calls made by OttieniNucleoFamiliare
        ' and RicercaNucleoFamiliare.
        AnagrafeResidentiFilesAnnuali.InizializzaAnniAnagrafica()


        ' One row per distinct benefit found; its CodiceOggetto, CodiceContribuenteICI and
        ' AnnoInizioAgevolazione drive the lookups in the loop.
        tbl = RicercaAgevolazioniUltraottantenni(filtroAnnoVerifica, filtroLetteraDa, filtroLetteraA, filtroCodFiscale)

        ProgressoCorrente = 0
        NumeroErrori = 0
        ' Set from the search result before the first event, so handlers already know the total
        ' when the first record starts.
        NumeroRecordElaborare = tbl.Rows.Count
        ProgressivoVerifica = 0

        For i As Integer = 0 To tbl.Rows.Count - 1
            Try
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()
                somma = 0
                valoreOltreEsenzione = 0
                ' Everything per record is reset first. This matters for tblNucleoFamiliare: when
                ' no household is found, OttieniNucleoFamiliare leaves it untouched, and the
                ' Nothing set here is what makes StampaVerifica fall back to the taxpayer's own
                ' details.
                tblDettaglioOggetto = Nothing
                tblDettaglioContribuente = Nothing
                tblNucleoFamiliare = Nothing
                CFPIVA = ""
                nucleoFamiliarePresente = True
                ' A fresh list each time, because OttieniNucleoFamiliare either adds the single
                ' fiscal code to it or replaces it with the household's codes.
                lstCF = New List(Of String)

                tblDettaglioContribuente = OttieniDettagliContribuente(tbl.Rows(i)("CodiceOggetto").ToString, tbl.Rows(i)("CodiceContribuenteICI").ToString, filtroAnnoVerifica)

                tblDettaglioOggetto = OttieniDettagliOggetto(tbl.Rows(i)("CodiceOggetto").ToString, tbl.Rows(i)("CodiceContribuenteICI").ToString, filtroAnnoVerifica)


                ' Throws when no detail row has this taxpayer code, for example when the detail
                ' query returns nothing; the Catch below then counts the record as an error and
                ' nothing is printed for it.
                CFPIVA = OttieniCFPIVAComodatario(tblDettaglioContribuente, tbl.Rows(i)("CodiceContribuenteICI").ToString)

                ' The year is the filter year when given, else the benefit's start year; e.g. an
                ' empty filter and a start year of 2006 give "2006". The same choice is repeated
                ' for the income lookups below, so all three use one year.
                OttieniNucleoFamiliare(CFPIVA, IIf(filtroAnnoVerifica <> "", filtroAnnoVerifica, tbl.Rows(i)("AnnoInizioAgevolazione").ToString), tblNucleoFamiliare, lstCF, nucleoFamiliarePresente)

                ' Reads declarations of the year before, for every fiscal code in lstCF, already
                ' reduced to one declaration per person and withholding agent.
                tblRedditiImponibiliNucleiFamiliari = OttieniRedditiPersone(lstCF, IIf(filtroAnnoVerifica <> "", filtroAnnoVerifica, tbl.Rows(i)("AnnoInizioAgevolazione").ToString), rimosseDichiarazioni, rimossi770)

                ' somma was zeroed above and is accumulated ByRef; only adults' amounts that match
                ' the year's listed quadro codes count. An income year outside those handled
                ' throws, and the record goes to the error log.
                tblRedditiImponibiliTotali = FiltraRedditiImponibili(tblRedditiImponibiliNucleiFamiliari, IIf(filtroAnnoVerifica <> "", filtroAnnoVerifica, tbl.Rows(i)("AnnoInizioAgevolazione").ToString), somma)

                ' Amount by which the household sum exceeds the exemption, never negative: a sum
                ' of 12000 with a limit of 10000 gives 2000, and a sum of 8000 gives 0.
                valoreOltreEsenzione = somma - cnInt(redditoImportoMaxEsenzione)
                If valoreOltreEsenzione < 0 Then
                    valoreOltreEsenzione = 0
                End If


                ' Incremented only once all lookups have succeeded, so the printed numbers stay
                ' consecutive.
                ProgressivoVerifica += 1
                StampaVerifica(swOutputVerifica, tbl.Rows(i), CFPIVA, tblDettaglioOggetto, tblDettaglioContribuente, tblNucleoFamiliare, filtroAnnoVerifica, somma, valoreOltreEsenzione, nucleoFamiliarePresente, lstCF, tblRedditiImponibiliTotali)


                ' Checked after printing, so the current record's block is complete in the file
                ' before the run stops.
                If ElaborazioneAnnullata Then
                    swErr.Close()
                    swOutputVerifica.Close()
                    Exit Sub
                End If

            Catch ex As Exception
                ' The message carries the row index and CodiceOggetto; the loop then continues
                ' with the next row, and any lines already written for this record stay in the
                ' report.
                NumeroErrori += 1
                swErr.WriteLine("Errore durante l'elaborazione dell'immobile/dichiarazione " & i.ToString & " CodiceOggetto " & tbl.Rows(i)("CodiceOggetto").ToString & ", Err:" & ex.Message)
            End Try

        Next

        Finally
            ' Runs on a normal end, on cancellation, and on an exception from the code before the
            ' loop, such as the search query.
            swErr.Close()
            swOutputVerifica.Close()
            If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
        End Try
    End Sub

    ''' <summary>
    ''' One entry per pair of declarant and withholding agent, holding the identifier of the last
    ''' declaration seen for that pair.
    ''' </summary>
    Class DatiUltimaDichiarazione
        Public CFSoggetto As String
        Public IdentificativoTelematico As String
        Public CFSostitutoImposta As String
    End Class

    ''' <summary>
    ''' Income rows for the year before anno: with anno "2007" the query asks for Anno 2006, the
    ''' year whose quadro codes FiltraRedditiImponibili then checks. The ByRef flags report whether
    ''' each reduction step below dropped any rows.
    ''' </summary>
    Function OttieniRedditiPersone(ByVal lisCF As Generic.List(Of String), ByVal anno As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean) As DataTable
        Dim strSQL As String
        Dim tbl As DataTable = Nothing
        strSQL = "  SELECT RDT_Flussi.Anno,RDT_Dichiarazioni.CodiceFiscaleDichiarante," & Dichiarazioni.DBRedditi.Mid("RDT_Dichiarazioni.DataNascita", 1, 4) & " AS AnnoNascita ,RDT_Dichiarazioni.TipoModello,RDT_Modelli.Descrizione AS DescrizioneModello,RDT_DichiarazioniQuadri.CodiceQuadro,RDT_DichiarazioniQuadri.ValoreContabile AS ValoreContabile,RDT_DichiarazioniQuadri.NumeroOrdine,RDT_Dichiarazioni.IdentificativoTelematico,CodiceFiscaleSostituto "
        strSQL = strSQL & " FROM RDT_Flussi"
        strSQL = strSQL & "     INNER JOIN RDT_Dichiarazioni ON RDT_Flussi.IDFlusso = RDT_Dichiarazioni.fIDFlusso"
        strSQL = strSQL & "     INNER JOIN RDT_DichiarazioniQuadri ON RDT_Dichiarazioni.IDDichiarazione=RDT_DichiarazioniQuadri.fIDDichiarazione  "
        strSQL = strSQL & "     LEFT JOIN  RDT_Modelli ON RDT_Dichiarazioni.TipoModello = RDT_Modelli.CodiceModello"
        strSQL = strSQL & " WHERE   RDT_Flussi.Anno= " & Dichiarazioni.DB.fStr((cnInt(anno) - 1).ToString)
        ' An empty list, or one holding only empty codes, becomes a condition that matches
        ' nothing, so the query returns an empty table.
        strSQL = strSQL & "        AND " & PreparaFiltroCF(lisCF, "RDT_Dichiarazioni.CodiceFiscaleDichiarante")
        ' The order matters: OttieniRedditiUltimeDichiarazioni keeps, per person and withholding
        ' agent, the last identifier it meets, which with this sort is the highest
        ' IdentificativoTelematico.
        strSQL = strSQL & " ORDER BY   RDT_Dichiarazioni.CodiceFiscaleDichiarante,IdentificativoTelematico,RDT_DichiarazioniQuadri.NumeroOrdine "
        Dichiarazioni.DB.ExecQry(strSQL, tbl, ConnessionUtilizzare)

        ' Model priority runs first, so the latest-declaration step works on rows that are already
        ' reduced.
        OttieniRedditiPriorità730Unico(tbl, rimossi770)
        OttieniRedditiUltimeDichiarazioni(tbl, rimosseDichiarazioni)
        Return tbl
    End Function

    ''' <summary>
    ''' Drops every type S row of a declarant who also has a type 3 or U row in the table; a
    ''' declarant with only S rows keeps them. Example: X with S and 3 loses the S row, while Y with
    ''' only S keeps it. Fiscal codes are compared exactly, without trimming or case folding.
    ''' </summary>
    Public Sub OttieniRedditiPriorità730Unico(ByRef tbl As DataTable, ByRef rimossi770 As Boolean)
        rimossi770 = False
        ' Walks backwards so RemoveAt only shifts rows already visited; the inner scan never
        ' removes the 3 or U rows it looks for.
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            If tbl.Rows(i)("TipoModello").ToString = "S" Then
                For y As Integer = 0 To tbl.Rows.Count - 1
                    If (tbl.Rows(y)("TipoModello").ToString = "3" Or tbl.Rows(y)("TipoModello").ToString = "U") And tbl.Rows(y)("CodiceFiscaleDichiarante").ToString = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString Then
                        tbl.Rows.RemoveAt(i)
                        rimossi770 = True
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps, per declarant and withholding agent, only the rows of the last declaration met.
    ''' Example: rows for X with no agent and identifiers A, A, B leave only the B row. Codes are
    ''' trimmed and upper-cased, and a null agent reads as an empty string, so declarations without
    ''' an agent form one group.
    ''' </summary>
    Public Sub OttieniRedditiUltimeDichiarazioni(ByRef tbl As DataTable, ByRef rimosseDichiarazioni As Boolean)
        Dim vet As New List(Of DatiUltimaDichiarazione)
        Dim trovato As Boolean
        Dim dettagliUltimadichiarazione As DatiUltimaDichiarazione
        rimosseDichiarazioni = False

        'individuo tutti i contribuenti+sostituti
        For Each rTemp As DataRow In tbl.Rows
            trovato = False
            For y As Integer = 0 To vet.Count - 1
                ' A matching pair takes the current row's identifier, so after the pass each entry
                ' holds the last one in table order.
                If vet(y).CFSoggetto.ToUpper = rTemp("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And vet(y).CFSostitutoImposta.ToUpper = rTemp("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    vet(y).IdentificativoTelematico = rTemp("IdentificativoTelematico").ToString.ToUpper
                    trovato = True
                End If
            Next
            If Not trovato Then
                dettagliUltimadichiarazione = New DatiUltimaDichiarazione
                dettagliUltimadichiarazione.CFSoggetto = rTemp("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
                dettagliUltimadichiarazione.IdentificativoTelematico = rTemp("IdentificativoTelematico").ToString.Trim.ToUpper
                dettagliUltimadichiarazione.CFSostitutoImposta = rTemp("CodiceFiscaleSostituto").ToString.Trim.ToUpper
                vet.Add(dettagliUltimadichiarazione)
            End If
        Next

        'elimino tutte le dichiarazioni diverse dall'ultima dichiarazione
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            ' A row survives only if its code, identifier and agent all match one entry, so it
            ' belongs to the last declaration of its pair; rows of the same pair with an older
            ' identifier are removed.
            trovato = False
            For Each dati As DatiUltimaDichiarazione In vet
                If dati.CFSoggetto.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And _
                   dati.IdentificativoTelematico.Trim.ToUpper = tbl.Rows(i)("IdentificativoTelematico").ToString.Trim.ToUpper And _
                   dati.CFSostitutoImposta.Trim.ToUpper = tbl.Rows(i)("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
                    trovato = True
                End If
            Next
            If Not trovato Then
                tbl.Rows.RemoveAt(i)
                rimosseDichiarazioni = True
            End If
        Next
    End Sub


    ''' <summary>
    ''' Keeps the rows whose model and quadro code make them taxable income for the income year,
    ''' adds their values to somma, and returns them in a new table for StampaVerifica. An empty
    ''' input returns an empty table and leaves somma unchanged; any row in an income year other
    ''' than 2005 or 2006 throws.
    ''' </summary>
    Public Overloads Function FiltraRedditiImponibili(ByVal tblNucleoFamiliareRedditi As DataTable, ByVal anno As String, ByRef somma As Integer) As DataTable
        Dim checkQuadroRedditiImponibili As Boolean
        Dim checkQuadroUnico As Boolean
        Dim check730 As Boolean
        ' Column order matches the object arrays added below; ValoreQuadro holds the value as
        ' text.
        Dim tbl As New DataTable
        tbl.Columns.Add("CodiceFiscale", GetType(String))
        tbl.Columns.Add("DescrizioneModello", GetType(String))
        tbl.Columns.Add("CodiceQuadro", GetType(String))
        tbl.Columns.Add("ValoreQuadro", GetType(String))
        tbl.Columns.Add("TipoModello", GetType(String))
        For index As Integer = 0 To tblNucleoFamiliareRedditi.Rows.Count - 1
            ' Each row starts with only the flag of its own model set; the year case below can
            ' only clear it, never set another.
            check730 = tblNucleoFamiliareRedditi.Rows(index)("TipoModello").ToString.ToUpper = "3"
            checkQuadroUnico = tblNucleoFamiliareRedditi.Rows(index)("TipoModello").ToString.ToUpper = "U"
            checkQuadroRedditiImponibili = tblNucleoFamiliareRedditi.Rows(index)("TipoModello").ToString.ToUpper = "S"

            ' The case is the income year, one less than anno: anno "2006" picks the 2005 code
            ' list. Codes are matched with Contains, so a listed code found anywhere inside
            ' CodiceQuadro also matches.
            Select Case (cnInt(anno) - 1).ToString
                Case "2005"
                    'modello 3
                    check730 = check730 And (tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL001001") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL001002") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL002001") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL002002") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL003001") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL003002") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL004001") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL004002") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL005001") Or _
                                                                 tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL005002"))

                    'modello unico 
                    checkQuadroUnico = checkQuadroUnico And (tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RA011009") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RA011010") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RB011008") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RC005002") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RC009001") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RD016001") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RE021001") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RE022002") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RF054001") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RG032001") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RH016001") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RL003002") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RL018001") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RL021002") Or _
                                                                            tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RL029001"))

                    'Dichiarazione Stato base
                    checkQuadroRedditiImponibili = checkQuadroRedditiImponibili And (tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("DB001001"))


                Case "2006"

                    'modello 3
                    check730 = check730 And (tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("PL011001"))

                    'modello unico
                    checkQuadroUnico = checkQuadroUnico And tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("RN006001")

                    'Dichiarazione Stato base
                    checkQuadroRedditiImponibili = checkQuadroRedditiImponibili And tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString.Contains("DB001019")


                ' For this year and every later case, the first input row throws, so the caller
                ' counts the whole record as an error; only an empty input gets past.
                Case "2007"
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)

                Case "2008"
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)

                Case "2009"
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)

                Case Else
                    Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
            End Select


            ' At most one flag can be true, since each is tied to one model.
            If (checkQuadroUnico Or checkQuadroRedditiImponibili Or check730) Then
                ' Age is a difference of years only: with anno 2007, a person born in 1989 counts
                ' and one born in 1990 does not. AnnoNascita is the first four characters of the
                ' declaration's birth date.
                If cnInt(anno) - cnInt(tblNucleoFamiliareRedditi.Rows(index)("AnnoNascita").ToString) >= 18 Then
                    ' Adds to the caller's running total; the same value is stored as text in the
                    ' returned row.
                    somma += cnInt(tblNucleoFamiliareRedditi.Rows(index)("ValoreContabile").ToString)
                    tbl.Rows.Add(New Object() {tblNucleoFamiliareRedditi.Rows(index)("CodiceFiscaleDichiarante").ToString, tblNucleoFamiliareRedditi.Rows(index)("DescrizioneModello").ToString, tblNucleoFamiliareRedditi.Rows(index)("CodiceQuadro").ToString, tblNucleoFamiliareRedditi.Rows(index)("ValoreContabile").ToString, tblNucleoFamiliareRedditi.Rows(index)("TipoModello").ToString.ToUpper})
                End If
            End If
        Next

        Return tbl
    End Function

    ''' <summary>
    ''' Finds the registry family number of the given fiscal code in the registry year mapped from
    ''' anno. With a number, the household table is loaded and lstCF becomes its fiscal codes.
    ''' Without one, lstCF gets only the given code, tblNucleoFamiliare is left as the caller passed
    ''' it, and nucleoFamiliareValido is False.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(codFiscaleContribuente As String, anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String), ByRef nucleoFamiliareValido As Boolean)
        Dim tbl As DataTable = Nothing
        Dim strSQL As String


        strSQL = "  SELECT  ANA_NUM_FAM," & Dichiarazioni.DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        strSQL = strSQL & " FROM     ENT_AnagrafeResidenti "
        strSQL = strSQL & " WHERE ANA_COD_FIS=" & Dichiarazioni.DB.fStr(codFiscaleContribuente)
        strSQL = strSQL & "    AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(anno))
        Dichiarazioni.DB.ExecQry(strSQL, tbl, ConnessionUtilizzare)

        ' Only the first registry row for the code is read; a missing row and an empty family
        ' number are treated alike.
        If tbl.Rows.Count = 0 OrElse tbl.Rows(0)("ANA_NUM_FAM").ToString.Trim = "" Then
            lstCF.Add(codFiscaleContribuente)
        Else
            tblNucleoFamiliare = RicercaNucleoFamiliare(tbl.Rows(0)("ANA_NUM_FAM").ToString, anno)
            ' Applied before the codes are taken, so the fiscal-code list and the table printed
            ' later hold the same persons.
            AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
            ' Replaces the caller's list with a new one through the ByRef parameter, rather than
            ' adding to it.
            lstCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If
        ' Same test as the If above, negated: True only when a family number was found.
        nucleoFamiliareValido = Not (tbl.Rows.Count = 0 OrElse tbl.Rows(0)("ANA_NUM_FAM").ToString.Trim = "")

    End Sub

    ''' <summary>
    ''' Writes one record's report: a GA header and data line, then GD and GS blocks when their
    ''' tables have rows, then the A block with one line per household member and taxable income.
    ''' Every line starts with ProgressivoVerifica; the second field is T for header lines and D for
    ''' data lines, and the third is the block code.
    ''' </summary>
    Public Sub StampaVerifica(sw As IO.StreamWriter, ByVal rigaAgevolazione As DataRow, ByVal cfContribuente As String, ByVal tblDettaglioOggetto As DataTable, ByVal tblDettaglioContribuente As DataTable, ByVal tblNucleoFamiliare As DataTable, filtroAnnoVerifica As String, totaleConfrontare As String, valoreOltreEsenzione As String, nucleoFamiliareValido As Boolean, lstCF As List(Of String), tblRedditiImponibiliTotali As DataTable)
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     FormattaValoreCsv("T") & ";" & _
                     FormattaValoreCsv("GA") & ";" & _
                     FormattaValoreCsv("Cod.Ogg.") & ";" & _
                     FormattaValoreCsv("Cod.Contr.") & ";" & _
                     FormattaValoreCsv("Cod.Agev.") & ";" & _
                     FormattaValoreCsv("Desc.Agevolazione") & ";" & _
                     FormattaValoreCsv("Inizio") & ";" & _
                     FormattaValoreCsv("Fine") & ";" & _
                     FormattaValoreCsv("Cod.Fisc.Contribuente") & ";" & _
                     FormattaValoreCsv("Somma Redditi") & ";" & _
                     FormattaValoreCsv("Val.Oltre") & ";" & _
                     FormattaValoreCsv("Anagr.") & ";" & _
                     FormattaValoreCsv("Nucleo Valido") & ";" & _
                     FormattaValoreCsv("U.Ottantenne") & ";" & _
                     FormattaValoreCsv("Canc.") & ";"
                     )
        ' nomeUltia stays empty unless the contributor is found with a full birth date; the two
        ' flags stay N unless the contributor is found in the household.
        Dim nomeUltia As String = ""
        Dim cntNucleoOK As String = "N"
        Dim cntNucleoCancellato As String = "N"

        'ottengo informazioni dell'ultraottantenne
        If tblNucleoFamiliare IsNot Nothing Then
            For Each rTemp As DataRow In tblNucleoFamiliare.Rows
                ' The registry code is trimmed and upper-cased, while cfContribuente is compared
                ' as passed. If several rows match, the values of the last one are printed.
                If rTemp("ANA_COD_FIS").ToString.Trim.ToUpper = cfContribuente Then
                    cntNucleoOK = "S"
                    If IsDate(rTemp("FANA_DATA_NAS").ToString, FormatoData.Completo) Then
                        ' Years only, against the filter year: with filter 2007, a birth in 1925
                        ' gives 82 and S, and a birth in 1930 gives 77 and N.
                        If (cnInt(filtroAnnoVerifica) - cnDate(rTemp("FANA_DATA_NAS").ToString).Year) >= 80 Then
                            nomeUltia = "S"
                        Else
                            nomeUltia = "N"
                        End If
                    End If


                    ' With no filter year, any cancellation date sets S; when isLong accepts the
                    ' filter year, only a cancellation in an earlier year does. With filter 2007,
                    ' a cancellation in 2006 gives S and one in 2007 gives N.
                    If (filtroAnnoVerifica = "" And rTemp("ANA_DATA_CANC").ToString.Trim <> "") Or (isLong(filtroAnnoVerifica, False) And IsDate(rTemp("ANA_DATA_CANC").ToString, FormatoData.Completo) AndAlso cnDate(rTemp("ANA_DATA_CANC").ToString).Year < cnInt(filtroAnnoVerifica)) Then
                        cntNucleoCancellato = "S"
                    Else
                        cntNucleoCancellato = "N"
                    End If


                End If
            Next
        End If

        'stampo i dati principali dell'agevolazione e del contribuente
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     FormattaValoreCsv("D") & ";" & _
                     FormattaValoreCsv("GA") & ";" & _
                     FormattaValoreCsv(rigaAgevolazione("CodiceOggetto").ToString) & ";" & _
                     FormattaValoreCsv(rigaAgevolazione("CodiceContribuenteICI").ToString) & ";" & _
                     FormattaValoreCsv(rigaAgevolazione("CodiceAgevolazione").ToString) & ";" & _
                     FormattaValoreCsv(rigaAgevolazione("DescrizioneAgevolazione").ToString) & ";" & _
                     FormattaValoreCsv(rigaAgevolazione("InizioAgevolazione").ToString) & ";" & _
                     FormattaValoreCsv(rigaAgevolazione("FineAgevolazione").ToString) & ";" & _
                     FormattaValoreCsv(cfContribuente) & ";" & _
                     FormattaValoreCsv(totaleConfrontare) & ";" & _
                     FormattaValoreCsv(valoreOltreEsenzione) & ";" & _
                     FormattaValoreCsv(IIf(nucleoFamiliareValido, "S", "N")) & ";" & _
                     FormattaValoreCsv(cntNucleoOK) & ";" & _
                     FormattaValoreCsv(nomeUltia) & ";" & _
                     FormattaValoreCsv(cntNucleoCancellato) & ";"
                     )

        'stampo gli oggetti oggetti (abitazioni principali/pertinenze)
        If tblDettaglioOggetto.Rows.Count > 0 Then
            ' Header and rows are written only when the object query returned rows, so a record
            ' may have no GD block.
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                         FormattaValoreCsv("T") & ";" & _
                         FormattaValoreCsv("GD") & ";" & _
                         FormattaValoreCsv("Anno Dich.") & ";" & _
                         FormattaValoreCsv("Num.Dich.") & ";" & _
                         FormattaValoreCsv("Indirizzo") & ";" & _
                         FormattaValoreCsv("Cod.Ogg.") & ";" & _
                         FormattaValoreCsv("Sezione") & ";" & _
                         FormattaValoreCsv("Foglio") & ";" & _
                         FormattaValoreCsv("Numero") & ";" & _
                         FormattaValoreCsv("Sub.") & ";" & _
                         FormattaValoreCsv("Cat.Catas.") & ";" & _
                         FormattaValoreCsv("Tipo ogg.") & ";" & _
                         FormattaValoreCsv("Abit.Princip.") & ";"
                         )

            For Each rTemp As DataRow In tblDettaglioOggetto.Rows
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     FormattaValoreCsv("D") & ";" & _
                     FormattaValoreCsv("GD") & ";" & _
                     FormattaValoreCsv(rTemp("AnnoDichiarazione").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("NumeroDichiarazione").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("DenominazioneVia").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("CodiceOggetto").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("SezioneCatastale").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("FoglioCatastale").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("Mappale").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("Subalterno").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("CodiceCategoriaCatastale").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("TipoOggetto").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("AbitazionePrincipale").ToString) & ";"
                     )
            Next
        End If


        ' Same rule for taxpayer rows; the name cell shows the company name when it is non-blank,
        ' else surname and name.
        If tblDettaglioContribuente.Rows.Count > 0 Then
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                         FormattaValoreCsv("T") & ";" & _
                         FormattaValoreCsv("GS") & ";" & _
                         FormattaValoreCsv("Anno Dich.") & ";" & _
                         FormattaValoreCsv("N.Dich.") & ";" & _
                         FormattaValoreCsv("Cod.Contr.") & ";" & _
                         FormattaValoreCsv("C.F./P.Iva") & ";" & _
                         FormattaValoreCsv("Denominazione") & ";" & _
                         FormattaValoreCsv("Indirizzo") & ";" & _
                         FormattaValoreCsv("Tipo Sogg.") & ";"
                         )

            Dim cfpiva As String
            For Each rTemp As DataRow In tblDettaglioContribuente.Rows
                ' Prefers the VAT number when non-blank, the reverse of OttieniCFPIVAComodatario,
                ' which picks the fiscal code first.
                cfpiva = IIf(rTemp("PartitaIVA").ToString.Trim <> "", rTemp("PartitaIVA").ToString, rTemp("CodiceFiscale").ToString)
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     FormattaValoreCsv("D") & ";" & _
                     FormattaValoreCsv("GS") & ";" & _
                     FormattaValoreCsv(rTemp("AnnoDichiarazione").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("NumeroDichiarazione").ToString) & ";" & _
                     FormattaValoreCsv(rTemp("CodiceContribuenteICI").ToString) & ";" & _
                     FormattaValoreCsv(cfpiva) & ";" & _
                     FormattaValoreCsv(IIf(rTemp("RagioneSociale").ToString.Trim <> "", rTemp("RagioneSociale").ToString.Trim, (rTemp("Cognome").ToString.Trim & " " & rTemp("Nome").ToString.Trim))) & ";" & _
                     FormattaValoreCsv(rTemp("DescrizioneViaResidenza").ToString.Trim & " " & rTemp("NumeroCivicoResidenza").ToString.Trim) & ";" & _
                     FormattaValoreCsv(rTemp("TitolareContitolare").ToString) & ";"
                     )
            Next
        End If

        ' The A header is written even when lstCF is empty, and its cells are not passed through
        ' FormattaValoreCsv.
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";T;A;Nucleo ;Cod.Fiscale;Cognome;Nome;Data nasc.;Modello;Quadro;Valore reddito;Tipo sog.;Data Canc.;Data Cambio")

        'doppio ciclo per gestire il caso di persona non presente in anagrafe
        For Each cf As String In lstCF
            ' Fields default to empty, so a fiscal code found in neither table still gets a line
            ' with only the code and any income.
            Dim check As Boolean = False
            Dim NF As String = ""
            Dim Cognome As String = ""
            Dim Nome As String = ""
            Dim DataNascita As String = ""
            Dim dataCanc As String = ""
            Dim descrTipoSogg As String = ""
            Dim dataCambio As String = ""

            If tblNucleoFamiliare IsNot Nothing Then

                For i As Integer = 0 To tblNucleoFamiliare.Rows.Count - 1
                    ' Exact comparison; the first matching registry row supplies the fields, and
                    ' the position code is turned into a label.
                    If tblNucleoFamiliare.Rows(i)("ANA_COD_FIS").ToString = cf Then
                        NF = tblNucleoFamiliare.Rows(i)("ANA_NUM_FAM").ToString
                        Cognome = tblNucleoFamiliare.Rows(i)("ANA_COGNOME").ToString
                        Nome = tblNucleoFamiliare.Rows(i)("ANA_NOME").ToString
                        DataNascita = tblNucleoFamiliare.Rows(i)("FANA_DATA_NAS").ToString
                        descrTipoSogg = CodificaDescrizioneCodPosizione(tblNucleoFamiliare.Rows(i)("ANA_COD_POSIZIONE").ToString)
                        dataCanc = tblNucleoFamiliare.Rows(i)("ANA_DATA_CANC").ToString
                        dataCambio = tblNucleoFamiliare.Rows(i)("FANA_DATA_PROT_CB_ABIT").ToString
                        Exit For
                    End If
                Next

            Else
                ' Used only when no household table was loaded; the family number stays empty and
                ' the last matching taxpayer row wins.
                For Each rTemp As DataRow In tblDettaglioContribuente.Rows
                    If rTemp("CodiceFiscale").ToString = cf Then
                        Cognome = rTemp("Cognome").ToString
                        Nome = rTemp("Nome").ToString
                        DataNascita = rTemp("DataNascita").ToString
                    End If
                Next
            End If

            Dim rigaComune As String = ""

            ' A template: the three ç markers are placeholders replaced per income row below, so
            ' the person's fields are built once.
            rigaComune = FormattaValoreCsv(ProgressivoVerifica.ToString) & ";D;A;" & _
                        FormattaValoreCsv(NF) & ";" & _
                        FormattaValoreCsv(cf) & ";" & _
                        FormattaValoreCsv(Cognome) & ";" & _
                        FormattaValoreCsv(Nome) & ";" & _
                        FormattaValoreCsv(DataNascita) & ";çMODELLOç;çQUADROç;çVALORE_REDDITOç;" & _
                        FormattaValoreCsv(descrTipoSogg) & ";" & _
                        FormattaValoreCsv(dataCanc) & ";" & _
                        FormattaValoreCsv(dataCambio)


            ' One line per income row of this code: a person with two taxable quadri gets two
            ' lines that differ only in model, quadro and value.
            For i As Integer = 0 To tblRedditiImponibiliTotali.Rows.Count - 1
                If tblRedditiImponibiliTotali.Rows(i)("CodiceFiscale").ToString = cf Then
                    Dim sDaScrivere As String = rigaComune.Replace("çMODELLOç", FormattaValoreCsv(CodificaDescrizioneModello(tblRedditiImponibiliTotali.Rows(i)("TipoModello").ToString))).Replace("çQUADROç", FormattaValoreCsv(DichiarazioniRedditiSintetiche.ReplacePrefissoQuadro(tblRedditiImponibiliTotali.Rows(i)("CodiceQuadro").ToString()))).Replace("çVALORE_REDDITOç", FormattaValoreCsv(tblRedditiImponibiliTotali.Rows(i)("ValoreQuadro").ToString))
                    sw.WriteLine(sDaScrivere)
                    check = True
                End If
            Next

            ' With no income row, the person still gets one line, with the three placeholder cells
            ' left empty.
            If Not check Then
                Dim sDaScrivere As String = rigaComune.Replace("çMODELLOç", "").Replace("çQUADROç", "").Replace("çVALORE_REDDITOç", "")
                sw.WriteLine(sDaScrivere)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps four position codes to labels; any other code, including an empty one, is returned
    ''' unchanged. No return type is declared, so the result is an Object.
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
    ''' Labels for the three model codes tested in FiltraRedditiImponibili; other codes are returned
    ''' as they are.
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
    ''' Builds an OR of equality tests on campo, skipping empty codes. Example: X, "", Y gives
    ''' (campo=X OR campo=Y ) with each code passed through fStr. With no non-empty code it gives
    ''' (1=0 ), which keeps the SQL valid and matches no row.
    ''' </summary>
    Public Function PreparaFiltroCF(lstCF As List(Of String), campo As String) As String
        Dim strSQL As String = "("
        Dim trovato As Boolean = False
        For index As Integer = 0 To lstCF.Count - 1
            If lstCF(index) <> "" Then
                strSQL = strSQL & campo & "=" & Dichiarazioni.DB.fStr(lstCF(index)) & " OR "
                trovato = True
            End If
        Next
        If Not trovato Then
            strSQL = strSQL & "1=0 "
        Else
            ' Cuts the final "OR " (three characters), leaving the space before it.
            strSQL = strSQL.Substring(0, strSQL.Length - 3)
        End If
        strSQL = strSQL & ")"
        Return strSQL
    End Function

    ''' <summary>
    ''' Returns the fiscal code of the first row with this taxpayer code, or its VAT number when the
    ''' fiscal code is empty. Throws when no row matches, which the record loop counts as an error.
    ''' </summary>
    Public Function OttieniCFPIVAComodatario(ByVal tblTitolariContitolaria As DataTable, ByVal codContribuente As String)
        For Each rtemp As DataRow In tblTitolariContitolaria.Rows
            If rtemp("CodiceContribuenteICI").ToString = codContribuente Then
                If rtemp("CodiceFiscale").ToString <> "" Then
                    Return rtemp("CodiceFiscale").ToString
                Else
                    Return rtemp("PartitaIVA").ToString
                End If
            End If
        Next
        Throw New Exception("Comodatario non trovato tra i titolari")
    End Function

    ''' <summary>
    ''' Object rows declared by this taxpayer for this object, joined on declaration year and
    ''' number; with a filter year, only declarations up to that year are kept. No return type is
    ''' declared, so the caller gets an Object holding the DataTable.
    ''' </summary>
    Public Function OttieniDettagliOggetto(CodiceOggetto As String, codiceContribuente As String, filtroAnnoVerifica As String)
        Dim strSQL As String
        Dim tbl As DataTable = Nothing

        strSQL = "  SELECT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        strSQL = strSQL & " FROM ENT_ICIOggetti "
        strSQL = strSQL & "    INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        strSQL = strSQL & " WHERE ENT_ICIOggetti.CodiceOggetto= " & Dichiarazioni.DB.fNum(CodiceOggetto)
        strSQL = strSQL & "   AND ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI= " & Dichiarazioni.DB.fNum(codiceContribuente)
        If filtroAnnoVerifica.Trim <> "" Then
            strSQL = strSQL & "  AND ENT_ICIOggetti.AnnoDichiarazione<=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica)
        End If

        Dichiarazioni.DB.ExecQry(strSQL, tbl, ConnessionUtilizzare)
        Return tbl
    End Function

    ''' <summary>
    ''' Taxpayer rows of declarations that contain the object, one per distinct set of selected
    ''' columns; the year filter, when given, keeps declarations up to that year. The birth date
    ''' comes formatted by fDateR as DataNascita, which StampaVerifica uses when no household is
    ''' loaded.
    ''' </summary>
    Function OttieniDettagliContribuente(ByVal CodiceOggetto As String, ByVal CodiceContribuente As String, ByVal filtroAnnoVerifica As String) As DataTable
        Dim strSQL As String
        Dim tbl As DataTable = Nothing
        strSQL = "  SELECT DISTINCT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,CodiceFiscale,PartitaIVA,DescrizioneViaResidenza,NumeroCivicoResidenza,CAPResidenza,TitolareContitolare," & Dichiarazioni.DB.fDateR("DataDiNascita") & " DataNascita "
        strSQL = strSQL & " FROM ENT_ICIOggetti "
        strSQL = strSQL & "    RIGHT JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        strSQL = strSQL & " WHERE ENT_ICIOggetti.CodiceOggetto= " & Dichiarazioni.DB.fNum(CodiceOggetto)
        strSQL = strSQL & "   AND ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI=" & Dichiarazioni.DB.fNum(CodiceContribuente)
        If filtroAnnoVerifica.Trim <> "" Then
            strSQL = strSQL & "  AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione<=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica)
        End If
        Dichiarazioni.DB.ExecQry(strSQL, tbl, ConnessionUtilizzare)
        Return tbl
    End Function

    ''' <summary>
    ''' Finds benefit rows with code 18 joined to their taxpayers. With a year Y, a benefit is kept
    ''' when it started in or before Y and ended in or after Y or has no end: for 2007, a 2005–2006
    ''' benefit is dropped and one starting in 2007 with no end is kept.
    ''' </summary>
    Public Function RicercaAgevolazioniUltraottantenni(filtroAnnoVerifica As String, letteraDa As String, letteraA As String, codFiscale As String) As DataTable
        Dim strSQL As String
        Dim tbl As DataTable = Nothing
        ' DISTINCT removes the duplicates the join gives when a taxpayer has several declaration
        ' rows; AnnoInizioAgevolazione is the year the record loop uses when no filter year is
        ' given.
        strSQL = "  SELECT DISTINCT CodiceOggetto,CodiceAgevolazione,ENT_ICIAgevolazioni.CodiceContribuenteICI,DescrizioneAgevolazione," & Dichiarazioni.DB.fDateR("DataInizio") & " AS InizioAgevolazione," & Dichiarazioni.DB.fDateR("DataFine") & " AS FineAgevolazione ,CodiceFiscaleComodatario,YEAR(DataInizio) AnnoInizioAgevolazione "
        strSQL &= " FROM ENT_ICIAgevolazioni "
        strSQL &= "        INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIAgevolazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI "
        strSQL &= " WHERE ENT_ICIAgevolazioni.CodiceAgevolazione=18 "

        If filtroAnnoVerifica.Trim <> "" Then
            strSQL &= " AND YEAR(DataInizio)<=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica)
            strSQL &= " AND (YEAR(DataFine)>=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica) & " OR DataFine IS NULL )"
        End If


        If letteraDa.Trim <> "" Then
            strSQL &= " AND ( "
            ' The leading letters, as many as letteraDa has, are compared with it as a word. With
            ' "AZ", a surname "BA" is kept, because BA comes after AZ. Rows with a non-empty
            ' RagioneSociale can pass on its letters instead of the surname's.
            strSQL &= "  UPPER(" & Dichiarazioni.DB.Mid("Cognome", 1, letteraDa.Length) & ")>=" & Dichiarazioni.DB.fStr(letteraDa.ToUpper)
            strSQL &= "     OR (UPPER(" & Dichiarazioni.DB.Mid("RagioneSociale", 1, letteraDa.Length) & ")>=" & Dichiarazioni.DB.fStr(letteraDa.ToUpper) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
            strSQL &= "     ) "
        End If

        If letteraA.Trim <> "" Then
            strSQL &= " AND ( "
            ' The same comparison as an upper bound. With "C", only the first letter is compared,
            ' so surnames starting "CZ" are kept.
            strSQL &= "  UPPER(" & Dichiarazioni.DB.Mid("Cognome", 1, letteraA.Length) & ")<=" & Dichiarazioni.DB.fStr(letteraA.ToUpper)
            strSQL &= "     OR (UPPER(" & Dichiarazioni.DB.Mid("RagioneSociale", 1, letteraA.Length) & ")<=" & Dichiarazioni.DB.fStr(letteraA.ToUpper) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
            strSQL &= "     ) "
        End If

        ' Substring match on either the fiscal code or the VAT number, so a partial code can
        ' select several taxpayers.
        If codFiscale.Trim <> "" Then
            strSQL &= " AND (CodiceFiscale LIKE " & Dichiarazioni.DB.fStr("%" & codFiscale & "%") & " OR PartitaIVA  LIKE " & Dichiarazioni.DB.fStr("%" & codFiscale & "%") & ")"
        End If

        Dichiarazioni.DB.ExecQry(strSQL, tbl, ConnessionUtilizzare)
        Return tbl
    End Function

    ''' <summary>
    ''' All registry rows with the family number in the registry year mapped from anno; dates come
    ''' formatted by fDateR, and the LEFT JOIN keeps persons whose relation code has no description.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(numFam As String, anno As String) As DataTable
        Dim strSQL As String
        Dim tbl As DataTable = Nothing
        strSQL = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE," & Dichiarazioni.DB.fDateR("ANA_DATA_CANC") & " ANA_DATA_CANC,ANA_DATA_CB_ABIT,ANA_NUM_COMP_FAM," & Dichiarazioni.DB.fDateR("ANA_DATA_ISCR") & " DataIscrizione," & Dichiarazioni.DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ANA_INDIRIZZO "
        strSQL = strSQL & " FROM ENT_AnagrafeResidenti "
        strSQL = strSQL & "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        strSQL = strSQL & " WHERE ANA_NUM_FAM=" & Dichiarazioni.DB.fNum(numFam)
        strSQL = strSQL & "    AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(anno))
        Dichiarazioni.DB.ExecQry(strSQL, tbl, ConnessionUtilizzare)
        Return tbl
    End Function
End Class
