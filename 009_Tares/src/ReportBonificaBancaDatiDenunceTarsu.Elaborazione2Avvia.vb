' Runs a second analysis pass over TARSU declarations and sorts each selected subject into one of
' three report files. Elaborazione2Avvia loads the subjects and, for each one, gathers its fiscal
' code and VAT number, the properties of its declaration and their holders, the metric data linked
' to those codes, and its ICI objects. Elaborazione2OttieniCasisticaReport then picks the report.
' Subjects without metric data are also looked up in succession and lease records. Progress, error
' and per-report counters, plus the cancel flag, live in fields shared across the partial class
' and are read by the caller when AvanzamentoElaborazione2 is raised once per subject.
Imports System.IO

Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Set to True only by Elaborazione2Annulla and reset to False by Elaborazione2Avvia just
    ''' before its loop; the loop reads it after each subject's report has been written.
    ''' </summary>
    Public ReadOnly Property Elaborazione2Annullata As Boolean
        Get
            Return mElaborazione2Annullata
        End Get
    End Property

    ''' <summary>
    ''' Reset to zero at the start of each run and incremented once for every subject whose
    ''' processing threw; each failure also gets a line in the log file.
    ''' </summary>
    Public Property Elaborazione2NumeroErrori As Integer
        Get
            Return mElaborazione2NumeroErrori
        End Get
        Set(value As Integer)
            mElaborazione2NumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; Elaborazione2Avvia finishes the subject in progress, writes its report
    ''' line and then stops, so at most one more subject is processed after this call.
    ''' </summary>
    Public Sub Elaborazione2Annulla()
        mElaborazione2Annullata = True
    End Sub

    ''' <summary>
    ''' Incremented before AvanzamentoElaborazione2 is raised, so the first event already reads 1;
    ''' with 10 subjects the handler sees 1 through 10, against Elaborazione2NumeroRecordElaborare =
    ''' 10.
    ''' </summary>
    Public Property Elaborazione2ProgressoCorrente As Integer
        Get
            Return mElaborazione2ProgressoCorrente
        End Get
        Set(value As Integer)
            mElaborazione2ProgressoCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' Set to the number of subject rows before the loop starts, so it is valid from the first
    ''' progress event onward.
    ''' </summary>
    Public Property Elaborazione2NumeroRecordElaborare As Integer
        Get
            Return mElaborazione2NumeroRecordElaborare
        End Get
        Set(value As Integer)
            mElaborazione2NumeroRecordElaborare = value
        End Set
    End Property

    ''' <summary>
    ''' Counts subjects sent to report 1; Elaborazione2Avvia increments this and the other two
    ''' report counters but does not reset them at the start of a run.
    ''' </summary>
    Public Property Elaborazione2NumeroVerificheReport1 As Integer
        Get
            Return mElaborazione2NumeroVerificheReport1
        End Get
        Set(value As Integer)
            mElaborazione2NumeroVerificheReport1 = value
        End Set
    End Property

    Public Property Elaborazione2NumeroVerificheReport2 As Integer
        Get
            Return mElaborazione2NumeroVerificheReport2
        End Get
        Set(value As Integer)
            mElaborazione2NumeroVerificheReport2 = value
        End Set
    End Property

    Public Property Elaborazione2NumeroVerificheReport3 As Integer
        Get
            Return mElaborazione2NumeroVerificheReport3
        End Get
        Set(value As Integer)
            mElaborazione2NumeroVerificheReport3 = value
        End Set
    End Property

    ''' <summary>
    ''' An empty or missing metric table means the subject is absent from the metric data. Otherwise
    ''' Elaborazione2DatiMetriciVerificaPiuImmobili decides between the several-properties case and
    ''' the single-property case.
    ''' </summary>
    Public Function Elaborazione2OttieniCasisticaReport(tblIntestatariDenunceTarsu As DataTable, tblIntestatariDatiMetrici As DataTable) As Elaborazione2CasisticaReport
        ' OrElse checks for Nothing before Rows is touched, so a missing table and an empty table
        ' give the same result.
        If tblIntestatariDatiMetrici Is Nothing OrElse tblIntestatariDatiMetrici.Rows.Count = 0 Then
            Return Tares.ReportBonificaBancaDatiDenunceTarsu.Elaborazione2CasisticaReport.SoggettoNonPresenteDatiMetrici
        Else
            If Elaborazione2DatiMetriciVerificaPiuImmobili(tblIntestatariDatiMetrici) Then
                Return Tares.ReportBonificaBancaDatiDenunceTarsu.Elaborazione2CasisticaReport.SoggettoPresentePiuVolteDatiMetrici
            Else
                Return Tares.ReportBonificaBancaDatiDenunceTarsu.Elaborazione2CasisticaReport.SoggettoPresenteUnaVoltaDatiMetrici
            End If
        End If
    End Function

    ''' <summary>
    ''' Loads unit data for every Uiu_Id in the table and sorts each unit into dwelling, pertinence
    ''' or other. The result is True only for exactly one dwelling, at least one pertinence and
    ''' nothing else. Example: A02 + C06 gives 1,1,0 and returns True. A02 + A03 + C06 gives two
    ''' dwellings and returns False.
    ''' </summary>
    Public Function Elaborazione2VerificaCasisticaPertinenza(tblIntestatariDatiMetriciSister As DataTable) As Boolean
        Dim conteggioAbitazione As Integer = 0
        Dim conteggioPertineze As Integer = 0
        Dim conteggioAltro As Integer = 0
        For i = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
            Dim tblImmobiliDati As DataTable = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblIntestatariDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)

            For Each riga As DataRow In tblImmobiliDati.Rows
                ' Contains("A") counts any category with an A anywhere as a dwelling. Only the
                ' trimmed value "A10" is excluded, and it falls through to the else branch, where
                ' it counts as "other".
                If riga("Categoria").ToString.ToUpper.Contains("A") And riga("Categoria").ToString.ToUpper.Trim <> "A10" Then
                    conteggioAbitazione = conteggioAbitazione + 1
                Else
                    ' Only C02, C06 and C07, trimmed and upper-cased, count as pertinences; any
                    ' other non-dwelling category, including A10 and an empty value, increments
                    ' conteggioAltro.
                    If riga("Categoria").ToString.ToUpper.Trim = "C02" Or riga("Categoria").ToString.ToUpper.Trim = "C06" Or riga("Categoria").ToString.ToUpper.Trim = "C07" Then
                        conteggioPertineze = conteggioPertineze + 1
                    Else
                        conteggioAltro = conteggioAltro + 1
                    End If
                End If
            Next
        Next
        ' All three operands are plain Booleans, so using And instead of AndAlso only changes
        ' evaluation order, not the result.
        Return conteggioAbitazione = 1 And conteggioPertineze > 0 And conteggioAltro = 0
    End Function

    ''' <summary>
    ''' Counts the distinct rows that join a declaration to its objects for a subject matched by
    ''' fiscal code or VAT number. A declaration with several objects adds one row for each distinct
    ''' combination of cadastral identifiers and declaration fields.
    ''' </summary>
    Public Function NumeroDenunceSoggetto(filtroCF As String, filtroPIVA As String, filtroSoloPosizioniAttive As String) As Integer
        Dim tbl As DataTable = Nothing
        Dim sql As String = ""

        sql = "  SELECT DISTINCT eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale," &
              " etd.NumeroDenuncia,etd.CodiceContribuenteTARSU,etd.DataDenuncia,etd.DataVariazioneDenuncia,etd.DataFineDenuncia,etd.CodiceOggetto "
        sql &= "  FROM ((ENT_TARSUDenunce etd" &
               "        INNER JOIN ENT_TARSUAnagraficheContribuenti etc ON etd.CodiceContribuenteTARSU=etc.CodiceContribuente) " &
               "        INNER JOIN ENT_TARSUOggetti eto ON etd.AnnoDenuncia = eto.AnnoDichiarazione  " &
               "                                       AND etd.NumeroDenuncia = eto.NumeroDichiarazione" &
               "                                       AND etd.CodiceContribuenteTARSU = eto.CodiceContribuente " &
               "                                       AND etd.CodiceOggetto= eto.CodiceOggetto) "

        ' The query starts from the false condition 1=0 so each available code can be appended
        ' with OR. If both codes are blank, the WHERE clause stays false and the count is zero.
        sql &= " WHERE (1=0 "
        ' Trimming spaces and zeros treats values made only of those characters as missing; for
        ' example, "00000000000" trims to "" and adds no filter.
        If filtroCF.Trim(" "c, "0"c) <> "" Then
            sql &= " OR etc.CodiceFiscale=" & Dichiarazioni.DB.fStr(filtroCF)
        End If
        If filtroPIVA.Trim(" "c, "0"c) <> "" Then
            sql &= " OR etc.PartitaIVA=" & Dichiarazioni.DB.fStr(filtroPIVA)
        End If
        sql &= ")"
        ' Keeps only declarations whose end date lies after the database's current time or that
        ' have no end date at all.
        If filtroSoloPosizioniAttive = True Then
            sql &= " AND (DataFineDenuncia>Now() OR DataFineDenuncia IS NULL)"
        End If

        Dichiarazioni.DB.ExecQry(sql, tbl, Nothing, Nothing)
        Return tbl.Rows.Count
    End Function

    Public Sub Elaborazione2Avvia(filtroSoloAttive As Boolean, filtroCategoria As String, fIDCatastoSister As String, tipoConfrontoIndirizzo As Integer, includiConfrontoCivico As Boolean, escludiIdentificativiSoloFoglioNumero As Boolean, fileOutput As String)
        Dim tblSoggetti As DataTable
        Dim lstCFPIVA As List(Of String)
        Dim tblImmobiliDenunce As DataTable
        Dim tblIntestatariDenunce As DataTable
        Dim tblImmobiliDatiMetrici As DataTable
        Dim tblLocazioni As DataTable
        Dim tblSuccessioni As DataTable
        Dim tblOggettiICI As DataTable
        Dim swReport1 As StreamWriter = Nothing
        Dim swReport2 As StreamWriter = Nothing
        Dim swReport3 As StreamWriter = Nothing
        Dim swLog As StreamWriter = Nothing
        Try
        ' Insert at Length - 4 puts the suffix before the last four characters, which assumes a
        ' dot and a three-letter extension: "out.csv" becomes "out_E2_Rep1_...csv". Each writer
        ' overwrites any existing file and uses the system default encoding.
        swReport1 = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E2_Rep1_IncrocioCodFiscaleUnaCorrispondenzaDatiMetrici"), False, System.Text.Encoding.Default)
        swReport2 = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E2_Rep2_IncrocioCodFiscalePiuCorrispondenzaDatiMetrici"), False, System.Text.Encoding.Default)
        swReport3 = New StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E2_Rep3_IncrocioCodFiscaleNessunaCorrispondenzaDatiMetrici"), False, System.Text.Encoding.Default)
        ' The log name has a 14-digit timestamp and no directory, so the file is created in the
        ' process's current working directory.
        Dim nomeFileLog As String = String.Format("report15Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        swLog = New StreamWriter(nomeFileLog)

        ' A fresh connection is stored in the shared ConnessionUtilizzare field before the first
        ' query of the run.
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()
        tblSoggetti = Elaborazione2OttieniSoggettiAnalizzareDenunceTarsu(filtroSoloAttive, filtroCategoria, escludiIdentificativiSoloFoglioNumero)
        ' Cancel flag, progress and error count are reset only after the subject query succeeds,
        ' so the counters read by the caller refer to this run's subject list.
        mElaborazione2Annullata = False
        Elaborazione2ProgressoCorrente = 0
        Elaborazione2NumeroErrori = 0
        Elaborazione2NumeroRecordElaborare = tblSoggetti.Rows.Count

        For i As Integer = 0 To tblSoggetti.Rows.Count - 1
            ' The per-subject Try isolates failures. An exception increments the error count,
            ' writes the row index and codes to the log, and the loop moves on to the next
            ' subject.
            Try
                Elaborazione2ProgressoCorrente = Elaborazione2ProgressoCorrente + 1
                RaiseEvent AvanzamentoElaborazione2()

                ' Every per-subject table is cleared first, so a lookup skipped for this subject
                ' cannot reuse data from the previous one. For example, tblIntestatariDenunce
                ' stays Nothing when the declaration has no property rows.
                tblIntestatariDenunce = Nothing
                tblImmobiliDenunce = Nothing
                tblImmobiliDatiMetrici = Nothing
                lstCFPIVA = New List(Of String)
                tblLocazioni = Nothing
                tblSuccessioni = Nothing
                tblOggettiICI = Nothing

                ' The code list ends up with zero, one or two entries; blank and all-zero values
                ' are left out, so the later lookups search only real codes.
                If tblSoggetti.Rows(i)("CodiceFiscale").ToString.Trim(" "c, "0"c) <> "" Then
                    lstCFPIVA.Add(tblSoggetti.Rows(i)("CodiceFiscale").ToString)
                End If
                If tblSoggetti.Rows(i)("PartitaIVA").ToString.Trim(" "c, "0"c) <> "" Then
                    lstCFPIVA.Add(tblSoggetti.Rows(i)("PartitaIVA").ToString)
                End If

                tblImmobiliDenunce = Elaborazione2OttieniImmobiliDenunceTarsu(tblSoggetti.Rows(i)("AnnoDenuncia").ToString, tblSoggetti.Rows(i)("NumeroDenuncia").ToString, tblSoggetti.Rows(i)("CodiceContribuenteTARSU").ToString, tblSoggetti.Rows(i)("CodiceOggetto").ToString)
                ' Holders are loaded only when the declaration has property rows, using
                ' CodiceContribuente from the first row.
                If tblImmobiliDenunce.Rows.Count > 0 Then
                    tblIntestatariDenunce = Elaborazione2OttieniIntestatariDenunceTarsu(tblImmobiliDenunce.Rows(0)("CodiceContribuente").ToString)
                End If
                tblImmobiliDatiMetrici = Elaborazione2OttieniImmobiliDatiMetriciTarsu(lstCFPIVA)
                tblOggettiICI = Elaborazione2OggettiICIRicercaCodiceFiscale(lstCFPIVA)

                ' The holders table and the metric table decide which report gets the subject;
                ' each branch increments its own counter before writing.
                Select Case Elaborazione2OttieniCasisticaReport(tblIntestatariDenunce, tblImmobiliDatiMetrici)
                    Case Elaborazione2CasisticaReport.SoggettoPresenteUnaVoltaDatiMetrici
                        Elaborazione2NumeroVerificheReport1 = Elaborazione2NumeroVerificheReport1 + 1
                        Elaborazione2StampaReport1(swReport1, tblImmobiliDenunce, tblIntestatariDenunce, tblImmobiliDatiMetrici, fIDCatastoSister, tblOggettiICI, tipoConfrontoIndirizzo, includiConfrontoCivico)
                    Case Elaborazione2CasisticaReport.SoggettoPresentePiuVolteDatiMetrici
                        Elaborazione2NumeroVerificheReport2 = Elaborazione2NumeroVerificheReport2 + 1
                        Elaborazione2StampaReport2(swReport2, lstCFPIVA, tblImmobiliDenunce, tblIntestatariDenunce, tblImmobiliDatiMetrici, fIDCatastoSister, filtroSoloAttive, tblOggettiICI)
                    Case Elaborazione2CasisticaReport.SoggettoNonPresenteDatiMetrici
                        ' Only subjects missing from the metric data trigger the succession and
                        ' lease lookups. Their results replace tblImmobiliDatiMetrici with units
                        ' found through those records, which may be Nothing.
                        tblSuccessioni = Elaborazione2OttieniSuccessioni(lstCFPIVA)
                        tblLocazioni = Elaborazione2OttieniLocazione(lstCFPIVA)
                        tblImmobiliDatiMetrici = Elaborazione2SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(tblSuccessioni, tblLocazioni)
                        Elaborazione2NumeroVerificheReport3 = Elaborazione2NumeroVerificheReport3 + 1
                        Elaborazione2StampaReport3(swReport3, lstCFPIVA, tblImmobiliDenunce, tblIntestatariDenunce, fIDCatastoSister, tblSuccessioni, tblLocazioni, tblOggettiICI, tblImmobiliDatiMetrici)
                End Select

                ' Cancellation is checked only after the report line is written. Exit Sub still
                ' runs the Finally block, which closes the writers again; closing a StreamWriter a
                ' second time has no effect.
                If Elaborazione2Annullata Then
                    swLog.Close()
                    swReport1.Close()
                    swReport2.Close()
                    swReport3.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                Elaborazione2NumeroErrori = Elaborazione2NumeroErrori + 1
                swLog.WriteLine("Errore durante l'elaborazione del dettaglio " & i.ToString & " Cod.Fiscale:'" & tblSoggetti.Rows(i)("CodiceFiscale").ToString & "',P.IVA:'" & tblSoggetti.Rows(i)("PartitaIVA").ToString & "', Err:" & ex.Message)
            End Try
        Next

        Finally
        ' The Finally block closes whichever writers were opened, even if creating a later one
        ' failed. Errors outside the per-subject Try, such as the subject query, reach the caller
        ' after the files are closed.
        If swLog IsNot Nothing Then swLog.Close()
        If swReport1 IsNot Nothing Then swReport1.Close()
        If swReport2 IsNot Nothing Then swReport2.Close()
        If swReport3 IsNot Nothing Then swReport3.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when there are neither successions nor leases. Otherwise it collects fiscal
    ''' codes (deceased, heirs, lease parties) and cadastral identifiers, then runs one UNION query
    ''' for the Uiu_Id values matched by identifier or by a Pf/Pnf fiscal code. The declared type is
    ''' Object because the result is either a DataTable or Nothing.
    ''' </summary>
    Public Function Elaborazione2SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(tblSuccessioni As DataTable, tblLocazioni As DataTable) As Object
        ' Each side uses OrElse before reading Rows, so the non-short-circuit And between them
        ' never touches a Nothing table.
        If (tblSuccessioni Is Nothing OrElse tblSuccessioni.Rows.Count = 0) And (tblLocazioni Is Nothing OrElse tblLocazioni.Rows.Count = 0) Then
            Return Nothing
        Else
            Dim lstCodiciFiscali As New List(Of String)
            Dim lstIdentificativi As New List(Of IdentificativoCatastale)
            Dim sql As String
            Dim tbl As DataTable

            If tblSuccessioni IsNot Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then
                For i As Integer = 0 To tblSuccessioni.Rows.Count - 1
                    Dim tblDefunto As DataTable = Successioni.DettaglioDefunto(tblSuccessioni.Rows(i)("fiddefunto").ToString)
                    Dim tblImmobili As DataTable = Successioni.DettaglioImmobili(tblSuccessioni.Rows(i)("fiddefunto").ToString)
                    Dim tblEredi As DataTable = Successioni.DettaglioEredi(tblSuccessioni.Rows(i)("fiddefunto").ToString)

                    ' Only the first row of the deceased's details is read to take the deceased's
                    ' fiscal code.
                    lstCodiciFiscali.Add(tblDefunto.Rows(0)("CFDefunto").ToString)
                    For Each rigaErede As DataRow In tblEredi.Rows
                        lstCodiciFiscali.Add(rigaErede("CFErede").ToString)
                    Next
                    For Each rigaImmobile As DataRow In tblImmobili.Rows
                        ' Only the first parcel and the first subaltern of each succession
                        ' property are used; the fourth constructor argument is passed as an empty
                        ' string.
                        lstIdentificativi.Add(New IdentificativoCatastale(rigaImmobile("Sezione").ToString, rigaImmobile("Foglio").ToString, rigaImmobile("Particella1").ToString, "", rigaImmobile("Subalterno1").ToString))
                    Next
                Next
            End If

            If tblLocazioni IsNot Nothing AndAlso tblLocazioni.Rows.Count > 0 Then
                For i As Integer = 0 To tblLocazioni.Rows.Count - 1
                    ' TipoFlusso is compared as text because Elaborazione2OttieniLocazione writes
                    ' it as the quoted string of the integer enum value.
                    Dim tipoFlusso As String = tblLocazioni.Rows(i)("TipoFlusso").ToString
                    Select Case tipoFlusso
                        ' Both kinds of telematic contract add every party's fiscal code and every
                        ' leased unit's identifier.
                        Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString
                            Dim tblSoggettiLocazione As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(i)("IDDati").ToString)
                            Dim tblImmobiliLocazione As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(i)("IDDati").ToString)
                            For Each rigaSoggetto As DataRow In tblSoggettiLocazione.Rows
                                lstCodiciFiscali.Add(rigaSoggetto("CodiceFiscale").ToString)
                            Next
                            For Each rigaImmobile As DataRow In tblImmobiliLocazione.Rows
                                lstIdentificativi.Add(New IdentificativoCatastale(rigaImmobile("SezioneUrbana").ToString, rigaImmobile("Foglio").ToString, rigaImmobile("Particella").ToString, "", rigaImmobile("Subalterno").ToString))
                            Next
                        ' Manual lease acts add only the parties' fiscal codes; they contribute no
                        ' cadastral identifiers.
                        Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString
                            Dim tblSoggettiAtto As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(i)("IDDati").ToString)
                            For Each rigaSoggetto As DataRow In tblSoggettiAtto.Rows
                                lstCodiciFiscali.Add(rigaSoggetto("CodiceFiscale").ToString)
                            Next
                    End Select
                Next
            End If

            tbl = Nothing
            sql = "  SELECT Identificativo.Uiu_Id "
            sql &= " FROM Identificativo "
            ' The query starts from 1=0 so each identifier can be appended with OR, and with no
            ' identifiers this branch matches nothing. IsNULL maps null columns to '', so an empty
            ' part of an identifier matches a null column.
            sql &= " WHERE (1=0 "
            For Each identificativo As IdentificativoCatastale In lstIdentificativi
                sql &= "     OR (   " & Dichiarazioni.DB.IsNULL("SezUrb", "''") & "=" & Dichiarazioni.DB.fStr(identificativo.Sezione)
                sql &= "        AND " & Dichiarazioni.DB.IsNULL("Foglio", "''") & "= " & Dichiarazioni.DB.fStr(identificativo.Foglio)
                sql &= "        AND " & Dichiarazioni.DB.IsNULL("Numero", "''") & "= " & Dichiarazioni.DB.fStr(identificativo.Numero)
                sql &= "        AND " & Dichiarazioni.DB.IsNULL("Sub", "''") & "=" & Dichiarazioni.DB.fStr(identificativo.Subalterno) & ")"
            Next
            sql &= "       )"
            sql &= " UNION "
            sql &= " SELECT Soggetti.Uiu_Id "
            sql &= " FROM Soggetti "
            sql &= "    INNER JOIN Pf ON Soggetti.IDImport=Pf.IDImport AND Soggetti.Soggetti_Id=Pf.Soggetti_Id "
            sql &= " WHERE " & Dichiarazioni.DB.InFilter(lstCodiciFiscali, "Pf.CF", False, False)
            sql &= " UNION "
            sql &= " SELECT  Soggetti.Uiu_Id "
            sql &= " FROM Soggetti "
            sql &= "    INNER JOIN Pnf ON Soggetti.IDImport=Pnf.IDImport AND Soggetti.Soggetti_Id=Pnf.Soggetti_Id "
            sql &= " WHERE " & Dichiarazioni.DB.InFilter(lstCodiciFiscali, "Pnf.CF", False, False)

            ' This query runs on Dichiarazioni.DBTarsu, unlike the DB connection used to format
            ' it. UNION removes any Uiu_Id returned by more than one branch.
            Dichiarazioni.DBTarsu.ExecQry(sql, tbl, Nothing, Nothing)
            Return tbl
        End If
    End Function

    ''' <summary>
    ''' Finds ICI objects declared by any of the given fiscal codes or VAT numbers, keeping only
    ''' rows from the latest declaration of each object. Every row is tagged with a constant
    ''' TipoRicerca.
    ''' </summary>
    Public Function Elaborazione2OggettiICIRicercaCodiceFiscale(lstCFPIVA As List(Of String)) As DataTable
        Dim sql As String
        Dim tbl As DataTable = Nothing

        sql = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione, eio.CodiceOggetto,eio.AbitazionePrincipale,'RicercaCodiceFiscalePIVA' AS TipoRicerca "
        sql &= " FROM ((ENT_ICIOggetti eio "
        sql &= "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        sql &= "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        sql &= "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        sql &= "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        sql &= "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        sql &= " WHERE 1=1 "
        sql &= " AND ( "
        ' The same list is matched against both CodiceFiscale and PartitaIVA, so a code found in
        ' either column selects the row.
        sql &= Dichiarazioni.DBCatasto.InFilter(lstCFPIVA, "eiac.CodiceFiscale", False, False)
        sql &= " OR "
        sql &= Dichiarazioni.DBCatasto.InFilter(lstCFPIVA, "eiac.PartitaIVA", False, False)
        sql &= "     ) "
        ' Concat builds a year-number-object key. The TOP 1 subquery, ordered by year and then
        ' number descending, returns the most recent key for that CodiceOggetto. Example: object 7
        ' declared as 2010/3 and again as 2012/1 keeps only the 2012-1-7 row, even if the older
        ' one matches the code.
        sql &= " AND  " & Dichiarazioni.DBCatasto.Concat(New String() {"eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione", "'-'", "eio.CodiceOggetto"}) & " IN "
        sql &= "( SELECT TOP 1 " & Dichiarazioni.DBCatasto.Concat(New String() {"eiov.AnnoDichiarazione", "'-'", "eiov.NumeroDichiarazione", "'-'", "eiov.CodiceOggetto"})
        sql &= "  FROM ENT_ICIOggetti eiov "
        sql &= "  WHERE eiov.CodiceOggetto=eio.CodiceOggetto"
        sql &= "  ORDER BY eiov.AnnoDichiarazione DESC,eiov.NumeroDichiarazione DESC)"

        Dichiarazioni.DBCatasto.ExecQry(sql, tbl, Nothing, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns the owner and location details of one ICI object, identified by declaration year,
    ''' declaration number and object code. The values are formatted as numbers with fNum, and the
    ''' query runs on DBCatasto.
    ''' </summary>
    Public Function Elaborazione2OggettiICIDettaglio(annoDich As String, numDich As String, codOgg As String) As DataTable
        Dim sql As String
        Dim tbl As DataTable = Nothing

        sql = "  SELECT eio.AnnoDichiarazione, eio.NumeroDichiarazione,eiac.CodiceFiscale,eiac.PartitaIVA,eiac.Cognome,eiac.Nome,eiac.RagioneSociale, eio.CodiceOggetto,eio.AbitazionePrincipale,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico "
        sql &= " FROM ((ENT_ICIOggetti eio "
        sql &= "     INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione=eid.AnnoDichiarazione "
        sql &= "                                        AND eio.NumeroDichiarazione=eid.NumeroDichiarazione) "
        sql &= "     INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione "
        sql &= "                                              AND eid.NumeroDichiarazione=eiac.NumeroDichiarazione "
        sql &= "                                              AND eid.CodiceContribuenteICI=eiac.CodiceContribuenteICI) "
        sql &= " WHERE eio.AnnoDichiarazione=" & Dichiarazioni.DB.fNum(annoDich)
        sql &= "   AND eio.NumeroDichiarazione=" & Dichiarazioni.DB.fNum(numDich)
        sql &= "   AND eio.CodiceOggetto=" & Dichiarazioni.DB.fNum(codOgg)

        Dichiarazioni.DBCatasto.ExecQry(sql, tbl, Nothing, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' Asks Locazioni.Ricerca for three column lists: telematic contracts, telematic contracts with
    ''' identifiers, and manual acts. Each list tags its rows with TipoFlusso, the enum value as
    ''' text, and a short DescFlusso.
    ''' Elaborazione2SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu relies on these tags to
    ''' choose the detail lookup.
    ''' </summary>
    Public Function Elaborazione2OttieniLocazione(lstCFPIVAVerificare As List(Of String)) As DataTable
        Dim tabellaTelematici As String = "locazionicontrattitelematicidati"
        Dim tabellaManuali As String = "locazioniattimanualidati"

        Return Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & tabellaTelematici & ".IDDati ",
                                 " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & tabellaTelematici & ".IDDati  ",
                                 " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & tabellaManuali & ".IDDati ",
                                 "", "", "", "", "", "", False, True, "", "", "", "", "", "", lstCFPIVAVerificare)
    End Function

    ''' <summary>
    ''' Returns the distinct deceased ids of successions where a given code appears as an heir or as
    ''' the deceased. The inner joins keep only successions that have a devolution, a property, a
    ''' deceased row and a municipality row. The query runs on Dichiarazioni.DBGallarex.
    ''' </summary>
    Public Function Elaborazione2OttieniSuccessioni(lstCFPIVAVerificare As List(Of String)) As DataTable
        Dim tbl As New DataTable
        Dim sql As String
        Dim tabEredi As String = "successionieredi"
        Dim tabDevoluzioni As String = "successionidevoluzioni"
        Dim tabImmobili As String = "successioniimmobili"
        Dim tabDefunti As String = "successionidefunti"
        Dim tabComuni As String = "comuni"
        Dim tabTipoDatiCatastali As String = "successionitipodaticatastali"
        Dim tabDiritti As String = "successionidiritti"

        sql = " SELECT DISTINCT " & tabEredi & ".fiddefunto " &
              " FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " &
              " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " &
              " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " &
              " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " &
              " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " &
              " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " &
              " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " &
              " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale) " &
              " LEFT JOIN " & tabTipoDatiCatastali & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDatiCatastali & ".IDTipoDatiCatastali) " &
              " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto " &
              " WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, tabEredi & ".CFErede", False)
        ' The second branch repeats the same joins but filters on the deceased's fiscal code;
        ' UNION merges the two branches and drops ids found by both.
        sql &= " UNION "
        sql &= " SELECT DISTINCT " & tabEredi & ".fiddefunto   " &
               " FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " &
               " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " &
               " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " &
               " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " &
               " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " &
               " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " &
               " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " &
               " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale)" &
               " LEFT JOIN " & tabTipoDatiCatastali & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDatiCatastali & ".IDTipoDatiCatastali) " &
               " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto " &
               " WHERE " & PreparaFiltroCF(lstCFPIVAVerificare, tabDefunti & ".CFDefunto", False)

        Dichiarazioni.DBGallarex.ExecQry(sql, tbl, Nothing, Nothing)
        Return tbl
    End Function
End Class
