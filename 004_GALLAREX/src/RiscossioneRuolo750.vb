' Imports fixed-width text files in which every line begins with a three-character record code
' (R3A, R5A, R5B, R7A to R7K, R5Z, R3Z), writing each recognised line into one database table per
' code, and offers lookups and deletion over the imported data. The constructor fills fourteen
' field lists, one per code; each entry names a column, a type, a start offset and a width, and
' SettaTracciato picks the list, table and key column for a given code. ControllaFile and
' ControllaFileNonImportato compare a file's R3A and R3Z lines with rows already stored, to tell
' whether the same file was imported before. EseguiImport then writes one header row in
' ENT_RiscossioneRuolo750Import plus one row per recognised line, all in one transaction, and ties
' every row to the header through fIDImportRiscossione. The Shared Ricerca methods and
' EliminaFlusso read and remove rows through that same import ID.
Imports System.IO
Imports System.Data.Common
Imports Orm

''' <summary>
''' Instances carry the fourteen field lists, so the duplicate check, the import and SettaTracciato
''' need an instance, while the search and delete methods are Shared and depend only on DB and on
''' fixed table names.
''' </summary>
Public Class RiscossioneRuolo750

    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 0

    ''' <summary>
    ''' Result of ControllaFile: Ok when no stored import matches the file's R3A and R3Z lines,
    ''' Importato when one does (its ID is then handed back through IDImport), FileNonImportabile
    ''' when reading the file or running the query raised any exception.
    ''' </summary>
    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    ''' <summary>
    ''' One field list per record code. The order of entries fixes both the column order of the
    ''' INSERT built in EseguiImport and the order of the equality conditions in
    ''' ControllaFileNonImportato. SettaTracciato hands out these same list objects by reference,
    ''' not copies, so refilling a list through its InizializzaTracciato_ method changes what every
    ''' later import uses.
    ''' </summary>
    Private Tracciato_RECORD_R3A_Testa As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R5A_InizioRuolo As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R5B_FrontespizioRuolo As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7A_AnagraficaDebitore As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7K_AnagraficaCointestato As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7H_UlterioreRecordAnagrafico As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7C_DatiCartellaSpeciale As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7D_DatiCartella As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7E_Articolo As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7F_UlterioriBeneficiari As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R7G_Rate As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R5Z_FineRuolo As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_R3Z_Coda As New List(Of InfoFieldV2)

    ''' <summary>
    ''' Fills every field list up front; if the lists were left empty, EseguiImport would still run
    ''' but insert only the key and fIDImportRiscossione columns for each line.
    ''' </summary>
    Sub New()
        InizializzaTracciati()
    End Sub

    ''' <summary>
    ''' Turns the Boolean of ControllaFileNonImportato into a StatoControllo and maps any exception
    ''' to FileNonImportabile. IDImport comes first here but second in ControllaFileNonImportato; it
    ''' is only written when a match is found, so on Ok it keeps whatever value the caller passed
    ''' in.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, fileName As String) As StatoControllo
        Try
            'controllo file già caricato
            If ControllaFileNonImportato(fileName, IDImport) = False Then
                Return StatoControllo.Importato
            End If

            Return StatoControllo.Ok
        Catch ex As Exception
            ' Every failure lands here, including a file that cannot be opened, a line shorter
            ' than three characters (Substring(0, 3) throws) and an error from DB.ExecQry; the
            ' exception itself is discarded, so the caller only learns that the file could not be
            ' checked.
            Return StatoControllo.FileNonImportabile
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no earlier import has both an R3A row and an R3Z row equal, field by
    ''' field, to this file's R3A and R3Z lines; returns False and writes that import's ID into
    ''' IDImport when such a pair exists. The file is scanned once, then a single SELECT is built
    ''' from the two field lists.
    ''' </summary>
    Public Function ControllaFileNonImportato(fileName As String, ByRef IDImport As String) As Boolean
        Dim qry As String = ""
        Dim dt As DataTable = Nothing
        Dim valoreCamposDB As String

        'Testa
        Dim strTesta = ""
        Dim strCoda = ""
        ' Reads the whole file with the reader's default encoding, keeping the last R3A line and
        ' the last R3Z line seen; if a code appears twice, the later line wins and the earlier one
        ' is not checked.
        Dim sr As New StreamReader(fileName)
        Dim riga As String
        While sr.EndOfStream = False
            riga = sr.ReadLine
            If riga.Substring(0, 3) = "R3A" Then
                strTesta = riga
            ElseIf riga.Substring(0, 3) = "R3Z" Then
                strCoda = riga
            End If
        End While
        sr.Close()

        ' The inner join on fIDImportRiscossione requires the matching R3A and R3Z rows to belong
        ' to the same earlier import, so a file whose head matches one import and whose tail
        ' matches another is still treated as new. WHERE 1=1 lets every later condition start with
        ' AND.
        qry = "  SELECT ENT_Riscossione_R3A_Testa.fIDImportRiscossione "
        qry &= " FROM ENT_Riscossione_R3A_Testa "
        qry &= "     INNER JOIN ENT_Riscossione_R3Z_Coda ON ENT_Riscossione_R3A_Testa.fIDImportRiscossione = ENT_Riscossione_R3Z_Coda.fIDImportRiscossione "
        qry &= " WHERE 1=1 "
        ' Each R3A field adds one condition, using the same OttieniValoreDB call the import uses
        ' but with True as its second argument (the import passes False). When the returned text
        ' is NULL the operator becomes IS, because = NULL never matches in SQL; if it returned 123
        ' for CodiceEnteCreditore the condition would read AND
        ' ENT_Riscossione_R3A_Testa.CodiceEnteCreditore=123.
        If strTesta.Trim <> "" Then
            For Each c As InfoFieldV2 In Tracciato_RECORD_R3A_Testa
                valoreCamposDB = c.OttieniValoreDB(strTesta, True, 0)
                qry &= " AND ENT_Riscossione_R3A_Testa." & c.Nome & IIf(valoreCamposDB = "NULL", " IS ", "=") & valoreCamposDB
            Next c
        Else
            ' With no R3A line, 1=0 makes the query return nothing, so a file lacking a head line
            ' is reported as not yet imported (True) rather than as a duplicate.
            qry &= " AND 1=0"
        End If

        If strCoda.Trim <> "" Then
            For Each c As InfoFieldV2 In Tracciato_RECORD_R3Z_Coda
                valoreCamposDB = c.OttieniValoreDB(strCoda, True, 0)
                ' Same construction for the R3Z fields, qualified with the R3Z table name so the
                ' two sets of identically named columns (TipoRecord, CodiceEnteCreditore,
                ' CodiceAmbito and others) do not clash in the join.
                qry &= " AND ENT_Riscossione_R3Z_Coda." & c.Nome & IIf(valoreCamposDB = "NULL", " IS ", "=") & valoreCamposDB
            Next c
        Else
            ' Same rule for a missing R3Z line: 1=0 empties the result, so the file passes as new
            ' even when its R3A line alone equals a stored one.
            qry &= " AND 1=0"
        End If

        ' dt starts as Nothing, so the Rows access below depends on DB.ExecQry assigning the
        ' result table. When several earlier imports match, only the ID of the first returned row
        ' is reported, and since the query has no ORDER BY, which row comes first is left to the
        ' database.
        DB.ExecQry(qry, dt)
        If dt.Rows.Count > 0 Then
            ' The ID written back is the header ID of the matching import, the same value
            ' EliminaFlusso and the Ricerca methods take as their import filter.
            IDImport = dt.Rows(0)("fIDImportRiscossione").ToString
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Progress notification raised by EseguiImport: once with 'Inizio importazione file' before
    ''' the header row is written, then once per line read, each time together with the path passed
    ''' to EseguiImport. Handlers run synchronously inside EseguiImport, so their time adds to the
    ''' import while the transaction stays open.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Imports one file in two passes. The first counts lines so the header row and progress
    ''' messages can show the total; the second reads each line, picks a field list from its first
    ''' three characters and inserts one row. All statements share one connection and transaction:
    ''' nothing is committed until the last line is done, and on any exception everything passed
    ''' through cn and tr is rolled back and the failing line number is reported. The duplicate
    ''' check of ControllaFile is not called from here.
    ''' </summary>
    Public Sub EseguiImport(pathFile As String)
        Dim cn As DbConnection = DB.GetNewConnection
        Dim tr As DbTransaction = cn.BeginTransaction

        Dim qry As String
        Dim qryInsCampi As String
        Dim qryInsValori As String
        Dim IDImportDaInserire As String

        Dim Tabella As String = String.Empty
        Dim ChiaveTabella As String = String.Empty

        Dim Tracciato As List(Of InfoFieldV2)

        ' Total number of lines from the first pass; it feeds only the NumeroRigheFile column of
        ' the header and the 'di N' part of progress messages.
        Dim numRigaProcessata As Integer
        ' Lines read so far in the second pass. It is incremented before a line is handled, so it
        ' equals the 1-based number of the line being processed and reappears in the 'Riga n:'
        ' error text; it is still 0 if the failure happens during counting or the header insert.
        Dim counter As Integer = 0

        Dim st As StreamReader = Nothing

        Try
            'Conta Righe
            st = New StreamReader(pathFile, System.Text.Encoding.ASCII)
            While (Not st.EndOfStream())
                numRigaProcessata += 1
                st.ReadLine()
            End While

            ' Closed and reopened rather than rewound: the first reader is at end of stream, and a
            ' fresh reader starts the import pass at the first line again.
            st.Close()

            'apertura canale letture flusso
            st = New StreamReader(pathFile, System.Text.Encoding.ASCII)

            'Ottengo IDImport
            RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

            ' The header ID is obtained without passing cn and tr, unlike the per-line IDs below.
            ' Every record row written later stores this value in fIDImportRiscossione, which
            ' ControllaFileNonImportato joins on and which the Ricerca methods and EliminaFlusso
            ' filter on.
            IDImportDaInserire = DB.ProssimoID("IDImportRiscossione", "ENT_RiscossioneRuolo750Import")
            qry = "  INSERT INTO ENT_RiscossioneRuolo750Import(IDImportRiscossione                    ,NomeFile                                                    ,Data     ,NumeroRigheFile) "
            ' NomeFile keeps only the file name without its directory, Data comes from the
            ' database server's GetDate() instead of the client clock, and NumeroRigheFile is the
            ' count from the first pass.
            qry &= " VALUES                                   (" & DB.fNum(IDImportDaInserire) & "," & DB.fStr(System.IO.Path.GetFileName(pathFile)) & ",GetDate()," & DB.fNum(numRigaProcessata.ToString) & ")"
            ' The header insert is the first statement of the transaction, so a failure on any
            ' later line rolls the header back along with the record rows.
            DB.ExecQry(qry, cn, tr)

            'Lettura
            Dim riga As String
            ' Second pass, one line per iteration until end of stream; an empty last line would
            ' still be read and then fail at Substring below.
            While st.EndOfStream = False
                riga = st.ReadLine
                counter += 1
                ' Raised for every line before it is classified, so skipped lines also advance the
                ' progress; a 1000-line file produces 1001 notifications in total, counting the
                ' start message.
                RaiseEvent MessaggioImport("Importazione riga " & counter.ToString & " di " & numRigaProcessata.ToString, pathFile)

                ' A line whose first three characters are not one of the fourteen known codes
                ' makes SettaTracciato return False and is skipped without error. Tracciato,
                ' Tabella and ChiaveTabella are only read after a True result, so values left over
                ' from an earlier line are never used for an unknown one. A line shorter than
                ' three characters makes Substring throw, which rolls back the whole import.
                If SettaTracciato(riga.Substring(0, 3), Tracciato, Tabella, ChiaveTabella) = True Then
                    ' Column list and value list are built side by side: first the table's key
                    ' column with a new value from DB.ProssimoID on the same connection and
                    ' transaction, then the import ID, then one column and one value per field.
                    ' For an R3Z line this yields INSERT INTO
                    ' ENT_Riscossione_R3Z_Coda(IDCoda,fIDImportRiscossione,TipoRecord,CodiceEnteCreditore,...)
                    ' VALUES (new ID, import ID, value, value, ...).
                    qryInsCampi = "  INSERT INTO " & Tabella & "(" & ChiaveTabella & ",fIDImportRiscossione"
                    qryInsValori = " VALUES (" & DB.fNum(DB.ProssimoID(ChiaveTabella, Tabella, cn, tr)) & "," & DB.fNum(IDImportDaInserire)

                    ' Every entry of the list becomes a column, overlapping sub-fields included,
                    ' so each name in a field list must exist as a column of the chosen table or
                    ' the INSERT fails and the whole import is rolled back.
                    For Each TracciatoField As InfoFieldV2 In Tracciato
                        qryInsCampi &= "," & TracciatoField.Nome
                        qryInsValori &= "," & TracciatoField.OttieniValoreDB(riga, False, 0)
                    Next

                    ' Both lists were opened with '(' and are closed together here; the column and
                    ' the value at the same position come from the same loop iteration, so they
                    ' stay aligned however many fields the list has.
                    qry = qryInsCampi & ")" & qryInsValori & ")"
                    DB.ExecQry(qry, cn, tr)
                End If

            End While

            st.Close()

            ' Reached only after every line has been inserted; until this point nothing from this
            ' import, header row included, is committed.
            tr.Commit()

        Catch ex As Exception
            ' The reader is closed here because the Finally block closes only the connection; it
            ' can still be Nothing if the failure came before the first reader was created.
            If st IsNot Nothing Then st.Close()
            tr.Rollback()
            ' The original exception is replaced by one whose message starts with the line number,
            ' for example 'Riga 57: ' followed by the original message text; the original
            ' exception object itself is not attached.
            Throw New Exception("Riga " & counter & ": " & ex.Message)
        Finally
            ' Runs on success and on failure alike, after Commit or Rollback has been issued.
            cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Maps a three-character record code to the destination table, its key column and the field
    ''' list to use, and returns True. For any other code it returns False and leaves the three
    ''' ByRef arguments as they were. The list handed back is the instance's own field list, so
    ''' anything done to it affects later calls.
    ''' </summary>
    Public Function SettaTracciato(carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoFieldV2), ByRef nomeTabellaUtilizzare As String, ByRef nomeIDTabella As String) As Boolean
        Select Case carIDTracciato
            Case "R3A"
                nomeTabellaUtilizzare = "ENT_Riscossione_R3A_Testa"
                nomeIDTabella = "IDTesta"
                tracciatoUtilizzare = Tracciato_RECORD_R3A_Testa

            Case "R5A"
                nomeTabellaUtilizzare = "ENT_Riscossione_R5A_InizioRuolo"
                nomeIDTabella = "IDInizioRuolo"
                tracciatoUtilizzare = Tracciato_RECORD_R5A_InizioRuolo

            Case "R5B"
                nomeTabellaUtilizzare = "ENT_Riscossione_R5B_FrontespizioRuolo"
                nomeIDTabella = "IDFrontespizioRuolo"
                tracciatoUtilizzare = Tracciato_RECORD_R5B_FrontespizioRuolo

            Case "R7A"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7A_AnagraficaDebitore"
                nomeIDTabella = "IDArticolo"
                tracciatoUtilizzare = Tracciato_RECORD_R7A_AnagraficaDebitore

            Case "R7K"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7K_AnagraficaCointestato"
                nomeIDTabella = "IDAnagraficaCointestato"
                tracciatoUtilizzare = Tracciato_RECORD_R7K_AnagraficaCointestato

            Case "R7B"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7B_AnagraficaUlterioreDestinatario"
                nomeIDTabella = "IDAnagraficaUlterioreDestinatario"
                tracciatoUtilizzare = Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario

            Case "R7H"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7H_UlterioreRecordAnagrafico"
                nomeIDTabella = "IDUlterioreRecordAnagrafico"
                tracciatoUtilizzare = Tracciato_RECORD_R7H_UlterioreRecordAnagrafico

            Case "R7C"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7C_DatiCartellaSpeciale"
                nomeIDTabella = "IDDatiCartellaSpeciale"
                tracciatoUtilizzare = Tracciato_RECORD_R7C_DatiCartellaSpeciale

            Case "R7D"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7D_DatiCartella"
                nomeIDTabella = "IDDatiCartella"
                tracciatoUtilizzare = Tracciato_RECORD_R7D_DatiCartella

            Case "R7E"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7E_Articolo"
                nomeIDTabella = "IDArticolo"
                tracciatoUtilizzare = Tracciato_RECORD_R7E_Articolo

            Case "R7F"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7F_UlterioriBeneficiari"
                nomeIDTabella = "IDUlterioriBeneficiari"
                tracciatoUtilizzare = Tracciato_RECORD_R7F_UlterioriBeneficiari

            Case "R7G"
                nomeTabellaUtilizzare = "ENT_Riscossione_R7G_Rate"
                nomeIDTabella = "IDRate"
                tracciatoUtilizzare = Tracciato_RECORD_R7G_Rate

            Case "R5Z"
                nomeTabellaUtilizzare = "ENT_Riscossione_R5Z_FineRuolo"
                nomeIDTabella = "IDFineRuolo"
                tracciatoUtilizzare = Tracciato_RECORD_R5Z_FineRuolo

            Case "R3Z"
                nomeTabellaUtilizzare = "ENT_Riscossione_R3Z_Coda"
                nomeIDTabella = "IDCoda"
                tracciatoUtilizzare = Tracciato_RECORD_R3Z_Coda

            ' Any code not listed above lands here; EseguiImport then skips the line without
            ' inserting it, while it still counts towards NumeroRigheFile.
            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Lists imports from the header table. colonneElenco is placed verbatim after SELECT and
    ''' colonneOrdinamento after ORDER BY, so both must be valid SQL column lists; a blank ordering
    ''' adds no ORDER BY, while a Nothing ordering throws because Trim is called on it. There is no
    ''' filter, so every import row is returned.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(colonneElenco As String, colonneOrdinamento As String) As DataTable
        Dim dt As New DataTable

        Dim qry = "  SELECT " & colonneElenco
        qry &= " FROM ENT_RiscossioneRuolo750Import "
        qry &= " WHERE 1=1 "

        If colonneOrdinamento.Trim <> "" Then
            qry &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Removes one import completely: the rows of each of the fourteen record tables carrying that
    ''' fIDImportRiscossione, then the header row, which is deleted last so it stays in place until
    ''' its record rows are gone. Each statement is a separate DB.ExecQry call with no connection or
    ''' transaction passed from here. An ID that does not exist simply deletes nothing.
    ''' </summary>
    Public Shared Sub EliminaFlusso(idImport As String)
        'R3A - Testa
        DB.ExecQry("DELETE FROM ENT_Riscossione_R3A_Testa WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R5A - Inizio Ruolo
        DB.ExecQry("DELETE FROM ENT_Riscossione_R5A_InizioRuolo WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R5B - Frontespizio Ruolo
        DB.ExecQry("DELETE FROM ENT_Riscossione_R5B_FrontespizioRuolo WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7A - Anagrafica Debitore
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7A_AnagraficaDebitore WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7K - Anagrafica Cointestato
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7K_AnagraficaCointestato WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7B - Anagrafica Ulteriore Destinatario
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7B_AnagraficaUlterioreDestinatario WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7H - Ulteriore Record Anagrafico
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7H_UlterioreRecordAnagrafico WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7C - Dati Cartella Speciale
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7C_DatiCartellaSpeciale WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7D - Dati Cartella
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7D_DatiCartella WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7E - Articolo
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7E_Articolo WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7F - Ulteriori Beneficiari
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7F_UlterioriBeneficiari WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R7G - Rate
        DB.ExecQry("DELETE FROM ENT_Riscossione_R7G_Rate WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R5Z - Fine Ruolo
        DB.ExecQry("DELETE FROM ENT_Riscossione_R5Z_FineRuolo WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'R3Z - Coda
        DB.ExecQry("DELETE FROM ENT_Riscossione_R3Z_Coda WHERE fIDImportRiscossione=" & DB.fNum(idImport))

        'Import Tabella
        DB.ExecQry("DELETE FROM ENT_RiscossioneRuolo750Import WHERE IDImportRiscossione=" & DB.fNum(idImport))
    End Sub

    ''' <summary>
    ''' Reads R3A rows of one import narrowed to one CodiceEnteCreditore and one CodiceAmbito. All
    ''' three filters are applied unconditionally through DB.fNum, with no blank check as in
    ''' Ricerca. The declared return type is Object, although the value returned is the DataTable
    ''' assigned by DB.ExecQry.
    ''' </summary>
    Public Shared Function RicercaR3A(colonneElenco As String, colonneOrdinamento As String, fidImportRiscossione As String, codEnteCreditore As String, codAmbito As String) As Object
        Dim qry As String
        Dim dt As DataTable = Nothing

        qry = "  SELECT " & colonneElenco
        qry &= " FROM ENT_Riscossione_R3A_Testa "
        qry &= " WHERE 1=1"

        qry &= "    AND fIDImportRiscossione=" & DB.fNum(fidImportRiscossione)
        qry &= "    AND CodiceEnteCreditore=" & DB.fNum(codEnteCreditore)
        qry &= "    AND CodiceAmbito=" & DB.fNum(codAmbito)

        If colonneOrdinamento.Trim <> "" Then
            qry &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, dt)

        Return dt
    End Function

    ''' <summary>
    ''' R7E rows of one import for one CodicePartita. The value goes through DB.fStr because
    ''' CodicePartita is an Alfanumerico field in every list that has it, and it is compared with =,
    ''' not LIKE. RicercaR7F and RicercaR7G below follow the same pattern, so the three can be read
    ''' together for one CodicePartita within one import.
    ''' </summary>
    Public Shared Function RicercaR7E(colonneElenco As String, colonneOrdinamento As String, fidImportRiscossione As String, CodicePartita As String) As DataTable
        Dim qry As String
        Dim dt As DataTable = Nothing

        qry = "  SELECT " & colonneElenco
        qry &= " FROM ENT_Riscossione_R7E_Articolo "
        qry &= " WHERE 1=1 "

        qry &= "    AND fIDImportRiscossione=" & DB.fNum(fidImportRiscossione)
        qry &= "    AND CodicePartita=" & DB.fStr(CodicePartita)

        If colonneOrdinamento.Trim <> "" Then
            qry &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Same query shape as RicercaR7E, on the R7F table; colonneOrdinamento must not be Nothing,
    ''' since Trim is called on it.
    ''' </summary>
    Public Shared Function RicercaR7F(colonneElenco As String, colonneOrdinamento As String, fidImportRiscossione As String, CodicePartita As String) As DataTable
        Dim qry As String
        Dim dt As DataTable = Nothing

        qry = "  SELECT " & colonneElenco
        qry &= " FROM ENT_Riscossione_R7F_UlterioriBeneficiari "
        qry &= " WHERE 1=1 "

        qry &= "    AND fIDImportRiscossione=" & DB.fNum(fidImportRiscossione)
        qry &= "    AND CodicePartita=" & DB.fStr(CodicePartita)

        If colonneOrdinamento.Trim <> "" Then
            qry &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Same query shape as RicercaR7E, on the R7G table; each returned row can hold the twenty
    ''' ProgressivoRataN and ImportoRataN columns as well as TabellaRate, which keeps the same 340
    ''' characters as one text value.
    ''' </summary>
    Public Shared Function RicercaR7G(colonneElenco As String, colonneOrdinamento As String, fidImportRiscossione As String, CodicePartita As String) As DataTable
        Dim qry As String
        Dim dt As DataTable = Nothing

        qry = "  SELECT " & colonneElenco
        qry &= " FROM ENT_Riscossione_R7G_Rate "
        qry &= " WHERE 1=1 "

        qry &= "    AND fIDImportRiscossione=" & DB.fNum(fidImportRiscossione)
        qry &= "    AND CodicePartita=" & DB.fStr(CodicePartita)

        If colonneOrdinamento.Trim <> "" Then
            qry &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Searches R7A rows across all imports, with no fIDImportRiscossione filter. Each non-blank
    ''' filter adds one AND condition and blank ones are ignored, so with every filter blank all R7A
    ''' rows are returned; each filter argument must not be Nothing, since Trim is called on it.
    ''' </summary>
    Public Shared Function Ricerca(colonneElenco As String, colonneOrdinamento As String, filtroCodFiscalePiva As String, filtroCognome As String, filtroNome As String, filtroTipoUfficio As String, filtroCodiceUfficio As String, filtroAnnoRif As String, filtrocAnnoNumeroRuolo As String) As DataTable
        Dim qry As String
        Dim dt As DataTable = Nothing

        qry = "  SELECT " & colonneElenco
        qry &= " FROM ENT_Riscossione_R7A_AnagraficaDebitore "
        ' The LEFT JOIN keeps debtors whose DomicilioCodiceComuneValidatoAT has no match in
        ' GDT_comuni; their comdom columns come back as NULL, and colonneElenco may name comdom
        ' columns alongside the R7A ones.
        qry &= "        LEFT JOIN GDT_comuni comdom ON ENT_Riscossione_R7A_AnagraficaDebitore.DomicilioCodiceComuneValidatoAT = comdom.codice_catastale  "
        qry &= " WHERE 1=1 "

        ' CodiceFiscale, Cognome and Nome are matched as substrings: the filter is wrapped in % on
        ' both sides before DB.fStr, so filtroCognome 'ROSS' gives Cognome LIKE on the text %ROSS%
        ' and matches any surname containing ROSS. A % or _ typed by the user acts as a LIKE
        ' wildcard too.
        If filtroCodFiscalePiva.Trim <> "" Then qry &= " AND CodiceFiscale LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then qry &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then qry &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        ' TipoUfficio and CodiceUfficio are compared with = on the text, while AnnoRiferimento and
        ' AnnoNumeroRuolo go through DB.fNum like the numeric filters of RicercaR3A.
        If filtroTipoUfficio.Trim <> "" Then qry &= " AND TipoUfficio=" & DB.fStr(filtroTipoUfficio)
        If filtroCodiceUfficio.Trim <> "" Then qry &= " AND CodiceUfficio=" & DB.fStr(filtroCodiceUfficio)
        If filtroAnnoRif.Trim <> "" Then qry &= " AND AnnoRiferimento=" & DB.fNum(filtroAnnoRif)
        If filtrocAnnoNumeroRuolo.Trim <> "" Then qry &= " AND AnnoNumeroRuolo=" & DB.fNum(filtrocAnnoNumeroRuolo)

        If colonneOrdinamento.Trim <> "" Then
            qry &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Rebuilds all fourteen field lists. Each helper clears its list first, so calling this again
    ''' restores the definitions instead of appending a second copy, which would name the same
    ''' columns twice in every INSERT.
    ''' </summary>
    Public Sub InizializzaTracciati()
        'Tracciato Testo
        InizializzaTracciato_R3A_Testa()
        InizializzaTracciato_R5A_InizioRuolo()
        InizializzaTracciato_R5B_FrontespizioRuolo()
        InizializzaTracciato_R7A_AnagraficaDebitore()
        InizializzaTracciato_R7K_AnagraficaCointestato()
        InizializzaTracciato_R7B_AnagraficaUlterioreDestinatario()
        InizializzaTracciato_R7H_UlterioreRecordAnagrafico()
        InizializzaTracciato_R7C_DatiCartellaSpeciale()
        InizializzaTracciato_R7D_DatiCartella()
        InizializzaTracciato_R7E_Articolo()
        InizializzaTracciato_R7F_UlterioriBeneficiari()
        InizializzaTracciato_R7G_Rate()
        InizializzaTracciato_R5Z_FineRuolo()
        InizializzaTracciato_R3Z_Coda()
    End Sub

    ''' <summary>
    ''' Layout of the R3A line. Each entry gives a column name, a type, a start offset counted from
    ''' 0 and a width, and the entries chain: TipoRecord at 0 with width 3 ends where
    ''' CodiceEnteCreditore starts at 3, which with width 5 ends at 8, where CodiceAmbito starts.
    ''' Every field here is also a condition in ControllaFileNonImportato.
    ''' </summary>
    Public Sub InizializzaTracciato_R3A_Testa()
        Tracciato_RECORD_R3A_Testa.Clear()
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 3, 5))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 8, 3))
        ' IdentificativoFile (start 11, width 20, ending at 31) is stored whole and again split
        ' into IFSigla, IFCodiceEnteCreditore, IFCodiceAmbito, IFAnno and IFProgressivo: 11+3=14,
        ' 14+5=19, 19+3=22, 22+4=26, 26+5=31. Both the whole and the parts take part in the
        ' duplicate check.
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("IdentificativoFile", InfoFieldV2.Tipo.Alfanumerico, 11, 20))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("IFSigla", InfoFieldV2.Tipo.Alfanumerico, 11, 3))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("IFCodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 14, 5))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("IFCodiceAmbito", InfoFieldV2.Tipo.Numerico, 19, 3))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("IFAnno", InfoFieldV2.Tipo.Numerico, 22, 4))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("IFProgressivo", InfoFieldV2.Tipo.Numerico, 26, 5))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("DataCreazioneFile", InfoFieldV2.Tipo.DataAAAAMMGG, 31, 8))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("DataConsegnaRuoli", InfoFieldV2.Tipo.DataAAAAMMGG, 39, 8))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("CodiceDivisa", InfoFieldV2.Tipo.Alfanumerico, 47, 3))
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("Release", InfoFieldV2.Tipo.Alfanumerico, 50, 3))
        ' After Release ends at 53, positions 53 to 729 are not read; this field covers 730 to
        ' 749.
        Tracciato_RECORD_R3A_Testa.Add(New InfoFieldV2("IdentificativoFornitura", InfoFieldV2.Tipo.Alfanumerico, 730, 20))
    End Sub

    ''' <summary>
    ''' Layout of R5A. This and every later code except R3Z start with the same prefix: TipoRecord
    ''' (0, 3), ProgressivoRecord (3, 7), CodiceEnteCreditore (10, 5), CodiceAmbito (15, 3) and
    ''' AnnoNumeroRuolo (18, 10), ending at 28.
    ''' </summary>
    Public Sub InizializzaTracciato_R5A_InizioRuolo()
        Tracciato_RECORD_R5A_InizioRuolo.Clear()
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("SpecieRuolo", InfoFieldV2.Tipo.Numerico, 35, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("TipoIscrizione", InfoFieldV2.Tipo.Numerico, 36, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("FlagCartellazione", InfoFieldV2.Tipo.Numerico, 37, 1))
        ' TassoPercentuale is the only entry in any list declared NumericoIIDDD; how its five
        ' characters become a database value is decided inside InfoFieldV2.
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("TassoPercentuale", InfoFieldV2.Tipo.NumericoIIDDD, 38, 5))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("DataSottoscrizione", InfoFieldV2.Tipo.DataAAAAMMGG, 43, 8))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("FlagMaggiorazione", InfoFieldV2.Tipo.Alfanumerico, 51, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("CognomeResponsabileProcedimento", InfoFieldV2.Tipo.Alfanumerico, 52, 30))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("NomeResponsabileProcedimento", InfoFieldV2.Tipo.Alfanumerico, 82, 30))
        ' After NomeResponsabileProcedimento ends at 82+30=112, nothing is read until position
        ' 676.
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("FlagRuoloInfrarata", InfoFieldV2.Tipo.Alfanumerico, 676, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("CodiceConvenzione", InfoFieldV2.Tipo.Numerico, 677, 7))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("DataVariazioneConvenzione", InfoFieldV2.Tipo.DataAAAAMMGG, 684, 8))
        ' NumeroRataDataInoltroRiscossioni stores positions 692 to 727 as one value, and the eight
        ' entries after it split the same 36 characters into four groups of a 1-character
        ' NumeroRataN and an 8-character DataInoltroRiscossioniN: 4 x (1+8) = 36, ending at 728,
        ' where DataScadenzaPrimaRata starts.
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("NumeroRataDataInoltroRiscossioni", InfoFieldV2.Tipo.Numerico, 692, 36))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("NumeroRata1", InfoFieldV2.Tipo.Numerico, 692, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("DataInoltroRiscossioni1", InfoFieldV2.Tipo.DataAAAAMMGG, 693, 8))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("NumeroRata2", InfoFieldV2.Tipo.Numerico, 701, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("DataInoltroRiscossioni2", InfoFieldV2.Tipo.DataAAAAMMGG, 702, 8))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("NumeroRata3", InfoFieldV2.Tipo.Numerico, 710, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("DataInoltroRiscossioni3", InfoFieldV2.Tipo.DataAAAAMMGG, 711, 8))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("NumeroRata4", InfoFieldV2.Tipo.Numerico, 719, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("DataInoltroRiscossioni4", InfoFieldV2.Tipo.DataAAAAMMGG, 720, 8))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("DataScadenzaPrimaRata", InfoFieldV2.Tipo.DataAAAAMMGG, 728, 8))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("FlagEsclusioneAgosto", InfoFieldV2.Tipo.Numerico, 736, 1))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("CodiceAmbitoAvvisi", InfoFieldV2.Tipo.Numerico, 737, 3))
        Tracciato_RECORD_R5A_InizioRuolo.Add(New InfoFieldV2("AnnoNumeroRuoloAvvisi", InfoFieldV2.Tipo.Numerico, 740, 10))
    End Sub

    ''' <summary>
    ''' Layout of R5B: after the common prefix come office, year and entry codes, four 15-character
    ''' amounts from 51 to 111 (51 + 4 x 15 = 111), then budget and beneficiary codes; the last
    ''' field ends at 133.
    ''' </summary>
    Public Sub InizializzaTracciato_R5B_FrontespizioRuolo()
        Tracciato_RECORD_R5B_FrontespizioRuolo.Clear()
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("TipoEntrata", InfoFieldV2.Tipo.Alfanumerico, 39, 3))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 42, 4))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("NumeroRate", InfoFieldV2.Tipo.Numerico, 46, 2))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CadenzaRata", InfoFieldV2.Tipo.Alfanumerico, 48, 3))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("SommaImportoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 51, 15))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("SommaImportoAggioAnticipare", InfoFieldV2.Tipo.Numerico, 66, 15))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("SommaImportoAggio", InfoFieldV2.Tipo.Numerico, 81, 15))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("SommaImportoCarico", InfoFieldV2.Tipo.Numerico, 96, 15))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CompetenzaResidui", InfoFieldV2.Tipo.Alfanumerico, 111, 1))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("Capo", InfoFieldV2.Tipo.Numerico, 112, 2))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("Capitolo", InfoFieldV2.Tipo.Numerico, 114, 4))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("Articolo", InfoFieldV2.Tipo.Numerico, 118, 2))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CodiceEnteBeneficiario", InfoFieldV2.Tipo.Numerico, 120, 5))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("TipoUfficioBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 125, 1))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("CodiceUfficioBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 126, 6))
        Tracciato_RECORD_R5B_FrontespizioRuolo.Add(New InfoFieldV2("FlagAssoggettamentoIVA", InfoFieldV2.Tipo.Numerico, 132, 1))
    End Sub

    ''' <summary>
    ''' Layout of R7A, the list with the most overlapping entries. CodicePartita (start 39, width
    ''' 85, ending at 124) is stored whole and again under several alternative readings of the same
    ''' region, each prefixed CP. All readings are inserted for every R7A line, so each of those
    ''' columns receives whatever characters sit at its positions.
    ''' </summary>
    Public Sub InizializzaTracciato_R7A_AnagraficaDebitore()
        Tracciato_RECORD_R7A_AnagraficaDebitore.Clear()
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))

        ' CPErario reading: 39+3=42, 42+30=72, 72+52=124, covering exactly the span of
        ' CodicePartita.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPErarioTipoModello", InfoFieldV2.Tipo.Alfanumerico, 39, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPErarioIdentificativoPrenotazioneRuolo", InfoFieldV2.Tipo.Alfanumerico, 42, 30))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPErarioIdentificativoAtto", InfoFieldV2.Tipo.Alfanumerico, 72, 52))

        ' CPEntiNonTelematici reading: a 3-character type at 39 and a 12-character number at 42
        ' ending at 54; the TA000 to TA004 groups below are further readings of the region from 54
        ' onward.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTipologiaAtto", InfoFieldV2.Tipo.Alfanumerico, 39, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciNumeroPartita", InfoFieldV2.Tipo.Alfanumerico, 42, 12))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciIdentificativoAtto", InfoFieldV2.Tipo.Alfanumerico, 54, 124))

        ' TA000 group: a 14-character CodicePartita at 54 and a 3-character identifier at 72, then
        ' the CIC01 to CIC05 alternatives, all starting at 75 or later. CIC01 chains 75+2=77,
        ' 77+12=89, 89+8=97, 97+20=117, 117+7=124.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 54, 14))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CodiceIdentificativo", InfoFieldV2.Tipo.Alfanumerico, 72, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC01TipoCodiceAtto", InfoFieldV2.Tipo.Alfanumerico, 75, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC01EstremoAtto", InfoFieldV2.Tipo.Alfanumerico, 77, 12))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC01DataAtto", InfoFieldV2.Tipo.Alfanumerico, 89, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC01AltroIdentificativo", InfoFieldV2.Tipo.Alfanumerico, 97, 20))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC01DataNotificaAtto", InfoFieldV2.Tipo.Alfanumerico, 117, 7))

        ' CIC02 reads 75+11=86 and 86+15=101; CIC03 below is a single 10-character field at 75.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC02Titolo", InfoFieldV2.Tipo.Alfanumerico, 75, 11))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC02Descrizione", InfoFieldV2.Tipo.Alfanumerico, 86, 15))

        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC03Matricola", InfoFieldV2.Tipo.Alfanumerico, 75, 10))

        ' CIC04 chains 75+3=78, 78+2=80, 80+9=89, 89+8=97; CIC05 then reuses 97 to 116, the same
        ' span as CIC01AltroIdentificativo.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC04Titolo", InfoFieldV2.Tipo.Alfanumerico, 75, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC04SiglaAutomobilistica", InfoFieldV2.Tipo.Alfanumerico, 78, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC04EstremoAtto", InfoFieldV2.Tipo.Alfanumerico, 80, 9))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC04DataAtto", InfoFieldV2.Tipo.Alfanumerico, 89, 8))

        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA000CIC05AltroIdentificativo", InfoFieldV2.Tipo.Alfanumerico, 97, 20))
        ' TA001 to TA004 each re-read from 54, with a 2-character CodiceTipoAtto first. TA001
        ' chains 54+2=56, 56+8=64, 64+12=76, 76+8=84, 84+12=96, 96+28=124; TA002 ends at 76+48=124
        ' and TA003 at 56+68=124, so each of these ends where CodicePartita ends.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA001CodiceTipoAtto", InfoFieldV2.Tipo.Alfanumerico, 54, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA001DataAtto", InfoFieldV2.Tipo.Alfanumerico, 56, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA001EstremiAtto", InfoFieldV2.Tipo.Alfanumerico, 64, 12))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA001DataNotificaAtto", InfoFieldV2.Tipo.Alfanumerico, 76, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA001UlterioreIdentificativoAtto", InfoFieldV2.Tipo.Alfanumerico, 84, 12))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA001MotivazioneIscrizioneRuolo", InfoFieldV2.Tipo.Alfanumerico, 96, 28))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA002CodiceTipoAtto", InfoFieldV2.Tipo.Alfanumerico, 54, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA002DataAtto", InfoFieldV2.Tipo.Alfanumerico, 56, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA002EstremiAtto", InfoFieldV2.Tipo.Alfanumerico, 64, 12))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA002MotivazioneIscrizioneRuolo", InfoFieldV2.Tipo.Alfanumerico, 76, 48))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA003CodiceTipoAtto", InfoFieldV2.Tipo.Alfanumerico, 54, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA003MotivazioneIscrizioneRuolo", InfoFieldV2.Tipo.Alfanumerico, 56, 68))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CPEntiNonTelematiciTA004CodiceTipoAtto", InfoFieldV2.Tipo.Alfanumerico, 54, 2))

        ' Fixed part after CodicePartita. CodiceFiscale and PartitaIVA are the only R7A entries
        ' built with a fifth constructor argument, False; the same argument appears on the
        ' CodiceFiscale, PartitaIVA and related tax-code entries of R7K, R7B and R7H.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 124, 16, False))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DataNotificaAtto", InfoFieldV2.Tipo.DataAAAAMMGG, 140, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("FlagDefunto", InfoFieldV2.Tipo.Numerico, 148, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DataInsinuazioneFallimento", InfoFieldV2.Tipo.DataAAAAMMGG, 149, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Numerico, 157, 11, False))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("Reparto", InfoFieldV2.Tipo.Alfanumerico, 168, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodiceUfficioMandante", InfoFieldV2.Tipo.Alfanumerico, 170, 7))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("NaturaGiuridicaIntestatario", InfoFieldV2.Tipo.Numerico, 177, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("PresenzaUlterioriDatiAnagrafici", InfoFieldV2.Tipo.Alfanumerico, 178, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("Coobbligati", InfoFieldV2.Tipo.Alfanumerico, 179, 1))
        ' Positions 180 to 194 are not read; Cognome and Nome then run 195+24=219 and 219+20=239.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 195, 24))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 219, 20))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 239, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAAMMGG, 240, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodiceComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 248, 4))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SiglaProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 252, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 254, 76))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioIndirizzoValidatoAT", InfoFieldV2.Tipo.Alfanumerico, 330, 35))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioCAPValidatoAT", InfoFieldV2.Tipo.Alfanumerico, 378, 5))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioProvinciaValidatoAT", InfoFieldV2.Tipo.Alfanumerico, 383, 2))
        ' This is the column Ricerca joins to GDT_comuni.codice_catastale; after it ends at 389,
        ' nothing is read until DataValiditaDomicilioFiscale at 410.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioCodiceComuneValidatoAT", InfoFieldV2.Tipo.Alfanumerico, 385, 4))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DataValiditaDomicilioFiscale", InfoFieldV2.Tipo.DataAAAAMMGG, 410, 8))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioIndirizzoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 418, 35))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioNumeroCivicoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 453, 5))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioLetteraNumeroCivicoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 458, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioKMEnteCreditore", InfoFieldV2.Tipo.Numerico, 460, 6))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioCAPEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 466, 5))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioProvinciaEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 471, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioCodiceComuneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 473, 4))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("DomicilioFrazioneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 477, 21))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("FlagCongruenza", InfoFieldV2.Tipo.Numerico, 498, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 499, 35))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataNumeroCivico", InfoFieldV2.Tipo.Alfanumerico, 534, 5))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataLettera", InfoFieldV2.Tipo.Alfanumerico, 539, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataKM", InfoFieldV2.Tipo.Numerico, 541, 6))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataCAP", InfoFieldV2.Tipo.Alfanumerico, 547, 5))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataProvincia", InfoFieldV2.Tipo.Alfanumerico, 552, 2))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataCodiceComune", InfoFieldV2.Tipo.Alfanumerico, 554, 4))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("SocietaCollegataFrazione", InfoFieldV2.Tipo.Alfanumerico, 558, 21))
        ' After SocietaCollegataFrazione ends at 558+21=579, positions 579 to 661 are not read;
        ' the extra address data then chains 662+3=665, 665+3=668, 668+3=671, 671+4=675,
        ' 675+60=735, and the last field closes at 740+10=750.
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("UlterioreDatiDomicilioPalazziona", InfoFieldV2.Tipo.Alfanumerico, 662, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("UlterioreDatiDomicilioScala", InfoFieldV2.Tipo.Alfanumerico, 665, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("UlterioreDatiDomicilioPiano", InfoFieldV2.Tipo.Alfanumerico, 668, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("UlterioreDatiDomicilioInterno", InfoFieldV2.Tipo.Alfanumerico, 671, 4))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("UlterioreDatiDomicilioPresso", InfoFieldV2.Tipo.Alfanumerico, 675, 60))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("FlagPresenzaRecordR7H", InfoFieldV2.Tipo.Alfanumerico, 735, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("FlagPartitaTrasferitaInfrarata", InfoFieldV2.Tipo.Alfanumerico, 736, 1))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("CodiceAmbitoAvviso", InfoFieldV2.Tipo.Numerico, 737, 3))
        Tracciato_RECORD_R7A_AnagraficaDebitore.Add(New InfoFieldV2("AnnoNumeroRuoloAvviso", InfoFieldV2.Tipo.Numerico, 740, 10))
    End Sub

    ''' <summary>
    ''' Layout of R7K, which uses the R7A positions for its fields but keeps only the CPErario-style
    ''' reading of CodicePartita (39+3=42, 42+30=72, 72+52=124) and shorter names for the address
    ''' columns. Nothing is read between 579 and 737.
    ''' </summary>
    Public Sub InizializzaTracciato_R7K_AnagraficaCointestato()
        Tracciato_RECORD_R7K_AnagraficaCointestato.Clear()
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Numerico, 29, 6))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))

        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CPTipoModello", InfoFieldV2.Tipo.Alfanumerico, 39, 3))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CPIdentificativoPrenotazioneRuolo", InfoFieldV2.Tipo.Alfanumerico, 42, 30))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CPIDentificativoAtto", InfoFieldV2.Tipo.Alfanumerico, 72, 52))

        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 124, 16, False))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("DataNotificaAtto", InfoFieldV2.Tipo.DataAAAAMMGG, 140, 8))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("FlagDefunto", InfoFieldV2.Tipo.Numerico, 148, 1))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("DataInsinuazioneFallimento", InfoFieldV2.Tipo.DataAAAAMMGG, 149, 8))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 157, 11, False))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("Reparto", InfoFieldV2.Tipo.Alfanumerico, 168, 2))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceUfficioMandante", InfoFieldV2.Tipo.Alfanumerico, 170, 7))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("NaturaGiuridicaIntestatario", InfoFieldV2.Tipo.Numerico, 177, 1))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("UlterioriDatiAnagrafici", InfoFieldV2.Tipo.Alfanumerico, 178, 1))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("Coobbligati", InfoFieldV2.Tipo.Alfanumerico, 179, 1))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 195, 24))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 219, 20))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 239, 1))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAAMMGG, 240, 8))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 248, 4))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 252, 2))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 254, 76))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("IndirizzoValidatoAT", InfoFieldV2.Tipo.Alfanumerico, 330, 35))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CapValidatoAT", InfoFieldV2.Tipo.Alfanumerico, 378, 5))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("ProvinciaValidatoAT", InfoFieldV2.Tipo.Alfanumerico, 383, 2))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceComuneAT", InfoFieldV2.Tipo.Alfanumerico, 385, 4))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("DataValiditaDomicilioFiscale", InfoFieldV2.Tipo.DataAAAAMMGG, 410, 8))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("IndirizzoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 418, 35))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("NumeroCivicoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 453, 5))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("LetteraNumeroCivicoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 458, 2))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("KmEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 460, 6))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CapEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 466, 5))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("ProvinciaEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 471, 2))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceComuneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 473, 4))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("FrazioneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 477, 21))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("FlagCongruenza", InfoFieldV2.Tipo.Numerico, 498, 1))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 499, 35))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataNumeroCivico", InfoFieldV2.Tipo.Alfanumerico, 534, 5))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataLettera", InfoFieldV2.Tipo.Alfanumerico, 539, 2))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataKm", InfoFieldV2.Tipo.Numerico, 541, 6))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataCapEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 547, 5))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataProvinciaEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 552, 2))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataCodiceComuneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 554, 4))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("SocietaCollegataFrazioneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 558, 21))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("CodiceAmbitoAvviso", InfoFieldV2.Tipo.Numerico, 737, 3))
        Tracciato_RECORD_R7K_AnagraficaCointestato.Add(New InfoFieldV2("AnnoNumeroRuoloAvviso", InfoFieldV2.Tipo.Numerico, 740, 10))
    End Sub

    ''' <summary>
    ''' Layout of R7B, whose fields after CodicePartita sit at other positions than in R7A: two
    ''' 16-character tax codes at 124 and 140, PartitaIVA at 156, Cognome at 167 (167+24=191) and
    ''' the address block from 226. Position 35 is stored as AnnoImposta instead of AnnoRiferimento,
    ''' so this table has a different column name for that year.
    ''' </summary>
    Public Sub InizializzaTracciato_R7B_AnagraficaUlterioreDestinatario()
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Clear()
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("AnnoImposta", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceFiscaleIntestatarioCoobbligato", InfoFieldV2.Tipo.Alfanumerico, 124, 16, False))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceFiscaleUlterioreDestinatario", InfoFieldV2.Tipo.Alfanumerico, 140, 16, False))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 156, 11, False))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 167, 24))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 191, 20))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 211, 1))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAAMMGG, 212, 8))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 220, 2))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 222, 4))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("IndirizzoAT", InfoFieldV2.Tipo.Alfanumerico, 226, 35))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CAPAT", InfoFieldV2.Tipo.Alfanumerico, 274, 5))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("ProvinciaAT", InfoFieldV2.Tipo.Alfanumerico, 279, 2))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceComuneAT", InfoFieldV2.Tipo.Alfanumerico, 281, 4))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("DataValiditaDomicilioFiscale", InfoFieldV2.Tipo.DataAAAAMMGG, 306, 8))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("IndirizzoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 314, 35))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("NumeroCivicoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 349, 5))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("LetteraEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 354, 2))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("KmEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 356, 6))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CAPEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 362, 5))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("ProvinciaEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 367, 2))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("CodiceComuneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 369, 4))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("FrazioneEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 373, 21))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("FlagCongruenza", InfoFieldV2.Tipo.Numerico, 394, 1))
        ' Positions 395 to 735 are not read; the building details chain 736+3=739, 739+3=742,
        ' 742+3=745, 745+4=749, and FlagPresenzaRecordR7H takes position 749, the last one any
        ' list reads.
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("Palazzina", InfoFieldV2.Tipo.Alfanumerico, 736, 3))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("Scala", InfoFieldV2.Tipo.Alfanumerico, 739, 3))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("Piano", InfoFieldV2.Tipo.Alfanumerico, 742, 3))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("Interno", InfoFieldV2.Tipo.Alfanumerico, 745, 4))
        Tracciato_RECORD_R7B_AnagraficaUlterioreDestinatario.Add(New InfoFieldV2("FlagPresenzaRecordR7H", InfoFieldV2.Tipo.Alfanumerico, 749, 1))
    End Sub

    ''' <summary>
    ''' Layout of R7H: after the common prefix and CodicePartita it carries a second 16-character
    ''' tax code, CodiceFiscaleComunicato at 141, built without the fifth argument used on
    ''' CodiceFiscale, then 50- and 40-character name fields (157+50=207, 207+40=247) and an address
    ''' whose last field ends at 410+21=431.
    ''' </summary>
    Public Sub InizializzaTracciato_R7H_UlterioreRecordAnagrafico()
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Clear()
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 124, 16, False))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("NaturaGiuridicaIntestatario", InfoFieldV2.Tipo.Numerico, 140, 1))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodiceFiscaleComunicato", InfoFieldV2.Tipo.Alfanumerico, 141, 16))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 157, 50))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 207, 40))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 247, 1))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAAMMGG, 248, 8))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodiceComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 256, 4))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 260, 2))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 262, 76))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("IndirizzoNotificaEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 338, 35))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("NumeroCivicoEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 373, 5))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("LetteraEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 378, 2))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("KmEnteCreditore", InfoFieldV2.Tipo.Numerico, 380, 6))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("NumeroPalazzina", InfoFieldV2.Tipo.Alfanumerico, 386, 3))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("NumeroScala", InfoFieldV2.Tipo.Alfanumerico, 389, 3))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("NumeroPiano", InfoFieldV2.Tipo.Alfanumerico, 392, 3))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("NumeroInterno", InfoFieldV2.Tipo.Alfanumerico, 395, 4))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CAPEnteCreditore", InfoFieldV2.Tipo.Alfanumerico, 399, 5))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("Provincia", InfoFieldV2.Tipo.Alfanumerico, 404, 2))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("CodiceComune", InfoFieldV2.Tipo.Alfanumerico, 406, 4))
        Tracciato_RECORD_R7H_UlterioreRecordAnagrafico.Add(New InfoFieldV2("Frazione", InfoFieldV2.Tipo.Alfanumerico, 410, 21))
    End Sub

    ''' <summary>
    ''' Layout of R7C: ParteSpeciale keeps 600 characters as one text value, 124+600=724, followed
    ''' by a 3-character TipoEntrata ending at 727.
    ''' </summary>
    Public Sub InizializzaTracciato_R7C_DatiCartellaSpeciale()
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Clear()
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("ParteSpeciale", InfoFieldV2.Tipo.Alfanumerico, 124, 600))
        Tracciato_RECORD_R7C_DatiCartellaSpeciale.Add(New InfoFieldV2("TipoEntrata", InfoFieldV2.Tipo.Alfanumerico, 724, 3))
    End Sub

    ''' <summary>
    ''' Layout of R7D. CampoCartella (start 184, width 9, ending at 193) is stored whole and also as
    ''' CCDataScadenzaPrivilegio (184+8=192) plus CCStatoRicorso (192+1=193). Descrizione2 and
    ''' Descrizione3 take the last 150 positions, 600+75=675 and 675+75=750.
    ''' </summary>
    Public Sub InizializzaTracciato_R7D_DatiCartella()
        Tracciato_RECORD_R7D_DatiCartella.Clear()
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Alfanumerico, 35, 4))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("Descrizione", InfoFieldV2.Tipo.Alfanumerico, 124, 60))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("CampoCartella", InfoFieldV2.Tipo.Alfanumerico, 184, 9))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("CCDataScadenzaPrivilegio", InfoFieldV2.Tipo.DataAAAAMMGG, 184, 8))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("CCStatoRicorso", InfoFieldV2.Tipo.Alfanumerico, 192, 1))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("DescrizioneBilinguismo", InfoFieldV2.Tipo.Alfanumerico, 193, 60))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("Descrizione2", InfoFieldV2.Tipo.Alfanumerico, 600, 75))
        Tracciato_RECORD_R7D_DatiCartella.Add(New InfoFieldV2("Descrizione3", InfoFieldV2.Tipo.Alfanumerico, 675, 75))
    End Sub

    ''' <summary>
    ''' Layout of R7E: after the common prefix come entry codes, six 15-character amounts from 141
    ''' to 231 (141 + 6 x 15 = 231), beneficiary codes up to 243, four more amounts up to 303 (243 +
    ''' 4 x 15 = 303), budget codes, flags and two 75-character descriptions from 320 to 470. After
    ''' an unread span from 475 to 658 come a sign, a further description and
    ''' ImportoCaricoOriginario ending at 735+15=750.
    ''' </summary>
    Public Sub InizializzaTracciato_R7E_Articolo()
        Tracciato_RECORD_R7E_Articolo.Clear()
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Alfanumerico, 35, 4))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("TipoEntrata", InfoFieldV2.Tipo.Alfanumerico, 124, 3))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ProgressivoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 127, 3))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 130, 4))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("TipoCodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 134, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("NumeroRate", InfoFieldV2.Tipo.Numerico, 135, 2))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CadenzaRata", InfoFieldV2.Tipo.Alfanumerico, 137, 3))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CompetenzaResidui", InfoFieldV2.Tipo.Alfanumerico, 140, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 141, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoAggioAnticipare", InfoFieldV2.Tipo.Numerico, 156, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoAggio", InfoFieldV2.Tipo.Numerico, 171, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoArrotondamento", InfoFieldV2.Tipo.Numerico, 186, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoCarico", InfoFieldV2.Tipo.Numerico, 201, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("TettoSommeAggiuntive", InfoFieldV2.Tipo.Numerico, 216, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CodiceEnteBeneficiario", InfoFieldV2.Tipo.Numerico, 231, 5))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("TipoUfficioBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 236, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("CodiceUfficioBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 237, 6))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoArticoloRuoloBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 243, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoCaricoBeneficiario", InfoFieldV2.Tipo.Numerico, 258, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoAggioAnticipareBeneficiario", InfoFieldV2.Tipo.Numerico, 273, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoAggioBeneficiario", InfoFieldV2.Tipo.Numerico, 288, 15))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("Capo", InfoFieldV2.Tipo.Numerico, 303, 2))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("Capitolo", InfoFieldV2.Tipo.Numerico, 305, 4))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("Articolo", InfoFieldV2.Tipo.Numerico, 309, 2))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("FlagUlterioriBeneficiari", InfoFieldV2.Tipo.Numerico, 311, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("FlagRate", InfoFieldV2.Tipo.Numerico, 312, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("TipoVersamento", InfoFieldV2.Tipo.Alfanumerico, 313, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("PeriodoRiferimento", InfoFieldV2.Tipo.Numerico, 314, 6))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("DescrizioneArticolo", InfoFieldV2.Tipo.Alfanumerico, 320, 75))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("DescrizioneArticoloBilinguismo", InfoFieldV2.Tipo.Alfanumerico, 395, 75))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("AnnoVetusta", InfoFieldV2.Tipo.Alfanumerico, 470, 4))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("FlagRegimeSanzionatorio", InfoFieldV2.Tipo.Alfanumerico, 474, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("SegnoImportoArrotondamento", InfoFieldV2.Tipo.Alfanumerico, 659, 1))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("DescrizioneArticoloUlteriore", InfoFieldV2.Tipo.Alfanumerico, 660, 75))
        Tracciato_RECORD_R7E_Articolo.Add(New InfoFieldV2("ImportoCaricoOriginario", InfoFieldV2.Tipo.Numerico, 735, 15))
    End Sub

    ''' <summary>
    ''' Layout of R7F: TipoEntrata, ProgressivoArticoloRuolo and CodiceEntrata sit at 124, 127 and
    ''' 130 exactly as in R7E and R7G, followed by the further beneficiary's codes and amounts; the
    ''' last field ends at 199+15=214.
    ''' </summary>
    Public Sub InizializzaTracciato_R7F_UlterioriBeneficiari()
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Clear()
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("TipoEntrata", InfoFieldV2.Tipo.Alfanumerico, 124, 3))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("ProgressivoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 127, 3))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("CodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 130, 4))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("CodiceUlterioreEnteBeneficiario", InfoFieldV2.Tipo.Numerico, 134, 5))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("TipoUfficioUlterioreBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 139, 1))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("CodiceUfficioUlterioreBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 140, 6))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("ImportoArticoloRuoloUlterioreBeneficiario", InfoFieldV2.Tipo.Numerico, 146, 15))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("ImportoCaricoUlterioreBeneficiario", InfoFieldV2.Tipo.Numerico, 161, 15))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("Capo", InfoFieldV2.Tipo.Numerico, 176, 2))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("Capitolo", InfoFieldV2.Tipo.Numerico, 178, 4))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("Articolo", InfoFieldV2.Tipo.Numerico, 182, 2))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("ImportoAggioAnticipareUlterioreBeneficiario", InfoFieldV2.Tipo.Numerico, 184, 15))
        Tracciato_RECORD_R7F_UlterioriBeneficiari.Add(New InfoFieldV2("ImportoAggioUlterioreBeneficiario", InfoFieldV2.Tipo.Numerico, 199, 15))
    End Sub

    ''' <summary>
    ''' Layout of R7G; the common prefix, CodicePartita and positions 124 to 133 are read exactly as
    ''' in R7E and R7F.
    ''' </summary>
    Public Sub InizializzaTracciato_R7G_Rate()
        Tracciato_RECORD_R7G_Rate.Clear()
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 39, 85))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("TipoEntrata", InfoFieldV2.Tipo.Alfanumerico, 124, 3))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 127, 3))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("CodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 130, 4))
        ' TabellaRate keeps positions 134 to 473 as one text value, and the forty entries after it
        ' split the same 340 characters into twenty pairs of a 2-character ProgressivoRataN and a
        ' 15-character ImportoRataN: 20 x (2+15) = 340. Pair n starts at 134 + 17 x (n - 1), so
        ' pair 3 starts at 134+34=168, and pair 20 ends at 457+2+15=474.
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("TabellaRate", InfoFieldV2.Tipo.Alfanumerico, 134, 340))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata1", InfoFieldV2.Tipo.Numerico, 134, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata1", InfoFieldV2.Tipo.Numerico, 136, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata2", InfoFieldV2.Tipo.Numerico, 151, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata2", InfoFieldV2.Tipo.Numerico, 153, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata3", InfoFieldV2.Tipo.Numerico, 168, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata3", InfoFieldV2.Tipo.Numerico, 170, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata4", InfoFieldV2.Tipo.Numerico, 185, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata4", InfoFieldV2.Tipo.Numerico, 187, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata5", InfoFieldV2.Tipo.Numerico, 202, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata5", InfoFieldV2.Tipo.Numerico, 204, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata6", InfoFieldV2.Tipo.Numerico, 219, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata6", InfoFieldV2.Tipo.Numerico, 221, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata7", InfoFieldV2.Tipo.Numerico, 236, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata7", InfoFieldV2.Tipo.Numerico, 238, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata8", InfoFieldV2.Tipo.Numerico, 253, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata8", InfoFieldV2.Tipo.Numerico, 255, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata9", InfoFieldV2.Tipo.Numerico, 270, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata9", InfoFieldV2.Tipo.Numerico, 272, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata10", InfoFieldV2.Tipo.Numerico, 287, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata10", InfoFieldV2.Tipo.Numerico, 289, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata11", InfoFieldV2.Tipo.Numerico, 304, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata11", InfoFieldV2.Tipo.Numerico, 306, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata12", InfoFieldV2.Tipo.Numerico, 321, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata12", InfoFieldV2.Tipo.Numerico, 323, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata13", InfoFieldV2.Tipo.Numerico, 338, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata13", InfoFieldV2.Tipo.Numerico, 340, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata14", InfoFieldV2.Tipo.Numerico, 355, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata14", InfoFieldV2.Tipo.Numerico, 357, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata15", InfoFieldV2.Tipo.Numerico, 372, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata15", InfoFieldV2.Tipo.Numerico, 374, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata16", InfoFieldV2.Tipo.Numerico, 389, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata16", InfoFieldV2.Tipo.Numerico, 391, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata17", InfoFieldV2.Tipo.Numerico, 406, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata17", InfoFieldV2.Tipo.Numerico, 408, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata18", InfoFieldV2.Tipo.Numerico, 423, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata18", InfoFieldV2.Tipo.Numerico, 425, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata19", InfoFieldV2.Tipo.Numerico, 440, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata19", InfoFieldV2.Tipo.Numerico, 442, 15))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ProgressivoRata20", InfoFieldV2.Tipo.Numerico, 457, 2))
        Tracciato_RECORD_R7G_Rate.Add(New InfoFieldV2("ImportoRata20", InfoFieldV2.Tipo.Numerico, 459, 15))
    End Sub

    ''' <summary>
    ''' Layout of R5Z: nine 7-character record counters from 28 to 91 (28 + 9 x 7 = 91) and nine
    ''' 15-character totals from 91 to 226 (91 + 9 x 15 = 226), then a sign and two more counters in
    ''' the last 15 positions: 735+1=736, 736+7=743, 743+7=750.
    ''' </summary>
    Public Sub InizializzaTracciato_R5Z_FineRuolo()
        Tracciato_RECORD_R5Z_FineRuolo.Clear()
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 10, 5))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 15, 3))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordFrontespizioRuolo", InfoFieldV2.Tipo.Numerico, 28, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordAnagraficaDebitore", InfoFieldV2.Tipo.Numerico, 35, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordDatiAnagraficiUlterioreDestinatario", InfoFieldV2.Tipo.Numerico, 42, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordDatiCartellaSpeciale", InfoFieldV2.Tipo.Numerico, 49, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordDatiPerCartella", InfoFieldV2.Tipo.Numerico, 56, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordArticolo", InfoFieldV2.Tipo.Numerico, 63, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordUlterioriBeneficiari", InfoFieldV2.Tipo.Numerico, 70, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordRate", InfoFieldV2.Tipo.Numerico, 77, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordRuolo", InfoFieldV2.Tipo.Numerico, 84, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleCapitaleRuolo", InfoFieldV2.Tipo.Numerico, 91, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleSanzioniRuolo", InfoFieldV2.Tipo.Numerico, 106, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleInteressiRuolo", InfoFieldV2.Tipo.Numerico, 121, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleAltriImportiRuolo", InfoFieldV2.Tipo.Numerico, 136, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleAggioAnticipareRuolo", InfoFieldV2.Tipo.Numerico, 151, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleAggioRuolo", InfoFieldV2.Tipo.Numerico, 166, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("ImportoIvaRivalsa", InfoFieldV2.Tipo.Numerico, 181, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleArrotondamentoRuolo", InfoFieldV2.Tipo.Numerico, 196, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("TotaleCaricoRuolo", InfoFieldV2.Tipo.Numerico, 211, 15))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("SegnoTotaleArrotondamento", InfoFieldV2.Tipo.Alfanumerico, 735, 1))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordUlterioreRecordAnagrafico", InfoFieldV2.Tipo.Numerico, 736, 7))
        Tracciato_RECORD_R5Z_FineRuolo.Add(New InfoFieldV2("NumeroRecordAnagraficaCointestato", InfoFieldV2.Tipo.Alfanumerico, 743, 7))
    End Sub

    ''' <summary>
    ''' Layout of R3Z, whose fields are also the R3Z conditions in ControllaFileNonImportato.
    ''' Positions 0 to 49 use the same offsets as the first R3A fields, without the IF split,
    ''' followed by eleven 7-character counters up to 127 (50 + 11 x 7 = 127), eight 15-character
    ''' totals up to 247 (127 + 8 x 15 = 247) and the same sign-and-counter tail as R5Z at 735 to
    ''' 749.
    ''' </summary>
    Public Sub InizializzaTracciato_R3Z_Coda()
        Tracciato_RECORD_R3Z_Coda.Clear()
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 3, 5))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 8, 3))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("IdentificativoFile", InfoFieldV2.Tipo.Alfanumerico, 11, 20))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("DataCreazioneFile", InfoFieldV2.Tipo.DataAAAAMMGG, 31, 8))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("DataConsegnaRuoloAgenteRiscossione", InfoFieldV2.Tipo.DataAAAAMMGG, 39, 8))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("CodiceDivisaOperazione", InfoFieldV2.Tipo.Alfanumerico, 47, 3))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordInizioRuolo", InfoFieldV2.Tipo.Numerico, 50, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordFrontespizioRuolo", InfoFieldV2.Tipo.Numerico, 57, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordAnagraficaDebitore", InfoFieldV2.Tipo.Numerico, 64, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordDatiAnagraficiUlterioreDebitore", InfoFieldV2.Tipo.Numerico, 71, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordDatiCartellaSpeciale", InfoFieldV2.Tipo.Numerico, 78, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordDatiCartella", InfoFieldV2.Tipo.Numerico, 85, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordArticolo", InfoFieldV2.Tipo.Numerico, 92, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordUlterioriBeneficiari", InfoFieldV2.Tipo.Numerico, 99, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordRate", InfoFieldV2.Tipo.Numerico, 106, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordFineRuolo", InfoFieldV2.Tipo.Numerico, 113, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleRecord", InfoFieldV2.Tipo.Numerico, 120, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleCapitale", InfoFieldV2.Tipo.Numerico, 127, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleSansioni", InfoFieldV2.Tipo.Numerico, 142, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleInteressi", InfoFieldV2.Tipo.Numerico, 157, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleAltriImporti", InfoFieldV2.Tipo.Numerico, 172, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleAggioAnticipare", InfoFieldV2.Tipo.Numerico, 187, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleAggio", InfoFieldV2.Tipo.Numerico, 202, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleArrotondamento", InfoFieldV2.Tipo.Numerico, 217, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("TotaleCarico", InfoFieldV2.Tipo.Numerico, 232, 15))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("SegnoTotaleArrotondamento", InfoFieldV2.Tipo.Alfanumerico, 735, 1))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordUlterioreRecordAnagrafico", InfoFieldV2.Tipo.Numerico, 736, 7))
        Tracciato_RECORD_R3Z_Coda.Add(New InfoFieldV2("NumeroRecordAnagraficaCointestato", InfoFieldV2.Tipo.Numerico, 743, 7))
    End Sub
End Class
