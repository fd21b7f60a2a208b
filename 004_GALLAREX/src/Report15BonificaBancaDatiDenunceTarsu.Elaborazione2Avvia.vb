' Compares each subject in the TARSU occupation declarations with the cadastral metric data, and
' writes every subject to one of three text reports with an error log alongside.
' Elaborazione2Avvia opens the connection stored in ConnessionUtilizzare, reads the subjects, and
' for each one collects its tax code and VAT number. It looks up the declared properties, the
' metric properties and the ICI objects, falling back to family members where the first search
' finds nothing. The classification then picks the report. The query helpers below all run on
' ConnessionUtilizzare, so they only work while Elaborazione2Avvia holds that connection open. The
' succession and lease helpers feed the third report with properties found through deceased
' persons, heirs and lease parties.
Imports System.Data.Common
Imports System.Text
Imports System.IO

Partial Public Class Report15BonificaBancaDatiDenunceTarsu



#Region "Report 15 " 'Stampa Comparativa dei contribuenti presenti nei datti Metrici Sister e nelle denunce di occupazione Tarsu

#Region "Proprieta' **************************************************************"

#End Region

#Region "Metodi Privati ************************************************************"

    ''' <summary>
    ''' Runs the whole pass: each subject row raises AvanzamentoElaborazione2 and goes through
    ''' lookups, classification and printing inside its own Try, so one bad row is logged and
    ''' counted but does not stop the rest. NonLeggereCatasto and the address-comparison options are
    ''' only passed on to the print routines. The run ends early when Elaborazione2Annullata is set
    ''' after a subject is processed.
    ''' </summary>
    Public Sub Elaborazione2Avvia(ByVal filtroSoloAttive As Boolean, ByVal filtroCategoria As String, ByVal fIDCatastoSister As String, ByVal filtroAnnoVerificaNucleoFamiliare As String, tipoConfrontoIndirizzo As Integer, includiConfrontoCivico As Boolean, escludiIdentificativiSoloFoglioNumero As Boolean, ByVal fileOutput As String, Optional NonLeggereCatasto As Boolean = False)
        Dim lstCFPIVAVerificare As List(Of String)

        Dim tblSoggettiDenunceTarsu As DataTable
        Dim lstCFPIVANucleoFamiliarePersoneFisiche As New List(Of String)
        Dim tblNucleoFamiliare As DataTable
        Dim esitoNucleoFamiliare As Boolean

        Dim tblImmobiliDenunceTarsu As DataTable
        Dim tblDatiContribuente As DataTable
        Dim tblImmobiliDatiMetriciTarsu As DataTable
        Dim tblLocazioni As DataTable
        Dim tblSuccessioni As DataTable
        Dim tblImmobiliICI As DataTable

        ' Each report name is built by inserting a suffix four characters before the end of
        ' fileOutput, which assumes a four-character extension. For example, "out.csv" becomes
        ' "out_E2_Rep1_IncrocioCodFiscaleUnaCorrispondenzaDatiMetrici.csv". A path shorter than
        ' four characters makes Insert throw. The files are overwritten, not appended, and use the
        ' system default encoding.
        Dim swRep1 As New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E2_Rep1_IncrocioCodFiscaleUnaCorrispondenzaDatiMetrici"), False, System.Text.Encoding.Default)
        Dim swRep2 As New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E2_Rep2_IncrocioCodFiscalePiuCorrispondenzaDatiMetrici"), False, System.Text.Encoding.Default)
        Dim swRep3 As New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E2_Rep3_IncrocioCodFiscaleNessunaCorrispondenzaDatiMetrici"), False, System.Text.Encoding.Default)

        ' The log name carries a timestamp down to the second, and it is a relative path, so the
        ' log is created in the current working directory.
        Dim nomeFileLog As String = String.Format("report15Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim SWLOG As New StreamWriter(nomeFileLog)
        ' The new connection is kept in a field because every query helper in this class reads
        ' ConnessionUtilizzare rather than taking a connection as a parameter.
        ConnessionUtilizzare = DB.GetNewConnection()

        ' Cleared before the loop, which reads Elaborazione2Annullata after each subject to decide
        ' whether to stop.
        mElaborazione2Annullata = False
        Try
            ' If the subject list cannot be read, the four writers are closed and the exception is
            ' rethrown to the caller, so no report processing happens.
            tblSoggettiDenunceTarsu = Elaborazione2OttieniSoggettiAnalizzareDenunceTarsu(filtroSoloAttive, filtroCategoria, escludiIdentificativiSoloFoglioNumero)
        Catch
            SWLOG.Close()
            swRep1.Close()
            swRep2.Close()
            swRep3.Close()
            Throw
        End Try

        'inizializziamo i valori della barra di stato
        Elaborazione2ProgressoCorrente = 0
        ' The progress counters are reset here so the status display reflects only this run; the
        ' total is the number of subject rows.
        Elaborazione2NumeroErrori = 0
        Elaborazione2NumeroRecordElaborare = tblSoggettiDenunceTarsu.Rows.Count

        For I As Integer = 0 To tblSoggettiDenunceTarsu.Rows.Count - 1
            Try
                Elaborazione2ProgressoCorrente += 1

                'Visualizziamo l'avanzamento per l'utente
                RaiseEvent AvanzamentoElaborazione2()


                'Cerchiamo se è presente un nucleo familiare associato al codice fiscale relativo alle persone decedute
                tblNucleoFamiliare = Nothing
                ' Every per-subject variable is reset at the start of each iteration, so data from
                ' the previous subject cannot reach the classification or the printing when a
                ' lookup is skipped. esitoNucleoFamiliare starts as True.
                esitoNucleoFamiliare = True
                tblDatiContribuente = Nothing
                tblImmobiliDenunceTarsu = Nothing
                tblImmobiliDatiMetriciTarsu = Nothing
                lstCFPIVAVerificare = New List(Of String)
                lstCFPIVANucleoFamiliarePersoneFisiche = New List(Of String)
                tblLocazioni = Nothing
                tblSuccessioni = Nothing
                tblImmobiliICI = Nothing


                'Verifichiamo il CF/PIVA del Contribuente e l'eventuale P.Iva (in ambito insinno o atti simil)
                If Not tblSoggettiDenunceTarsu.Rows(I).Item("CodiceFiscale").ToString.Trim(New Char() {"0"c, " "c}) = "" Then
                    lstCFPIVAVerificare.Add(tblSoggettiDenunceTarsu.Rows(I).Item("CodiceFiscale").ToString)
                End If
                If Not tblSoggettiDenunceTarsu.Rows(I).Item("PartitaIVA").ToString.Trim(New Char() {"0"c, " "c}) = "" Then
                    lstCFPIVAVerificare.Add(tblSoggettiDenunceTarsu.Rows(I).Item("PartitaIVA").ToString)
                End If

                'Andiamo a ricercare il CF delle Persona Giuridica o delle persone fisiche appartenenti ad un nucleo familiare
                If Not filtroAnnoVerificaNucleoFamiliare.Trim = "" Then
                    ' The family lookup runs only when a reference year is given. Its family list
                    ' is used below as a second chance for the metric and ICI searches. When no
                    ' year is given, that list stays empty.
                    OttieniNucleoFamiliare(tblSoggettiDenunceTarsu.Rows(I).Item("CodiceFiscale").ToString.Trim, filtroAnnoVerificaNucleoFamiliare, tblNucleoFamiliare, lstCFPIVANucleoFamiliarePersoneFisiche, esitoNucleoFamiliare)
                End If

                'Cerchiamo gli immobili ancora presenti nella denuncia di occupazione TARSU 
                'partendo dal Codice Contribuente e da un particolare oggetto
                tblImmobiliDenunceTarsu = Elaborazione2OttieniImmobiliDenunceTarsu(tblSoggettiDenunceTarsu.Rows(I).Item("AnnoDenuncia").ToString, tblSoggettiDenunceTarsu.Rows(I).Item("NumeroDenuncia").ToString, tblSoggettiDenunceTarsu.Rows(I).Item("CodiceContribuenteTARSU").ToString, tblSoggettiDenunceTarsu.Rows(I).Item("CodiceOggetto").ToString)

                'Recuperiamo i dati dell'intestatario della scheda originale da cui abbiamo trovato l'immobile tramite SUT
                If tblImmobiliDenunceTarsu.Rows.Count > 0 Then
                    ' The holder data comes from the contributor code of the first declared
                    ' property only. When the declaration has no properties, tblDatiContribuente
                    ' stays Nothing, and the classification receives Nothing.
                    tblDatiContribuente = Elaborazione2OttieniIntestatariDenunceTarsu(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceContribuente").ToString)
                End If

                'Controlliamo se nella basa dati Metrici Sister è presente il codice fiscale del contribuente
                tblImmobiliDatiMetriciTarsu = CType(Elaborazione2OttieniImmobiliDatiMetriciTarsu(lstCFPIVAVerificare), DataTable)

                'Se non è presente nessun immobile provo a ricercarlo su una delle persone del nucleo familiare (se previsto)
                If tblImmobiliDatiMetriciTarsu.Rows.Count = 0 And Not filtroAnnoVerificaNucleoFamiliare.Trim = "" Then
                    ' The family fallback needs both an empty first result and a reference year.
                    ' The two conditions are joined with And, so both sides are always evaluated.
                    tblImmobiliDatiMetriciTarsu = CType(Elaborazione2OttieniImmobiliDatiMetriciTarsu(lstCFPIVANucleoFamiliarePersoneFisiche), DataTable)
                End If

                'Carichiamo in loco tutti gli immobiliICI presenti sotto un particolare codice fiscale (del contribuente o uno qualsiasi del nucleo familiare).
                tblImmobiliICI = Elaborazione2OggettiICIRicercaCodiceFiscale(lstCFPIVAVerificare)

                ' Unlike the metric fallback, this retry does not check the reference year.
                ' Without a year the family list is empty, and the retry runs with an empty list.
                If tblImmobiliICI.Rows.Count = 0 Then
                    tblImmobiliICI = Elaborazione2OggettiICIRicercaCodiceFiscale(lstCFPIVANucleoFamiliarePersoneFisiche)
                End If

                ' The outcome depends on the holder data and the metric rows found. The first two
                ' cases print what was found. The third case first searches successions and leases
                ' for properties that can be linked to the subject.
                Select Case Elaborazione2OttieniCasisticaReport(tblDatiContribuente, tblImmobiliDatiMetriciTarsu)
                    Case Elaborazione2CasisticaReport.SoggettoPresenteUnaVoltaDatiMetrici

                        ' Each report counter grows by one per subject sent to that report.
                        ' Nothing in this method sets them back to zero.
                        Elaborazione2NumeroVerificheReport1 += 1
                        Elaborazione2StampaReport1(swRep1, tblImmobiliDenunceTarsu, tblDatiContribuente, tblImmobiliDatiMetriciTarsu, fIDCatastoSister, tblImmobiliICI, tipoConfrontoIndirizzo, includiConfrontoCivico, NonLeggereCatasto)

                    Case Elaborazione2CasisticaReport.SoggettoPresentePiuVolteDatiMetrici

                        Elaborazione2NumeroVerificheReport2 += 1
                        ' Report 2 receives the list of codes and filtroSoloAttive, which Report 1
                        ' does not. Report 1 instead receives the address-comparison options.
                        Elaborazione2StampaReport2(swRep2, lstCFPIVAVerificare, tblImmobiliDenunceTarsu, tblDatiContribuente, tblImmobiliDatiMetriciTarsu, fIDCatastoSister, filtroSoloAttive, tblImmobiliICI, NonLeggereCatasto)

                    Case Elaborazione2CasisticaReport.SoggettoNonPresenteDatiMetrici
                        'Controlliamo nella lista successioni se è presente 
                        tblSuccessioni = Elaborazione1OttieniSuccessioni(lstCFPIVAVerificare)
                        ' Successions are first searched with the subject's own codes through
                        ' Elaborazione1OttieniSuccessioni. Only when that returns Nothing or no
                        ' rows is this file's query run on the family codes.
                        If tblSuccessioni Is Nothing OrElse tblSuccessioni.Rows.Count = 0 Then
                            tblSuccessioni = Elaborazione2OttieniSuccessioni(lstCFPIVANucleoFamiliarePersoneFisiche)
                        End If

                        'Controlliamo nella lista locazioni se è presente
                        tblLocazioni = Elaborazione1OttieniLocazione(lstCFPIVAVerificare)
                        If tblLocazioni Is Nothing OrElse tblLocazioni.Rows.Count = 0 Then
                            ' Same fallback order as for successions: own codes first, then family
                            ' codes.
                            tblLocazioni = Elaborazione2OttieniLocazione(lstCFPIVANucleoFamiliarePersoneFisiche)
                        End If

                        'Se uno dei due entri ha almeno una presenza proviamo ad importare gli immobili
                        tblImmobiliDatiMetriciTarsu = CType(Elaborazione2SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(tblSuccessioni, tblLocazioni), DataTable)

                        Elaborazione2NumeroVerificheReport3 += 1
                        Elaborazione2StampaReport3(swRep3, lstCFPIVAVerificare, tblImmobiliDenunceTarsu, tblDatiContribuente, fIDCatastoSister, tblSuccessioni, tblLocazioni, tblImmobiliICI, tblImmobiliDatiMetriciTarsu, NonLeggereCatasto)

                End Select

                'Controlliamo se è stata annullata l'elaborazione dall'utente e uscimao subito
                If Elaborazione2Annullata Then
                    ' On cancellation the writers and the connection are closed before leaving.
                    ' Remaining subjects are skipped, and the reports keep only what was written
                    ' so far.
                    SWLOG.Close()
                    swRep1.Close()
                    swRep2.Close()
                    swRep3.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If

            Catch ex As Exception
                ' A failure at any step for this subject, including in the print routines, lands
                ' here. The subject is counted and logged with its index, tax code and VAT number,
                ' and the loop moves on.
                Elaborazione2NumeroErrori += 1
                SWLOG.WriteLine("Errore durante l'elaborazione del dettaglio " & I.ToString & " Cod.Fiscale:'" & tblSoggettiDenunceTarsu.Rows(I).Item("CodiceFiscale").ToString & "',P.IVA:'" & tblSoggettiDenunceTarsu.Rows(I).Item("PartitaIVA").ToString & "', Err:" & ex.Message)
            End Try
        Next

        ' Normal completion closes the log, the three reports and the shared connection. The
        ' helpers must not be called after this point without a new connection.
        SWLOG.Close()
        swRep1.Close()
        swRep2.Close()
        swRep3.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Without an As clause the function returns Object, which is why the caller uses CType. It
    ''' gathers two kinds of search keys from the succession and lease rows: tax codes of the people
    ''' involved, and cadastral identifiers (section, sheet, parcel, subordinate). It then returns
    ''' the distinct Uiu_Id values matched by either kind of key.
    ''' </summary>
    Public Function Elaborazione2SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(ByVal tblSuccessioni As DataTable, ByVal tblLocazioni As DataTable)

        ' Each side uses OrElse, so a Nothing table is never dereferenced. The outer And is safe
        ' even though it evaluates both sides.
        If (tblSuccessioni Is Nothing OrElse tblSuccessioni.Rows.Count = 0) And (tblLocazioni Is Nothing OrElse tblLocazioni.Rows.Count = 0) Then
            Return Nothing
        End If

        Dim lstCFDaVerificare As New List(Of String)

        Dim lstImmobiliChiaviRic As New List(Of IdentificativoCatastale)
        Dim qry As String

        'CERCHIAMO SE GLI IMMOBILI SONO STATI IMPORTATI NEGLI IMMOBILI DI SISTER 
        'Saranno tutti Soggetti sui quali non è stata trovata una corrispondenza con la tabella dei defunti
        'e che in ogni caso hanno comunque degli immobili di proprietà da controllare
        If Not tblSuccessioni Is Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then
            For I As Integer = 0 To tblSuccessioni.Rows.Count - 1
                ' The three detail lookups all use the fiddefunto value returned by
                ' Elaborazione2OttieniSuccessioni. The deceased person, every heir and every
                ' inherited property of that succession become search keys.
                Dim tblDatiDefunto As DataTable = Successioni.DettaglioDefunto(tblSuccessioni.Rows(I).Item("fiddefunto").ToString)
                Dim tblImmobiliSuccessione As DataTable = Successioni.DettaglioImmobili(tblSuccessioni.Rows(I).Item("fiddefunto").ToString)
                Dim tblDatiEredi As DataTable = CType(Successioni.DettaglioEredi(tblSuccessioni.Rows(I).Item("fiddefunto").ToString), DataTable)

                ' Only the first row of the deceased detail is read. An empty detail throws here,
                ' and the caller's per-subject Try catches it.
                lstCFDaVerificare.Add(tblDatiDefunto.Rows(0).Item("CFDefunto").ToString)
                For Each rwErede As DataRow In tblDatiEredi.Rows
                    lstCFDaVerificare.Add(rwErede.Item("CFErede").ToString)
                Next
                For Each rwImmobile As DataRow In tblImmobiliSuccessione.Rows
                    ' From succession properties only the first parcel and first subordinate
                    ' columns are used to build the identifier.
                    lstImmobiliChiaviRic.Add(New IdentificativoCatastale(rwImmobile.Item("Sezione").ToString, rwImmobile.Item("Foglio").ToString, rwImmobile.Item("Particella1").ToString, "", rwImmobile.Item("Subalterno1").ToString))
                Next
            Next
        End If

        'CERCHIAMO SE GLI IMMOBILI SONO STATI IMPORTATI NEGLI IMMOBILI DI SISTER 
        'Saranno tutti Soggetti sui quali non è stata trovata una corrispondenza con la tabella dei defunti
        'e che in ogni caso hanno comunque degli immobili di proprietà da controllare
        If Not tblLocazioni Is Nothing AndAlso tblLocazioni.Rows.Count > 0 Then
            For I As Integer = 0 To tblLocazioni.Rows.Count - 1
                'per ora importiamo solamente le localizioni e non i subentri
                Select Case tblLocazioni.Rows(I).Item("TipoFlusso").ToString
                    ' Both telematic contract flows give the tax codes of the parties and the
                    ' identifiers of the leased properties.
                    Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString
                        Dim tblDatiLocazioneSoggetto As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(I).Item("IDDati").ToString)
                        Dim tblDatiLocazioneImmobili As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(I).Item("IDDati").ToString)

                        For Each rwSoggetto As DataRow In tblDatiLocazioneSoggetto.Rows
                            lstCFDaVerificare.Add(rwSoggetto.Item("CodiceFiscale").ToString)
                        Next

                        For Each rwImmobile As DataRow In tblDatiLocazioneImmobili.Rows
                            lstImmobiliChiaviRic.Add(New IdentificativoCatastale(rwImmobile.Item("SezioneUrbana").ToString, rwImmobile.Item("Foglio").ToString, rwImmobile.Item("Particella").ToString, "", rwImmobile.Item("Subalterno").ToString))
                        Next

                    ' Manual lease acts add only the tax codes of the parties, because no
                    ' properties are read for them.
                    Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString
                        Dim tblAttiLocazioneSoggetto As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(I).Item("IDDati").ToString)
                        For Each rwSoggetto As DataRow In tblAttiLocazioneSoggetto.Rows
                            lstCFDaVerificare.Add(rwSoggetto.Item("CodiceFiscale").ToString)
                        Next

                End Select
            Next
        End If


        Dim tblImmobiliDaImportare As DataTable = Nothing
        qry = "  SELECT TRS_Identificativo.Uiu_Id "
        qry += " FROM TRS_Identificativo "
        ' Starting from "1=0" lets each identifier be appended as "OR (...)", and with no
        ' identifiers this branch matches nothing. IsNULL turns NULL columns into '', so an empty
        ' key part matches a missing value. For example, section "", sheet "12", parcel "345" and
        ' subordinate "" match rows whose SezUrb and Sub are NULL or empty.
        qry += " WHERE (1=0 "
        For Each chiave As IdentificativoCatastale In lstImmobiliChiaviRic
            qry &= "     OR (   " & DB.IsNULL("SezUrb", "''") & "=" & DB.fStr(chiave.Sezione)
            qry &= "        AND " & DB.IsNULL("Foglio", "''") & "= " & DB.fStr(chiave.Foglio)
            qry &= "        AND " & DB.IsNULL("Numero", "''") & "= " & DB.fStr(chiave.Numero)
            qry &= "        AND " & DB.IsNULL("Sub", "''") & "=" & DB.fStr(chiave.Subalterno) & ")"
        Next
        qry += "       )"
        qry += " UNION "
        qry += " SELECT TRS_Soggetti.Uiu_Id "
        qry += " FROM TRS_Soggetti "
        qry += "    INNER JOIN TRS_Pf ON TRS_Soggetti.IDImport=TRS_Pf.IDImport AND TRS_Soggetti.Soggetti_Id=TRS_Pf.Soggetti_Id "
        ' The second and third branches match people by tax code, through the natural-person table
        ' and the non-natural-person table respectively. Each matched subject leads to its Uiu_Id.
        qry += " WHERE " & DB.InFilter(lstCFDaVerificare, "TRS_Pf.CF", False, False)
        qry += " UNION "
        qry += " SELECT  TRS_Soggetti.Uiu_Id "
        qry += " FROM TRS_Soggetti "
        qry += "    INNER JOIN TRS_Pnf ON TRS_Soggetti.IDImport=TRS_Pnf.IDImport AND TRS_Soggetti.Soggetti_Id=TRS_Pnf.Soggetti_Id "
        qry += " WHERE " & DB.InFilter(lstCFDaVerificare, "TRS_Pnf.CF", False, False)
        ' UNION removes duplicates, so a property reached both by identifier and by owner appears
        ' once.
        DB.ExecQry(qry, tblImmobiliDaImportare, ConnessionUtilizzare, Nothing)

        Return tblImmobiliDaImportare
    End Function


    ''' <summary>
    ''' Finds ICI objects by cadastral identifier and keeps only the latest declaration of each
    ''' object. The concatenated year-number-object key must equal the TOP 1 key of the same
    ''' CodiceOggetto, ordered by year and number descending. For example, if object 7 appears in
    ''' 2010 declaration 3 and 2015 declaration 1, only the row "2015-1-7" is returned. TipoRicerca
    ''' tags which search produced the row.
    ''' </summary>
    Public Function Elaborazione2OggettiICIRicercaIdentificativo(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal subal As String) As DataTable
        Dim qry As String = Nothing
        Dim Tbl As DataTable = Nothing

        qry = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione, eio.CodiceOggetto,eio.AbitazionePrincipale,'RicercaIdentificativo' AS TipoRicerca "
        qry += " FROM            ENT_ICIOggetti eio "
        ' As elsewhere, IsNULL lets an empty parameter match a NULL column, so an identifier
        ' without a section still matches.
        qry &= " WHERE  " & DB.IsNULL("eio.SezioneCatastale", "''") & "=" & DB.fStr(sez)
        qry &= "    AND " & DB.IsNULL("eio.FoglioCatastale", "''") & "=" & DB.fStr(fog)
        qry &= "    AND " & DB.IsNULL("eio.Mappale", "''") & "=" & DB.fStr(num)
        qry &= "    AND " & DB.IsNULL("eio.Subalterno", "''") & "=" & DB.fStr(subal)
        qry += " AND  " & DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione", "'-'", "eio.CodiceOggetto") & " IN "
        qry += "( SELECT TOP 1 " & DB.Concat("eiov.AnnoDichiarazione", "'-'", "eiov.NumeroDichiarazione", "'-'", "eiov.CodiceOggetto")
        qry += "  FROM ENT_ICIOggetti eiov "
        qry += "  WHERE eiov.CodiceOggetto=eio.CodiceOggetto"
        qry += "  ORDER BY eiov.AnnoDichiarazione DESC,eiov.NumeroDichiarazione DESC)"

        DB.ExecQry(qry, Tbl, ConnessionUtilizzare, Nothing)
        Return Tbl
    End Function

    ''' <summary>
    ''' Returns the ICI objects of contributors whose tax code or VAT number is in the list. Each
    ''' code is tested against both columns, because the caller's list can mix tax codes and VAT
    ''' numbers. The same latest-declaration subquery keeps one row per object code.
    ''' </summary>
    Public Function Elaborazione2OggettiICIRicercaCodiceFiscale(ByVal lstCFPIVA As List(Of String)) As DataTable
        Dim qry As String = Nothing
        Dim Tbl As DataTable = Nothing

        qry = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione, eio.CodiceOggetto,eio.AbitazionePrincipale,'RicercaCodiceFiscalePIVA' AS TipoRicerca "
        qry += " FROM ((ENT_ICIOggetti eio "
        ' The joins go from object to declaration to contributor record on year, number and ICI
        ' contributor code. The contributor's codes are found only through the declaration the
        ' object belongs to.
        qry += "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        qry += "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        qry += "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        qry += "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        qry += "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        qry += " WHERE 1=1 "
        qry += " AND ( "
        qry += DB.InFilter(lstCFPIVA, "eiac.CodiceFiscale", False, False)
        qry += " OR "
        qry += DB.InFilter(lstCFPIVA, "eiac.PartitaIVA", False, False)
        qry += "     ) "
        qry += " AND  " & DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione", "'-'", "eio.CodiceOggetto") & " IN "
        qry += "( SELECT TOP 1 " & DB.Concat("eiov.AnnoDichiarazione", "'-'", "eiov.NumeroDichiarazione", "'-'", "eiov.CodiceOggetto")
        qry += "  FROM ENT_ICIOggetti eiov "
        qry += "  WHERE eiov.CodiceOggetto=eio.CodiceOggetto"
        qry += "  ORDER BY eiov.AnnoDichiarazione DESC,eiov.NumeroDichiarazione DESC)"

        DB.ExecQry(qry, Tbl, ConnessionUtilizzare, Nothing)
        Return Tbl
    End Function


    ''' <summary>
    ''' Reads one ICI object by its full key (declaration year, declaration number, object code),
    ''' together with the declaring contributor's personal data and the object's cadastral
    ''' identifier and address. Each key part goes through DB.fNum, so it is written into the query
    ''' as a number.
    ''' </summary>
    Public Function Elaborazione2OggettiICIDettaglio(ByVal annoDich As String, ByVal numDich As String, ByVal codOgg As String) As DataTable
        Dim qry As String = Nothing
        Dim Tbl As DataTable = Nothing

        qry = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione,eiac.CodiceFiscale,eiac.PartitaIVA,eiac.Cognome,eiac.Nome,eiac.RagioneSociale, eio.CodiceOggetto,eio.AbitazionePrincipale,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico "
        qry += " FROM ((ENT_ICIOggetti eio "
        qry += "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        qry += "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        qry += "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        qry += "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        qry += "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        qry += " WHERE eio.AnnoDichiarazione=" & DB.fNum(annoDich)
        qry += "   AND eio.NumeroDichiarazione=" & DB.fNum(numDich)
        qry += "   AND eio.CodiceOggetto=" & DB.fNum(codOgg)

        DB.ExecQry(qry, Tbl, ConnessionUtilizzare, Nothing)
        Return Tbl
    End Function

#End Region

#Region "Metodi Pubblici ************************************************************"


    ''' <summary>
    ''' Builds one select list for each lease flow. Each list labels its rows with the enum value as
    ''' text (TipoFlusso) and a short tag (LT, LTI, AL), plus the IDDati key. Those TipoFlusso
    ''' strings are what Elaborazione2SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu switches
    ''' on. The physical table names come from Sincronizzazione.MappaTabella, so the query follows
    ''' the configured table mapping.
    ''' </summary>
    Public Function Elaborazione2OttieniLocazione(ByVal lstCFPIVAVerificare As List(Of String)) As DataTable
        Dim nomeTblLocazioniContrattiTelematiciDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim nomeTblLocazioniAttiManualiDati As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
        Return Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & nomeTblLocazioniContrattiTelematiciDati & ".IDDati ", " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & nomeTblLocazioniContrattiTelematiciDati & ".IDDati  ", " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & nomeTblLocazioniAttiManualiDati & ".IDDati ", "", "", "", "", "", "", False, True, "", "", "", "", "", "", lstCFPIVAVerificare)
    End Function

    ''' <summary>
    ''' Returns the distinct succession keys (fiddefunto) where a listed code belongs either to an
    ''' heir or to the deceased person; the two searches are joined by UNION. All seven table names
    ''' come from the configured mapping. The inner joins keep only successions where an heir
    ''' received a property in a municipality found in the municipality table.
    ''' </summary>
    Public Function Elaborazione2OttieniSuccessioni(ByVal lstCFPIVAVerificare As List(Of String)) As DataTable
        Dim Tbl As New DataTable
        Dim strQuery As String

        Dim nomeTblSuccessioniEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim nomeTblSuccessioniDevoluzioneBeni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim nomeTblSuccessioniImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim nomeTblSuccessioniDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim nomeTblSuccessioniComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim nomeTblSuccessioniTipoDatiCatastali As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim nomeTblSuccessioniDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        'Ricerchiamo in base al Codice Fiscale dell'erede
        strQuery = " SELECT DISTINCT " & nomeTblSuccessioniEredi & ".fiddefunto " & _
                  " FROM (((((" & nomeTblSuccessioniEredi & " INNER JOIN " & nomeTblSuccessioniDevoluzioneBeni & " ON (" & nomeTblSuccessioniEredi & ".ProgressivoErede = " & nomeTblSuccessioniDevoluzioneBeni & ".ProgressivoErede) " & _
                                         " AND (" & nomeTblSuccessioniEredi & ".fIDDefunto = " & nomeTblSuccessioniDevoluzioneBeni & ".fIDDefunto) " & _
                                         " AND (" & nomeTblSuccessioniEredi & ".fIDSuccessione = " & nomeTblSuccessioniDevoluzioneBeni & ".fIDSuccessione)) " & _
                      " INNER JOIN " & nomeTblSuccessioniImmobili & " ON (" & nomeTblSuccessioniDevoluzioneBeni & ".ProgressivoImmobile = " & nomeTblSuccessioniImmobili & ".ProgressivoImmobile) " & _
                              " AND (" & nomeTblSuccessioniDevoluzioneBeni & ".fIDDefunto = " & nomeTblSuccessioniImmobili & ".fIDDefunto) " & _
                              " AND (" & nomeTblSuccessioniDevoluzioneBeni & ".fIDSuccessione = " & nomeTblSuccessioniImmobili & ".fIDSuccessione)) " & _
              " INNER JOIN " & nomeTblSuccessioniDefunti & " ON " & nomeTblSuccessioniDevoluzioneBeni & ".fIDDefunto = " & nomeTblSuccessioniDefunti & ".IDDefunto) " & _
              " INNER JOIN " & nomeTblSuccessioniComuni & " ON " & nomeTblSuccessioniDevoluzioneBeni & ".Comune = " & nomeTblSuccessioniComuni & ".codice_catastale) " & _
          " LEFT JOIN " & nomeTblSuccessioniTipoDatiCatastali & " ON " & nomeTblSuccessioniImmobili & ".fIDTipoDatiCatastali=" & nomeTblSuccessioniTipoDatiCatastali & ".IDTipoDatiCatastali) " & _
          " LEFT JOIN " & nomeTblSuccessioniDiritti & " ON " & nomeTblSuccessioniImmobili & ".fIDCodiceDirittoTrasferito=" & nomeTblSuccessioniDiritti & ".IDDiritto " & _
                  " WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, nomeTblSuccessioniEredi & ".CFErede", False)
        ' UNION also removes succession keys found by both the heir search and the deceased
        ' search.
        strQuery += " UNION "
        'Ricerchiamo in base al Codice Fiscale del defunto
        strQuery += " SELECT DISTINCT " & nomeTblSuccessioniEredi & ".fiddefunto   " & _
                       " FROM (((((" & nomeTblSuccessioniEredi & " INNER JOIN " & nomeTblSuccessioniDevoluzioneBeni & " ON (" & nomeTblSuccessioniEredi & ".ProgressivoErede = " & nomeTblSuccessioniDevoluzioneBeni & ".ProgressivoErede) " & _
                                         " AND (" & nomeTblSuccessioniEredi & ".fIDDefunto = " & nomeTblSuccessioniDevoluzioneBeni & ".fIDDefunto) " & _
                                         " AND (" & nomeTblSuccessioniEredi & ".fIDSuccessione = " & nomeTblSuccessioniDevoluzioneBeni & ".fIDSuccessione)) " & _
                      " INNER JOIN " & nomeTblSuccessioniImmobili & " ON (" & nomeTblSuccessioniDevoluzioneBeni & ".ProgressivoImmobile = " & nomeTblSuccessioniImmobili & ".ProgressivoImmobile) " & _
                              " AND (" & nomeTblSuccessioniDevoluzioneBeni & ".fIDDefunto = " & nomeTblSuccessioniImmobili & ".fIDDefunto) " & _
                              " AND (" & nomeTblSuccessioniDevoluzioneBeni & ".fIDSuccessione = " & nomeTblSuccessioniImmobili & ".fIDSuccessione)) " & _
              " INNER JOIN " & nomeTblSuccessioniDefunti & " ON " & nomeTblSuccessioniDevoluzioneBeni & ".fIDDefunto = " & nomeTblSuccessioniDefunti & ".IDDefunto) " & _
                  " INNER JOIN " & nomeTblSuccessioniComuni & " ON " & nomeTblSuccessioniDevoluzioneBeni & ".Comune = " & nomeTblSuccessioniComuni & ".codice_catastale)" & _
          " LEFT JOIN " & nomeTblSuccessioniTipoDatiCatastali & " ON " & nomeTblSuccessioniImmobili & ".fIDTipoDatiCatastali=" & nomeTblSuccessioniTipoDatiCatastali & ".IDTipoDatiCatastali) " & _
          " LEFT JOIN " & nomeTblSuccessioniDiritti & " ON " & nomeTblSuccessioniImmobili & ".fIDCodiceDirittoTrasferito=" & nomeTblSuccessioniDiritti & ".IDDiritto " & _
                              " WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, nomeTblSuccessioniDefunti & ".CFDefunto", False)

        ' The table is created empty before the query, so the caller gets a DataTable object
        ' rather than Nothing.
        DB.ExecQry(strQuery, Tbl, ConnessionUtilizzare, Nothing)

        Return Tbl
    End Function

    ''' <summary>
    ''' Returns the taxable share of the first metric row's Superficie, formatted with a decimal
    ''' comma: Superficie / 100 * PERCENTUALE_SUPERFICIE_TASSARE. For example, 120 with a percentage
    ''' of 80 gives 96. It returns an empty string when there is no table, no row or no surface.
    ''' Only the first row is considered.
    ''' </summary>
    Public Function Elaborazione2ImmobiliSupArt15D1201(ByVal tblImmobiliDatiMetriciSister As DataTable) As String
        If tblImmobiliDatiMetriciSister Is Nothing OrElse tblImmobiliDatiMetriciSister.Rows.Count = 0 OrElse tblImmobiliDatiMetriciSister.Rows(0).Item("Superficie").ToString.ToString.Trim = "" Then
            Return ""
        Else
            'Se siamo in questa situazione verificheremo se la superficie calcolata è compresa all'80%
            'Qualora la sup calcolata è inferiore a quella dichiarata siamo di fronte ad una riduzione
            Return Fn.FormattaVirgola(Fn.cnDouble(tblImmobiliDatiMetriciSister.Rows(0).Item("Superficie").ToString) / 100 * PERCENTUALE_SUPERFICIE_TASSARE)
        End If
    End Function

    ''' <summary>
    ''' Returns the declared surface of the first TARSU property minus the computed surface, both
    ''' converted with Fn.cnInt, as text. For example, "100" and "96" give "4". A negative result
    ''' means the computed surface exceeds the declared one. If either value is not numeric, or
    ''' there is no row, the result is an empty string instead of a number.
    ''' </summary>
    Public Function Elaborazione2ImmobiliDifferenzaSupMq(ByVal tblImmobiliDenunceTarsu As DataTable, ByVal calcSupArt14Dl201_11 As String) As String
        If tblImmobiliDenunceTarsu Is Nothing OrElse tblImmobiliDenunceTarsu.Rows.Count = 0 OrElse Not Fn.isDouble(calcSupArt14Dl201_11) OrElse Not Fn.isDouble(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString) Then
            Return ""
        Else
            Return (Fn.cnInt(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString) - Fn.cnInt(calcSupArt14Dl201_11)).ToString
        End If
    End Function

#End Region

#End Region

End Class
