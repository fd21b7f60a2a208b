' Cross-checks a list of subjects read from the first sheet of a workbook against two sources:
' business-registry records found by tax code or VAT number, and waste-tax objects found at the
' row's street code and house number. AvviaVerificaElenco drives the run. For each data row it
' builds the filters, runs both lookups and hands the results to StampaVerifica, which appends one
' semicolon-separated block to the output file. The progress fields and the
' AvanzamentoElaborazione event let a caller follow the run, and Annulla asks it to stop. The
' shared connection is opened at the start of a run and is used by the tax-object query.
Imports System.Data.Common
Imports Utility

Public Class Report16IncrociaAvvisiConCodiceStradario

    ''' <summary>
    ''' Assigned by AvviaVerificaElenco and passed to the query in OttieniTarsuOggetti. It is closed
    ''' on the workbook-open failure path, on cancellation and at normal completion.
    ''' </summary>
    Private mConnessioneUtilizzare As DbConnection
    ''' <summary>
    ''' Reset to False at the start of each run and set by Annulla. It is checked only after a row's
    ''' block has been written.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Counts rows whose processing threw. Each such row also gets one line in the error log.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' Counts rows started. It is incremented before the progress event, so handlers see the number
    ''' of the row now being processed.
    ''' </summary>
    Private mProgressoCorrente As Integer
    ''' <summary>
    ''' Set to the sheet's row count minus one, because row 0 holds the column headers.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Written as the first column of every output line, so all lines of one input row share it. It
    ''' advances only after both lookups succeed, so rows that fail earlier use no number.
    ''' </summary>
    Private mProgressivoVerifica As Integer
    Public Property ConnessionUtilizzare() As DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property


    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    Public Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' The current row always finishes and its block is written before the run stops.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property

    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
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

    ''' <summary>
    ''' Returns an empty list when the file name is blank. Otherwise each non-blank line is added
    ''' untrimmed, left-padded with zeros to 11 characters, so "12345" becomes "00000012345". Longer
    ''' lines are kept as they are. The ByRef list is always replaced, never appended to.
    ''' </summary>
    Public Sub InizializzaAziendeEscludereIncludereElaborazione(ByVal fileName As String, ByRef elencoAE As List(Of String))
        elencoAE = New List(Of String)
        If fileName.Trim = "" Then
            Exit Sub
        End If
        Dim elenco As IO.StreamReader = New IO.StreamReader(fileName)

        Do While Not elenco.EndOfStream
            Dim lr As String = elenco.ReadLine
            If lr.Trim = "" Then
                Continue Do
            End If
            If lr.Length < 11 Then
                lr = lr.PadLeft(11, "0"c)
            End If
            elencoAE.Add(lr)
        Loop
        elenco.Close()

    End Sub

    ''' <summary>
    ''' Compares trimmed, lower-cased values, so " abc " matches "ABC". A blank cf or piva is
    ''' skipped rather than matched against blank list entries. An empty list returns False.
    ''' </summary>
    Public Function ControllaCFPIVAPresenteInLista(ByVal cf As String, ByVal piva As String, ByVal elencoAE As List(Of String)) As Boolean
        Dim l As String
        For Each l In elencoAE


            If cf.Trim <> "" AndAlso l.Trim.ToLower = cf.Trim.ToLower Then
                Return True
            End If
            If piva.Trim <> "" AndAlso l.Trim.ToLower = piva.Trim.ToLower Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Finds the column by comparing the trimmed, upper-cased header in row 0 with nomeCampo. Every
    ''' call rescans all columns. If a matching column's cell is Nothing, the scan goes on to later
    ''' columns with the same header. When nothing is found the result is "", which callers treat as
    ''' an absent field.
    ''' </summary>
    Public Function OttieniCampo(ByVal sheet As NExcel.Sheet, ByVal rigaCorrente As Integer, ByVal nomeCampo As String) As String
        Dim c As Integer
        For c = 0 To sheet.Columns - 1
            If Not sheet.getCell(c, 0).Contents Is Nothing AndAlso sheet.getCell(c, 0).Contents.Trim.ToUpper = nomeCampo.Trim.ToUpper Then
                If Not sheet.getCell(c, rigaCorrente).Contents Is Nothing Then
                    Return sheet.getCell(c, rigaCorrente).Contents.Trim
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The output file is overwritten. The error log is created with a relative name, so it lands
    ''' in the process's current directory.
    ''' </summary>
    Public Sub AvviaVerificaElenco(ByVal fileElencoInput As String, ByVal IDFlussoPIVASegnalare As String, ByVal fileOutput As String)
        Dim tblpts As DataTable
        Dim tblgestionale As DataTable

        Dim swResult As IO.StreamWriter = New IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)

        ' The timestamp has one-second resolution, so two runs started in the same second would
        ' target the same log name.
        Dim logErrore As String = String.Format("report16Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
        Dim swLog As IO.StreamWriter = New IO.StreamWriter(logErrore, False, System.Text.Encoding.Default)
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection
        Dim wb As NExcel.Workbook

        ' If the workbook cannot be opened, both writers and the connection are closed before the
        ' exception is rethrown to the caller.
        Try
            wb = NExcel.Workbook.getWorkbook(fileElencoInput)
        Catch
            swLog.Close()
            swResult.Close()
            ConnessionUtilizzare.Close()
            Throw
        End Try

        mElaborazioneAnnullata = False
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = wb.Sheets(0).Rows - 1
        ProgressivoVerifica = 0
        Dim rigaCorrente As Integer
        ' Starts at 1 to skip the header row. The upper bound is the last row index.
        For rigaCorrente = 1 To wb.Sheets(0).Rows - 1

            ' Any exception inside a row is counted and logged, and the loop goes on with the next
            ' row.
            Try
                ProgressoCorrente = ProgressoCorrente + 1
                RaiseEvent AvanzamentoElaborazione()
                Dim cfPIva As String = ""
                Dim codstrada As String = ""
                Dim civico As String = ""
                tblpts = Nothing
                tblgestionale = Nothing

                ' Builds a quoted, comma-separated SQL list with single quotes doubled. For
                ' example, CF "ABC" and PIVA "123" give 'ABC','123', and PIVA alone gives '123'.
                If OttieniCampo(wb.Sheets(0), rigaCorrente, "CF") <> "" Then
                    cfPIva &= "'" & OttieniCampo(wb.Sheets(0), rigaCorrente, "CF").Replace("'", "''") & "'"
                End If
                If OttieniCampo(wb.Sheets(0), rigaCorrente, "PIVA") <> "" Then
                    cfPIva &= IIf(cfPIva.Trim <> "", ",", "") & "'" & OttieniCampo(wb.Sheets(0), rigaCorrente, "PIVA").Replace("'", "''") & "'"
                End If

                ' A row with neither CF nor PIVA is rejected through the catch block, so it is
                ' logged and gets no output block.
                If cfPIva.Trim = "" Then
                    Throw New Exception("Codice Fiscale/P.IVA non presente")
                End If

                codstrada = OttieniCampo(wb.Sheets(0), rigaCorrente, "CODSTRADA")

                ' An empty street code is replaced with a fixed non-empty filler, so the query
                ' never compares against an empty code.
                If codstrada.Trim = "" Then
                    codstrada = "XXXXXXXXXXXXXXXX"
                End If

                civico = OttieniCampo(wb.Sheets(0), rigaCorrente, "CIVICO")
                ' Truncates the house number in place to the prefix that ends at the first
                ' character for which Fn.isLong returns False.
                CivicoSeparaAltreComponenti(civico)


                tblpts = RicercaPIVAOperanti(cfPIva)
                tblgestionale = OttieniTarsuOggetti(codstrada, civico)

                ' The number is advanced before StampaVerifica, which reads the property to label
                ' every line of this row.
                ProgressivoVerifica = ProgressivoVerifica + 1
                StampaVerifica(swResult, wb.Sheets(0), rigaCorrente, tblpts, tblgestionale, IDFlussoPIVASegnalare)
                ' Reached only after a successful row. Every resource is closed here because Exit
                ' Sub skips the cleanup after the loop.
                If ElaborazioneAnnullata Then
                    swLog.Close()
                    swResult.Close()
                    wb.close()
                    ConnessionUtilizzare.Close()

                    Exit Sub
                End If
            Catch ex As Exception
                NumeroErrori = NumeroErrori + 1
                ' Reads PIVA and CF again from the sheet, so the log still identifies the row when
                ' the failure happened before they were used.
                swLog.WriteLine("Errore durante l'elaborazione della partita IVA " & rigaCorrente.ToString & " P.IVA:'" & OttieniCampo(wb.Sheets(0), rigaCorrente, "PIVA") & "',CF:'" & OttieniCampo(wb.Sheets(0), rigaCorrente, "CF") & "' Err:" & ex.Message)
            End Try
        Next
        swLog.Close()
        swResult.Close()
        wb.close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Works on the trimmed value and stops at the first character for which Fn.isLong returns
    ''' False. That can leave an empty string when the first character is rejected.
    ''' </summary>
    Public Sub CivicoSeparaAltreComponenti(ByRef civic As String)
        Dim i As Integer = 0
        Dim k As Integer = 0
        civic = civic.Trim
        For k = 0 To civic.Length - 1
            If Not Fn.isLong(civic(k), False) Then
                Exit For
            End If
            i = i + 1
        Next

        civic = civic.Substring(0, i)

    End Sub
    ''' <summary>
    ''' Averages the SuperficieDichiarata values that Fn.isLong accepts, using integer division, and
    ''' keeps their minimum. For example, 100, 150 and 155 give 405 \ 3 = 135 and a minimum of 100.
    ''' If the table is Nothing or no value qualifies, media and minima keep whatever the caller
    ''' passed in, which is "" from StampaVerifica. The starting minimum only has to exceed any real
    ''' surface.
    ''' </summary>
    Public Sub OttieniSuperficieTassare(ByRef media As String, ByRef minima As String, ByVal tblGestionaleTARSU As DataTable)
        Dim somma As Integer = 0
        Dim cont As Integer = 0

        Dim minimvalue As Integer = 999999999

        If Not tblGestionaleTARSU Is Nothing Then
            For Each r As DataRow In tblGestionaleTARSU.Rows
                If Fn.isLong(r("SuperficieDichiarata").ToString, False) Then
                    cont = cont + 1
                    somma = somma + Fn.cnInt(r("SuperficieDichiarata").ToString)
                    If Fn.cnInt(r("SuperficieDichiarata").ToString) < minimvalue Then
                        minimvalue = Fn.cnInt(r("SuperficieDichiarata").ToString)
                    End If
                End If
            Next
        End If

        If cont > 0 Then
            media = (somma \ cont).ToString
            minima = (minimvalue).ToString
        End If

    End Sub
    ''' <summary>
    ''' Writes one block per input row. The ELENCO section comes first, with a "T" header line and a
    ''' "D" data line. A PIVA section follows when registry rows exist, then a GESTAR section when
    ''' tax objects exist. Every line starts with the progressive number, the line type, the section
    ''' name and the two match flags, so a reader of the output can group and filter lines.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As IO.StreamWriter, ByVal sheet As NExcel.Sheet, ByVal rigaCorrente As String, ByVal tblPartiteIva As DataTable, ByVal tblGestionaleTarsu As DataTable, ByVal IDFlussoPIVASegnalare As String)
        Dim elaborare As String = ""
        Dim incrociatoGestionale As String = ""
        Dim superficieMedia As String = ""
        Dim superficieMinima As String = ""
        ' The flag is set when any registry row came from the import identified by
        ' IDFlussoPIVASegnalare. The comparison is between the strings.
        If Not tblPartiteIva Is Nothing AndAlso tblPartiteIva.Rows.Count > 0 Then
            For Each r As DataRow In tblPartiteIva.Rows
                If r("fIDImport").ToString = IDFlussoPIVASegnalare Then
                    elaborare = "INCROCIA FLUSSO ATTIVITA"
                End If
            Next
        End If
        If Not tblGestionaleTarsu Is Nothing AndAlso tblGestionaleTarsu.Rows.Count > 0 Then
            incrociatoGestionale = "INCROCIA GESTIONALE"
        End If
        OttieniSuperficieTassare(superficieMedia, superficieMinima, tblGestionaleTarsu)

        Dim rigaIntestazione As String = (Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("ELENCO") & ";" & Fn.FormattaValoreCsv(elaborare) & ";" & Fn.FormattaValoreCsv(incrociatoGestionale) & ";")
        Dim rigaInformazione As String = (Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("ELENCO") & ";" & Fn.FormattaValoreCsv(elaborare) & ";" & Fn.FormattaValoreCsv(incrociatoGestionale) & ";")


        ' Copies every sheet column, with headers from row 0 and values from the current row. The
        ' surface columns are inserted right after the fifth column (index 4), so sheets with
        ' fewer than five columns get no surface columns.
        For c = 0 To sheet.Columns - 1
            rigaIntestazione &= If(sheet.getCell(c, 0).Contents, "").Trim & ";"
            If sheet.getCell(c, rigaCorrente).Contents Is Nothing Then
                rigaInformazione &= ";"
            Else
                rigaInformazione &= sheet.getCell(c, rigaCorrente).Contents.Trim & ";"
            End If
            If c = 4 Then
                rigaIntestazione &= ("Sup.Media;Sup.Minima;")
                rigaInformazione &= (Fn.FormattaValoreCsv(superficieMedia) & ";" & Fn.FormattaValoreCsv(superficieMinima) & ";")
            End If
        Next

        sw.WriteLine(rigaIntestazione)
        sw.WriteLine(rigaInformazione)


        ' Each registry row triggers a separate residence query through
        ' OttieniResidenzaAnagrafica, so output time grows with the number of matches.
        If Not tblPartiteIva Is Nothing AndAlso tblPartiteIva.Rows.Count > 0 Then
            sw.WriteLine(
                  Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("PIVA") & ";" & Fn.FormattaValoreCsv(elaborare) & ";" & Fn.FormattaValoreCsv(incrociatoGestionale) & ";" &
                  Fn.FormattaValoreCsv("Cod.Fiscale") & ";" &
                  Fn.FormattaValoreCsv("Partita IVA") & ";" &
                  Fn.FormattaValoreCsv("Denominazione") & ";" &
                  Fn.FormattaValoreCsv("Indirizzo") & ";" &
                  Fn.FormattaValoreCsv("Residenza Anagrafica") & ";" &
                  Fn.FormattaValoreCsv("Stato") & ";" &
                  Fn.FormattaValoreCsv("Data Iscriz.") & ";" &
                  Fn.FormattaValoreCsv("Data Inizio Att.") & ";" &
                  Fn.FormattaValoreCsv("Data Cess.") & ";" &
                  Fn.FormattaValoreCsv("Data Fall.") & ";" &
                  Fn.FormattaValoreCsv("Cod.Attività") & ";" &
                  Fn.FormattaValoreCsv("Attività") & ";" &
        Fn.FormattaValoreCsv("Natura.Giuridica") & ";" &
        Fn.FormattaValoreCsv("E-Mail PEC") & ";" &
        Fn.FormattaValoreCsv("Altre info") & ";"
                  )
            ' The column names read here must match the aliases produced by the column list in
            ' RicercaPIVAOperanti.
            For Each r As DataRow In tblPartiteIva.Rows
                sw.WriteLine(
                    Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("PIVA") & ";" & Fn.FormattaValoreCsv(elaborare) & ";" & Fn.FormattaValoreCsv(incrociatoGestionale) & ";" &
                    Fn.FormattaValoreCsv(r("C-FISCALE").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("PARTITA-IVA").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("DENOMINAZIONE").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("INDIRIZZO").ToString) & ";" &
                    Fn.FormattaValoreCsv(OttieniResidenzaAnagrafica(r("C-FISCALE").ToString, r("PARTITA-IVA").ToString)) & ";" &
                    Fn.FormattaValoreCsv(r("STATOIMP").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("DISCRI").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("DINIAT").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("DCESAT").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("DTFALLIM").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("CodAttivita").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("Attivita").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("NG").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("IND_PEC").ToString) & ";" &
                    Fn.FormattaValoreCsv(r("ALTRE_INFORMAZIONI").ToString) & ";"
                    )
            Next
        End If



        If Not tblGestionaleTarsu Is Nothing AndAlso tblGestionaleTarsu.Rows.Count > 0 Then
            ' The header cells are literal text and must stay in the same order as the fields
            ' written for each data row below.
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";T;GESTAR;" & Fn.FormattaValoreCsv(elaborare) & ";" & Fn.FormattaValoreCsv(incrociatoGestionale) & ";Cod.Fiscale;P.IVA;Anno den.;Num den.;Indirizzo;Sup.Cat;Sup.Dichiarata;Sez.;Fog.;Num.;Sub.;Cat.;Desc.Attività;")
            For Each r As DataRow In tblGestionaleTarsu.Rows
                sw.WriteLine(
                Fn.FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" &
                Fn.FormattaValoreCsv("D") & ";" &
                Fn.FormattaValoreCsv("GESTAR") & ";" &
                Fn.FormattaValoreCsv(elaborare) & ";" &
                Fn.FormattaValoreCsv(incrociatoGestionale) & ";" &
                Fn.FormattaValoreCsv(r("CodiceFiscale").ToString) & ";" &
                Fn.FormattaValoreCsv(r("PartitaIVA").ToString) & ";" &
                Fn.FormattaValoreCsv(r("AnnoDichiarazione").ToString) & ";" &
                Fn.FormattaValoreCsv(r("NumeroDichiarazione").ToString) & ";" &
                Fn.FormattaValoreCsv(r("IndirizzoOggetto").ToString) & ";" &
                Fn.FormattaValoreCsv(r("SupCat").ToString) & ";" &
                Fn.FormattaValoreCsv(r("SuperficieDichiarata").ToString) & ";" &
                Fn.FormattaValoreCsv(r("SezioneCatastale").ToString) & ";" &
                Fn.FormattaValoreCsv(r("FoglioCatastale").ToString) & ";" &
                Fn.FormattaValoreCsv(r("NumeroMappaleCatastale").ToString) & ";" &
                Fn.FormattaValoreCsv(r("SubalternoCatastale").ToString) & ";" &
                Fn.FormattaValoreCsv(r("CodiceCategoriaCatastale").ToString) & ";" &
                Fn.FormattaValoreCsv(r("DescrizioneAttivita").ToString) & ";")
            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns the tax objects whose street code and house number both match exactly, limited to
    ''' declarations whose DataFineDenuncia is later than the server's current date or is null. The
    ''' tables are joined on contributor code, declaration year and number, and object code.
    ''' DISTINCT removes repeated join results. SupCat is SuperficeCatastale divided by 100.
    ''' Ordering is by declaration, then by cadastral references. ConnessionUtilizzare must already
    ''' be set.
    ''' </summary>
    Public Function OttieniTarsuOggetti(ByVal codstrada As String, ByVal civico As String) As DataTable
        Dim tbl As New DataTable
        Dim tmpsql As String
        tmpsql = "  SELECT DISTINCT ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.NumeroDichiarazione,ENT_TARSUOggetti.CodiceContribuente,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUOggetti.CodiceOggetto,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale, "
        tmpsql &= "                 ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale, " & Dichiarazioni.DB.fDbl("ENT_TARSUOggetti.SuperficeCatastale") & "/100 SupCat,CodiceCategoriaCatastale," & Dichiarazioni.DB.Concat("ENT_TARSUOggetti.DescrizioneVia", "' '", Dichiarazioni.DB.fCnStr("ENT_TARSUOggetti.NumeroCivico")) & " AS IndirizzoOggetto,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.PartitaIVA,ENT_TARSUDenunce.DescrizioneAttivita,ENT_TARSUDenunce.SuperficieDichiarata "
        tmpsql &= " FROM         ENT_TARSUAnagraficheContribuenti "
        tmpsql &= "              INNER JOIN ENT_TARSUDenunce ON ENT_TARSUAnagraficheContribuenti.CodiceContribuente = ENT_TARSUDenunce.CodiceContribuenteTARSU "
        tmpsql &= "              INNER JOIN ENT_TARSUOggetti ON ENT_TARSUDenunce.AnnoDenuncia = ENT_TARSUOggetti.AnnoDichiarazione AND "
        tmpsql &= "                                             ENT_TARSUDenunce.NumeroDenuncia = ENT_TARSUOggetti.NumeroDichiarazione AND "
        tmpsql &= "                                             ENT_TARSUDenunce.CodiceContribuenteTARSU = ENT_TARSUOggetti.CodiceContribuente AND "
        tmpsql &= "                                             ENT_TARSUDenunce.CodiceOggetto = ENT_TARSUOggetti.CodiceOggetto"
        tmpsql &= " WHERE  (ENT_TARSUOggetti.CodiceStradario=" & Dichiarazioni.DB.fStr(codstrada)
        tmpsql &= "     AND ENT_TARSUOggetti.NumeroCivico=" & Dichiarazioni.DB.fStr(civico) & ")"
        tmpsql &= "    AND (DataFineDenuncia>GETDATE() OR DataFineDenuncia IS NULL)"
        tmpsql &= " ORDER BY  ENT_TARSUOggetti.AnnoDichiarazione,ENT_TARSUOggetti.NumeroDichiarazione,ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale,ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale"

        ' The column aliases in this query, such as SupCat and IndirizzoOggetto, are the names
        ' StampaVerifica and OttieniSuperficieTassare read.
        Dichiarazioni.DB.ExecQry(tmpsql, tbl, ConnessionUtilizzare, Nothing)

        Return tbl
    End Function

    ''' <summary>
    ''' The filter is the quoted CF/PIVA list built in AvviaVerificaElenco. In the column list,
    ''' STATOIMP takes STATO-IMPRESA when it is non-empty. Otherwise it takes 'CESSATA' when a
    ''' cessation date exists, else 'REGISTRATA'. The result is assigned to a DataTable by the
    ''' caller.
    ''' </summary>
    Public Function RicercaPIVAOperanti(ByVal filtroCodFiscalePiva As String) As Object

        Return PartiteIVA.Ricerca("IDDato,fIDImport,[C-FISCALE],[PARTITA-IVA],DENOMINAZIONE,INDIRIZZO,[N-REG-IMP]," & Dichiarazioni.DB.IIf("[STATO-IMPRESA]<>''", "[STATO-IMPRESA]", Dichiarazioni.DB.IIf("[DT-CES-AT] IS NOT NULL", "'CESSATA'", "'REGISTRATA'")) & " AS STATOIMP," & Dichiarazioni.DB.fDateR("[DT-ISCR-RI]") & " AS DISCRI," & Dichiarazioni.DB.fDateR("[DT-INI-AT]") & " AS DINIAT," & Dichiarazioni.DB.fDateR("[DT-CES-AT]") & " AS DCESAT,[DT-FALLIM] AS DTFALLIM,[DT-LIQUID] AS DTLIQ,STRAD,CAP,COMUNE,FRAZIONE,[ALTRE-INDICAZIONI] AS ALTRIND,[AA-ADD] AS AAADD,IND,DIP,TELEFONO,CAPITALE,[VALUTA-CAPITALE] AS Valuta,[CODICI-ATTIVITA] AS CodAttivita,[ATTIVITA'] AS Attivita,NG,IND_PEC,ALTRE_INFORMAZIONI " & "", "DENOMINAZIONE", "", "", "", "", "", "", _
                          "S", False, "", "", "", filtroCodFiscalePiva)
    End Function


    ''' <summary>
    ''' Looks for a resident whose ANA_COD_FIS equals either the tax code or the VAT number. A blank
    ''' value is replaced with '-1' so the IN list always has two entries. The most recent
    ''' ANA_ANNO_ANAGRAFICA sorts first, and its address is returned. If no row matches, the result
    ''' is "".
    ''' </summary>
    Public Function OttieniResidenzaAnagrafica(ByVal cf As String, ByVal piva As String) As String
        Dim tmpsql As String
        Dim tblgestionale As DataTable = Nothing
        tmpsql = "  SELECT [ANA_INDIRIZZO] "
        tmpsql &= " FROM [ENT_AnagrafeResidenti]"
        tmpsql &= " WHERE [ANA_COD_FIS] IN ("
        If cf.Trim <> "" Then
            tmpsql &= Dichiarazioni.DB.fStr(cf)
        Else
            tmpsql &= "'-1'"
        End If
        tmpsql &= ","
        If piva.Trim <> "" Then
            tmpsql &= Dichiarazioni.DB.fStr(piva)
        Else
            tmpsql &= "'-1'"
        End If
        tmpsql &= " )"
        tmpsql &= " ORDER BY [ANA_ANNO_ANAGRAFICA] DESC"
        ' Unlike OttieniTarsuOggetti, no connection is passed here.
        Dichiarazioni.DB.ExecQry(tmpsql, tblgestionale, Nothing, Nothing)
        If tblgestionale.Rows.Count > 0 Then
            Return tblgestionale.Rows(0)("ANA_INDIRIZZO").ToString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Raised once per data row, before that row is processed. Handlers can compare
    ''' ProgressoCorrente with NumeroRecordElaborare to show progress.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    Public Delegate Sub AvanzamentoElaborazioneDelegato()

End Class
