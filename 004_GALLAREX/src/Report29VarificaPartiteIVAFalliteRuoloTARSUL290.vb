' Builds a semicolon-separated report of the rows in GDT_partite_iva_statofallimentare_dati,
' adding one yearly tax-amount column per roll year taken from RLO_DatiContabili. AvviaVerifica
' drives the run: it loads the records with RicercaPartiteIvaFallite, takes the years from its
' argument or from OttieniAnniRuolo, and writes the header with StampaTestata. For each record it
' sums the roll amounts by year, first by VAT number and then by fiscal code, and writes one line
' with StampaDettaglio. Progress counters and the AvanzamentoElaborazione event let a caller
' follow the run. Annulla sets a flag that is checked after each line. Row failures are counted
' and logged to a timestamped file.
Imports System.Text

Public Class Report29VarificaPartiteIVAFalliteRuoloTARSUL290

#Region " FIELDs "
    Dim mConnessioneUtilizzare As Common.DbConnection
    ''' <summary>
    ''' Reset to False at the start of AvviaVerifica and set only by Annulla. The loop reads it
    ''' after each row has been written.
    ''' </summary>
    Dim mElaborazioneAnnullata As Boolean
    Dim mNumeroErrori As Integer
    Dim mProgressoCorrente As Integer
    Dim mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Sequence number printed in the first report column. It is incremented just before
    ''' StampaDettaglio, so printed rows are numbered from 1.
    ''' </summary>
    Dim mProgressivoVerifica As Integer
#End Region

#Region " CTORs "
    Public Sub New()
    End Sub
#End Region

#Region " PROPERTIEs "

    ''' <summary>
    ''' AvviaVerifica assigns a new connection here and closes it when it finishes, is cancelled or
    ''' fails during setup.
    ''' </summary>
    Public Property ConnessionUtilizzare() As Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As Common.DbConnection)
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

#End Region

#Region " PRIVATE "


    ''' <summary>
    ''' Selects exactly the columns that StampaDettaglio prints. Date columns are passed through
    ''' fDateR and aliased with an F prefix, and StampaDettaglio reads them by those aliases, so any
    ''' rename must change both places. A blank filter returns rows from all imports. Results are
    ''' sorted by name.
    ''' </summary>
    Public Function RicercaPartiteIvaFallite(ByVal filtroFlusso As String) As DataTable
        Dim qry As String
        Dim tbl As DataTable = Nothing

        qry = "  SELECT [PRG]" _
           & ",[PRV]" _
           & ",[N-REG-IMP]" _
           & ",[N-REA]" _
           & ",[UL-SEDE]" _
           & ",[N-ALBO-AA]" _
           & ",[SEZ-REG-IMP]" _
           & ",[NG]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-ISCR-RI]") & " [FDT-ISCR-RI]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-ISCR-RD]") & " [FDT-ISCR-RD]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-ISCR-AA]") & " [FDT-ISCR-AA]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-APER-UL]") & " [FDT-APER-UL]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-CESSAZ]") & " [FDT-CESSAZ]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-INI-AT]") & " [FDT-INI-AT]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-CES-AT]") & " [FDT-CES-AT]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-FALLIM]") & " [FDT-FALLIM]" _
           & "," & Dichiarazioni.DB.fDateR("[DT-LIQUID]") & " [FDT-LIQUID]" _
           & ",DENOMINAZIONE" _
           & ",INDIRIZZO" _
           & ",STRAD" _
           & ",CAP" _
           & ",COMUNE" _
           & ",FRAZIONE" _
           & ",[ALTRE-INDICAZIONI]" _
           & ",[AA-ADD]" _
           & ",IND" _
           & ",DIP" _
           & ",[C-FISCALE]" _
           & ",[PARTITA-IVA]" _
           & ",TELEFONO" _
           & ",CAPITALE" _
           & ",[ATTIVITA']" _
           & ",[CODICI-ATTIVITA]" _
           & ",[VALUTA-CAPITALE]" _
           & ",IND_PEC "

        ' WHERE 1=1 lets the optional import filter be appended with a plain AND.
        qry &= " FROM GDT_partite_iva_statofallimentare_dati WHERE 1=1 "
        If filtroFlusso.Trim <> "" Then
            qry &= " AND GDT_partite_iva_statofallimentare_dati.fIDImport=" & Dichiarazioni.DB.fNum(filtroFlusso)
        End If
        qry &= " ORDER BY Denominazione"

        Call Dichiarazioni.DB.ExecQry(qry, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns one row per AnnoRiferimento, holding the summed Imposta of the roll items whose
    ''' holder code equals pivaCf. The join on both fIDImport and CodicePartita pairs each
    ''' accounting row with the holder of the same item in the same import.
    ''' </summary>
    Public Function OttieniRuoloL290ImportiAnnui(ByVal pivaCf As String) As DataTable
        Dim qry As String
        Dim tbl As DataTable = Nothing

        qry = "  SELECT " _
            & " RLO_Intestatario.CFIntestatarioRuolo, RLO_DatiContabili.AnnoRiferimento,SUM(RLO_DatiContabili.Imposta) AS Imposta "
        qry &= " FROM " _
            & "   RLO_DatiContabili " _
            & "    INNER JOIN RLO_Intestatario ON RLO_DatiContabili.fIDImport = RLO_Intestatario.fIDImport AND RLO_DatiContabili.CodicePartita = RLO_Intestatario.CodicePartita"

        ' An empty pivaCf is replaced by a fixed literal before quoting, so the query never
        ' filters on an empty code.
        qry &= " WHERE RLO_Intestatario.CFIntestatarioRuolo=" & Dichiarazioni.DB.fStr(IIf(pivaCf <> "", pivaCf, "ççç"))
        qry &= " GROUP BY " _
           & " RLO_Intestatario.CFIntestatarioRuolo, RLO_DatiContabili.AnnoRiferimento"

        qry &= " ORDER BY " _
             & " RLO_Intestatario.CFIntestatarioRuolo, RLO_DatiContabili.AnnoRiferimento"

        Call Dichiarazioni.DB.ExecQry(qry, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Lists each reference year found in the roll data, sorted. It is used when the caller gives
    ''' no year filter.
    ''' </summary>
    Public Function OttieniAnniRuolo() As List(Of String)
        Dim qry As String
        Dim tbl As DataTable = Nothing

        qry = "  SELECT DISTINCT RLO_DatiContabili.AnnoRiferimento " _
           & " FROM RLO_DatiContabili"

        qry &= " ORDER BY " _
             & "RLO_DatiContabili.AnnoRiferimento "

        Call Dichiarazioni.DB.ExecQry(qry, tbl)
        Return Fn.DatatableToList(Of String)(tbl, "AnnoRiferimento")
    End Function


#End Region

#Region " PUBLIC "

    Public Sub AvviaVerifica(ByVal filtroFlusso As String, ByVal filtroAnniRuolo As String, ByVal fileOutput As String)
        Dim tbl, tblRuoli As DataTable
        Dim listaAnniRuolo As New List(Of String)
        ' Overwrites any existing output file and writes it in the platform default encoding.
        Dim sw As New IO.StreamWriter(fileOutput, False, Text.Encoding.Default)
        ' The log name carries a timestamp down to the second and has no directory, so it is
        ' created in the working directory.
        Dim nomeFileErr As String = String.Format("report29Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim errSW As New IO.StreamWriter(nomeFileErr)

        mElaborazioneAnnullata = False
        ' On any setup failure both streams and the connection are closed, and the original
        ' exception is rethrown to the caller.
        Try
            ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()

            tbl = RicercaPartiteIvaFallite(filtroFlusso)

            If filtroAnniRuolo.Trim = "" Then
                listaAnniRuolo = OttieniAnniRuolo()
            Else
                ' Entries are used as given, without trimming. For example, "2019,2020" yields the
                ' columns IMPORTO ANNO 2019 and IMPORTO ANNO 2020, and each entry is later used as
                ' a RowFilter value.
                listaAnniRuolo = New List(Of String)(filtroAnniRuolo.Split(","c))
            End If

            StampaTestata(sw, listaAnniRuolo)
        Catch
            sw.Close()
            errSW.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try

        ' Counters are reset before the loop. NumeroRecordElaborare gives observers the total
        ' against which ProgressoCorrente advances.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = tbl.Rows.Count
        ProgressivoVerifica = 0

        For i As Integer = 0 To tbl.Rows.Count - 1
            Try
                ProgressoCorrente += 1
                ' Raised before the row is processed, so ProgressoCorrente counts rows started,
                ' including rows that later fail.
                RaiseEvent AvanzamentoElaborazione()

                ' Looks up by VAT number first and falls back to fiscal code only when that lookup
                ' returns no rows.
                tblRuoli = OttieniRuoloL290ImportiAnnui(tbl.Rows(i).Item("PARTITA-IVA").ToString)
                If tblRuoli.Rows.Count = 0 Then
                    tblRuoli = OttieniRuoloL290ImportiAnnui(tbl.Rows(i).Item("C-FISCALE").ToString)
                End If

                ' A row that fails during the lookups does not use up a sequence number. A row
                ' that fails inside StampaDettaglio does, which leaves a gap in the numbering.
                ProgressivoVerifica += 1

                Call StampaDettaglio(sw, listaAnniRuolo, tbl.Rows(i), tblRuoli)
                ' Cancellation takes effect only after the current row has been written. The
                ' method then closes everything and returns without processing the remaining rows.
                If ElaborazioneAnnullata = True Then
                    errSW.Close()
                    sw.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If

            Catch ex As Exception
                NumeroErrori += 1
                errSW.WriteLine("Errore durante l'elaborazione della riga " & i.ToString & ", Err:" & ex.Message)
            End Try
        Next

        errSW.Close()
        sw.Close()
        ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Column order must match the field order in StampaDettaglio. Each year in lstAnnoRuolo adds a
    ''' trailing column, in list order.
    ''' </summary>
    Public Sub StampaTestata(ByVal sw As IO.StreamWriter, ByVal lstAnnoRuolo As List(Of String))
        Dim testata As String = "PROG.VERIFICA;" _
           & "PRG;" _
           & "PRV;" _
           & "N-REG-IMP;" _
           & "N-REA;" _
           & "UL-SEDE;" _
           & "N-ALBO-AA;" _
           & "SEZ-REG-IMP;" _
           & "NG;" _
           & "DT-ISCR-RI;" _
           & "DT-ISCR-RD;" _
           & "DT-ISCR-AA;" _
           & "DT-APER-UL;" _
           & "DT-CESSAZ;" _
           & "DT-INI-AT;" _
           & "DT-CES-AT;" _
           & "DT-FALLIM;" _
           & "DT-LIQUID;" _
           & "DENOMINAZIONE;" _
           & "INDIRIZZO;" _
           & "STRAD;" _
           & "CAP;" _
           & "COMUNE;" _
           & "FRAZIONE;" _
           & "ALTRE-INDICAZIONI;" _
           & "AA-ADD;" _
           & "IND;" _
           & "DIP;" _
           & "C-FISCALE;" _
           & "PARTITA-IVA;" _
           & "TELEFONO;" _
           & "CAPITALE;" _
           & "ATTIVITA';" _
           & "CODICI-ATTIVITA;" _
           & "VALUTA-CAPITALE;" _
           & "IND_PEC;"

        For Each a As String In lstAnnoRuolo
            testata &= "IMPORTO ANNO " & a & ";"
        Next
        sw.WriteLine(testata)
    End Sub

    ''' <summary>
    ''' Builds one line: the sequence number, then each record field formatted by
    ''' Fn.FormattaValoreCsv and ended with ';', then one amount cell per year.
    ''' </summary>
    Public Sub StampaDettaglio(ByVal sw As IO.StreamWriter, ByVal lstAnnoRuolo As List(Of String), ByVal rigaPiva As DataRow, ByVal tblRuoli As DataTable)
        Dim riga As String

        riga = Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" _
               & Fn.FormattaValoreCsv(rigaPiva.Item("PRG").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("PRV").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("N-REG-IMP").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("N-REA").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("UL-SEDE").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("N-ALBO-AA").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("SEZ-REG-IMP").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("NG").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-ISCR-RI").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-ISCR-RD").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-ISCR-AA").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-APER-UL").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-CESSAZ").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-INI-AT").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-CES-AT").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-FALLIM").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FDT-LIQUID").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("DENOMINAZIONE").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("INDIRIZZO").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("STRAD").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("CAP").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("COMUNE").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("FRAZIONE").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("ALTRE-INDICAZIONI").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("AA-ADD").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("IND").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("DIP").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("C-FISCALE").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("PARTITA-IVA").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("TELEFONO").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("CAPITALE").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("ATTIVITA'").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("CODICI-ATTIVITA").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("VALUTA-CAPITALE").ToString) & ";" _
              & Fn.FormattaValoreCsv(rigaPiva.Item("IND_PEC").ToString) & ";"

        For Each a As String In lstAnnoRuolo
            ' The year is concatenated unquoted into the filter expression. The filtered view is
            ' copied to a new table so its row count and first row can be read.
            tblRuoli.DefaultView.RowFilter = "AnnoRiferimento=" & a
            Dim tblTmp As DataTable = tblRuoli.DefaultView.ToTable
            ' A year with no roll amount gives an empty cell. For example, with years 2019 and
            ' 2020 and only 2020 present, the line ends ";;<amount 2020>;".
            If tblTmp.Rows.Count = 0 Then
                riga &= ";"
            Else
                ' Only the first row is read. Grouping by holder code and year leaves at most one
                ' row for each year here.
                riga &= Fn.FormattaImportiVisualizza(tblTmp.Rows(0).Item("Imposta").ToString) & ";"
            End If
        Next

        sw.WriteLine(riga)
    End Sub

    ''' <summary>
    ''' Sets the flag only. The running loop sees it after the row in progress has been written.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

#End Region

#Region " ElaborazioneDelegato "
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    ''' <summary>
    ''' The event carries no arguments. Handlers read ProgressoCorrente and NumeroRecordElaborare to
    ''' show progress.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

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

#End Region

End Class
