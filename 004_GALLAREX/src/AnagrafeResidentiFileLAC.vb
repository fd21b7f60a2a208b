' Imports a spreadsheet of residents into ENT_AnagrafeResidenti for one registry year, then
' rebuilds the kinship decode table. ImportaDati opens the log writer and gets a connection, then
' passes both to ImportaTracciato. ImportaTracciato reads the first sheet row by row and maps
' named columns through AggiungiCampoNomeColonna into the ANA_* fields, then builds and runs one
' INSERT per row. A row that fails is logged and counted instead of stopping the run, and progress
' goes out through MessaggioImport. The ANA_* fields are shared scratch state that every row
' overwrites, so two imports on one instance would overwrite each other's values.
Imports System.IO
Imports System.Data.Common

Public Class AnagrafeResidentiFileLAC
    ''' <summary>
    ''' Cleared at the start of ImportaDati, set by AnnullaImport, and read after each non-blank row
    ''' of the import loop.
    ''' </summary>
    Private mImportAnnullato As Boolean
    ''' <summary>
    ''' Reset to zero by ImportaDati and incremented once per row whose read, validation or INSERT
    ''' threw; it is sent with every progress event.
    ''' </summary>
    Private mImportNumeroErrori As Integer


    Public ReadOnly Property ImportAnnullato() As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property

    ''' <summary>
    ''' The import loop writes the backing field directly, so a value set here mid-run is simply
    ''' added to by later row failures.
    ''' </summary>
    Property ImportNumeroErrori As Integer
        Get
            Return mImportNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Cancellation is not immediate: the current row finishes, either inserted or logged, and only
    ''' then does the loop throw. Rows already inserted stay, and the decode-table rebuild at the
    ''' end is skipped.
    ''' </summary>
    Public Sub AnnullaImport()
        mImportAnnullato = True
    End Sub



    ''' <summary>
    ''' Per-row values set in ImportaTracciato and read back when the INSERT text is built; each is
    ''' reassigned every row (unused ones to ""), so nothing carries over from the previous row.
    ''' </summary>
    Private ANA_ANNO_ANAGRAFICA As String
    Private ANA_COD_FIS As String
    Private ANA_NUM_FAM As String
    Private DATA_ISCR_FAMIGLIA As String
    Private DATA_USCITA_FAMIGLIA As String
    Private ANA_COGNOME As String
    Private ANA_NOME As String
    Private ANA_DATA_NAS As String
    Private ANA_SESSO As String
    Private ANA_COD_POSIZIONE As String
    Private ANA_COD_RELAZ_PAR As String
    Private ANA_DES_STATO_CIV As String
    Private ANA_DATA_MOR As String
    Private ANA_DES_COM_MOR As String
    Private ANA_DATA_CANC As String
    Private ANA_COD_COM_CANC As String
    Private ANA_DES_COM_CANC As String
    Private ANA_COD_CAUS_CANC As String
    Private ANA_DATA_ISCR As String
    Private ANA_COD_COM_ISCR As String
    Private ANA_DES_COM_ISCR As String
    Private ANA_INDIRIZZO As String
    Private ANA_NUM_COMP_FAM As String
    Private ANA_PATER As String
    Private ANA_MATER As String
    Private ANA_CONIUGE As String
    Private ANA_COD_FIS_CONIUGE As String
    Private ANA_PIANO As String
    Private ANA_INTERNO As String
    Private ANA_SUFFISSO As String
    Private ANA_COD_VIA As String
    Private ANA_COD_FRAZ As String
    Private ANA_DES_FRAZ As String
    Private ANA_COD_CIRC As String
    Private ANA_DES_CIRC As String
    Private ANA_DATA_CB_ABIT As String
    Private ANA_NUM_CIVICO As String
    Private ANA_BARRATO As String
    Private ANA_SCALA As String
    Private ANA_SCALA_1 As String
    Private ANA_CAP As String




    ''' <summary>
    ''' One rule per expected header name with its length, type and a flag; AggiungiCampoNomeColonna
    ''' passes every value it returns to ValidationRules.Validate along with this list, so a rule
    ''' that throws fails only the current row. The list is public, so callers can replace rules
    ''' before importing.
    ''' </summary>
    Public lstValidation As New List(Of ValidationRules) From {
                New ValidationRules("Codpro", 3, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Codcom", 3, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Tipores", 1, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Codicefam", 10, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Codiceconv", 10, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("IdIndividuo", 10, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Cognome", 100, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Nome", 100, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Codfiscale", 16, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Sesso", 1, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Datanas", 10, ValidationRules.ValidationType.DateType, False),
                New ValidationRules("Pronas", 3, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Comnas", 3, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Estnas", 3, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Cittad", 3, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Ncomp", 4, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Relpar", 2, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Staciv", 20, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Dataiscr", 10, ValidationRules.ValidationType.DateType, False),
                New ValidationRules("Idtoponimo", 10, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Specie", 20, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Denominazione", 200, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Civico", 50, ValidationRules.ValidationType.IntegerType, False),
                New ValidationRules("Esponente", 10, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Interno", 50, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Cap", 5, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("Nsez", 7, ValidationRules.ValidationType.StringType, False),
                New ValidationRules("CFConiuge", 16, ValidationRules.ValidationType.StringType, False)
        }

    ''' <summary>
    ''' Entry point: resets cancel flag and error count, opens the log, runs the import and closes
    ''' connection and writer on success or failure before rethrowing. Note the parameter order
    ''' differs from ImportaTracciato (year and clear flag are swapped there).
    ''' </summary>
    Public Sub ImportaDati(fileLog As String, pathTabAnagrafica As String, annoImportazione As String, svuotaDatiEsistenti As Boolean)
        mImportAnnullato = False

        mImportNumeroErrori = 0

        ' The same connection object is used for the optional delete, every row INSERT and the
        ' decode-table rebuild.
        Dim conn As DbConnection = Dichiarazioni.DB.GetNewConnection()

        Dim sw As StreamWriter = Nothing


        Try
            ' A StreamWriter built from a path alone overwrites any existing file, so each run
            ' starts a fresh log.
            sw = New StreamWriter(fileLog)


            ImportaTracciato(pathTabAnagrafica, svuotaDatiEsistenti, annoImportazione, conn, sw)

            conn.Close()
            sw.Close()

        Catch ex As Exception

            conn.Close()
            If sw IsNot Nothing Then sw.Close()
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reads sheet 0 of the workbook at path; row 0 must hold the column headers that
    ''' AggiungiCampoNomeColonna matches by name, and data starts at row 1.
    ''' </summary>
    Sub ImportaTracciato(path As String, svuotaDati As Boolean, annoAnagrafica As String, conn As DbConnection, logErrore As StreamWriter)


        Dim _db As TipoConnessioneDatabase = TipoConnessioneDatabase.Enterprise
        'Utilizzo esclusivamente il database associato Gallarex
        Dim dbImport As Orm.Data.OrmDb = Nothing
        ' Inizializza il database associato ai dati da importare
        Dichiarazioni.InizializzaConnessioneDatabase(_db, dbImport)


        ' The row count is not known until the workbook is open, so the first progress event uses
        ' a nominal 0 of 100.
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)


        Dim sql As String = ""

        Dim rigacorrente As Integer = 0
        Dim righeTotali As Integer
        Dim wb As NExcel.Workbook = Nothing

        Try

            ' A file that cannot be opened lands in the outer catch and surfaces as "Errore
            ' nell'import del file:" plus the reader's message.
            wb = NExcel.Workbook.getWorkbook(path)
            If svuotaDati Then
                ' This runs after the workbook is opened, so a file that cannot be read keeps the
                ' chosen year's rows. Other years are kept.
                Dichiarazioni.DB.ExecQry("DELETE FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(annoAnagrafica), conn)
            End If


            ' Counts the header row too, so the total shown is one more than the data rows: a
            ' sheet of 101 rows reports its last data row as "riga 100 di 101".
            righeTotali = wb.Sheets(0).Rows

            rigacorrente = 0

            ' Starts at 1 to skip the header; rigacorrente equals i here, and blank rows still
            ' advance it.
            For i As Integer = 1 To wb.Sheets(0).Rows - 1

                rigacorrente += 1


                RaiseEvent MessaggioImport("Import in corso riga " & rigacorrente.ToString & " di " & righeTotali & " con " & ImportNumeroErrori & " errori", rigacorrente, righeTotali, ImportNumeroErrori)

                Try

                    ' Blank rows jump straight to Next, which also skips the cancellation check
                    ' below, so a cancel is noticed at the next non-blank row.
                    If (RigaVuota(wb.Sheets(0), i)) Then
                        Continue For
                    End If

                    ' The year comes from the caller, not the sheet, so every inserted row carries
                    ' the same year the optional delete targeted.
                    ANA_ANNO_ANAGRAFICA = annoAnagrafica
                    ANA_COD_FIS = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Codfiscale", lstValidation).Trim
                    ' Tipores "1" takes Codicefam, anything else takes Codiceconv. IIf evaluates
                    ' all its arguments, so both columns are read and validated on every row and
                    ' either one failing fails the row.
                    ANA_NUM_FAM = IIf(AggiungiCampoNomeColonna(wb.Sheets(0), i, "Tipores", lstValidation).Trim = "1", AggiungiCampoNomeColonna(wb.Sheets(0), i, "Codicefam", lstValidation), AggiungiCampoNomeColonna(wb.Sheets(0), i, "Codiceconv", lstValidation))
                    DATA_ISCR_FAMIGLIA = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Dataiscr", lstValidation)
                    DATA_USCITA_FAMIGLIA = ""
                    ANA_COGNOME = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Cognome", lstValidation)
                    ANA_NOME = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Nome", lstValidation)
                    ANA_DATA_NAS = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Datanas", lstValidation)
                    ' Only "1" maps to "M"; every other value, including a blank or missing cell,
                    ' becomes "F".
                    ANA_SESSO = IIf(AggiungiCampoNomeColonna(wb.Sheets(0), i, "Sesso", lstValidation).Trim = "1", "M", "F")
                    ANA_COD_POSIZIONE = "10"
                    ' Tipores digit followed by Relpar padded to two digits: Tipores 1 and Relpar
                    ' 2 give "102", the code the decode table below labels Coniuge/convivente.
                    ANA_COD_RELAZ_PAR = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Tipores", lstValidation) & AggiungiCampoNomeColonna(wb.Sheets(0), i, "Relpar", lstValidation).PadLeft(2, "0"c)
                    ' Padding lets a sheet value of "2" become "02" and match Coniugato/a; unknown
                    ' codes give an empty description.
                    ANA_DES_STATO_CIV = StatoCivileDescrizione(AggiungiCampoNomeColonna(wb.Sheets(0), i, "Staciv", lstValidation).PadLeft(2, "0"c))
                    ANA_DATA_MOR = ""
                    ANA_DES_COM_MOR = ""
                    ANA_DATA_CANC = ""
                    ANA_COD_COM_CANC = ""
                    ANA_DES_COM_CANC = ""
                    ANA_COD_CAUS_CANC = ""
                    ' The same Dataiscr cell fills both the family and the personal registration
                    ' date.
                    ANA_DATA_ISCR = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Dataiscr", lstValidation)
                    ' Province and comune codes are concatenated without separator, e.g. "001" and
                    ' "002" give "001002"; the result is stored as a number and also used as the
                    ' lookup key for the description.
                    ANA_COD_COM_ISCR = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Codpro", lstValidation) & AggiungiCampoNomeColonna(wb.Sheets(0), i, "Codcom", lstValidation)
                    ' Runs one lookup query per imported row.
                    ANA_DES_COM_ISCR = ComuneDescrizione(ANA_COD_COM_ISCR)
                    ' Trim removes the leading space left when Specie is empty.
                    ANA_INDIRIZZO = (AggiungiCampoNomeColonna(wb.Sheets(0), i, "Specie", lstValidation) & " " & AggiungiCampoNomeColonna(wb.Sheets(0), i, "Denominazione", lstValidation)).Trim
                    ANA_NUM_COMP_FAM = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Ncomp", lstValidation)

                    ANA_PATER = ""
                    ANA_MATER = ""
                    ANA_CONIUGE = ""
                    ANA_COD_FIS_CONIUGE = AggiungiCampoNomeColonna(wb.Sheets(0), i, "CFConiuge", lstValidation)
                    ANA_PIANO = ""
                    ANA_INTERNO = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Interno", lstValidation)
                    ANA_SUFFISSO = ""
                    ANA_COD_VIA = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Idtoponimo", lstValidation)
                    ANA_COD_FRAZ = ""
                    ANA_DES_FRAZ = ""
                    ANA_COD_CIRC = ""
                    ANA_DES_CIRC = ""
                    ANA_DATA_CB_ABIT = ""
                    ANA_NUM_CIVICO = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Civico", lstValidation)
                    ' Esponente and Interno are joined with no separator, so "A" and "3" give
                    ' "A3"; Interno is also stored on its own in ANA_INTERNO.
                    ANA_BARRATO = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Esponente", lstValidation) & AggiungiCampoNomeColonna(wb.Sheets(0), i, "Interno", lstValidation)
                    ANA_SCALA = ""
                    ANA_SCALA_1 = ""
                    ANA_CAP = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Cap", lstValidation)


                    ' Column list and VALUES list are matched by position, so adding or moving a
                    ' column means editing both in the same order.
                    sql = "  INSERT INTO ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA " _
                        & "                               ,ANA_COD_FIS " _
                        & "                               ,ANA_NUM_FAM " _
                        & "                               ,DATA_ISCR_FAMIGLIA  " _
                        & "                               ,DATA_USCITA_FAMIGLIA  " _
                        & "                               ,ANA_COGNOME " _
                        & "                               ,ANA_NOME " _
                        & "                               ,ANA_DATA_NAS  " _
                        & "                               ,ANA_SESSO  " _
                        & "                               ,ANA_COD_POSIZIONE  " _
                        & "                               ,ANA_COD_RELAZ_PAR  " _
                        & "                               ,ANA_DES_STATO_CIV  " _
                        & "                               ,ANA_DATA_MOR  " _
                        & "                               ,ANA_DES_COM_MOR  " _
                        & "                               ,ANA_DATA_CANC  " _
                        & "                               ,ANA_COD_COM_CANC  " _
                        & "                               ,ANA_DES_COM_CANC  " _
                        & "                               ,ANA_COD_CAUS_CANC  " _
                        & "                               ,ANA_DATA_ISCR  " _
                        & "                               ,ANA_COD_COM_ISCR  " _
                        & "                               ,ANA_DES_COM_ISCR  " _
                        & "                               ,ANA_INDIRIZZO  " _
                        & "                               ,ANA_NUM_COMP_FAM  " _
                        & "                               ,ANA_PATER  " _
                        & "                               ,ANA_MATER  " _
                        & "                               ,ANA_CONIUGE  " _
                        & "                               ,ANA_COD_FIS_CONIUGE  " _
                        & "                               ,ANA_PIANO  " _
                        & "                               ,ANA_INTERNO  " _
                        & "                               ,ANA_SUFFISSO  " _
                        & "                               ,ANA_COD_VIA   " _
                        & "                               ,ANA_COD_FRAZ  " _
                        & "                               ,ANA_DES_FRAZ  " _
                        & "                               ,ANA_COD_CIRC " _
                        & "                               ,ANA_DES_CIRC   " _
                        & "                               ,ANA_DATA_CB_ABIT  " _
                        & "                               ,ANA_NUM_CIVICO  " _
                        & "                               ,ANA_BARRATO  " _
                        & "                               ,ANA_SCALA  " _
                        & "                               ,ANA_SCALA_1  " _
                        & "                               ,ANA_CAP ) "
                    ' Each value goes through the DB formatter chosen for its column (fNum, fStr
                    ' or fDate), so a value a formatter cannot handle fails only this row's
                    ' INSERT.
                    sql += " VALUES                            (" _
                        & DB.fNum(ANA_ANNO_ANAGRAFICA) & "," _
                        & DB.fStr(ANA_COD_FIS) & "," _
                        & DB.fNum(ANA_NUM_FAM) & "," _
                        & DB.fDate(DATA_ISCR_FAMIGLIA) & "," _
                        & DB.fDate(DATA_USCITA_FAMIGLIA) & "," _
                        & DB.fStr(ANA_COGNOME) & "," _
                        & DB.fStr(ANA_NOME) & "," _
                        & DB.fDate(ANA_DATA_NAS) & "," _
                        & DB.fStr(ANA_SESSO) & "," _
                        & DB.fNum(ANA_COD_POSIZIONE) & "," _
                        & DB.fNum(ANA_COD_RELAZ_PAR) & "," _
                        & DB.fStr(ANA_DES_STATO_CIV) & "," _
                        & DB.fDate(ANA_DATA_MOR) & "," _
                        & DB.fStr(ANA_DES_COM_MOR) & "," _
                        & DB.fDate(ANA_DATA_CANC) & "," _
                        & DB.fNum(ANA_COD_COM_CANC) & "," _
                        & DB.fStr(ANA_DES_COM_CANC) & "," _
                        & DB.fNum(ANA_COD_CAUS_CANC) & "," _
                        & DB.fDate(ANA_DATA_ISCR) & "," _
                        & DB.fNum(ANA_COD_COM_ISCR) & "," _
                        & DB.fStr(ANA_DES_COM_ISCR) & "," _
                        & DB.fStr(ANA_INDIRIZZO) & "," _
                        & DB.fNum(ANA_NUM_COMP_FAM) & "," _
                        & DB.fStr(ANA_PATER) & "," _
                        & DB.fStr(ANA_MATER) & "," _
                        & DB.fStr(ANA_CONIUGE) & "," _
                        & DB.fStr(ANA_COD_FIS_CONIUGE) & "," _
                        & DB.fStr(ANA_PIANO) & "," _
                        & DB.fStr(ANA_INTERNO) & "," _
                        & DB.fStr(ANA_SUFFISSO) & "," _
                        & DB.fNum(ANA_COD_VIA) & "," _
                        & DB.fNum(ANA_COD_FRAZ) & "," _
                        & DB.fStr(ANA_DES_FRAZ) & "," _
                        & DB.fNum(ANA_COD_CIRC) & "," _
                        & DB.fStr(ANA_DES_CIRC) & "," _
                        & DB.fDate(ANA_DATA_CB_ABIT) & "," _
                        & DB.fNum(ANA_NUM_CIVICO) & "," _
                        & DB.fStr(ANA_BARRATO) & "," _
                        & DB.fStr(ANA_SCALA) & "," _
                        & DB.fStr(ANA_SCALA_1) & "," _
                        & DB.fStr(ANA_CAP) & _
                          ")"

                    ' Rows run one at a time on conn with no transaction in this method, so rows
                    ' inserted before an error or a cancel remain in the table.
                    DB.ExecQry(sql, conn)

                Catch ex As Exception
                    ' Log line is path|sheet row|message|sql; the row is rigacorrente+1 to count
                    ' the header, so data row i=1 is logged as row 2. CR LF pairs are flattened so
                    ' each error stays on one log line.
                    logErrore.WriteLine(path & "|" & (rigacorrente + 1).ToString & "|" & ex.Message.Replace(vbCrLf, " ") & "|" & sql.Replace(vbCrLf, " "))
                    mImportNumeroErrori += 1
                End Try

                ' Checked outside the per-row try, so the cancel exception is not counted as a row
                ' error and instead ends the loop through the outer catch.
                If ImportAnnullato Then
                    Throw New Exception("Procedura d'import annullata")
                End If

            Next

            'Aggiornamento tabella di decodifica ricavato dal testo del modulo
            RaiseEvent MessaggioImport("Finalizzazione 1 di 2", rigacorrente, righeTotali, ImportNumeroErrori)

            ' The decode table is emptied and refilled on every completed run, whatever the year
            ' or clear flag; each code is the Tipores digit times 100 plus Relpar, matching how
            ' ANA_COD_RELAZ_PAR is built above.
            DB.ExecQry("DELETE FROM ENT_AnagrafeRelazioniParentela ", conn)

            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (101,'Intestatario') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (102,'Coniuge/convivente') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (103,'Figlio/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (104,'Genitore (o coniuge/convivente del genitore)') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (105,'Suocero/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (106,'Fratello/sorella') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (107,'Cognato/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (108,'Genero/nuora') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (109,'Nipote') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (110,'Nonno/a') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (111,'Altro') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (112,'Ignoto') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (201,'Responsabile della convivenza') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (202,'Membro della convivenza') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (203,'Altro') ", conn)
            DB.ExecQry("INSERT INTO ENT_AnagrafeRelazioniParentela(COD_RELAZ_PAR,Descrizione) VALUES (204,'Ignoto') ", conn)

            ' Reached only when every row has been processed and the decode table rebuilt; a
            ' cancel or file error never sends this event.
            RaiseEvent MessaggioImport("Operazione completata", rigacorrente, righeTotali, ImportNumeroErrori)


        Catch ex As Exception
            ' Every failure, cancellation included, is rethrown as a new exception carrying only
            ' the original message, so callers see "Errore nell'import del file:Procedura d'import
            ' annullata" on cancel.
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        Finally
            ' Runs on every path, so the workbook is closed even after a cancel or a failed row
            ' loop.
            If wb IsNot Nothing Then
                wb.close()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Looks up the comune name for a concatenated code in the table that
    ''' Sincronizzazione.MappaTabella resolves for "comuni"; a blank code returns "" without
    ''' querying, and no match also returns "". Having no As clause, it returns Object.
    ''' </summary>
    Function ComuneDescrizione(valore As String)

        If valore.Trim = "" Then
            Return ""
        End If

        Dim tabComuni As DataTable = Nothing


        Dim sql As String
        Dim tabTemp As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)

        sql = " SELECT comune FROM " & tabTemp & " WHERE codice_istat=" & DB.fStr(valore)

        ' tabComuni starts as Nothing and is read right after, so this relies on the ExecQry
        ' overload filling it.
        DB.ExecQry(sql, tabComuni)


        ' Only the first matching row's first column is used if the code matches several rows.
        If tabComuni.Rows.Count > 0 Then
            Return tabComuni.Rows(0)(0).ToString
        Else
            Return ""
        End If


    End Function


    ''' <summary>
    ''' Expects two-digit codes "01" to "06"; the caller pads first because an unpadded "1" would
    ''' fall to Case Else and give "".
    ''' </summary>
    Function StatoCivileDescrizione(valore As String)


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
    ''' Finds the column whose trimmed header matches nomeColonna case-insensitively, so sheet
    ''' column order does not matter. Date cells become ToShortDateString text, which follows the
    ''' current culture; others return Contents as is. A missing column or empty cell returns "",
    ''' which is still validated. The header row is rescanned on every call, about thirty times per
    ''' row.
    ''' </summary>
    Function AggiungiCampoNomeColonna(sheet As NExcel.Sheet, rigacorrente As Integer, nomeColonna As String, lstValidation As List(Of ValidationRules)) As String

        Dim ris As String
        For j As Integer = 0 To sheet.Columns - 1
            If Not sheet.getCell(j, 0).Contents Is Nothing Then
                If sheet.getCell(j, 0).Contents.Trim.ToUpper = nomeColonna.ToUpper Then

                    ' A matching column whose cell has neither a date Value nor Contents does not
                    ' return here, so the scan continues to any later column with the same header.
                    If Not sheet.getCell(j, rigacorrente).Value Is Nothing AndAlso sheet.getCell(j, rigacorrente).Value.GetType Is GetType(DateTime) Then
                        ris = DirectCast(sheet.getCell(j, rigacorrente).Value, DateTime).ToShortDateString
                        ValidationRules.Validate(lstValidation, nomeColonna, ris)
                        Return ris
                    ElseIf Not sheet.getCell(j, rigacorrente).Contents Is Nothing Then
                        ris = sheet.getCell(j, rigacorrente).Contents
                        ValidationRules.Validate(lstValidation, nomeColonna, ris)
                        Return ris
                    End If
                End If
            End If
        Next
        ris = ""
        ValidationRules.Validate(lstValidation, nomeColonna, ris)
        Return ris
    End Function
    ''' <summary>
    ''' True only when every cell's trimmed Contents is empty across all sheet columns; one
    ''' non-blank cell makes the row importable.
    ''' </summary>
    Function RigaVuota(foglio As NExcel.Sheet, rigaIndex As Integer) As Boolean
        For j As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(j, rigaIndex).Contents.Trim <> "" Then
                Return False
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' Raised with a message, current row, total rows and error count: once before reading, once
    ''' per row, and at each finalization step.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    Public Delegate Sub MessaggioImportDelegato(messaggio As String, corrente As Integer, max As Integer, numErrori As Integer)
End Class
