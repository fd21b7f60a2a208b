' Imports two kinds of input into the database, each file inside one transaction. The first kind
' is fixed-width text files whose lines begin with a two-character record code (N0, N1, N2, N3,
' N4, N5, N9). The second is Excel sheets whose header row names the columns for the Poste tables.
' The constructor fills one InfoField layout list per record kind. EseguiImport picks a layout per
' line through SettaTracciato and turns each line into one INSERT, while EseguiImportPostel turns
' each sheet row into PosteDati, PosteDettagli and PosteRate rows, finding columns by header text
' through AggiungiCampoSeEsiste. ControllaFile detects a text file already stored by matching its
' first two and last two records against saved rows; both imports raise MessaggioImport per line
' or row and either commit everything or roll back and rethrow.
Imports NExcel
Imports System.IO
Imports System.Data.Common
Imports LeggiRuolo.Dichiarazioni

''' <summary>
''' Layouts are built once in the constructor and shared by every call, while each import keeps its
''' connection, transaction and counters in locals, so one instance can import several files one
''' after another.
''' </summary>
Public Class RuoloImport

#Region " Constanti e Eventi "
    ''' <summary>
    ''' Offset of the record code at the start of each line; it matches the 0 that EseguiImport
    ''' passes to Substring when it reads the two-character code.
    ''' </summary>
    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 0
    ''' <summary>
    ''' Table and field whose value EseguiImport captures as TipoPersona; SettaTracciato uses the
    ''' same constant as the N2 table name, so the capture only happens while the two stay equal.
    ''' </summary>
    Public Const RECORD_N2_TIPO_PERSONA_TABELLA As String = "Intestatario"
    Public Const RECORD_N2_TIPO_PERSONA_CAMPO As String = "NaturaGiuridica"

    ''' <summary>
    ''' DatiContabili and its DataOrdinanza field are singled out by EseguiImport for a date check
    ''' before insertion; SettaTracciato uses the same table constant for N4.
    ''' </summary>
    Public Const RECORD_N4_DATI_CONTABILI_TABELLA As String = "DatiContabili"
    Public Const RECORD_N4_DATA_ORDINANZA_CAMPO As String = "DataOrdinanza"

    ''' <summary>
    ''' Upper bounds of the numeric suffixes tried for detail and instalment columns in the Excel
    ''' header: with 20, EseguiImportPostel looks for IMPORTO1 to IMPORTO20 and XRATA1 to XRATA20,
    ''' and a column numbered 21 or above is never looked at.
    ''' </summary>
    Public Const TRACCIATO_POSTEL_MAX_DETTAGLI As Integer = 20
    Public Const TRACCIATO_POSTEL_MAX_RATE As Integer = 20

    ''' <summary>
    ''' Every text record is padded with spaces to this length before fields are cut out, so fixed
    ''' offsets up to 290 can be read from short or blank lines; for an empty line Substring(0, 2)
    ''' would otherwise throw.
    ''' </summary>
    Public Const LUNGHEZZA_L290 As Integer = 290

    ''' <summary>
    ''' Result of ControllaFile: Ok means the file may be imported, Importato means a matching
    ''' import exists and its ID was returned, FileNonImportabile means the check itself threw.
    ''' </summary>
    Public Enum StatoControllo
        Ok = 0
        Importato = 1
        FileNonImportabile = 2
    End Enum

    ''' <summary>
    ''' Progress callback receiving the message and the path of the file being imported; handlers
    ''' run synchronously inside the import loop while its transaction is open.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)

    Public Event MessaggioImport As MessaggioImportDelegato
#End Region

#Region " Variabili Private "

    ''' <summary>
    ''' Layout of the N0 header record; like the other lists here it holds InfoField entries in the
    ''' order their columns are written to the INSERT or compared in ControllaFileNonImportato.
    ''' </summary>
    Private Tracciato_RECORD_N0_TESTATA As New List(Of InfoField)

    Private Tracciato_RECORD_N9_FINE_FILE As New List(Of InfoField)

    ''' <summary>
    ''' N1 and N5 layouts; ControllaFileNonImportato also reads them to compare the second and
    ''' second-to-last lines against InizioRuolo and FineRuolo.
    ''' </summary>
    Private Tracciato_RECORD_N1_INIZIO_RUOLO As New List(Of InfoField)
    Private Tracciato_RECORD_N5_FINE_RUOLO As New List(Of InfoField)

    ''' <summary>
    ''' N2, N3 and N4 layouts are used only by EseguiImport; the duplicate check never compares
    ''' these records.
    ''' </summary>
    Private Tracciato_RECORD_N2_INTESTATARIO As New List(Of InfoField)
    Private Tracciato_RECORD_N3_CONINTESTATARIO As New List(Of InfoField)
    Private Tracciato_RECORD_N4_DATI_CONTABILI As New List(Of InfoField)

    ''' <summary>
    ''' Layouts for the Excel import; only field name and type matter here because columns are found
    ''' by header text.
    ''' </summary>
    Private Tracciato_Postel_Dati As New List(Of InfoField)
    Private Tracciato_Postel_Dettagli As New List(Of InfoField)
    Private Tracciato_Postel_Rate As New List(Of InfoField)
    Private Tracciato_Postel_RataTotale As New List(Of InfoField)
#End Region

#Region " Metodi Pubblici "
#Region " Import Ruolo "

    ''' <summary>
    ''' Layouts must exist before any check or import, because every method reads the lists filled
    ''' here.
    ''' </summary>
    Sub New()
        InizializzaTracciati()
    End Sub


    ''' <summary>
    ''' The extension test is on the trimmed name and is case-sensitive, so a name ending in .XLS is
    ''' treated as a text file and goes through the duplicate check. Excel files are never checked
    ''' for duplicates. IDImport is written only when a match is found; any exception, such as a
    ''' file with fewer than two lines or a failing query, yields FileNonImportabile and leaves
    ''' IDImport as it came in.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
        Try
            If fileName.Trim.EndsWith(".xls") Or fileName.Trim.EndsWith(".xlsx") Then
                Return StatoControllo.Ok
            Else
                ' ControllaFileNonImportato returns False when it finds an earlier import, hence
                ' the negation.
                If Not (ControllaFileNonImportato(fileName, IDImport)) Then
                    Return StatoControllo.Importato
                End If

                Return StatoControllo.Ok
            End If
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try
    End Function


    ''' <summary>
    ''' Returns True when no stored import matches and False when one does, writing that import's
    ''' fIDImport to IDImport. A match needs Testata, InizioRuolo, FineRuolo and FineFile rows
    ''' sharing one fIDImport whose columns equal every field of the N0, N1, N5 and N9 layouts read
    ''' from this file. With several matches the first returned row is used.
    ''' </summary>
    Public Function ControllaFileNonImportato(ByVal fileName As String, ByRef IDImport As String) As Boolean
        Dim tabella As DataTable = Nothing
        Dim lines As String() = File.ReadAllLines(fileName)
        Dim sql As String

        ' Records are taken by position, not by their code: the first line as N0, the second as
        ' N1, the second-to-last as N5 and the last as N9. With several N1 or N5 records only the
        ' first N1 and the last N5 are compared. A file with fewer than two lines throws here.
        Dim RecordN0_Testata As String = lines(0).PadRight(LUNGHEZZA_L290)
        Dim RecordN1_InizioRuolo As String = lines(1).PadRight(LUNGHEZZA_L290)
        Dim RecordN5_FineRuolo As String = lines(lines.Length - 2).PadRight(LUNGHEZZA_L290)
        Dim RecordN9_FineFile As String = lines(lines.Length - 1).PadRight(LUNGHEZZA_L290)

        ' The three joins force all four record tables to belong to the same fIDImport; WHERE 1=1
        ' lets every field condition be appended the same way with AND.
        sql = "  SELECT Testata.fIDImport "
        sql += " FROM ((Testata "
        sql += "        INNER JOIN InizioRuolo ON Testata.fIDImport=InizioRuolo.fIDImport)"
        sql += "        INNER JOIN FineRuolo ON Testata.fIDImport=FineRuolo.fIDImport)"
        sql += "        INNER JOIN FineFile ON Testata.fIDImport=FineFile.fIDImport "
        sql += " WHERE 1=1 "


        Dim ValoreDB As String
        For Each Campo As InfoField In Tracciato_RECORD_N0_TESTATA
            ValoreDB = Campo.OttieniValoreDB(RecordN0_Testata, True)

            ' SQL equality never matches NULL, so a field formatted as NULL is compared with IS
            ' instead, giving for example " AND Testata.DataInvioFornitura IS NULL".
            sql += " AND Testata." & Campo.Nome & IIf(ValoreDB = "NULL", " IS ", "=") & ValoreDB
        Next

        For Each Campo As InfoField In Tracciato_RECORD_N1_INIZIO_RUOLO
            ValoreDB = Campo.OttieniValoreDB(RecordN1_InizioRuolo, True)

            sql += " AND InizioRuolo." & Campo.Nome & IIf(ValoreDB = "NULL", " IS ", "=") & ValoreDB
        Next

        For Each Campo As InfoField In Tracciato_RECORD_N5_FINE_RUOLO
            ValoreDB = Campo.OttieniValoreDB(RecordN5_FineRuolo, True)

            sql += " AND FineRuolo." & Campo.Nome & IIf(ValoreDB = "NULL", " IS ", "=") & ValoreDB
        Next

        For Each Campo As InfoField In Tracciato_RECORD_N9_FINE_FILE
            ValoreDB = Campo.OttieniValoreDB(RecordN9_FineFile, True)

            sql += " AND FineFile." & Campo.Nome & IIf(ValoreDB = "NULL", " IS ", "=") & ValoreDB
        Next

        DB.ExecQry(sql, tabella, Nothing, Nothing)

        ' Any returned row means a file with these same header and trailer values was stored
        ' before.
        If tabella.Rows.Count > 0 Then
            IDImport = tabella.Rows(0).Item("fIDImport").ToString
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Imports the first sheet of a workbook as one PosteImport row plus, for each non-empty data
    ''' row, one PosteDati row, up to 20 PosteDettagli rows, up to 20 PosteRate rows and one total
    ''' PosteRate row. carPrefisso and carPostFisso reach only the PosteDati fields. All inserts
    ''' share one transaction, so a failure on any row leaves nothing stored.
    ''' </summary>
    Public Sub EseguiImportPostel(ByVal pathFile As String, ByVal carPrefisso As String, ByVal carPostFisso As String)
        Dim conn As DbConnection
        Dim trans As DbTransaction
        Dim sql As String
        Dim listaFieldNames As String
        Dim listaFieldValues As String
        Dim fValoreCampoAggiunto As Boolean

        conn = DB.GetNewConnection
        trans = conn.BeginTransaction

        Dim IDImport As String

        Dim IDRiga As String

        Dim WBook As Workbook = Nothing

        Dim rigaCorrente As Integer


        Try
            ' The new import ID is obtained inside the transaction, and every child row below
            ' carries it as fIDimport.
            IDImport = DB.ProssimoID("IDImport", "PosteImport", conn, trans)

            WBook = Workbook.getWorkbook(pathFile)

            sql = "  INSERT INTO PosteImport(IDImport,NomeFile,DataImport) "
            ' The import date is today's date, passed to DB.fDate as a short date string.
            sql += " VALUES (" & DB.fNum(IDImport) & "," & DB.fStr(Path.GetFileName(pathFile)) & "," & DB.fDate(Date.Now.ToShortDateString) & ")"

            DB.ExecQry(sql, conn, trans)

            rigaCorrente = 0

            ' Starts at 1 because row 0 is the header that AggiungiCampoSeEsiste searches; Rows -
            ' 1 is the last data row.
            For i As Integer = 1 To WBook.Sheets(0).Rows - 1
                Dim j As Integer
                Dim k As Integer


                ' The counter includes empty rows, and the total shown is the sheet's row count
                ' including the header: a header plus 4 data rows reports 1 of 5 through 4 of 5.
                rigaCorrente += 1

                RaiseEvent MessaggioImport("Importazione riga " & rigaCorrente.ToString & " di " & WBook.Sheets(0).Rows, pathFile)

                ' Empty rows produce no inserts and consume no IDs.
                If RigaVuota(WBook.Sheets(0), i) Then
                    Continue For
                End If

                ' IDRiga is allocated even when no PosteDati column exists, and detail and
                ' instalment rows of this sheet row still reference it.
                IDRiga = DB.ProssimoID("IDRigaPoste", "PosteDati", conn, trans)

                listaFieldNames = ""
                listaFieldValues = ""
                fValoreCampoAggiunto = False
                ' VB Or does not short-circuit, so AggiungiCampoSeEsiste runs for every field and
                ' appends each matching column even after the flag is already True; OrElse would
                ' stop after the first column found. The flag means the header has a column, not
                ' that the cell holds a value.
                For Each campo As InfoField In Tracciato_Postel_Dati
                    fValoreCampoAggiunto = fValoreCampoAggiunto Or AggiungiCampoSeEsiste(WBook.Sheets(0), i, campo, listaFieldNames, listaFieldValues, , carPrefisso, carPostFisso)
                Next

                ' No insert when the header has none of the PosteDati columns; an empty cell under
                ' an existing column still counts and is written as whatever FormattaValoreDB
                ' gives for an empty string.
                If fValoreCampoAggiunto Then
                    sql = "  INSERT INTO PosteDati(IDRigaPoste                               ,fIDimport" & listaFieldNames & ")    "
                    sql += " VALUES               (" & DB.fNum(IDRiga) & "," & DB.fNum(IDImport) & listaFieldValues & ")"

                    DB.ExecQry(sql, conn, trans)
                End If

                ' Detail j uses columns named field plus j, for example ANNO3, UBIC3 and IMPORTO3
                ' when j = 3. NumeroOrdine stores j itself, so a missing number leaves a gap
                ' instead of shifting later details down.
                For j = 1 To TRACCIATO_POSTEL_MAX_DETTAGLI
                    listaFieldNames = ""
                    listaFieldValues = ""
                    fValoreCampoAggiunto = False
                    For Each campo In Tracciato_Postel_Dettagli
                        fValoreCampoAggiunto = fValoreCampoAggiunto Or AggiungiCampoSeEsiste(WBook.Sheets(0), i, campo, listaFieldNames, listaFieldValues, j.ToString)
                    Next

                    If fValoreCampoAggiunto Then

                        Dim IDPosteDettagli As String


                        IDPosteDettagli = DB.ProssimoID("IDDettaglio", "PosteDettagli", conn, trans)


                        sql = "  INSERT INTO PosteDettagli(IDDettaglio                               ,fIDimport                              ,fIDRigaPoste                              ,NumeroOrdine" & listaFieldNames & ") "
                        sql += " VALUES                   (" & DB.fNum(IDPosteDettagli) & "," & DB.fNum(IDImport) & "," & DB.fNum(IDRiga) & "," & DB.fNum(j) & listaFieldValues & ")"

                        DB.ExecQry(sql, conn, trans)
                    End If
                Next

                ' Instalments follow the same pattern with VCAMPO, XRATA and SCADE plus k, and are
                ' marked FlagRataTotale 'N'.
                For k = 1 To TRACCIATO_POSTEL_MAX_RATE

                    listaFieldNames = ""
                    listaFieldValues = ""
                    fValoreCampoAggiunto = False
                    For Each campo In Tracciato_Postel_Rate
                        fValoreCampoAggiunto = fValoreCampoAggiunto Or AggiungiCampoSeEsiste(WBook.Sheets(0), i, campo, listaFieldNames, listaFieldValues, k.ToString)
                    Next

                    If fValoreCampoAggiunto Then

                        Dim IDPosteRate As String


                        IDPosteRate = DB.ProssimoID("IDPosteRate", "PosteRate", conn, trans)

                        sql = "  INSERT INTO PosteRate(IDPosteRate                               ,fIDimport                              ,fIDRigaPoste                              ,NumeroOrdine" & listaFieldNames & ",FlagRataTotale) "
                        sql += " VALUES               (" & DB.fNum(IDPosteRate) & "," & DB.fNum(IDImport) & "," & DB.fNum(IDRiga) & "," & DB.fNum(k) & listaFieldValues & ",'N')"

                        DB.ExecQry(sql, conn, trans)
                    End If
                Next

                listaFieldNames = ""
                listaFieldValues = ""
                fValoreCampoAggiunto = False
                ' The total instalment uses the suffix T, so its header columns are VCAMPOT,
                ' XRATAT and SCADET; the suffix is appended after ToUpper, so it must be uppercase
                ' to match.
                For Each campo In Tracciato_Postel_RataTotale
                    fValoreCampoAggiunto = fValoreCampoAggiunto Or AggiungiCampoSeEsiste(WBook.Sheets(0), i, campo, listaFieldNames, listaFieldValues, "T")
                Next

                If fValoreCampoAggiunto Then

                    Dim IDPosteRate As String

                    IDPosteRate = DB.ProssimoID("IDPosteRate", "PosteRate", conn, trans)

                    sql = "  INSERT INTO PosteRate(IDPosteRate                               ,fIDimport                              ,fIDRigaPoste                              ,NumeroOrdine" & listaFieldNames & ",FlagRataTotale) "
                    ' The total is stored in the same table with NumeroOrdine 0 and FlagRataTotale
                    ' 'S', which sets it apart from numbered instalments 1 to 20.
                    sql += " VALUES               (" & DB.fNum(IDPosteRate) & "," & DB.fNum(IDImport) & "," & DB.fNum(IDRiga) & "," & DB.fNum("0") & listaFieldValues & ",'S')"

                    DB.ExecQry(sql, conn, trans)
                End If


            Next

            trans.Commit()

        Catch ex As Exception
            ' Rollback also undoes the PosteImport row, so a failed workbook leaves no partial
            ' import.
            trans.Rollback()
            Throw ex
        Finally
            ' WBook is still Nothing if getWorkbook failed; the connection is always closed
            ' because it was opened before the Try.
            If WBook IsNot Nothing Then
                WBook.close()
            End If
            conn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Searches row 0 for a header equal, after trimming and ignoring case, to the field name plus
    ''' postFissoCampo; on the first match it appends the name to sqlCampi and the formatted cell to
    ''' sqlValori, each with a leading comma. Returns True when the column exists whatever the cell
    ''' holds, and leaves both lists unchanged otherwise. Example: name "Anno" with postfix "2"
    ''' matches a header " anno2 ". getCell takes column first, then row.
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal campoTracciato As InfoField, ByRef sqlCampi As String, ByRef sqlValori As String, Optional ByVal postFissoCampo As String = "", Optional ByVal carPrefisso As String = "", Optional ByVal carPostFisso As String = "") As Boolean
        Dim k As Integer

        For k = 0 To sheet.Columns - 1
            ' Header cells whose Contents is Nothing are skipped instead of failing on Trim.
            If Not sheet.getCell(k, 0).Contents Is Nothing Then
                If sheet.getCell(k, 0).Contents.Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper & postFissoCampo Then
                    Dim currentValue As String
                    ' A cell without contents becomes an empty string, so the column is still
                    ' listed and the flag still returned.
                    If sheet.getCell(k, rigacorrente).Contents Is Nothing Then
                        currentValue = ""
                    Else
                        currentValue = sheet.getCell(k, rigacorrente).Contents.Trim
                    End If
                    sqlCampi = sqlCampi & "," & campoTracciato.Nome
                    sqlValori = sqlValori & "," & campoTracciato.FormattaValoreDB(currentValue, False, carPrefisso, carPostFisso)

                    Return True
                End If
            End If

        Next

        Return False
    End Function


    ''' <summary>
    ''' Reads a fixed-width text file and inserts one row per recognized record into the table
    ''' chosen by its two-character code, all under one transaction and one new fIDImport. Lines
    ''' with an unknown code are skipped but still counted. On any error the transaction is rolled
    ''' back and a new exception is thrown whose message starts with the number of the line being
    ''' processed.
    ''' </summary>
    Public Sub EseguiImport(ByVal pathFile As String)
        Dim conn As DbConnection
        Dim trans As DbTransaction
        Dim sql As String, sqlValori As String
        Dim IDImport As String
        Dim NomeTabella As String = String.Empty
        Dim NomeIDTabella As String = String.Empty
        Dim ListaCampi As List(Of InfoField) = Nothing
        Dim RigheTotali As Integer
        Dim RigaCorrente As Integer = 0
        Dim TipoPersona As String

        Dim InStreamFile As StreamReader = Nothing

        conn = DB.GetNewConnection
        trans = conn.BeginTransaction

        Try
            ' The whole file is read once only to know the total for progress messages, then read
            ' again line by line.
            RigheTotali = File.ReadAllLines(pathFile).Length

            ' With ASCII decoding each byte stays one character, so fixed offsets still line up,
            ' but bytes above 127 are read as '?'.
            InStreamFile = New StreamReader(pathFile, System.Text.Encoding.ASCII)

            RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

            ' Unlike the per-record IDs below, this one is requested without the connection and
            ' transaction.
            IDImport = DB.ProssimoID("fIDImport", "Testata", Nothing, Nothing)

            Dim strRecord As String
            While Not InStreamFile.EndOfStream
                strRecord = InStreamFile.ReadLine.PadRight(LUNGHEZZA_L290)
                RigaCorrente += 1
                ' TipoPersona is reset for every line, so a value read from one N2 record never
                ' carries over to the next record.
                TipoPersona = ""
                RaiseEvent MessaggioImport("Importazione riga " & RigaCorrente.ToString & " di " & RigheTotali.ToString, pathFile)

                ' The code is the first two characters; padding guarantees they exist, so an empty
                ' line gets a blank code and is skipped.
                If Not SettaTracciato(strRecord.Substring(0, 2), ListaCampi, NomeTabella, NomeIDTabella) Then
                    Continue While
                End If
                ' Each table has its own ID column named by SettaTracciato, plus fIDImport linking
                ' it to this import; only Testata also gets DataImport.
                sql = "  INSERT INTO " & NomeTabella & "(" & NomeIDTabella & ",fIDImport"
                sqlValori = " VALUES (" & DB.fNum(DB.ProssimoID(NomeIDTabella, NomeTabella, conn, trans)) & "," & DB.fNum(IDImport)

                If NomeTabella = "Testata" Then
                    sql += ",DataImport"
                    sqlValori += "," & DB.fDate(Date.Now.ToShortDateString)
                End If

                For Each ifld As InfoField In ListaCampi
                    ' CampoAttivo receives the TipoPersona captured so far in this line; in the N2
                    ' layout NaturaGiuridica comes before the fields tagged "1" and "2", so those
                    ' are tested after it is set. For other record kinds TipoPersona stays empty.
                    If ifld.CampoAttivo(TipoPersona) Then
                        ' For DatiContabili, a non-blank DataOrdinanza that is not a valid GGMMAA
                        ' date ends the field loop: DataOrdinanza and every field after it,
                        ' TargaAutomobilistica and DatiMatricola, are left out, yet the record is
                        ' still inserted with the fields gathered so far. A blank DataOrdinanza
                        ' passes.
                        If NomeTabella = RECORD_N4_DATI_CONTABILI_TABELLA And ifld.Nome = RECORD_N4_DATA_ORDINANZA_CAMPO AndAlso (Not Fn.IsDate(ifld.OttieniValore(strRecord), Fn.FormatoData.GGMMAA) And ifld.OttieniValore(strRecord).Trim <> "") Then
                            Exit For
                        End If
                        sql += "," & ifld.Nome
                        sqlValori += "," & ifld.OttieniValoreDB(strRecord, False)

                        ' Only Intestatario records set TipoPersona; Cointestatario also has a
                        ' NaturaGiuridica field, but its table name differs, so that value is
                        ' never captured.
                        If NomeTabella = RECORD_N2_TIPO_PERSONA_TABELLA And ifld.Nome = RECORD_N2_TIPO_PERSONA_CAMPO Then
                            TipoPersona = ifld.OttieniValore(strRecord)
                        End If
                    End If


                Next

                sql += ")" & sqlValori & ")"

                DB.ExecQry(sql, conn, trans)
            End While

            ' The reader is closed before Commit on success; the Catch block closes it when an
            ' error breaks the loop.
            InStreamFile.Close()

            trans.Commit()

        Catch ex As Exception
            If InStreamFile IsNot Nothing Then
                InStreamFile.Close()
            End If
            trans.Rollback()
            ' RigaCorrente is the last line read, or 0 if the failure came before the first line;
            ' a failing insert on the third line gives "Riga 3: " followed by the original
            ' message.
            Throw New Exception("Riga " & RigaCorrente & ": " & ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Maps a record code to its table, ID column and layout through the ByRef arguments and
    ''' returns True; any other code, including lowercase ones, returns False and leaves the three
    ''' arguments as they were. The layout returned is the shared list itself, so changing it
    ''' changes the class's layout.
    ''' </summary>
    Public Function SettaTracciato(ByVal carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoField), ByRef nomeTabellaUtilizzare As String, ByRef nomeIDTabella As String) As Boolean
        Select Case carIDTracciato
            Case "N0"
                nomeTabellaUtilizzare = "Testata"
                nomeIDTabella = "IDTestata"
                tracciatoUtilizzare = Tracciato_RECORD_N0_TESTATA

            Case "N1"
                nomeTabellaUtilizzare = "InizioRuolo"
                nomeIDTabella = "IDInizioRuolo"
                tracciatoUtilizzare = Tracciato_RECORD_N1_INIZIO_RUOLO

            Case "N2"
                nomeTabellaUtilizzare = RECORD_N2_TIPO_PERSONA_TABELLA
                nomeIDTabella = "IDIntestatario"
                tracciatoUtilizzare = Tracciato_RECORD_N2_INTESTATARIO

            Case "N3"
                nomeTabellaUtilizzare = "Cointestatario"
                nomeIDTabella = "IDCointestatario"
                tracciatoUtilizzare = Tracciato_RECORD_N3_CONINTESTATARIO

            Case "N4"
                nomeTabellaUtilizzare = RECORD_N4_DATI_CONTABILI_TABELLA
                nomeIDTabella = "IDDatiContabili"
                tracciatoUtilizzare = Tracciato_RECORD_N4_DATI_CONTABILI

            Case "N5"
                nomeTabellaUtilizzare = "FineRuolo"
                nomeIDTabella = "IDFineRuolo"
                tracciatoUtilizzare = Tracciato_RECORD_N5_FINE_RUOLO

            Case "N9"
                nomeTabellaUtilizzare = "FineFile"
                nomeIDTabella = "IDFineFile"
                tracciatoUtilizzare = Tracciato_RECORD_N9_FINE_FILE

            Case Else
                Return False
        End Select

        Return True
    End Function
#End Region

#Region " Tracciato Ruolo "

    ''' <summary>
    ''' Each initializer clears its list before adding, so calling this again rebuilds the layouts
    ''' without duplicating fields; the call order does not matter because each touches only its own
    ''' list.
    ''' </summary>
    Public Sub InizializzaTracciati()
        Me.InizializzaTracciato_N0()
        Me.InizializzaTracciato_N9()
        Me.InizializzaTracciato_N1()
        Me.InizializzaTracciato_N5()
        Me.InizializzaTracciato_N2()
        Me.InizializzaTracciato_N3()
        Me.InizializzaTracciato_N4()

        Me.InizializzaTracciato_Postel_Dati()
        Me.InizializzaTracciato_Postel_Dettagli()
        Me.InizializzaTracciato_Postel_Rate()
        Me.InizializzaTracciato_Postel_RataTotale()
    End Sub

    ''' <summary>
    ''' Start and length are -1 because these fields are found by header name. CODFISC alone uses
    ''' type AlfanumericoRimuoviPrefissoSuffisso, and these are the only fields that receive
    ''' carPrefisso and carPostFisso.
    ''' </summary>
    Public Sub InizializzaTracciato_Postel_Dati()
        Tracciato_Postel_Dati.Clear()
        Tracciato_Postel_Dati.Add(New InfoField("RigaDestinatario1", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("RigaDestinatario2", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("RigaDestinatario3", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("RigaDestinatario4", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("Estero", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("NOME1", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("INDIRIZZO", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("CAP", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("DEST", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("PROV", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("IBAN", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("DOM", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("PERC_ECA", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("ADD_ECA", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("PERC_MAGG_MECA", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("MAGG_ECA", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("PERC_TRIB_PROV", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("TRIB_PROV", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("TOT_NETTO", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("SPPOST", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("TOTALE", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Dati.Add(New InfoField("CODFISC", InfoField.Tipo.AlfanumericoRimuoviPrefissoSuffisso, -1, -1, False, ""))
    End Sub

    ''' <summary>
    ''' Names are matched with suffixes 1 to TRACCIATO_POSTEL_MAX_DETTAGLI, so the sheet carries
    ''' columns such as ANNO1 or MQ1, never plain ANNO.
    ''' </summary>
    Public Sub InizializzaTracciato_Postel_Dettagli()
        Tracciato_Postel_Dettagli.Clear()

        Tracciato_Postel_Dettagli.Add(New InfoField("Anno", InfoField.Tipo.Numerico, -1, -1, False, ""))

        Tracciato_Postel_Dettagli.Add(New InfoField("UBIC", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dettagli.Add(New InfoField("CAT", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))
        Tracciato_Postel_Dettagli.Add(New InfoField("MQ", InfoField.Tipo.Numerico, -1, -1, False, ""))

        Tracciato_Postel_Dettagli.Add(New InfoField("TARIFFA", InfoField.Tipo.Numerico, -1, -1, False, ""))
        Tracciato_Postel_Dettagli.Add(New InfoField("RIDUZIONE", InfoField.Tipo.Numerico, -1, -1, False, ""))
        Tracciato_Postel_Dettagli.Add(New InfoField("MAGGIORAZIONE", InfoField.Tipo.Numerico, -1, -1, False, ""))

        Tracciato_Postel_Dettagli.Add(New InfoField("CAUSALE", InfoField.Tipo.Alfanumerico, -1, -1, False, ""))

        Tracciato_Postel_Dettagli.Add(New InfoField("IMPORTO", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
    End Sub

    ''' <summary>
    ''' Same fields as the RataTotale list; the two differ only in the suffix used to find their
    ''' columns.
    ''' </summary>
    Public Sub InizializzaTracciato_Postel_Rate()
        Tracciato_Postel_Rate.Clear()

        Tracciato_Postel_Rate.Add(New InfoField("VCAMPO", InfoField.Tipo.Numerico, -1, -1, False, ""))

        Tracciato_Postel_Rate.Add(New InfoField("XRATA", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_Rate.Add(New InfoField("SCADE", InfoField.Tipo.Data, -1, -1, False, ""))
    End Sub

    Public Sub InizializzaTracciato_Postel_RataTotale()
        Tracciato_Postel_RataTotale.Clear()

        Tracciato_Postel_RataTotale.Add(New InfoField("VCAMPO", InfoField.Tipo.Numerico, -1, -1, False, ""))

        Tracciato_Postel_RataTotale.Add(New InfoField("XRATA", InfoField.Tipo.NumericoVirgola, -1, -1, False, ""))
        Tracciato_Postel_RataTotale.Add(New InfoField("SCADE", InfoField.Tipo.Data, -1, -1, False, ""))
    End Sub


    ''' <summary>
    ''' Offsets start at 2, right after the two-character record code: CodiceEnteImpositore spans 2
    ''' to 6 and DataInvioFornitura 7 to 14.
    ''' </summary>
    Public Sub InizializzaTracciato_N0()
        Tracciato_RECORD_N0_TESTATA.Clear()
        Tracciato_RECORD_N0_TESTATA.Add(New InfoField("CodiceEnteImpositore", InfoField.Tipo.Numerico, 2, 5, False, ""))
        Tracciato_RECORD_N0_TESTATA.Add(New InfoField("DataInvioFornitura", InfoField.Tipo.DataAAAAMMGG, 7, 8, False, ""))
    End Sub

    Public Sub InizializzaTracciato_N1()
        'L108 N1 DATI CORRENTI ENTE 
        Tracciato_RECORD_N1_INIZIO_RUOLO.Clear()
        ' Characters 23 to 40 are not read by this layout.
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("TipoRuolo", InfoField.Tipo.Numerico, 10, 1, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("NumeroRuolo", InfoField.Tipo.Numerico, 11, 4, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("NumeroRate", InfoField.Tipo.Numerico, 15, 2, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("TipoNormaleCoattivo", InfoField.Tipo.Numerico, 17, 1, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("CodiceSede", InfoField.Tipo.Numerico, 18, 4, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("TipoCompenso", InfoField.Tipo.Numerico, 22, 1, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("RuoloICIAP", InfoField.Tipo.Alfanumerico, 41, 1, False, ""))     ' ci sono alfanumerici!!!
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("NumeroConvenzione", InfoField.Tipo.Numerico, 42, 2, False, ""))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("FlagArticolo896465", InfoField.Tipo.Numerico, 44, 1, False, ""))
    End Sub


    Public Sub InizializzaTracciato_N2()
        'L108 N2 DATI INTESTATARIO RUOLO 
        Tracciato_RECORD_N2_INTESTATARIO.Clear()

        ' DomicilioFiscale and AltroRecapito are 78-character blocks overlapping the address
        ' sub-fields after them, so each address is stored both whole and split.
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodicePartita", InfoField.Tipo.Alfanumerico, 10, 14, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CFIntestatarioRuolo", InfoField.Tipo.Alfanumerico, 24, 16, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("NumeroContribuente", InfoField.Tipo.Numerico, 40, 8, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceControlloNumeroContribuente", InfoField.Tipo.Numerico, 48, 2, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("DomicilioFiscale", InfoField.Tipo.Alfanumerico, 50, 78, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceIndirizzo", InfoField.Tipo.Numerico, 50, 6, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 56, 30, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("NumeroCivico", InfoField.Tipo.Numerico, 86, 5, True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("LetteraCivico", InfoField.Tipo.Alfanumerico, 91, 2, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Km", InfoField.Tipo.NumericoIIIIIIID, 93, 6, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CAP", InfoField.Tipo.Numerico, 99, 5, True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceBelfiore", InfoField.Tipo.Alfanumerico, 104, 4, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Localita", InfoField.Tipo.Alfanumerico, 108, 21, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapito", InfoField.Tipo.Alfanumerico, 129, 78, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoCodiceIndirizzo", InfoField.Tipo.Numerico, 129, 6, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoIndirizzo", InfoField.Tipo.Alfanumerico, 135, 30, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoNumeroCivico", InfoField.Tipo.Numerico, 165, 5, True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoLetteraCivico", InfoField.Tipo.Alfanumerico, 170, 2, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoKm", InfoField.Tipo.NumericoIIIIIIID, 172, 6, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoCAP", InfoField.Tipo.Numerico, 178, 5, True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoCodiceBelfiore", InfoField.Tipo.Alfanumerico, 183, 4, False, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoLocalita", InfoField.Tipo.Alfanumerico, 187, 21, False, ""))

        ' Must stay before the tagged fields: EseguiImport captures this value as TipoPersona
        ' while walking the list, and the persona fisica group ("1") and persona giuridica group
        ' ("2"), both starting at 209, are told apart only by that tag.
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField(RECORD_N2_TIPO_PERSONA_CAMPO, InfoField.Tipo.Numerico, 208, 1, False, ""))

        'Lunghezza Record persona Fisica
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Cognome", InfoField.Tipo.Alfanumerico, 209, 24, True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Nome", InfoField.Tipo.Alfanumerico, 233, 20, True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 253, 1, True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("DataNascita", InfoField.Tipo.DataGGMMAAAA, 254, 8, True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceBelfioreComuneNascita", InfoField.Tipo.Alfanumerico, 262, 4, True, "1"))

        'Lunghezza Record Persona Giuridica
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("DenominazioneSocieta", InfoField.Tipo.Alfanumerico, 209, 76, True, "2"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("IndicatorePartitaCointestata", InfoField.Tipo.Alfanumerico, 285, 1, True, "2"))
    End Sub


    Public Sub InizializzaTracciato_N3()
        'L290 N3 ESTREMI CONINTESTATARIO 
        Tracciato_RECORD_N3_CONINTESTATARIO.Clear()

        ' Same shape as N2 shifted ten characters left, but no field carries a tag, so the persona
        ' fisica fields and DenominazioneSocieta, both starting at 199, are not told apart. Km
        ' uses NumericoIIIDDD here rather than the N2 type.
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodicePartita", InfoField.Tipo.Alfanumerico, 10, 14, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceFiscaleDebitore", InfoField.Tipo.Alfanumerico, 24, 16, False, ""))
        'NON pu? essere CFIntestatarioRuolo!  (se fatto genera errore in importazione)
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("DomicilioFiscale", InfoField.Tipo.Alfanumerico, 40, 78, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceIndirizzo", InfoField.Tipo.Numerico, 40, 6, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 46, 30, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("NumeroCivico", InfoField.Tipo.Numerico, 76, 5, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("LetteraCivico", InfoField.Tipo.Alfanumerico, 81, 2, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Km", InfoField.Tipo.NumericoIIIDDD, 83, 6, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CAP", InfoField.Tipo.Numerico, 89, 5, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceBelfiore", InfoField.Tipo.Alfanumerico, 94, 4, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Localita", InfoField.Tipo.Alfanumerico, 98, 21, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapito", InfoField.Tipo.Alfanumerico, 119, 78, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoCodiceIndirizzo", InfoField.Tipo.Numerico, 119, 6, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoIndirizzo", InfoField.Tipo.Alfanumerico, 125, 30, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoNumeroCivico", InfoField.Tipo.Numerico, 155, 5, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoLetteraCivico", InfoField.Tipo.Alfanumerico, 160, 2, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoKm", InfoField.Tipo.NumericoIIIDDD, 162, 6, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoCAP", InfoField.Tipo.Numerico, 168, 5, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoCodiceBelfiore", InfoField.Tipo.Alfanumerico, 173, 4, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoLocalita", InfoField.Tipo.Alfanumerico, 177, 21, False, ""))
        '____________________________________________________________

        ' campi che varranno solo per natura persona fisica e giuridica

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField(RECORD_N2_TIPO_PERSONA_CAMPO, InfoField.Tipo.Numerico, 198, 1, False, ""))

        'Lunghezza Record persona Fisica
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Cognome", InfoField.Tipo.Alfanumerico, 199, 24, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Nome", InfoField.Tipo.Alfanumerico, 223, 20, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 243, 1, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("DataNascita", InfoField.Tipo.DataGGMMAAAA, 244, 8, False, ""))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceBelfioreComuneNascita", InfoField.Tipo.Alfanumerico, 252, 4, False, ""))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("DenominazioneSocieta", InfoField.Tipo.Alfanumerico, 199, 76, False, ""))
    End Sub


    Public Sub InizializzaTracciato_N4()
        'L290 N4 DATI CONTABILI RUOLO 
        Tracciato_RECORD_N4_DATI_CONTABILI.Clear()

        ' None of these fields is tagged, so the same characters can feed several columns.
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, False, ""))
        'CH non clente, il valore ? in posizione 2 su 4  (minlfat x 10 + minutmfat)
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, False, ""))
        'CI non cliente
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodicePartita", InfoField.Tipo.Alfanumerico, 10, 14, False, ""))
        'CL non cliente
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("AnnoRiferimento", InfoField.Tipo.Numerico, 24, 4, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodiceTributo", InfoField.Tipo.Alfanumerico, 28, 4, False, ""))
        ' Imponibile and Imposta are 13 characters each, back to back from 32 to 57.
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Imponibile", InfoField.Tipo.NumericoIIIIIIIDD, 32, 13, True, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Imposta", InfoField.Tipo.NumericoIIIIIIIDD, 45, 13, True, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("NumeroSemestriCalcoloInteressi", InfoField.Tipo.Numerico, 58, 2, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DataDecorrenzaInteressi", InfoField.Tipo.DataGGMMAAAA, 60, 8, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodiceReparto", InfoField.Tipo.Alfanumerico, 68, 2, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("InformazioniCartella", InfoField.Tipo.Alfanumerico, 70, 75, False, ""))

        ' InformazioniRuolo covers 145 to 177, and the fields after it reread those characters in
        ' alternative splits: DatiIscrizioneRuolo, NumeroAvviso and DescrizioneTitolo in one,
        ' TipoIscrizione to TargaAutomobilistica in another, and DatiMatricola at 145 again.
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("InformazioniRuolo", InfoField.Tipo.Alfanumerico, 145, 33, False, ""))

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DatiIscrizioneRuolo", InfoField.Tipo.Alfanumerico, 145, 1, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("NumeroAvviso", InfoField.Tipo.Alfanumerico, 146, 11, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DescrizioneTitolo", InfoField.Tipo.Alfanumerico, 157, 15, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("TipoIscrizione", InfoField.Tipo.Alfanumerico, 146, 2, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("NumeroOrdinanza", InfoField.Tipo.Alfanumerico, 148, 12, False, ""))
        ' Read as GGMMAA; EseguiImport drops this field and everything listed after it when the
        ' six characters are neither blank nor a valid date, so any field placed after it depends
        ' on that check.
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField(RECORD_N4_DATA_ORDINANZA_CAMPO, InfoField.Tipo.DataGGMMAA, 160, 6, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("TargaAutomobilistica", InfoField.Tipo.Alfanumerico, 166, 12, False, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DatiMatricola", InfoField.Tipo.Alfanumerico, 145, 1, False, ""))

    End Sub


    Public Sub InizializzaTracciato_N5()
        'L290 N5 COMUNI DATI CONTABILI RUOLO 
        Tracciato_RECORD_N5_FINE_RUOLO.Clear()
        ' ControllaFileNonImportato compares every field here against FineRuolo, so record counts
        ' and the 15-character total imposta take part in duplicate detection.
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, False, ""))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, False, ""))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecords", InfoField.Tipo.Numerico, 10, 7, False, ""))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecordsN2", InfoField.Tipo.Numerico, 17, 7, False, ""))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecordsN3", InfoField.Tipo.Numerico, 24, 7, False, ""))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecordsN4", InfoField.Tipo.Numerico, 31, 7, False, ""))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleImposta", InfoField.Tipo.Numerico, 38, 15, False, ""))

    End Sub


    Public Sub InizializzaTracciato_N9()
        'L108 N9 DATI CORRENTI ENTE 
        Tracciato_RECORD_N9_FINE_FILE.Clear()
        ' Counts per record kind, 7 characters each from 7 to 48; they are stored and compared
        ' with earlier imports, never checked against the lines actually read.
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("CodiceEnteImpositore", InfoField.Tipo.Numerico, 2, 5, False, ""))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecords", InfoField.Tipo.Numerico, 7, 7, False, ""))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN1", InfoField.Tipo.Numerico, 14, 7, False, ""))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN2", InfoField.Tipo.Numerico, 21, 7, False, ""))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN3", InfoField.Tipo.Numerico, 28, 7, False, ""))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN4", InfoField.Tipo.Numerico, 35, 7, False, ""))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN5", InfoField.Tipo.Numerico, 42, 7, False, ""))
    End Sub

#End Region

#Region "Funzioni Utili"

    ''' <summary>
    ''' True when every cell in the row trims to empty, and also when the sheet has no columns;
    ''' returns False at the first non-blank cell.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As Sheet, ByVal rigaIndex As Integer) As Boolean
        Dim i As Integer

        For i = 0 To foglio.Columns - 1
            If foglio.getCell(i, rigaIndex).Contents.Trim <> "" Then
                Return False
            End If
        Next

        Return True
    End Function

#End Region

#End Region

End Class
