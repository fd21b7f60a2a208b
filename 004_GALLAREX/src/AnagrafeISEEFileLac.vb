' Loads ISEE registry records from the first sheet of an Excel workbook into ENT_AnagrafeISEE and
' searches them back out by household. ImportaDati opens a connection and a log file and hands
' both to ImportaTracciato, which reads each data row by header name, fills the instance fields,
' inserts one row per record and then rebuilds the relationship lookup table. Progress goes out
' through the MessaggioImport event, failed rows are counted in mImportNumeroErrori and written to
' the log, and AnnullaImport can stop the loop from another caller between rows.
' RicercaNucleoFamiliare and OttieniRiepilogoFlussi only read the table.
Imports NExcel
Imports System.IO
Imports System.Data.Common
Imports Orm.Data
Imports Dichiarazioni
Public Class AnagrafeISEEFileLAC

    ''' <summary>
    ''' Set by AnnullaImport and reset at the start of each ImportaDati call; ImportaTracciato
    ''' checks it after every row.
    ''' </summary>
    Private mImportAnnullato As Boolean
    ''' <summary>
    ''' Incremented once per row whose mapping or insert throws, and passed with each progress
    ''' event.
    ''' </summary>
    Private mImportNumeroErrori As Integer

    

    ''' <summary>
    ''' Returns one row per ANA_ANNO_ANAGRAFICA with its record count, ordered by year, so callers
    ''' can see which years are already loaded.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi()
        Dim qry As String
        Dim dtRiepilogoFlussi As DataTable = Nothing
        qry = "  SELECT ANA_ANNO_ANAGRAFICA AS Anno,COUNT(*) AS Numero "
        qry = qry & " FROM [dbo].[ENT_AnagrafeISEE] "
        qry = qry & " GROUP BY ANA_ANNO_ANAGRAFICA "
        qry = qry & " ORDER BY 1 "

        DB.ExecQry(qry, dtRiepilogoFlussi)
        Return dtRiepilogoFlussi
    End Function

    Public Sub New()
    End Sub

    Public ReadOnly Property ImportAnnullato() As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property

    Public Property ImportNumeroErrori() As Integer
        Get
            Return mImportNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; the import stops after the row being processed finishes, by throwing
    ''' from inside ImportaTracciato.
    ''' </summary>
    Public Sub AnnullaImport()
        mImportAnnullato = True
    End Sub

    ''' <summary>
    ''' Both counters are reset here, so a later call starts clean after a cancelled or failed
    ''' import.
    ''' </summary>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabAnagrafica As String, ByVal annoImportazione As String, ByVal svuotaDatiEsistenti As Boolean)
        mImportAnnullato = False
        mImportNumeroErrori = 0
        Dim cn As DbConnection
        cn = DB.GetNewConnection()
        Dim sw As StreamWriter = Nothing

        Try
            ' If the log file cannot be created, sw stays Nothing and the Catch closes only the
            ' connection.
            sw = New StreamWriter(fileLog)
            ' The same connection and log writer serve every statement and error line of the
            ' import and are closed here after it ends.
            ImportaTracciato(pathTabAnagrafica, svuotaDatiEsistenti, annoImportazione, cn, sw)
            cn.Close()
            sw.Close()

        Catch ex As Exception
            cn.Close()
            If sw IsNot Nothing Then sw.Close()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Scratch fields for the row being imported: ImportaTracciato overwrites all of them for each
    ''' row before building the INSERT, so they carry no meaning between rows, and one instance can
    ''' run only one import at a time.
    ''' </summary>
    Dim ANA_ANNO_ANAGRAFICA As String
    Dim ANA_COD_FIS As String
    Dim ANA_NUM_FAM As String
    Dim DATA_ISCR_FAMIGLIA As String
    Dim DATA_USCITA_FAMIGLIA As String
    Dim ANA_COGNOME As String
    Dim ANA_NOME As String
    Dim ANA_DATA_NAS As String
    Dim ANA_SESSO As String
    Dim ANA_COD_POSIZIONE As String
    Dim ANA_COD_RELAZ_PAR As String
    Dim ANA_DES_STATO_CIV As String
    Dim ANA_DATA_MOR As String
    Dim ANA_DES_COM_MOR As String
    Dim ANA_DATA_CANC As String
    Dim ANA_COD_COM_CANC As String
    Dim ANA_DES_COM_CANC As String
    Dim ANA_COD_CAUS_CANC As String
    Dim ANA_DATA_ISCR As String
    Dim ANA_COD_COM_ISCR As String
    Dim ANA_DES_COM_ISCR As String
    Dim ANA_INDIRIZZO As String
    Dim ANA_NUM_COMP_FAM As String
    Dim ANA_PATER As String
    Dim ANA_MATER As String
    Dim ANA_CONIUGE As String
    Dim ANA_COD_FIS_CONIUGE As String
    Dim ANA_PIANO As String
    Dim ANA_INTERNO As String
    Dim ANA_SUFFISSO As String
    Dim ANA_COD_VIA As String
    Dim ANA_COD_FRAZ As String
    Dim ANA_DES_FRAZ As String
    Dim ANA_COD_CIRC As String
    Dim ANA_DES_CIRC As String
    Dim ANA_DATA_CB_ABIT As String
    Dim ANA_NUM_CIVICO As String
    Dim ANA_BARRATO As String
    Dim ANA_SCALA As String
    Dim ANA_SCALA_1 As String
    Dim ANA_CAP As String

    Dim IdIndividuo As String
    Dim DataPresentazione As String

    ''' <summary>
    ''' Rows are processed in sheet order, and each row's failure is caught, logged and counted
    ''' without stopping the loop. Any other failure, including cancellation, is rethrown as a new
    ''' exception whose message starts with "Errore nell'import del file:". Rows already inserted
    ''' are not removed by this method.
    ''' </summary>
    Public Sub ImportaTracciato(ByVal path As String, ByVal svuotaDati As Boolean, ByVal annoAnagrafica As String, ByVal conn As DbConnection, ByVal logErrore As StreamWriter)
        Dim qry As String
        Dim rigacorrente As Integer
        Dim righeTotali As Integer
        Dim so As OrmDb = Nothing
        Dim tcf As TipoConnessioneDatabase = TipoConnessioneDatabase.Automatica

        InizializzaConnessioneDatabase(tcf, so)
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)

        qry = ""

        Dim w As NExcel.Workbook = NExcel.Workbook.getWorkbook(path)
        ' righeTotali counts the header row too, so it is used only as the maximum for progress
        ' reports.
        righeTotali = w.Sheets(0).Rows
        Try
            If svuotaDati Then
                ' Only rows of the chosen year are deleted. This runs after the workbook is opened,
                ' so if the file cannot be read the year's rows are kept.
                DB.ExecQry("DELETE FROM ENT_AnagrafeISEE  WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(annoAnagrafica), conn)
            End If
            rigacorrente = 0
            ' Row 0 holds the column headers that AggiungiCampoSeEsiste matches on, so data starts
            ' at row 1.
            For riga As Integer = 1 To w.Sheets(0).Rows - 1
                rigacorrente += 1
                RaiseEvent MessaggioImport("Import in corso riga " & rigacorrente.ToString & " di " & righeTotali & " con " & ImportNumeroErrori & " errori", rigacorrente, righeTotali, ImportNumeroErrori)


                Try
                    ' A row whose cells are all blank is skipped without being logged or counted
                    ' as an error.
                    If Me.RigaVuota(w.Sheets(0), riga) Then
                        'Lascio passare la riga
                        Continue For
                    End If

                    ANA_ANNO_ANAGRAFICA = annoAnagrafica
                    ANA_COD_FIS = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Codfiscale").Trim()
                    ' Tipores "1" takes the family number from Codicefam; any other value,
                    ' including empty, takes it from Codiceconv.
                    ANA_NUM_FAM = IIf(AggiungiCampoSeEsiste(w.Sheets(0), riga, "Tipores").Trim() = "1", AggiungiCampoSeEsiste(w.Sheets(0), riga, "Codicefam"), AggiungiCampoSeEsiste(w.Sheets(0), riga, "Codiceconv"))
                    DATA_ISCR_FAMIGLIA = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Dataiscr")
                    DATA_USCITA_FAMIGLIA = ""
                    ANA_COGNOME = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Cognome")
                    ANA_NOME = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Nome")
                    ANA_DATA_NAS = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Datanas")
                    ' Only a trimmed "1" maps to "M"; every other value, including an empty cell,
                    ' becomes "F".
                    ANA_SESSO = IIf(AggiungiCampoSeEsiste(w.Sheets(0), riga, "Sesso").Trim() = "1", "M", "F")
                    ANA_COD_POSIZIONE = "10"
                    ' Tipores is joined to Relpar padded to two digits, matching the codes
                    ' inserted into ENT_AnagrafeISEERelazioniParentela below; for example Tipores
                    ' "1" and Relpar "3" give "103", which is 'Figlio/a'.
                    ANA_COD_RELAZ_PAR = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Tipores") & AggiungiCampoSeEsiste(w.Sheets(0), riga, "Relpar").PadLeft(2, "0")
                    ' Padding lets a one-digit cell match the two-digit cases, e.g. "2" becomes
                    ' "02" and maps to "Coniugato/a"; an empty cell becomes "00" and yields "".
                    ANA_DES_STATO_CIV = StatoCivileDescrizione(AggiungiCampoSeEsiste(w.Sheets(0), riga, "Staciv").PadLeft(2, "0"))
                    ANA_DATA_MOR = ""
                    ANA_DES_COM_MOR = ""
                    ANA_DATA_CANC = ""
                    ANA_COD_COM_CANC = ""
                    ANA_DES_COM_CANC = ""
                    ANA_COD_CAUS_CANC = ""
                    ANA_DATA_ISCR = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Dataiscr")
                    ' Province and municipality codes are joined into one code and then used as
                    ' codice_istat in ComuneDescrizione.
                    ANA_COD_COM_ISCR = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Codpro") & AggiungiCampoSeEsiste(w.Sheets(0), riga, "Codcom")
                    ANA_DES_COM_ISCR = ComuneDescrizione(ANA_COD_COM_ISCR)
                    ANA_INDIRIZZO = (AggiungiCampoSeEsiste(w.Sheets(0), riga, "Specie") & " " & AggiungiCampoSeEsiste(w.Sheets(0), riga, "Denominazione")).Trim
                    ANA_NUM_COMP_FAM = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Ncomp")
                    ANA_PATER = ""
                    ANA_MATER = ""
                    ANA_CONIUGE = ""
                    ANA_COD_FIS_CONIUGE = ""
                    ANA_PIANO = ""
                    ANA_INTERNO = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Interno")
                    ANA_SUFFISSO = ""
                    ANA_COD_VIA = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Idtoponimo")
                    ANA_COD_FRAZ = ""
                    ANA_DES_FRAZ = ""
                    ANA_COD_CIRC = ""
                    ANA_DES_CIRC = ""
                    ANA_DATA_CB_ABIT = ""
                    ANA_NUM_CIVICO = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Civico")
                    ANA_BARRATO = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Esponente")
                    ANA_SCALA = ""
                    ANA_SCALA_1 = ""
                    ANA_CAP = AggiungiCampoSeEsiste(w.Sheets(0), riga, "Cap")
                    IdIndividuo = AggiungiCampoSeEsiste(w.Sheets(0), riga, "IdIndividuo")
                    ' The submission date is padded to six characters before FormattaData parses
                    ' it, so a five-digit value gains a leading zero.
                    DataPresentazione = FormattaData(AggiungiCampoSeEsiste(w.Sheets(0), riga, "Dt_pres").PadLeft(6, "0"), FormatoData.GGMMAA20)


                    qry = "  INSERT INTO ENT_AnagrafeISEE (ANA_ANNO_ANAGRAFICA                               ,ANA_COD_FIS                               ,ANA_NUM_FAM                               ,DATA_ISCR_FAMIGLIA                                ,DATA_USCITA_FAMIGLIA                                ,ANA_COGNOME                               ,ANA_NOME                               ,ANA_DATA_NAS                                ,ANA_SESSO                                 ,ANA_COD_POSIZIONE                             ,ANA_COD_RELAZ_PAR                               ,ANA_DES_STATO_CIV                               ,ANA_DATA_MOR                               ,ANA_DES_COM_MOR                                ,ANA_DATA_CANC                               ,ANA_COD_COM_CANC                                ,ANA_DES_COM_CANC                               ,ANA_COD_CAUS_CANC                               ,ANA_DATA_ISCR                                ,ANA_COD_COM_ISCR                               ,ANA_DES_COM_ISCR                               ,ANA_INDIRIZZO                               ,ANA_NUM_COMP_FAM                               ,ANA_PATER                               ,ANA_MATER                               ,ANA_CONIUGE                               ,ANA_COD_FIS_CONIUGE                               ,ANA_PIANO                               ,ANA_INTERNO                               ,ANA_SUFFISSO                               ,ANA_COD_VIA                                ,ANA_COD_FRAZ                              ,ANA_DES_FRAZ                               ,ANA_COD_CIRC                              ,ANA_DES_CIRC                                ,ANA_DATA_CB_ABIT                                ,ANA_NUM_CIVICO                               ,ANA_BARRATO                               ,ANA_SCALA                               ,ANA_SCALA_1                               ,ANA_CAP                               ,IdIndividuo                               ,DataPresentazione) "

                    ' Every value goes through DB.fNum, DB.fStr or DB.fDate to match its column
                    ' type; the order of values must stay aligned with the column list above.
                    qry = qry & " VALUES                       (" & DB.fNum(ANA_ANNO_ANAGRAFICA) & "," & DB.fStr(ANA_COD_FIS) & "," & DB.fNum(ANA_NUM_FAM) & "," & DB.fDate(DATA_ISCR_FAMIGLIA) & "," & DB.fDate(DATA_USCITA_FAMIGLIA) & "," & DB.fStr(ANA_COGNOME) & "," & DB.fStr(ANA_NOME) & "," & DB.fDate(ANA_DATA_NAS) & "," & DB.fStr(ANA_SESSO) & "," & DB.fNum(ANA_COD_POSIZIONE) & "," & DB.fNum(ANA_COD_RELAZ_PAR) & "," & DB.fStr(ANA_DES_STATO_CIV) & "," & DB.fDate(ANA_DATA_MOR) & "," & DB.fStr(ANA_DES_COM_MOR) & "," & DB.fDate(ANA_DATA_CANC) & "," & DB.fNum(ANA_COD_COM_CANC) & "," & DB.fStr(ANA_DES_COM_CANC) & "," & DB.fNum(ANA_COD_CAUS_CANC) & "," & DB.fDate(ANA_DATA_ISCR) & "," & DB.fNum(ANA_COD_COM_ISCR) & "," & DB.fStr(ANA_DES_COM_ISCR) & "," & DB.fStr(ANA_INDIRIZZO) & "," & DB.fNum(ANA_NUM_COMP_FAM) & "," & DB.fStr(ANA_PATER) & "," & DB.fStr(ANA_MATER) & "," & DB.fStr(ANA_CONIUGE) & "," & DB.fStr(ANA_COD_FIS_CONIUGE) & "," & DB.fStr(ANA_PIANO) & "," & DB.fStr(ANA_INTERNO) & "," & DB.fStr(ANA_SUFFISSO) & "," & DB.fNum(ANA_COD_VIA) & "," & DB.fNum(ANA_COD_FRAZ) & "," & DB.fStr(ANA_DES_FRAZ) & "," & DB.fNum(ANA_COD_CIRC) & "," & DB.fStr(ANA_DES_CIRC) & "," & DB.fDate(ANA_DATA_CB_ABIT) & "," & DB.fNum(ANA_NUM_CIVICO) & "," & DB.fStr(ANA_BARRATO) & "," & DB.fStr(ANA_SCALA) & "," & DB.fStr(ANA_SCALA_1) & "," & DB.fStr(ANA_CAP) & "," & DB.fStr(IdIndividuo) & "," & DB.fDate(DataPresentazione) & ")"

                    DB.ExecQry(qry, conn)
                Catch exGen As Exception
                    ' The line is path|row|message|query, with CRLF replaced by spaces so each
                    ' error stays on one log line.
                    logErrore.WriteLine(path & "|" & rigacorrente & "|" & exGen.Message.Replace(vbCrLf, " ") & "|" & qry.Replace(vbCrLf, " "))
                    mImportNumeroErrori += 1
                End Try

                ' Checked after the row is stored or logged, so the current row is never left half
                ' processed by a cancellation.
                If Me.ImportAnnullato Then
                    Throw New Exception("Procedura d'import annullata")
                End If
            Next
            RaiseEvent MessaggioImport("Finalizzazione 1 di 2", rigacorrente, righeTotali, ImportNumeroErrori)
            ' Runs only when every row was visited without cancellation; the whole lookup table is
            ' emptied and refilled with fixed codes, the 1xx codes for Tipores 1 and the 2xx codes
            ' for other Tipores values, as built at the ANA_COD_RELAZ_PAR step.
            DB.ExecQry("DELETE FROM ENT_AnagrafeISEERelazioniParentela ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (101,'Intestatario') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (102,'Coniuge/convivente') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (103,'Figlio/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (104,'Genitore (o coniuge/convivente del genitore)') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (105,'Suocero/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (106,'Fratello/sorella') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (107,'Cognato/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (108,'Genero/nuora') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (109,'Nipote') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (110,'Nonno/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (111,'Altro') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (112,'Ignoto') ", conn)

            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (201,'Responsabile della convivenza') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (202,'Membro della convivenza') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (203,'Altro') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeISEERelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (204,'Ignoto') ", conn)


            RaiseEvent MessaggioImport("Operazione completata", rigacorrente, righeTotali, ImportNumeroErrori)

        Catch ex As Exception
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        Finally
            ' Runs on success, on cancellation and on failure, so the workbook is closed in every
            ' case once it was opened.
            w.close()
        End Try

    End Sub

    ''' <summary>
    ''' An empty or blank code returns "" without querying; otherwise the first comune found for
    ''' that codice_istat is returned, or "" if none matches.
    ''' </summary>
    Public Function ComuneDescrizione(ByVal valore As String)
        Dim cmd As String
        If valore.Trim = "" Then Return ""
        Dim dt As DataTable = Nothing
        cmd = " SELECT comune FROM GDT_comuni WHERE codice_istat=" & DB.fStr(valore)
        DB.ExecQry(cmd, dt)

        If dt.Rows.Count > 0 Then
            Return dt.Rows(0)(0).ToString
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Expects the code already padded to two digits; anything outside 01 to 06 returns an empty
    ''' description.
    ''' </summary>
    Public Function StatoCivileDescrizione(ByVal valore As String)
        Select Case valore.Trim

            Case "01"
                Return "Celibe/nubile"
            Case "02"
                Return "Coniugato/a"
            Case "03"
                Return "Divorziato/a"
            Case "04"
                Return "Vedovo/a"
            Case "05"
                Return "Altro"
            Case "06"
                Return "Ignoto"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Finds the column whose header in row 0 matches nomeCampo, trimmed and case-insensitive, and
    ''' returns that column's value for the given row. A Date-typed cell is returned as a short date
    ''' string in the current culture; other cells return their trimmed text. If the matching cell
    ''' has no contents the search continues with later columns, and "" is returned when no column
    ''' matches or none has contents. Each call rescans the header row, so a row of mapping makes
    ''' many full scans.
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal nomeCampo As String) As String

        For colindex As Integer = 0 To sheet.Columns - 1

            If Not sheet.getCell(colindex, 0).Contents Is Nothing AndAlso sheet.getCell(colindex, 0).Contents.trim.ToUpper = nomeCampo.Trim.ToUpper Then

                If Not sheet.getCell(colindex, rigacorrente).Contents Is Nothing Then

                    If sheet.getCell(colindex, rigacorrente).Value.GetType Is GetType(Date) Then

                        Return CDate(sheet.getCell(colindex, rigacorrente).Value).ToShortDateString


                    Else
                        Return sheet.getCell(colindex, rigacorrente).Contents.Trim
                    End If
                End If


            End If


        Next

        Return ""

    End Function

    ''' <summary>
    ''' Returns True only when every cell in the row has empty or blank contents; one non-blank cell
    ''' is enough to return False.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As NExcel.Sheet, ByVal rigaIndex As Integer) As Boolean
        For ci As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(ci, rigaIndex).Contents.Trim <> "" Then Return False

        Next
        Return True
    End Function

    ''' <summary>
    ''' Arguments are the status text, the current row, the maximum for the progress range and the
    ''' error count so far.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Named codes matching the values written to ENT_AnagrafeISEERelazioniParentela by
    ''' ImportaTracciato.
    ''' </summary>
    Structure RelazioniParentela
        Public Const IntestatarioScheda = 101
        Public Const Coniuge = 102
        Public Const Ignoto = 112

        Public Const Figlio = 103

    End Structure

    '    Relazione di parentela 204 valore sconosciuto
    Public Shared Function RicercaNucleoFamiliare(ByVal colonneElenco As String, ByVal colonneOrdinamnento As String, ByVal anno As String, ByVal filtroCf As String, ByVal pcflIncrociaNucleoPerDataPresentazioneDomanda As Boolean, ByVal dataISEE As String)
        Dim qry As String
        Dim dt As DataTable = Nothing
        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_AnagrafeISEE "

        ' Characters 12 to 15 of the fiscal code are matched to codice_catastale, so the
        ' municipality columns come from the fiscal code rather than from the registration code.
        qry = qry & "             LEFT JOIN GDT_comuni ON SUBSTRING([ANA_COD_FIS],12,4)=GDT_comuni.codice_catastale "
        ' LEFT JOINs keep records whose fiscal code or relationship code has no match; the joined
        ' columns are then null.
        qry = qry & "             LEFT JOIN ENT_AnagrafeISEERelazioniParentela ON ENT_AnagrafeISEE.ANA_COD_RELAZ_PAR=ENT_AnagrafeISEERelazioniParentela.COD_RELAZ_PAR"
        qry = qry & " WHERE 1=1 "


        If pcflIncrociaNucleoPerDataPresentazioneDomanda Then
            If dataISEE.Trim = "" Then
                Throw New Exception("Impossibile cercare il nucleo familiare: Data presentazione domanda non valida")
            Else
                qry = qry & " AND ENT_AnagrafeISEE.DataPresentazione=" & DB.fDate(dataISEE)
            End If

        Else
            If anno.Trim = "" Then
                Throw New Exception("Impossibile cercare il nucleo familiare:Anno Anagrafica non valido")
            Else
                qry = qry & " AND ENT_AnagrafeISEE.ANA_ANNO_ANAGRAFICA= " & DB.fNum(anno)
            End If

        End If
        ' With a fiscal code, the result is narrowed to rows sharing an IdIndividuo with any row
        ' for that code under the same date or year filter, so the records linked to that person
        ' are returned, not just the person's own.
        If filtroCf.Trim <> "" Then
            qry = qry & " AND ENT_AnagrafeISEE.IdIndividuo IN (SELECT ai.IdIndividuo FROM ENT_AnagrafeISEE ai WHERE ai.ANA_COD_FIS=" & DB.fStr(filtroCf)

            If pcflIncrociaNucleoPerDataPresentazioneDomanda Then
                If dataISEE.Trim = "" Then
                    Throw New Exception("Impossibile cercare il nucleo familiare: Data presentazione domanda non valida")
                Else
                    qry = qry & " AND ai.DataPresentazione=" & DB.fDate(dataISEE)
                End If

            Else
                If anno.Trim = "" Then
                    Throw New Exception("Impossibile cercare il nucleo familiare: Anno Anagrafica non valido")
                Else
                    qry = qry & " AND ai.ANA_ANNO_ANAGRAFICA= " & DB.fNum(anno)
                End If

            End If


            qry = qry & ")"
        End If
        If colonneOrdinamnento.Trim <> "" Then
            qry = qry & " ORDER BY  " & colonneOrdinamnento
        End If


        DB.ExecQry(qry, dt)

        ' Deduplication runs only when ANA_COD_FIS is among the selected columns.
        If dt.Columns.Contains("ANA_COD_FIS") Then

            ' Walks backwards and removes row i when any earlier row has the same fiscal code, so
            ' the first occurrence in query order is kept; for rows A, B, A the last A is removed
            ' and A, B remain. Removing at i going downward leaves the indices of rows not yet
            ' visited unchanged.
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1

                For ii As Integer = i - 1 To 0 Step -1
                    If dt.Rows(i)("ANA_COD_FIS").ToString = dt.Rows(ii)("ANA_COD_FIS").ToString Then
                        dt.Rows.RemoveAt(i)
                        Exit For
                    End If
                Next

            Next

        End If


        Return dt

        'ogni componente della famigria viene messo sulla base del codice fiscale e dell'anno dell'anagrfaica

    End Function

End Class
