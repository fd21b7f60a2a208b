' Loads fixed-width collection flow files into the ENT_Riscossione tables and runs the searches
' over them. The constructor fills nine field layouts, one per record type FR0 to FR9 except FR6.
' During import, SettaTracciato picks a layout, a target table and a key column from the first
' three characters of each line. EseguiImport then turns each recognised line into an INSERT
' inside one transaction, and every row points to a new ENT_RiscossioneImport row through
' fIDImportRiscossione. EseguiImport does no duplicate check of its own, so callers run
' ControllaFile first: it reads the file's first and last lines through the FR0 and FR9 layouts
' and looks for an earlier import whose stored header and tail match. The Shared search and delete
' methods need no instance, and they build their SQL by concatenation starting from WHERE 1=1 so
' each optional filter can append its own AND.
Imports System.IO
Imports System.Text
Imports GENERIC
Imports OrmDb.ExportDati

''' <summary>
''' An instance owns the nine layout lists, which the constructor builds once. The duplicate check
''' reads only the FR0 and FR9 lists, while the import reaches all nine through SettaTracciato; the
''' Shared methods never touch them.
''' </summary>
Public Class RiscossioneStato

#Region "ENUM"
    ''' <summary>
    ''' Result of ControllaFile, which derives it from the Boolean and any exception of
    ''' ControllaFileNonImportato.
    ''' </summary>
    Enum StatoControllo
        ''' <summary>
        ''' No earlier import matches both the header and the tail, so the file may be imported.
        ''' </summary>
        Ok
        ''' <summary>
        ''' An earlier import matches both header and tail; ControllaFile's IDImport then holds that
        ''' import's fIDImportRiscossione.
        ''' </summary>
        Importato
        ''' <summary>
        ''' Reading the file, building the comparison or running the query threw, so nothing can be
        ''' said about duplicates.
        ''' </summary>
        FileNonImportabile
    End Enum

    ''' <summary>
    ''' Selects the WHERE clause that RicercaFR2 and RicercaFR3 start with; the explicit values 0 to
    ''' 3 let callers pass the choice around as a plain integer.
    ''' </summary>
    Enum TipoRicercaDettagli
        ''' <summary>
        ''' Partial LIKE match on CodiceFiscale: '%value%' finds the code anywhere in the column.
        ''' </summary>
        CodiceFiscale = 0

        ''' <summary>
        ''' Exact match on IdentifiativoPartita, with an empty filter replaced by -1.
        ''' </summary>
        IdentificativoPartita = 1

        ''' <summary>
        ''' Either of the two conditions above joined by OR, so a row qualifies through its fiscal
        ''' code or its partita.
        ''' </summary>
        CodiceFiscaleIdentificativoPartita = 2

        ''' <summary>
        ''' Starts the clause with 1=1 so that only the optional AnnoNumeroRuolo filter restricts
        ''' the rows.
        ''' </summary>
        Nessuno = 3
    End Enum

#End Region

#Region "COSTANTI"

    ''' <summary>
    ''' Zero-based position where every layout below places the three-character TipoRecord field;
    ''' EseguiImport writes the literal 0 in its Substring call instead of using this constant.
    ''' </summary>
    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 0

#End Region

#Region "EVENTI"

    ''' <summary>
    ''' Handlers receive the progress text together with the path of the file, so one handler can
    ''' tell apart messages from several imports.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)

    ''' <summary>
    ''' Raised synchronously by EseguiImport, once before the first line and once per line read;
    ''' with no handler attached, RaiseEvent does nothing.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

#End Region

#Region "VARIABILI"
    ''' <summary>
    ''' Field layouts, one list of InfoFieldV2 per record type; each entry's Nome is used verbatim
    ''' as a column name in the generated SQL, so it must match the column of the target table
    ''' exactly as spelled.
    ''' </summary>
    Private Tracciato_RECORD_FR0_Testa As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_FR1_AvvisiCartelle As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_FR2_Provvedimenti As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_FR3_Articolo As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_FR4_Riversamenti As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_FR5_Quietanze As New List(Of InfoFieldV2)
    ''' <summary>
    ''' The FR7 list is filled by InizializzaTracciato_FR7_RichiesteAnnullamento and selected by
    ''' SettaTracciato for code FR7.
    ''' </summary>
    Private Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_FR8_MovimentazionePartite As New List(Of InfoFieldV2)
    ''' <summary>
    ''' The FR0 header and this FR9 tail layout also feed the duplicate check, so changing their
    ''' fields changes which stored imports count as the same file.
    ''' </summary>
    Private Tracciato_RECORD_FR9_RecordCoda As New List(Of InfoFieldV2)
#End Region

#Region "METODI"

#Region "IMPORT"

    ''' <summary>
    ''' Layouts must exist before ControllaFileNonImportato or EseguiImport run, because both
    ''' iterate these lists; an empty list would make the duplicate check match on the join alone
    ''' and the import insert only the key columns.
    ''' </summary>
    Public Sub New()
        InizializzaTracciati()
    End Sub

    ''' <summary>
    ''' Controlla che il file non sia già importato (il controllo confronta il record di testa e il record di coda)
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo

        ' Any exception in the check, such as a missing file or a failing query, is turned into
        ' FileNonImportabile rather than propagated.
        Try

            ' A False result means a stored import already has the same header and tail;
            ' ControllaFileNonImportato has then written its id into IDImport.
            If Not ControllaFileNonImportato(fileName, IDImport) Then
                Return StatoControllo.Importato
            End If

        Catch ex As Exception
            ' The exception itself is discarded; only the status tells the caller that the check
            ' could not be completed.
            Return StatoControllo.FileNonImportabile
        End Try

        ' Reached only when the check ran without error and found no match; IDImport keeps
        ' whatever value the caller passed in.
        Return StatoControllo.Ok


    End Function

    ''' <summary>
    ''' Returns True when no stored import has both an FR0 row and an FR9 row whose every layout
    ''' column equals the value read from this file's first and last lines. When a match exists it
    ''' returns False and sets IDImport to that import's fIDImportRiscossione from the first result
    ''' row; IDImport is left untouched otherwise.
    ''' </summary>
    Public Function ControllaFileNonImportato(ByVal fileName As String, ByRef IDImport As String) As Boolean
        Dim qry As String
        Dim rec As DataTable = Nothing
        Dim strComparazione, valStr As String

        ' Uses the StreamReader default encoding, while EseguiImport opens the same file with
        ' Encoding.ASCII.
        Dim sread As StreamReader = New StreamReader(fileName)
        ' Two slots: index 0 keeps the first line (the header) and index 1 ends up with the last
        ' line (the tail).
        Dim contenutoRighe(1) As String

        ' For an empty file ReadLine returns Nothing, so slot 0 holds Nothing.
        contenutoRighe(0) = sread.ReadLine

        ' Each pass overwrites slot 1, so after the loop only the final line survives; with a
        ' one-line file slot 1 remains Nothing.
        While (Not sread.EndOfStream)
            contenutoRighe(1) = sread.ReadLine
        End While
        sread.Close()


        ' Joining header and tail on fIDImportRiscossione means a match needs both records from
        ' the same earlier import, not a header from one file and a tail from another.
        qry = "  SELECT ENT_Riscossione_FR0_Testa.fIDImportRiscossione "
        qry = qry & " FROM ENT_Riscossione_FR0_Testa "
        qry = qry & "     INNER JOIN ENT_Riscossione_FR9_Coda ON ENT_Riscossione_FR0_Testa.fIDImportRiscossione = ENT_Riscossione_FR9_Coda.fIDImportRiscossione "
        ' WHERE 1=1 lets every field condition below start with AND, whatever the number of
        ' fields.
        qry = qry & " WHERE 1=1 "


        ' Every FR0 field, ProgressivoRecord and Release included, becomes an equality condition,
        ' so a file differing from a stored one in any header character is not seen as a
        ' duplicate.
        For Each recTracciato As InfoFieldV2 In Tracciato_RECORD_FR0_Testa
            valStr = recTracciato.OttieniValoreDB(contenutoRighe(0), True)
            ' When the value text is NULL the IIf yields ' IS ', producing 'column IS NULL',
            ' because 'column=NULL' never matches in SQL; any other text yields '=' followed by
            ' the value as produced by OttieniValoreDB.
            qry = qry & " AND ENT_Riscossione_FR0_Testa." & recTracciato.Nome & IIf(valStr = "NULL", " IS ", "=") & valStr

        Next

        ' Same construction for the tail, so the file totals in TotaleRecordFR1 to TotaleRecordFR8
        ' take part in the comparison too.
        For Each recTracciato As InfoFieldV2 In Tracciato_RECORD_FR9_RecordCoda
            ' contenutoRighe.Length - 1 is always 1, the slot holding the last line read.
            valStr = recTracciato.OttieniValoreDB(contenutoRighe(contenutoRighe.Length - 1), True)
            qry = qry & " AND ENT_Riscossione_FR9_Coda." & recTracciato.Nome & IIf(valStr = "NULL", " IS ", "=") & valStr

        Next

        ' The query text is handed to DB.ExecQry with rec, and the result is then read back from
        ' rec.
        DB.ExecQry(qry, rec)

        ' Only the first row's id is reported; if several stored imports match, the rest are not
        ' returned.
        If rec.Rows.Count > 0 Then
            IDImport = rec.Rows(0).Item("fIDImportRiscossione").ToString
            ControllaFileNonImportato = False
        Else
            ControllaFileNonImportato = True
        End If

    End Function


    ''' <summary>
    ''' Importa un file di flusso riscossioni a tracciato fisso all'interno delle tabelle di Riscossione
    ''' </summary>
    ''' <param name="pathFile">il path completo del file da importare</param>
    Public Sub EseguiImport(ByVal pathFile As String)

        ' One connection and one transaction carry the header INSERT and every record INSERT, so
        ' the whole file is committed or rolled back as a unit.
        Dim conn As System.Data.Common.DbConnection = DB.GetNewConnection
        Dim trans As System.Data.Common.DbTransaction = conn.BeginTransaction()
        Dim campiQry As String
        Dim valoriQry As String
        Dim qry As String
        Dim idImportRiscossione As String

        Dim nomeTracciato As String = String.Empty
        Dim nomeCampoID As String = String.Empty
        Dim tracciatoSelezionato As List(Of InfoFieldV2) = Nothing

        Dim sr As StreamReader = Nothing

        ' cntNumeroRighe counts every line of the file, including lines whose record type is not
        ' recognised, and it is stored in NumeroRigheFile.
        Dim cntNumeroRighe As Integer
        ' 1-based number of the line being processed; it stays 0 until the first data line is
        ' read, so an error message with Riga 0 points to the counting, the event handler or the
        ' header INSERT.
        Dim cntRigaCorrente As Integer = 0
        ' Sets how many times each recognised line is inserted; it is 1 and never reassigned, so
        ' the inner loop runs once per line.
        Dim cntVolteImport As Integer = 1

        Try
            ' First pass only counts lines, so the progress messages can show a total before any
            ' data is processed.
            sr = New StreamReader(pathFile, Encoding.ASCII)

            While Not sr.EndOfStream
                cntNumeroRighe = cntNumeroRighe + 1

                sr.ReadLine()
            End While
            sr.Close()
            ' A fresh reader starts again from the first line for the actual import.
            sr = New StreamReader(pathFile, Encoding.ASCII)

            '' EventHandler MessaggioImport
            RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

            ' This value becomes the parent key stored in fIDImportRiscossione of every row
            ' inserted below, and the duplicate check and EliminaFlusso later select on that key.
            idImportRiscossione = DB.ProssimoID("IDImportRiscossione", "ENT_RiscossioneImport")
            qry = "  INSERT INTO ENT_RiscossioneImport(IDImportRiscossione                    ,NomeFile                                                    ,Data     ,NumeroRigheFile) "
            ' GetDate() is a SQL Server function, so the import date comes from the database
            ' server clock, not from this machine.
            qry = qry & " VALUES                           (" & DB.fNum(idImportRiscossione) & "," & DB.fStr(Path.GetFileName(pathFile)) & ",GetDate()," & DB.fNum(cntNumeroRighe.ToString) & ")"

            ' The header row is written before any record, inside the same transaction, so a later
            ' failure also removes it.
            DB.ExecQry(qry, conn, trans)

            ''Legge tutte le righe del file
            While (Not sr.EndOfStream)

                ' The FR0 and FR9 lines are imported like any other, which fills the Testa and
                ' Coda tables that ControllaFileNonImportato joins on later.
                Dim rigaCorrente As String = sr.ReadLine()
                cntRigaCorrente = cntRigaCorrente + 1

                ''EventHandler MessaggioImport
                RaiseEvent MessaggioImport("Importazione riga " & cntRigaCorrente.ToString & " di " & cntNumeroRighe.ToString, pathFile)
                ''VERIFICA IDENTIFICATIVO TRACCIATO
                If SettaTracciato(rigaCorrente.Substring(0, 3), tracciatoSelezionato, nomeTracciato, nomeCampoID) Then

                    For cnt As Integer = 1 To cntVolteImport

                        ' Every INSERT lists the table's own key column and fIDImportRiscossione
                        ' first, followed by the layout columns in list order.
                        campiQry = "  INSERT INTO " & nomeTracciato & "(" & nomeCampoID & ",fIDImportRiscossione"
                        ' The row key comes from DB.ProssimoID given the key column, the table,
                        ' and the open connection and transaction; the second value ties the row
                        ' to the header inserted above.
                        valoriQry = " VALUES (" & DB.fNum(DB.ProssimoID(nomeCampoID, nomeTracciato, conn, trans)) & "," & DB.fNum(idImportRiscossione)

                        For Each recTracciato As InfoFieldV2 In tracciatoSelezionato

                            campiQry = campiQry & "," & recTracciato.Nome
                            ' Column names and values are appended in the same loop, so the nth
                            ' name always pairs with the nth value; the False argument differs
                            ' from the True used by the duplicate check.
                            valoriQry = valoriQry & "," & recTracciato.OttieniValoreDB(rigaCorrente, False)


                        Next

                        ' For an FR9 line this gives INSERT INTO
                        ' ENT_Riscossione_FR9_Coda(IDCoda,fIDImportRiscossione,TipoRecord,ProgressivoRecord,...,TotaleRecordFR8)
                        ' VALUES (key,import id,value,value,...,value).
                        qry = campiQry & ")" & valoriQry & ")"

                        'Esecuzione Query di Insert
                        DB.ExecQry(qry, conn, trans)


                    Next
                End If

            End While

            sr.Close()
            ' Commit happens only after the last line has been read and inserted; until then none
            ' of the rows, header included, are stored.
            trans.Commit()
            conn.Close()

        Catch ex As Exception

            ' The reader may be Nothing if opening the file failed, hence the check before closing
            ' it.
            If sr IsNot Nothing Then sr.Close()
            ' Rollback discards the ENT_RiscossioneImport row and every record inserted so far.
            trans.Rollback()
            conn.Close()

            ' Wraps only the message text, prefixed with the line number, for example Riga 12:
            ' followed by the original message; the original exception object is not attached.
            Throw New Exception("Riga " & cntRigaCorrente & ": " & ex.Message)


        End Try

    End Sub

    ''' <summary>
    ''' Maps a three-character record code to its target table, key column and layout, returning
    ''' them through the ByRef parameters. The layout returned is the same list instance held in the
    ''' field, not a copy. Returns True for FR0 to FR5, FR7, FR8 and FR9; the match is
    ''' case-sensitive, so fr1 is not recognised.
    ''' </summary>
    Public Function SettaTracciato(ByVal carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoFieldV2), ByRef nomeTabellaUtilizzare As String, ByRef nomeIDTabella As String) As Boolean

        ' The codes are matched as written in the file; a code with surrounding spaces does not
        ' match.
        Select Case carIDTracciato

            Case "FR0"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR0_Testa"
                nomeIDTabella = "IDTesta"
                tracciatoUtilizzare = Tracciato_RECORD_FR0_Testa

            Case "FR1"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR1_AvvisiCartelle"
                nomeIDTabella = "IDAvvisiCartelle"
                tracciatoUtilizzare = Tracciato_RECORD_FR1_AvvisiCartelle

            Case "FR2"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR2_Provvedimenti"
                nomeIDTabella = "IDProvvedimenti"
                tracciatoUtilizzare = Tracciato_RECORD_FR2_Provvedimenti

            Case "FR3"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR3_Articoli"
                nomeIDTabella = "IDArticolo"
                tracciatoUtilizzare = Tracciato_RECORD_FR3_Articolo

            Case "FR4"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR4_Riversamenti"
                nomeIDTabella = "IDRiversamenti"
                tracciatoUtilizzare = Tracciato_RECORD_FR4_Riversamenti

            Case "FR5"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR5_Quietanze"
                nomeIDTabella = "IDQuietanza"
                tracciatoUtilizzare = Tracciato_RECORD_FR5_Quietanze

            Case "FR7"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR7_RichiesteAnnullamento"
                nomeIDTabella = "IDRichiestaAnnullamento"
                tracciatoUtilizzare = Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione

            Case "FR8"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR8_MovimentazionePartite"
                nomeIDTabella = "IDMovimentazionePartite"
                tracciatoUtilizzare = Tracciato_RECORD_FR8_MovimentazionePartite

            Case "FR9"
                nomeTabellaUtilizzare = "ENT_Riscossione_FR9_Coda"
                nomeIDTabella = "IDCoda"
                tracciatoUtilizzare = Tracciato_RECORD_FR9_RecordCoda

            ' For any other code the output parameters are not assigned and keep the values from
            ' the previous line; EseguiImport does not read them in that case.
            Case Else

                Return False

        End Select

        Return True

    End Function

#End Region

#Region "RICERCA RISCOSSIONI"

    ''' <summary>
    ''' Returns every event type with its code and a display text such as code - description, sorted
    ''' by code, for filling selection lists.
    ''' </summary>
    Public Shared Function OttieniTipiEventi() As DataTable
        Dim rec As DataTable = Nothing
        Dim qry As String

        ' DB.Concat receives the two columns with the literal ' - ' placed between them.
        qry = "  SELECT CodiceTipoEvento," & DB.Concat("CodiceTipoEvento", "' - '", "DescrizioneEvento") & " AS DescrizioneTipoEvento"
        qry = qry & " FROM ENT_Riscossione_TipoEvento "
        qry = qry & " ORDER BY COdiceTipoEvento"

        DB.ExecQry(qry, rec)

        Return rec
    End Function

    ''' <summary>
    ''' Lists rows of ENT_RiscossioneImport, one per imported file, with the columns and ordering
    ''' chosen by the caller as raw SQL fragments.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable
        Dim rec As New DataTable
        Dim qry As String

        ' colonneElenco is inserted verbatim, so it must be a valid select list such as
        ' IDImportRiscossione,NomeFile,Data.
        qry = "  SELECT " + colonneElenco
        qry = qry & " FROM ENT_RiscossioneImport "
        qry = qry & " WHERE 1=1 "


        ' An empty or blank ordering leaves the order to the database; colonneOrdinamento must not
        ' be Nothing, because Trim is called on it.
        If colonneOrdinamento.Trim <> "" Then
            qry = qry & " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, rec)

        Return rec
    End Function

    ''' <summary>
    ''' Removes one import: the nine record tables first and the ENT_RiscossioneImport row last,
    ''' each through a separate DB.ExecQry call with no shared transaction.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idImport As String)
        ' All record tables are filtered on fIDImportRiscossione, the key that EseguiImport stores
        ' in every row.
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR0_Testa WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR1_AvvisiCartelle WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR2_Provvedimenti WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR3_Articoli WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR4_Riversamenti WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR5_Quietanze WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR7_RichiesteAnnullamento WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR8_MovimentazionePartite WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM ENT_Riscossione_FR9_Coda WHERE fIDImportRiscossione=" & DB.fNum(idImport))
        ' The parent table uses IDImportRiscossione instead, the column the header row was
        ' inserted with.
        DB.ExecQry("DELETE FROM ENT_RiscossioneImport WHERE IDImportRiscossione=" & DB.fNum(idImport))
    End Sub

    ''' <summary>
    ''' Ricerca gli avvisi/cartelle dai parametri passati
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da estrarre</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <returns>Ritorna un datatable contenente il rislutato della ricerca</returns>
    Public Shared Function Ricerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, ByVal filtroTipoSoggetto As Integer,
                                   ByVal filtroTipoEvento1 As String, ByVal filtroTipoEvento2 As String, ByVal filtroOr As Boolean, ByVal filtroAnd As Boolean,
                                   ByVal filtroDataEventoDal As String, ByVal filtroDataEventoAl As String, ByVal filtroConFR2 As Boolean, ByVal filtroConFR3 As Boolean, ByVal filtroConFR4 As Boolean, ByVal filtroFR2TipoEvento As String,
                                   ByVal filtroTipoUff As String, ByVal filtroCodUff As String, ByVal filtroAnnoRif As String, ByVal filtroAnnoNumRuolo As String, ByVal filtroIdentificativoAvviso As String,
                                   ByVal filtroEsitoNotifica As String, ByVal filtroIdentificativoPartita As String) As DataTable
        ' Every text filter is tested with Trim, so each filter string must be non-Nothing; blank
        ' or empty strings mean the filter is not applied.
        Dim rec As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_Riscossione_FR1_AvvisiCartelle"
        qry = qry & "   LEFT JOIN ENT_Riscossione_TipoCodiceEntrata ON ENT_Riscossione_FR1_AvvisiCartelle.TipoCodiceEntrata=ENT_Riscossione_TipoCodiceEntrata.CodiceTipoCodiceEntrata "
        qry = qry & "   LEFT JOIN ENT_Riscossione_TipoEvento ON ENT_Riscossione_FR1_AvvisiCartelle.TipoEvento=ENT_Riscossione_TipoEvento.CodiceTipoEvento "
        qry = qry & " WHERE 1=1 "

        ' Exact match on the fiscal code, unlike RicercaFR2 and RicercaFR3, which use a partial
        ' LIKE.
        If filtroCodFiscalePiva.Trim <> "" Then
            qry = qry & " AND CodiceFiscale = " & DB.fStr(filtroCodFiscalePiva)
        End If

        ' 1 keeps codes of 16 characters and 2 keeps codes of 11 characters; 0 or any other value
        ' adds no condition.
        Select Case filtroTipoSoggetto
            Case 1 'persona fisica
                qry = qry & " AND LEN(CodiceFiscale)=16 "

            Case 2 'persona giuridica
                qry = qry & " AND LEN(CodiceFiscale)=11 "

            Case 0 ' indifferente

        End Select

        ' filtroOr and filtroAnd are independent flags; if both are True, both blocks append their
        ' conditions.
        If filtroOr = True Then
            ' With both events given, rows whose TipoEvento is either one qualify, for example IN
            ' ('A','B'). The And operator evaluates both Trim calls.
            If filtroTipoEvento1.Trim <> "" And filtroTipoEvento2.Trim <> "" Then
                qry = qry & " AND TipoEvento IN (" & DB.fStr(filtroTipoEvento1) & "," & DB.fStr(filtroTipoEvento2) & ")"
            Else
                ' With only one event given, a plain equality is added; with neither, this block
                ' adds nothing.
                If filtroTipoEvento1.Trim <> "" Then
                    qry = qry & " AND TipoEvento=" & DB.fStr(filtroTipoEvento1)
                End If
                If filtroTipoEvento2.Trim <> "" Then
                    qry = qry & " AND TipoEvento=" & DB.fStr(filtroTipoEvento2)
                End If
            End If
        End If

        ' Selects subjects, not single events. With events A and B, a fiscal code qualifies when
        ' it has at least one FR1 row with A and at least one with B, and then all its FR1 rows
        ' are returned, including those with other event types.
        If filtroAnd = True Then
            If filtroTipoEvento1.Trim <> "" And filtroTipoEvento2.Trim <> "" Then
                ' Nested IN subqueries over the same table: the inner one collects codes that have
                ' event 2, and the outer one keeps among them the codes that also have event 1.
                qry = qry & " AND CodiceFiscale IN ("
                qry = qry & "     SELECT CodiceFiscale"
                qry = qry & "     FROM ENT_Riscossione_FR1_AvvisiCartelle"
                qry = qry & "     WHERE TipoEvento=" & DB.fStr(filtroTipoEvento1)
                qry = qry & "     AND  CodiceFiscale IN ("
                qry = qry & "               SELECT CodiceFiscale"
                qry = qry & "               FROM ENT_Riscossione_FR1_AvvisiCartelle"
                qry = qry & "               WHERE TipoEvento=" & DB.fStr(filtroTipoEvento2)
                qry = qry & "          )"
                qry = qry & "     )"
            Else
                ' With only one event given, the block falls back to the same single equality as
                ' the OR case.
                If filtroTipoEvento1.Trim <> "" Then
                    qry = qry & " AND TipoEvento=" & DB.fStr(filtroTipoEvento1)
                End If
                If filtroTipoEvento2.Trim <> "" Then
                    qry = qry & " AND TipoEvento=" & DB.fStr(filtroTipoEvento2)
                End If
            End If
        End If

        ' Both date bounds are inclusive (>= and <=), and each is formatted by DB.fDateCmp before
        ' being compared with DataEvento.
        If filtroDataEventoDal.Trim <> "" Then
            qry = qry & " AND DataEvento>=" & DB.fDateCmp(filtroDataEventoDal)
        End If

        If filtroDataEventoAl.Trim <> "" Then
            qry = qry & "  AND DataEvento<=" & DB.fDateCmp(filtroDataEventoAl)
        End If

        If filtroTipoUff.Trim <> "" Then
            qry = qry & " AND TipoUfficio=" & DB.fStr(filtroTipoUff)
        End If

        If filtroCodUff.Trim <> "" Then
            qry = qry & " AND CodiceUfficio=" & DB.fStr(filtroCodUff)
        End If

        If filtroAnnoRif.Trim <> "" Then
            ' Year and esito are passed through DB.fNum, whereas office and ruolo values go
            ' through DB.fStr.
            qry = qry & " AND AnnoRiferimento=" & DB.fNum(filtroAnnoRif)
        End If

        If filtroAnnoNumRuolo.Trim <> "" Then
            qry = qry & " AND AnnoNumeroRuolo=" & DB.fStr(filtroAnnoNumRuolo)
        End If

        If filtroIdentificativoAvviso.Trim <> "" Then
            qry = qry & " AND IdentificativoAvvisoCartella=" & DB.fStr(filtroIdentificativoAvviso)
        End If

        If filtroEsitoNotifica.Trim <> "" Then
            qry = qry & " AND EsitoNotifica=" & DB.fNum(filtroEsitoNotifica)
        End If

        ' Partial match: the text is wrapped in % on both sides, so 123 finds any partita that
        ' contains 123.
        If filtroIdentificativoPartita.Trim <> "" Then
            qry = qry & " AND IdentifiativoPartita LIKE " & DB.fStr("%" & filtroIdentificativoPartita & "%")
        End If

        ' Keeps FR1 rows that have at least one FR2 row with the same IdentifiativoPartita, tested
        ' through a correlated COUNT(*) subquery.
        If filtroConFR2 Then
            qry = qry & " AND (SELECT COUNT(*) "
            qry = qry & " FROM ENT_Riscossione_FR2_Provvedimenti "
            qry = qry & " WHERE ENT_Riscossione_FR2_Provvedimenti.IdentifiativoPartita=ENT_Riscossione_FR1_AvvisiCartelle.IdentifiativoPartita"
            If filtroFR2TipoEvento.Trim <> "" Then
                ' The list is split on commas only, so A,B gives two codes; pieces are not
                ' trimmed, so A, B passes ' B' with its leading space.
                Dim arr As String() = filtroFR2TipoEvento.Split(","c)
                qry = qry & " AND ENT_Riscossione_FR2_Provvedimenti.TipoEvento IN ("
                ' Each piece goes through DB.fStr, with a comma between pieces but none after the
                ' last.
                For cnt As Integer = 0 To arr.Length - 1
                    qry = qry & DB.fStr(arr(cnt))
                    If cnt < arr.Length - 1 Then
                        qry = qry & ","
                    End If
                Next
                qry = qry & "     )"
            End If
            ' The closing parenthesis ends the COUNT subquery, whether or not the TipoEvento IN
            ' list was added.
            qry = qry & "      )>0"
        End If

        ' Same existence test against FR3 articles, with no event filter.
        If filtroConFR3 Then
            qry = qry & " AND (SELECT COUNT(*) "
            qry = qry & " FROM ENT_Riscossione_FR3_Articoli "
            qry = qry & " WHERE ENT_Riscossione_FR3_Articoli.IdentifiativoPartita=ENT_Riscossione_FR1_AvvisiCartelle.IdentifiativoPartita"
            qry = qry & "      )>0"
        End If

        ' Same existence test against FR4 riversamenti.
        If filtroConFR4 Then
            qry = qry & " AND (SELECT COUNT(*) "
            qry = qry & " FROM ENT_Riscossione_FR4_Riversamenti "
            qry = qry & " WHERE ENT_Riscossione_FR4_Riversamenti.IdentifiativoPartita=ENT_Riscossione_FR1_AvvisiCartelle.IdentifiativoPartita"
            qry = qry & "      )>0"
        End If

        ' The ordering fragment is appended verbatim after all the filters.
        If colonneOrdinamento.Trim <> "" Then
            qry = qry & " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(qry, rec)

        Return rec

    End Function

    ''' <summary>
    ''' Ricerca i provvedimenti dai parametri passati
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da estrarre</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <returns>Ritorna un datatable contenente il rislutato della ricerca</returns>
    Public Shared Function RicercaFR2(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroIdentificativoPartita As String, ByVal filtroCodiceFiscale As String, ByVal filtroAnnoNumeroRuolo As String, ByVal tr As TipoRicercaDettagli) As DataTable
        ' Reads FR2 rows by one of the TipoRicercaDettagli modes, with an optional AnnoNumeroRuolo
        ' filter, in DataEvento order.
        Dim rec As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_Riscossione_FR2_Provvedimenti "
        qry = qry & " WHERE "
        ' WHERE is already written, so each branch must supply a complete first condition; Nessuno
        ' supplies 1=1 so the AND below stays valid.
        Select Case tr
            Case TipoRicercaDettagli.CodiceFiscale
                qry = qry & "CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")

            Case TipoRicercaDettagli.IdentificativoPartita
                ' An empty identifier is compared against -1 instead of the empty string, so rows
                ' are returned only if one holds that value.
                qry = qry & "IdentifiativoPartita=" & DB.fStr(If(filtroIdentificativoPartita = "", "-1", filtroIdentificativoPartita))

            Case TipoRicercaDettagli.CodiceFiscaleIdentificativoPartita
                ' Parenthesised so that the following AND AnnoNumeroRuolo applies to both
                ' alternatives, not just the second.
                qry = qry & "(CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%") & " OR IdentifiativoPartita=" & DB.fStr(If(filtroIdentificativoPartita = "", "-1", filtroIdentificativoPartita)) & ")"

            Case TipoRicercaDettagli.Nessuno
                qry = qry & " 1=1 "
        End Select

        ' Here the ruolo goes through DB.fNum, while Ricerca passes its AnnoNumeroRuolo filter
        ' through DB.fStr.
        If filtroAnnoNumeroRuolo.Trim <> "" Then
            qry = qry & " AND AnnoNumeroRuolo=" & DB.fNum(filtroAnnoNumeroRuolo)
        End If

        qry = qry & " ORDER BY DataEvento"

        DB.ExecQry(qry, rec)

        Return rec

    End Function

    ''' <summary>
    ''' Ricerca gli articoli dai parametri passati
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da estrarre</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <returns>Ritorna un datatable contenente il rislutato della ricerca</returns>
    Public Shared Function RicercaFR3(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroIdentificativoPartita As String, ByVal filtroCodiceFiscale As String, ByVal filtroAnnoNumeroRuolo As String, ByVal tr As TipoRicercaDettagli) As DataTable
        ' Same query shape as RicercaFR2, run against the FR3 article table.
        Dim rec As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_Riscossione_FR3_Articoli "
        qry = qry & " WHERE "
        Select Case tr
            Case TipoRicercaDettagli.CodiceFiscale
                qry = qry & "CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")

            Case TipoRicercaDettagli.IdentificativoPartita
                qry = qry & "IdentifiativoPartita=" & DB.fStr(If(filtroIdentificativoPartita = "", "-1", filtroIdentificativoPartita))

            Case TipoRicercaDettagli.CodiceFiscaleIdentificativoPartita
                ' The parentheses keep the optional ruolo filter applied to both the fiscal-code
                ' and the partita alternative.
                qry = qry & "(CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%") & " OR IdentifiativoPartita=" & DB.fStr(If(filtroIdentificativoPartita = "", "-1", filtroIdentificativoPartita)) & ")"

            Case TipoRicercaDettagli.Nessuno
                qry = qry & " 1=1 "

        End Select

        If filtroAnnoNumeroRuolo.Trim <> "" Then
            qry = qry & " AND AnnoNumeroRuolo=" & DB.fNum(filtroAnnoNumeroRuolo)
        End If

        qry = qry & " ORDER BY DataEvento"

        DB.ExecQry(qry, rec)

        Return rec

    End Function


    ''' <summary>
    ''' Ricerca i riversamenti dai parametri passati
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da estrarre</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <returns>Ritorna un datatable contenente il rislutato della ricerca</returns>
    Public Shared Function RicercaFR4(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroIdentificativoPartita As String) As DataTable
        ' Returns the FR4 riversamenti of one partita, oldest DataRiversamento first.
        Dim rec As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_Riscossione_FR4_Riversamenti "
        ' With an empty identifier the comparison is against -1, which avoids listing rows whose
        ' partita is blank.
        qry = qry & " WHERE IdentifiativoPartita=" & DB.fStr(If(filtroIdentificativoPartita = "", "-1", filtroIdentificativoPartita))
        qry = qry & " ORDER BY DataRiversamento"

        DB.ExecQry(qry, rec)

        Return rec

    End Function


    ''' <summary>
    ''' Ricerca le quietanze
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da estrarre</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <returns>Ritorna un datatable contenente il rislutato della ricerca</returns>
    Public Shared Function RicercaFR5(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable
        ' Returns every FR5 quietanza from all imports, with no filter.
        Dim rec As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_Riscossione_FR5_Quietanze "
        qry = qry & " ORDER BY DataQuietanzaProvvisoria"

        DB.ExecQry(qry, rec)

        Return rec

    End Function


    ''' <summary>
    ''' Ricerca le richieste di annullamento
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da estrarre</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <returns>Ritorna un datatable contenente il rislutato della ricerca</returns>
    Public Shared Function RicercaFR7(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable
        ' Returns every FR7 annulment request from all imports, with no filter.
        Dim rec As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_Riscossione_FR7_RichiesteAnnullamento "
        qry = qry & " ORDER BY DataRichiesta"

        DB.ExecQry(qry, rec)

        Return rec

    End Function


    ''' <summary>
    ''' Ricerca le movimentazioni delle partite
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da estrarre</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <returns>Ritorna un datatable contenente il rislutato della ricerca</returns>
    Public Shared Function RicercaFR8(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable
        ' Returns every FR8 movement record from all imports, with no filter.
        Dim rec As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT " & colonneElenco
        qry = qry & " FROM ENT_Riscossione_FR8_MovimentazionePartite "
        qry = qry & " ORDER BY DataRiferimento"

        DB.ExecQry(qry, rec)

        Return rec

    End Function


    ''' <summary>
    ''' Carica gli avvisi/cartelle per il codice fiscale specificato
    ''' </summary>    
    Public Shared Function RicercaCodiceFiscale(ByVal filtroCodFiscale As String, ByVal anno As String) As Object
        ' Reads all columns of the FR1 rows for an exact fiscal code and returns the DataTable
        ' typed as Object.
        Dim rec As DataTable = Nothing

        Dim qry As String

        qry = "  SELECT * "
        qry = qry & " FROM ENT_Riscossione_FR1_AvvisiCartelle "
        qry = qry & " WHERE CodiceFiscale =" & DB.fStr(filtroCodFiscale)

        DB.ExecQry(qry, rec)

        ' Assigning to the function name sets the return value that the function hands back when
        ' it ends.
        RicercaCodiceFiscale = rec

    End Function
#End Region

#Region "TRACCIATI RISCOSSIONI"

    ''' <summary>
    ''' Rebuilds all nine layouts; since each initialiser clears its list first, calling this again
    ''' replaces the fields instead of duplicating them.
    ''' </summary>
    Public Sub InizializzaTracciati()

        InizializzaTracciato_FR0_Testa()
        InizializzaTracciato_FR1_AvvisiCartelle()
        InizializzaTracciato_FR2_Provvedimenti()
        InizializzaTracciato_FR3_Articolo()
        InizializzaTracciato_FR4_Riversamenti()
        InizializzaTracciato_FR5_Quietanze()
        InizializzaTracciato_FR7_RichiesteAnnullamento()
        InizializzaTracciato_FR8_MovimentazionePartite()
        InizializzaTracciato_FR9_RecordCoda()


    End Sub

    ''' <summary>
    ''' The two numbers in each entry behave as a zero-based start and a length: TipoRecord at 0 for
    ''' 3 reaches ProgressivoRecord at 3, and 3 plus 7 reaches CodiceAmbito at 10. The header ends
    ''' at 75 plus 3, that is 78 characters.
    ''' </summary>
    Public Sub InizializzaTracciato_FR0_Testa()

        Tracciato_RECORD_FR0_Testa.Clear()

        ' Each entry is compared in the duplicate check as well as inserted, so header columns
        ' must exist in ENT_Riscossione_FR0_Testa under these names.
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("Mittente", InfoFieldV2.Tipo.Alfanumerico, 13, 5))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("DataRiferimento", InfoFieldV2.Tipo.DataAAAAMMGG, 18, 8))
        ' IdentificativoFile and the fields that follow share their names and positions with the
        ' tail layout, though the two records are compared against their own tables.
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("IdentificativoFile", InfoFieldV2.Tipo.Alfanumerico, 26, 20))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("TipoFile", InfoFieldV2.Tipo.Alfanumerico, 46, 1))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("IdentificativoFileOriginario", InfoFieldV2.Tipo.Alfanumerico, 47, 20))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("DataCreazioneFile", InfoFieldV2.Tipo.DataAAAAMMGG, 67, 8))
        Tracciato_RECORD_FR0_Testa.Add(New InfoFieldV2("Release", InfoFieldV2.Tipo.Alfanumerico, 75, 3))

    End Sub

    ''' <summary>
    ''' Layout of FR1 records, stored in ENT_Riscossione_FR1_AvvisiCartelle; the last field ends at
    ''' 388 plus 1, that is 389 characters.
    ''' </summary>
    Public Sub InizializzaTracciato_FR1_AvvisiCartelle()

        Tracciato_RECORD_FR1_AvvisiCartelle.Clear()

        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 13, 5))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        ' Reads positions 28 to 123 as one 96-character value. The six entries that follow re-read
        ' the same span in pieces: 1 plus 6 plus 4 plus 3 plus 30 plus 52 equals 96, ending at
        ' 124. The partita is therefore stored both whole and split.
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("IdentifiativoPartita", InfoFieldV2.Tipo.Alfanumerico, 28, 96))
        ' Starts at 28 again, inside the partita span, and these pieces are the columns Ricerca
        ' filters on for office, year and ruolo.
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 28, 1))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("CodiceUfficio", InfoFieldV2.Tipo.Alfanumerico, 29, 6))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 35, 4))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 39, 3))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("IdentificativoPrenotazioneRuolo", InfoFieldV2.Tipo.Alfanumerico, 42, 30))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("IdentificativoAtto", InfoFieldV2.Tipo.Alfanumerico, 72, 52))
        ' Resumes after the partita at 124, where 28 plus 96 ends.
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("ProgressivoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 124, 3))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("IdentificativoAvvisoCartella", InfoFieldV2.Tipo.Alfanumerico, 127, 20))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("ProressivoArticoloCartella", InfoFieldV2.Tipo.Alfanumerico, 147, 3))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("CodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 150, 4))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TipoCodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 154, 1))
        ' The only FR1 field built with a fifth argument, False; the same holds for CodiceFiscale
        ' in FR2 and FR3.
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 155, 16, False))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TipoEvento", InfoFieldV2.Tipo.Alfanumerico, 171, 1))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("DataEvento", InfoFieldV2.Tipo.DataAAAAMMGG, 172, 8))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("ImportoCarico", InfoFieldV2.Tipo.Numerico, 180, 15))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("CodiceDivisa", InfoFieldV2.Tipo.Alfanumerico, 195, 3))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("DataScadenzaAvvisoDataRegistrazioneInformazione", InfoFieldV2.Tipo.DataAAAAMMGG, 198, 8))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("IdentificativoPrecedenteAvvisoBonario", InfoFieldV2.Tipo.Numerico, 206, 17))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("EsitoNotifica", InfoFieldV2.Tipo.Numerico, 223, 1))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("CodiceAmbitoDelegato", InfoFieldV2.Tipo.Numerico, 224, 3))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("IdentificativoProceduraEsecutiva", InfoFieldV2.Tipo.Alfanumerico, 227, 20))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TipoSpesaProceduraEsecutiva", InfoFieldV2.Tipo.Numerico, 247, 2))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TabellaDeposito", InfoFieldV2.Tipo.Alfanumerico, 249, 32))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TabellaSpesePieLista", InfoFieldV2.Tipo.Alfanumerico, 281, 16))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("ImportoConfluitoProceduraEsecutiva", InfoFieldV2.Tipo.Numerico, 297, 15))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("SpeseProceduraEsecutivaTabella", InfoFieldV2.Tipo.Alfanumerico, 312, 15))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("SpeseProceduraEsecutivaPieLista", InfoFieldV2.Tipo.Alfanumerico, 327, 15))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TotaleSpeseTabellaProceduraEsecutiva", InfoFieldV2.Tipo.Numerico, 342, 15))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("TotaleSpesePieListaProceduraEsecutiva", InfoFieldV2.Tipo.Numerico, 357, 15))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("ImportoComplessivoCreditoProceduraEsecutiva", InfoFieldV2.Tipo.Numerico, 372, 15))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("AttivazioneProceduraEsecutiva", InfoFieldV2.Tipo.Alfanumerico, 387, 1))
        Tracciato_RECORD_FR1_AvvisiCartelle.Add(New InfoFieldV2("IntegrazioneProceduraEsecutivaPrecedente", InfoFieldV2.Tipo.Numerico, 388, 1))

    End Sub

    ''' <summary>
    ''' Layout of FR2 records, stored in ENT_Riscossione_FR2_Provvedimenti; it ends at 395 plus 3,
    ''' that is 398 characters.
    ''' </summary>
    Public Sub InizializzaTracciato_FR2_Provvedimenti()

        Tracciato_RECORD_FR2_Provvedimenti.Clear()

        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 13, 5))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        ' Stored whole without sub-fields; Ricerca's filtroConFR2 test and RicercaFR2 match FR1
        ' and FR2 rows on this column.
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("IdentifiativoPartita", InfoFieldV2.Tipo.Alfanumerico, 28, 96))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ProgressivoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 124, 3))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("IdentificativoProvvedimento", InfoFieldV2.Tipo.Alfanumerico, 127, 28))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("IdentificativoProvvedimentoRevocato", InfoFieldV2.Tipo.Alfanumerico, 155, 28))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("CodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 183, 4))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("TipoCodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 187, 1))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 188, 16, False))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("TipoEvento", InfoFieldV2.Tipo.Alfanumerico, 204, 1))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("DataEvento", InfoFieldV2.Tipo.DataAAAAMMGG, 205, 8))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoCarico", InfoFieldV2.Tipo.Numerico, 213, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoProvvedimento", InfoFieldV2.Tipo.Numerico, 228, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoDiscaricato", InfoFieldV2.Tipo.Numerico, 243, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoCaricoRimborso", InfoFieldV2.Tipo.Numerico, 258, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoInteressi", InfoFieldV2.Tipo.Numerico, 273, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoInteressiMora", InfoFieldV2.Tipo.Numerico, 288, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("SpeseProcedureEsecutiveTabella", InfoFieldV2.Tipo.Numerico, 303, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("SpeseProcedureEsecutivePieLista", InfoFieldV2.Tipo.Numerico, 318, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoPrimaRata", InfoFieldV2.Tipo.Numerico, 333, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoRateSuccessive", InfoFieldV2.Tipo.Numerico, 348, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("ImportoINPS", InfoFieldV2.Tipo.Numerico, 363, 15))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("CodiceDivisa", InfoFieldV2.Tipo.Alfanumerico, 378, 3))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("NumeroRate", InfoFieldV2.Tipo.Numerico, 381, 2))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("DataRegistrazioneInformazione", InfoFieldV2.Tipo.DataAAAAMMGG, 383, 8))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("TipoComunicazioneInesigibilita", InfoFieldV2.Tipo.Numerico, 391, 1))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("TipoSospensione", InfoFieldV2.Tipo.Numerico, 392, 1))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("FlagRimborso", InfoFieldV2.Tipo.Alfanumerico, 393, 1))
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("FlagEventiSismici", InfoFieldV2.Tipo.Alfanumerico, 394, 1))
        ' Last FR2 field; characters beyond position 397 are not read.
        Tracciato_RECORD_FR2_Provvedimenti.Add(New InfoFieldV2("NumRateEventiSismici", InfoFieldV2.Tipo.Numerico, 395, 3))

    End Sub

    ''' <summary>
    ''' Layout of FR3 records, stored in ENT_Riscossione_FR3_Articoli; it ends at 369 plus 15, that
    ''' is 384 characters.
    ''' </summary>
    Public Sub InizializzaTracciato_FR3_Articolo()

        Tracciato_RECORD_FR3_Articolo.Clear()

        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 13, 5))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("IdentifiativoPartita", InfoFieldV2.Tipo.Alfanumerico, 28, 96))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ProgressivoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 124, 3))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("IdentificativoAvvisoCartella", InfoFieldV2.Tipo.Numerico, 127, 20))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ProgressivoArticoloCartella", InfoFieldV2.Tipo.Numerico, 147, 3))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("CodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 150, 4))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("TipoCodiceEntrata", InfoFieldV2.Tipo.Alfanumerico, 154, 1))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 155, 16, False))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("DataEvento", InfoFieldV2.Tipo.DataAAAAMMGG, 171, 8))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ImportoCaricoRiscosso", InfoFieldV2.Tipo.Numerico, 179, 15))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ImportoInteressiMora", InfoFieldV2.Tipo.Numerico, 194, 15))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ImportoAggioCaricoEnte", InfoFieldV2.Tipo.Numerico, 209, 15))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ImportoAggioCaricoContribuente", InfoFieldV2.Tipo.Numerico, 224, 15))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("SpeseProvedureEsecutiveTabella", InfoFieldV2.Tipo.Numerico, 239, 15))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("SpeseProvedureEsecutivePieLista", InfoFieldV2.Tipo.Numerico, 254, 15))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("CodiceDivisaOperazione", InfoFieldV2.Tipo.Alfanumerico, 269, 3))
        ' ModalitaPagamento ends at 273 and the next field starts at 275, so positions 273 and 274
        ' are not read into any column.
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ModalitaPagamento", InfoFieldV2.Tipo.Alfanumerico, 272, 1))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("DataRegistrazioneInformazione", InfoFieldV2.Tipo.DataAAAAMMGG, 275, 8))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("NumeroOperazioneContabile", InfoFieldV2.Tipo.Alfanumerico, 283, 25))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ProgressivoOperazioneContabile", InfoFieldV2.Tipo.Numerico, 308, 3))
        ' ProgressivoOperazioneContabile ends at 311 and DataDecorrenza starts at 314, so
        ' positions 311 to 313 are not read.
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("DataDecorrenza", InfoFieldV2.Tipo.DataAAAAMMGG, 314, 8))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("NumeroRiversamenti", InfoFieldV2.Tipo.Numerico, 322, 2))
        ' NumeroRiversamenti ends at 324 and this field starts at 325, so position 324 is not
        ' read.
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("RestituzioneRimborsiSpese", InfoFieldV2.Tipo.Numerico, 325, 1))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ImportoCaricoOriginario", InfoFieldV2.Tipo.Numerico, 326, 15))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("IdentificativoProvvedimentoRateazione", InfoFieldV2.Tipo.Alfanumerico, 341, 28))
        Tracciato_RECORD_FR3_Articolo.Add(New InfoFieldV2("ImportoCaricoResiduoOggettoCondono", InfoFieldV2.Tipo.Numerico, 369, 15))

    End Sub


    ''' <summary>
    ''' Layout of FR4 records, stored in ENT_Riscossione_FR4_Riversamenti; it ends at 311 plus 3,
    ''' that is 314 characters.
    ''' </summary>
    Public Sub InizializzaTracciato_FR4_Riversamenti()

        Tracciato_RECORD_FR4_Riversamenti.Clear()

        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 13, 5))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("AnnoNumeroRuolo", InfoFieldV2.Tipo.Numerico, 18, 10))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("IdentifiativoPartita", InfoFieldV2.Tipo.Alfanumerico, 28, 96))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ProgressivoArticoloRuolo", InfoFieldV2.Tipo.Numerico, 124, 3))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CodiceEnteBeneficiario", InfoFieldV2.Tipo.Numerico, 127, 5))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 132, 1))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CodiceUfficioBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 133, 6))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CapoBilancioOriginario", InfoFieldV2.Tipo.Numerico, 139, 2))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CapitoloBilancioOriginario", InfoFieldV2.Tipo.Numerico, 141, 4))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ArticoloBilancioOriginario", InfoFieldV2.Tipo.Numerico, 145, 2))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CapoBilancioEffettivo", InfoFieldV2.Tipo.Numerico, 147, 2))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CapitoloBilancioEffettivo", InfoFieldV2.Tipo.Numerico, 149, 4))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ArticoloBilancioEffettivo", InfoFieldV2.Tipo.Numerico, 153, 2))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ImportoVersare", InfoFieldV2.Tipo.Numerico, 155, 15))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ImportoCarico", InfoFieldV2.Tipo.Numerico, 170, 15))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ImportoInteressiMora", InfoFieldV2.Tipo.Numerico, 185, 15))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ImportoAggioCaricoEnte", InfoFieldV2.Tipo.Numerico, 200, 15))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ImportoIVAAggio", InfoFieldV2.Tipo.Numerico, 215, 15))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ImportoRimborsoSpeseRestituito", InfoFieldV2.Tipo.Numerico, 230, 15))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("CodiceDivisaOperazione", InfoFieldV2.Tipo.Alfanumerico, 245, 3))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("DataRiversamento", InfoFieldV2.Tipo.DataAAAAMMGG, 248, 8))
        ' This field ends at 264 and the next starts at 275, so positions 264 to 274 are not read.
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("NumeroQuietanzaProvvisoria", InfoFieldV2.Tipo.Numerico, 256, 8))
        ' The same offset and length as DataRegistrazioneInformazione in the FR3 layout, and the
        ' two entries after it match FR3 as well.
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("DataRegistrazioneInformazione", InfoFieldV2.Tipo.DataAAAAMMGG, 275, 8))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("NumeroOperazioneContabile", InfoFieldV2.Tipo.Alfanumerico, 283, 25))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("ProgressivoOperazioneContabile", InfoFieldV2.Tipo.Numerico, 308, 3))
        Tracciato_RECORD_FR4_Riversamenti.Add(New InfoFieldV2("NumeroRiversamento", InfoFieldV2.Tipo.Numerico, 311, 3))

    End Sub

    ''' <summary>
    ''' Layout of FR5 records, whose fields follow one another without gaps from 0 to 169; unlike
    ''' the other detail records there is no partita field.
    ''' </summary>
    Public Sub InizializzaTracciato_FR5_Quietanze()

        Tracciato_RECORD_FR5_Quietanze.Clear()

        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("CodiceEnteBeneficario", InfoFieldV2.Tipo.Numerico, 13, 5))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("TipoUfficio", InfoFieldV2.Tipo.Alfanumerico, 18, 1))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("CodiceUfficioBeneficiario", InfoFieldV2.Tipo.Alfanumerico, 19, 6))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("CapoBilancio", InfoFieldV2.Tipo.Numerico, 25, 2))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("CapitoloBilancio", InfoFieldV2.Tipo.Numerico, 27, 4))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("ArticoloBilancioOriginario", InfoFieldV2.Tipo.Numerico, 31, 2))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("CompetenzaResidui", InfoFieldV2.Tipo.Alfanumerico, 33, 1))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("DataQuietanzaProvvisoria", InfoFieldV2.Tipo.DataAAAAMMGG, 34, 8))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("NumeroQuietanzaProvvisoria", InfoFieldV2.Tipo.Alfanumerico, 42, 8))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("DataQuietanzaEffettiva", InfoFieldV2.Tipo.DataAAAAMMGG, 50, 8))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("NumeroQuietanzaEffettiva", InfoFieldV2.Tipo.Alfanumerico, 58, 8))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("DataRegistrazioneInformazione", InfoFieldV2.Tipo.DataAAAAMMGG, 66, 8))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("TipoVersamento", InfoFieldV2.Tipo.Numerico, 74, 1))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("DataQuietanzaRiferimento", InfoFieldV2.Tipo.DataAAAAMMGG, 75, 8))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("NumeroQuietanzaRiferimento", InfoFieldV2.Tipo.Alfanumerico, 83, 8))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("ImportoQuietanza", InfoFieldV2.Tipo.Numerico, 91, 15))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("ImportoVersareRuoliAnteRiforma", InfoFieldV2.Tipo.Numerico, 106, 15))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("ImportoUlterioriSommeVersate", InfoFieldV2.Tipo.Numerico, 121, 15))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("ImportoSommeRecuperate", InfoFieldV2.Tipo.Numerico, 136, 15))
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("CodiceDivisaOperazione", InfoFieldV2.Tipo.Alfanumerico, 151, 3))
        ' Last FR5 field, from 154 for 15 characters.
        Tracciato_RECORD_FR5_Quietanze.Add(New InfoFieldV2("ImportoSommeTrattenuteExDL13802", InfoFieldV2.Tipo.Numerico, 154, 15))

    End Sub

    ''' <summary>
    ''' Layout of FR7 records; it fills the SettaTracciato list for FR7, whose table is
    ''' ENT_Riscossione_FR7_RichiesteAnnullamento.
    ''' </summary>
    Public Sub InizializzaTracciato_FR7_RichiesteAnnullamento()

        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Clear()

        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("CodiceEnteCreditoreBeneficario", InfoFieldV2.Tipo.Numerico, 13, 5))
        ' Two keys of 153 characters each, 18 to 170 and 171 to 323, stored as single text values.
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("ChiaveInformazioneAnnullare", InfoFieldV2.Tipo.Alfanumerico, 18, 153))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("ChiaveInformazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 171, 153))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("TipoEvento", InfoFieldV2.Tipo.Alfanumerico, 324, 1))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("MotivoRichiestaAnnullamento", InfoFieldV2.Tipo.Numerico, 325, 1))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("EnteRichiedente", InfoFieldV2.Tipo.Numerico, 326, 5))
        Tracciato_RECORD_FR7_RichiestaAnnullamentoInformazione.Add(New InfoFieldV2("DataRichiesta", InfoFieldV2.Tipo.DataAAAAMMGG, 331, 8))

    End Sub

    ''' <summary>
    ''' Layout of FR8 records; the last field ends at 28 plus 336, that is 364 characters.
    ''' </summary>
    Public Sub InizializzaTracciato_FR8_MovimentazionePartite()

        Tracciato_RECORD_FR8_MovimentazionePartite.Clear()

        Tracciato_RECORD_FR8_MovimentazionePartite.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR8_MovimentazionePartite.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR8_MovimentazionePartite.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR8_MovimentazionePartite.Add(New InfoFieldV2("CodiceEnteCreditore", InfoFieldV2.Tipo.Numerico, 13, 5))
        Tracciato_RECORD_FR8_MovimentazionePartite.Add(New InfoFieldV2("DataRiferimento", InfoFieldV2.Tipo.DataAAAAMMGG, 18, 8))
        Tracciato_RECORD_FR8_MovimentazionePartite.Add(New InfoFieldV2("NumeroElementiTabella", InfoFieldV2.Tipo.Numerico, 26, 2))
        ' The 336-character table is stored as one text value; NumeroElementiTabella is stored
        ' beside it but not used to split it.
        Tracciato_RECORD_FR8_MovimentazionePartite.Add(New InfoFieldV2("TabellaRuoli", InfoFieldV2.Tipo.Alfanumerico, 28, 336))

    End Sub

    ''' <summary>
    ''' Layout of the FR9 tail record, used both for the import and for the duplicate check together
    ''' with the header layout.
    ''' </summary>
    Public Sub InizializzaTracciato_FR9_RecordCoda()

        Tracciato_RECORD_FR9_RecordCoda.Clear()

        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, 0, 3))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 3, 7))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("CodiceAmbito", InfoFieldV2.Tipo.Numerico, 10, 3))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("Mittente", InfoFieldV2.Tipo.Numerico, 13, 5))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("DataRiferimento", InfoFieldV2.Tipo.DataAAAAMMGG, 18, 8))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("IdentificativoFile", InfoFieldV2.Tipo.Alfanumerico, 26, 20))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TipoFile", InfoFieldV2.Tipo.Alfanumerico, 46, 1))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("IdentificativoFileOriginario", InfoFieldV2.Tipo.Alfanumerico, 47, 20))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("DataCreazioneFile", InfoFieldV2.Tipo.DataAAAAMMGG, 67, 8))
        ' Seven counters of 7 digits each, one per detail record type FR1 to FR5, FR7 and FR8,
        ' from 75 up to 75 plus 7 times 7, that is 124.
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TotaleRecordFR1", InfoFieldV2.Tipo.Numerico, 75, 7))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TotaleRecordFR2", InfoFieldV2.Tipo.Numerico, 82, 7))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TotaleRecordFR3", InfoFieldV2.Tipo.Numerico, 89, 7))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TotaleRecordFR4", InfoFieldV2.Tipo.Numerico, 96, 7))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TotaleRecordFR5", InfoFieldV2.Tipo.Numerico, 103, 7))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TotaleRecordFR7", InfoFieldV2.Tipo.Numerico, 110, 7))
        Tracciato_RECORD_FR9_RecordCoda.Add(New InfoFieldV2("TotaleRecordFR8", InfoFieldV2.Tipo.Numerico, 117, 7))

    End Sub

#End Region

#End Region

End Class
