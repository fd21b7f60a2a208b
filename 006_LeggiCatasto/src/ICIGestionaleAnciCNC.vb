' Loads fixed-width ICI declaration files into the CAT_TracciatoCNC_* tables, one table per record
' type, and checks whether a file has already been loaded. The constructor fills the field
' layouts. SettaTracciato maps each line's first character to a layout, table and ID column.
' EseguiImport writes every line under one fIDImport inside a single transaction, then adjusts
' categories, years, values and rents and deletes blank rows. ControllaFile wraps
' ControllaFileNonImportato, which matches the file's first and last lines against stored header
' and tail rows, while RicercaRiepilogoFlussi lists stored flows and EliminaFlusso and EliminaDati
' remove them.
Option Explicit On

Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic
Imports LeggiCatasto.TracciatoICI
Imports System.Data.Common

Public Class ICIGestionaleAnciCNC
    '-----------------------------------------------------------------------------------------------------------------------------------------
    ' PROPERTIES
    '-----------------------------------------------------------------------------------------------------------------------------------------

    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 0

    ''' <summary>
    ''' Layout of the header line ("0"). ControllaFileNonImportato reads the file's first line with
    ''' it, so it must be filled before that call, as the constructor does.
    ''' </summary>
    Private Tracciato_RECORD_TESTATA_SUPPORTO As New List(Of InfoField)

    Private Tracciato_RECORD_TESTATA_COMUNE As New List(Of InfoField)

    Private Tracciato_RECORD_FRONTESPIZIO As New List(Of InfoField)

    ''' <summary>
    ''' Layout for "3" lines, read three times per line by EseguiImport with a third argument of 0,
    ''' 104 and 208.
    ''' </summary>
    Private Tracciato_RECORD_CONTITOLARI As New List(Of InfoField)

    ''' <summary>
    ''' Layout for "4" lines, read once or three times per line with a third argument of 0, 145 and
    ''' 290.
    ''' </summary>
    Private Tracciato_RECORD_IMMOBILI As New List(Of InfoField)

    Private Tracciato_RECORD_CODA_COMUNE As New List(Of InfoField)

    ''' <summary>
    ''' Layout of the tail line ("6"). ControllaFileNonImportato reads the file's last line with it.
    ''' </summary>
    Private Tracciato_RECORD_CODA_SUPPORTO As New List(Of InfoField)

    Private Tracciato_Postel_Dati As New List(Of InfoField)

    Private Tracciato_Postel_Dettagli As New List(Of InfoField)

    Private Tracciato_Postel_Rate As New List(Of InfoField)

    Private Tracciato_Postel_RataTotale As New List(Of InfoField)

    '-----------------------------------------------------------------------------------------------------------------------------------------
    ' DELEGATES
    '-----------------------------------------------------------------------------------------------------------------------------------------

    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    ''' <summary>
    ''' Result of ControllaFile: Ok when no stored flow matches the file, Importato when one does,
    ''' FileNonImportabile when the check threw.
    ''' </summary>
    Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    ''' <summary>
    ''' Any exception from the check, such as an unreadable file or an empty one whose first line
    ''' cannot be indexed, becomes FileNonImportabile instead of propagating. IDImport is set only
    ''' when a match is found.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, fileName As String) As StatoControllo
        Dim esito As StatoControllo

        Try
            If ControllaFileNonImportato(fileName, IDImport) Then
                esito = StatoControllo.Ok
            Else
                esito = StatoControllo.Importato
            End If
        Catch ex As Exception
            esito = StatoControllo.FileNonImportabile
        End Try

        Return esito
    End Function

    ''' <summary>
    ''' Returns True when no stored flow matches the file. Returns False, with IDImport set, when
    ''' one does. The first line is compared field by field with CAT_TracciatoCNC_TestataSupporto
    ''' and the last with CAT_TracciatoCNC_CodaSupporto, joined on fIDImport, so a flow counts as
    ''' imported only when both its header and its tail row are stored. A one-line file uses the
    ''' same line for both.
    ''' </summary>
    Public Function ControllaFileNonImportato(ByVal fileName As String, ByRef IDImport As String) As Boolean
        Dim sSQL As String
        Dim dt As DataTable = Nothing
        Dim valoreDaConfrontare As String
        Dim RecordDaVerificare() As String

        ' The whole file is read at once. For an empty file, index 0 below throws, and
        ' ControllaFile maps that to FileNonImportabile.
        RecordDaVerificare = File.ReadAllLines(fileName)

        '########################################Modifica del 28/10/2015 - Inizio 
        '### Aggiunto check su CAT_TracciatoCNC_CodaSupporto 
        '### prima il check veniva fatto solo su CAT_TracciatoCNC_TestataSupporto
        '### riscontrata un'importazione errata, nel database cera CAT_TracciatoCNC_TestataSupporto
        '#### e non CAT_TracciatoCNC_CodaSupporto questo lo rendo un check piu' robusto
        sSQL = "  SELECT * "
        sSQL &= " FROM CAT_TracciatoCNC_TestataSupporto "
        sSQL &= "     INNER JOIN CAT_TracciatoCNC_CodaSupporto ON CAT_TracciatoCNC_TestataSupporto.fIDImport = CAT_TracciatoCNC_CodaSupporto.fIDImport "
        ' WHERE 1=1 lets every field condition below be appended the same way, with a leading AND.
        sSQL &= " WHERE 1=1 "

        For Each field As InfoField In Tracciato_RECORD_TESTATA_SUPPORTO
            valoreDaConfrontare = field.OttieniValoreDB(RecordDaVerificare(0), True, 0)
            ' The import stores the header's two-digit year widened to four ("10" becomes "2010"),
            ' so the file's year is widened the same way before the comparison.
            If field.Nome = "AnnoDichiarazione" Then
                ' The year is cut straight from the line and padded to two characters. The prefix
                ' is "19" when Fn.cnInt of it exceeds 50 and "20" otherwise, so "87" gives "1987"
                ' and "05" gives "2005".
                Dim anno As String = RecordDaVerificare(0).Substring(field.InizioCampo, field.Lunghezza).Trim.PadLeft(2, "0")
                valoreDaConfrontare = DB.fStr(If(Fn.cnInt(anno) > 50, "19", "20") & anno)
            End If
            ' When the value comes back as the text NULL the condition becomes IS NULL, because an
            ' equality with NULL never matches in SQL.
            sSQL &= " AND CAT_TracciatoCNC_TestataSupporto." & field.Nome & IIf(valoreDaConfrontare = "NULL", " IS ", "=") & valoreDaConfrontare
        Next

        For Each field As InfoField In Tracciato_RECORD_CODA_SUPPORTO
            ' The tail's AnnoDichiarazione is compared as read, without widening, because
            ' EseguiImport widens only the TestataSupporto year.
            valoreDaConfrontare = field.OttieniValoreDB(RecordDaVerificare(RecordDaVerificare.Length - 1), True, 0)
            sSQL &= " AND CAT_TracciatoCNC_CodaSupporto." & field.Nome & IIf(valoreDaConfrontare = "NULL", " IS ", "=") & valoreDaConfrontare
        Next
        '########################################Modifica del 28/10/2015 - Fine 

        DB.ExecQry(sSQL, dt)

        ' With several matching rows, only the first row's fIDImport is reported back.
        If dt.Rows.Count > 0 Then
            IDImport = dt.Rows(0)("fIDImport").ToString
            Return False
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' Raised once at the start, once per line read, and once per immobile during the rent
    ''' calculation. Handlers run synchronously inside the Try of EseguiImport, so an exception from
    ''' a handler rolls the import back.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Imports one file as a new flow. Every statement after the fIDImport lookup is passed conn
    ''' and tx, and tx is committed only after all of them or rolled back on any exception. The
    ''' flags choose the optional steps: copying the value into Rendita, numbering protocols by
    ''' frontespizio, scaling PercentualePossesso, reading one or three immobili per line, and
    ''' computing rents from multipliers.
    ''' </summary>
    Public Sub EseguiImport(ByVal pathFile As String, ByVal utilizzaValoreImmobileComeRendita As Boolean, ByVal generaProtocolloOgniFrontespizio As Boolean, ByVal moltiplicaPercentualePossessoPer100 As Boolean, ByVal consideraSoloPrimoImmobileRecord4 As Boolean, ByVal calcolaRenditaValoreImmobile As Boolean)

        Dim conn As DbConnection = DB.GetNewConnection
        Dim tx As DbTransaction = conn.BeginTransaction

        Dim sSQL As String
        Dim valori As String
        Dim sSQLCompleto As String
        Dim nomeTabella As String = String.Empty
        Dim nomeIDTabella As String = String.Empty
        Dim tracciatoUtilizzare As New List(Of InfoField)
        Dim numLinee As Integer
        Dim numRecord As Integer = 0
        ' ripeti is how many row blocks one line yields and offset the distance between blocks.
        ' Both are set again for every recognised line, so no value leaks from one record type to
        ' the next.
        Dim ripeti As Integer = 1
        Dim offset As Integer = 0
        ' Counts the "2" lines read so far. With generaProtocolloOgniFrontespizio it becomes the
        ' ProtocolloDichiarazione of that frontespizio and of the contitolari and immobili lines
        ' that follow it.
        Dim numFrontespizi As Integer = 0

        ' x receives the value DB.ProssimoID returns for fIDImport on
        ' CAT_TracciatoCNC_TestataSupporto before the loop. Every row inserted and every later fix
        ' or calculation in this run is tied to it.
        Dim x As String

        Dim sr As StreamReader = Nothing
        Dim carIDTracciato As String
        Try

            ' ricavo il numerole linee del file
            numLinee = File.ReadAllLines(pathFile).Length

            ' apro la stream di lettura 
            sr = New StreamReader(pathFile, System.Text.Encoding.ASCII)

            ' The line count comes from a separate full read and feeds only the progress messages.
            ' The StreamReader opened above does the actual parsing, with ASCII encoding.
            RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

            ' ricavo idImport
            x = DB.ProssimoID("fIDImport", "CAT_TracciatoCNC_TestataSupporto")


            ' leggo il file 
            While Not sr.EndOfStream

                ' leggo la riga corrente
                carIDTracciato = sr.ReadLine()

                ' Incrementiamo il contatore del file
                numRecord += 1

                ' Lines whose first character is not 0 to 6 are skipped without a message. An
                ' empty line makes Substring throw and rolls the whole import back. numRecord is
                ' the number reported on failure; after the loop it stays at the total, so errors
                ' in the later fixes report the last line.
                RaiseEvent MessaggioImport("Importazione riga " & numRecord.ToString & " di " & numLinee.ToString, pathFile)

                ' leggo la stringa di caratteri che indica il tracciato da utilizzare 
                If SettaTracciato(carIDTracciato.Substring(INDICE_CARETTERE_ID_TRACCIATO, 1), tracciatoUtilizzare, nomeTabella, nomeIDTabella) Then

                    ' Controllo se sto leggendo un frontespizio
                    If nomeTabella = "CAT_TracciatoCNC_Frontespizio" Then numFrontespizi += 1

                    ' Controlliamo se il numero di record da importare per questa riga e' 3 (contitolari e immobili)
                    ' altrimenti ripetiamo un solo giro per elaborare l'intera riga
                    If nomeTabella = "CAT_TracciatoCNC_Contitolari" Then
                        ' A "3" line holds three contitolari blocks 104 characters apart, so it
                        ' yields three rows.
                        ripeti = 3
                        offset = 104
                    ElseIf nomeTabella = "CAT_TracciatoCNC_Immobili" Then
                        ' With consideraSoloPrimoImmobileRecord4, only the first of the three
                        ' immobili blocks, which lie 145 characters apart, is stored.
                        If consideraSoloPrimoImmobileRecord4 Then
                            ripeti = 1
                        Else
                            ripeti = 3
                        End If

                        offset = 145
                    Else
                        ' Every other record type gives one row per line with no shift.
                        ripeti = 1
                        offset = 0
                    End If

                    ' importiamo 1 o 3 righe in base al valore di ripeti calcolato
                    For i As Integer = 1 To ripeti

                        ' The ID column takes the value DB.ProssimoID returns for it, asked again
                        ' for each block with conn and tx, followed by the shared fIDImport. The
                        ' remaining columns follow the layout order, e.g. IDContitolare,
                        ' fIDImport, TipoRecord, CentroConsortile and so on for a "3" line.
                        sSQL = "  INSERT INTO " & nomeTabella & "(" & nomeIDTabella & ",fIDImport"
                        valori = " VALUES (" & DB.fNum(DB.ProssimoID(nomeIDTabella, nomeTabella, conn, tx)) & "," & DB.fNum(x)


                        'leggo ogni campo che devo importare su db
                        For Each ct As InfoField In tracciatoUtilizzare
                            sSQL &= "," & ct.Nome
                            ' With the flag on, the field's value is replaced by the frontespizio
                            ' count, so lines after the second "2" line get "2" whatever the file
                            ' says. This holds for every layout that has the field: those of "2",
                            ' "3" and "4" lines.
                            If ct.Nome = "ProtocolloDichiarazione" And generaProtocolloOgniFrontespizio = True Then

                                valori &= "," & DB.fStr(numFrontespizi)
                            Else
                                ' The third argument grows by offset for each block. For a "4"
                                ' line read three times it is 0, 145 and 290.
                                valori &= "," & ct.OttieniValoreDB(carIDTracciato, False, (i - 1) * offset)
                            End If

                        Next

                        ' mi preparo la query 
                        sSQLCompleto = sSQL & ")" & valori & ")"

                        ' eseguo la query precedentemente preparata
                        DB.ExecQry(sSQLCompleto, conn, tx)
                    Next
                End If

            End While

            ' Order matters here. The value is copied into Rendita before ValoreImmobile is
            ' cleared, and only then divided, so 123456 in ValoreImmobile ends as 123456/100 in
            ' Rendita. All three statements touch only this import's rows.
            If utilizzaValoreImmobileComeRendita Then
                DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili SET Rendita=ValoreImmobile WHERE fIDImport=" & DB.fNum(x), conn, tx)
                DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili SET ValoreImmobile=NULL WHERE fIDImport=" & DB.fNum(x), conn, tx)
                DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili SET Rendita=Rendita/100 WHERE fIDImport=" & DB.fNum(x), conn, tx)
            End If

            'aggiusta chi e' appartamento cat=002 invece di A-2
            DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili SET Categoria=" & DB.Stuff(DB.Trim("Categoria"), "2", "0", "'0'") _
                                                                               & "  WHERE " _
                                                                               & DB.Trim(DB.Len("Categoria")) _
                                                                               & "=2 AND fIDImport=" _
                                                                               & DB.fNum(x), conn, tx)

            ' completa l'anno dichiarazione a 4 cifre
            Dim ds As DataTable = Nothing
            ' The select has no fIDImport filter, so every stored header whose AnnoDichiarazione
            ' is shorter than four characters is widened, whichever import it came from. It uses
            ' the same above-50 rule as ControllaFileNonImportato, so later duplicate checks
            ' compare like with like.
            DB.ExecQry("SELECT * FROM CAT_TracciatoCNC_TestataSupporto WHERE " & DB.Len("AnnoDichiarazione") & "<4", ds, conn, tx)


            For Each dr In ds.Rows
                ' For example, "9" pads to "09" and, not being above 50, becomes "2009", while
                ' "98" becomes "1998". Each row is updated through its own IDTestaSupporto.
                Dim anno As String = dr("AnnoDichiarazione").ToString.PadLeft(2, "0")
                anno = (If(Fn.cnInt(anno) > 50, "19", "20")) & anno
                DB.ExecQry("UPDATE CAT_TracciatoCNC_TestataSupporto " _
                            & "SET AnnoDichiarazione=" & DB.fStr(anno) _
                            & " WHERE IDTestaSupporto=" & DB.fNum(dr("IDTestaSupporto").ToString), conn, tx)
            Next

            ' The value is first rescaled according to the year of this import's header, then
            ' turned into a rent with the multiplier for its category. The two divisions use
            ' opposite year conditions, so at most one of them applies to a row.
            If calcolaRenditaValoreImmobile Then
                ' moltiplicatori della rendita 
                DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili " _
                           & " SET ValoreImmobile=ValoreImmobile/1936.27" _
                           & " WHERE fIDImport IN (SELECT fIDImport FROM CAT_TracciatoCNC_TestataSupporto WHERE " & DB.fCnLng("AnnoDichiarazione") & "<=2001)" _
                           & " AND fIDImport=" & DB.fNum(x), conn, tx)
                ' For example, a year of 2001 divides 193627 by 1936.27, giving 100, while a year
                ' of 2002 divides 10000 by 100, also giving 100.
                DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili " _
                          & " SET ValoreImmobile=ValoreImmobile/100" _
                          & " WHERE fIDImport IN (SELECT fIDImport FROM CAT_TracciatoCNC_TestataSupporto WHERE  " & DB.fCnLng("AnnoDichiarazione") & ">2001)" _
                          & " AND fIDImport=" & DB.fNum(x), conn, tx)


                Dim dtMolt As DataTable = Nothing, dtImm As DataTable = Nothing
                ' The whole multiplier table is loaded once and searched in memory for each
                ' immobile.
                DB.ExecQry("SELECT * FROM CAT_Moltiplicatori", dtMolt, conn, tx)
                DB.ExecQry("SELECT * FROM CAT_TracciatoCNC_Immobili WHERE fIDImport=" & DB.fNum(x), dtImm, conn, tx)

                For j = 0 To dtImm.Rows.Count - 1
                    RaiseEvent MessaggioImport("Calcolo rendita " & (j + 1).ToString & " di " & dtImm.Rows.Count.ToString, pathFile)
                    ' Immobili with a blank Categoria, or with a ValoreImmobile that Fn.isDouble
                    ' rejects, keep their Rendita unchanged.
                    If dtImm.Rows(j).Item("Categoria").ToString.Trim <> "" And Fn.isDouble(dtImm.Rows(j).Item("ValoreImmobile").ToString) Then
                        ' The first multiplier row whose Categoria equals the immobile's untrimmed
                        ' Categoria text is used. With no match, the immobile is skipped.
                        Dim drM As DataRow = (From r In dtMolt Where r.Field(Of String)("Categoria") = dtImm.Rows(j).Item("Categoria").ToString).FirstOrDefault
                        If drM IsNot Nothing Then
                            ' Rent = value / multiplier / (1 + revaluation/100). A value of 10500,
                            ' a multiplier of 100 and a revaluation of 5 give 10500 / 100 / 1.05 =
                            ' 100.
                            Dim rend As Double = Fn.cnDbl(dtImm.Rows(j).Item("ValoreImmobile").ToString) / Fn.cnDbl(drM.Item("Moltiplicatore").ToString) / (1 + Fn.cnDbl(drM.Item("PercentualeRivalutazione").ToString) / 100)
                            DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili SET Rendita=" & DB.fDbl(rend.ToString) & " WHERE IDImmobile=" & DB.fNum(dtImm.Rows(j).Item("IDImmobile").ToString), conn, tx)
                        End If
                    End If
                Next
            End If

            'cancella gli immobili vuoti
            DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Immobili" _
                       & " WHERE(NumeroOrdine=''" & " OR NumeroOrdine IS NULL)" _
                       & "AND(Indirizzo=''" & " OR Indirizzo IS NULL)" _
                       & "AND(Sezione=''" & " OR Sezione IS NULL)" _
                       & "AND(Foglio=''" & " OR Foglio IS NULL )" _
                       & "AND(Numero=''" & " OR Numero IS NULL )" _
                       & "AND(Subalterno=''" & " OR Subalterno IS NULL )", conn, tx)

            ' Like the immobili deletion just before it, this has no fIDImport filter. Contitolari
            ' rows from any import whose NumeroOrdine, ContitolareCF and ContitolareIndirizzo are
            ' all empty or NULL are removed, such as unused blocks of a three-block line.
            DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Contitolari" _
                        & " WHERE(NumeroOrdine=''" & " OR NumeroOrdine IS NULL)" _
                        & "AND(ContitolareCF=''" & " OR ContitolareCF IS NULL)" _
                        & "AND(ContitolareIndirizzo=''" & " OR ContitolareIndirizzo IS NULL)", conn, tx)

            ' Only this import's immobili are scaled, so 0.5 becomes 50.
            If moltiplicaPercentualePossessoPer100 Then
                DB.ExecQry("UPDATE CAT_TracciatoCNC_Immobili SET PercentualePossesso=PercentualePossesso*100 WHERE fIDImport=" & DB.fNum(x), conn, tx)
            End If

            ' imposta sincronizzazione catasto gestionale a tutto e' vecchio
            DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoGestionaleICISincronizzati=" & DB.fStr("N"), conn, tx)

            ' The reader is closed before the commit, and on failure the Catch closes it instead,
            ' so it is closed on both paths.
            sr.Close()
            tx.Commit()

        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            tx.Rollback()
            ' Only the message survives in the new exception, prefixed with the line counter, as
            ' in "Riga 57: ...".
            Throw New Exception("Riga " & numRecord & ": " & ex.Message)
        Finally
            ' Runs after either the commit or the rollback, so the transaction and the connection
            ' are disposed on both paths.
            tx.Dispose()
            conn.Dispose()
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------
    ' FUNCTION 
    '-----------------------------------------------------------------------------------------------------------------------------------------

    ' imposta le variabili necessarie al caricamento su DB per il tipo di record identificato dal carattere passatoin input.
    Public Function SettaTracciato(ByVal carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoField), ByRef nomeTabellaUtilizzare As String, ByRef nomeIDTabella As String) As Boolean

        ' For any other character this returns False and leaves the ByRef arguments as they were,
        ' and EseguiImport then skips the line. The layout is handed over as a reference to the
        ' shared list that the constructor filled.
        Select Case carIDTracciato
            Case "0"
                nomeTabellaUtilizzare = "CAT_TracciatoCNC_TestataSupporto"
                nomeIDTabella = "IDTestaSupporto"
                tracciatoUtilizzare = Tracciato_RECORD_TESTATA_SUPPORTO

            Case "1"
                nomeTabellaUtilizzare = "CAT_TracciatoCNC_TestataComune"
                nomeIDTabella = "IDTestaComune"
                tracciatoUtilizzare = Tracciato_RECORD_TESTATA_COMUNE

            Case "2"
                nomeTabellaUtilizzare = "CAT_TracciatoCNC_Frontespizio"
                nomeIDTabella = "IDFrontespizio"
                tracciatoUtilizzare = Tracciato_RECORD_FRONTESPIZIO

            Case "3"
                nomeTabellaUtilizzare = "CAT_TracciatoCNC_Contitolari"
                nomeIDTabella = "IDContitolare"
                tracciatoUtilizzare = Tracciato_RECORD_CONTITOLARI

            Case "4"
                nomeTabellaUtilizzare = "CAT_TracciatoCNC_Immobili"
                nomeIDTabella = "IDImmobile"
                tracciatoUtilizzare = Tracciato_RECORD_IMMOBILI

            Case "5"
                nomeTabellaUtilizzare = "CAT_TracciatoCNC_CodaComune"
                nomeIDTabella = "IDCodaComune"
                tracciatoUtilizzare = Tracciato_RECORD_CODA_COMUNE

            Case "6"
                nomeTabellaUtilizzare = "CAT_TracciatoCNC_CodaSupporto"
                nomeIDTabella = "IDCodaSupporto"
                tracciatoUtilizzare = Tracciato_RECORD_CODA_SUPPORTO
            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Lists every stored flow, with the caller's column list and ORDER BY text inserted into the
    ''' SQL as given. The LEFT JOIN keeps headers with no tail row, which
    ''' ControllaFileNonImportato's INNER JOIN would not count as imported. An all-blank ordering
    ''' omits ORDER BY.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable
        Dim dt As New DataTable
        Dim sSQL As String

        sSQL = "  SELECT " & colonneElenco
        sSQL &= " FROM CAT_TracciatoCNC_TestataSupporto "
        sSQL &= "        LEFT JOIN CAT_TracciatoCNC_CodaSupporto ON CAT_TracciatoCNC_TestataSupporto.fIDImport=CAT_TracciatoCNC_CodaSupporto.fIDImport  "
        sSQL &= " WHERE 1=1 "

        If colonneOrdinamento.Trim <> "" Then
            sSQL &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(sSQL, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Removes one flow's rows from all seven tables by fIDImport, then resets the synchronisation
    ''' flag as EseguiImport does. Unlike EseguiImport, these statements are passed no conn or tx.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idImport As String)

        'eliminazione flusso
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_TestataSupporto WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_TestataComune WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Frontespizio WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Immobili WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Contitolari WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_CodaComune WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_CodaSupporto WHERE fIDImport=" & DB.fNum(idImport))
        'imposta sincronizzazione catasto gestionale a tutto e' vecchio
        DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoGestionaleICISincronizzati=" & DB.fStr("N"))

    End Sub

    ''' <summary>
    ''' Fills all seven record layouts, so ControllaFileNonImportato and EseguiImport can be called
    ''' on a fresh instance.
    ''' </summary>
    Public Sub New()
        ' ###################################################################################################################
        '   CONSTRUCTOR
        ' ###################################################################################################################
        InizializzaTracciati()
    End Sub

    ''' <summary>
    ''' Each layout method clears its list first, so calling this again rebuilds the layouts instead
    ''' of appending duplicate fields.
    ''' </summary>
    Public Sub InizializzaTracciati()
        InizializzaTracciato_TestataSupporto()
        InizializzaTracciato_TestataComune()
        InizializzaTracciato_Frontespizio()
        InizializzaTracciato_Contitolari()
        InizializzaTracciato_Immobili()
        InizializzaTracciato_CodaComune()
        InizializzaTracciato_CodaSupporto()
    End Sub

    ''' <summary>
    ''' Field order here is the column order of the header insert. AnnoDichiarazione is stored with
    ''' the file's two characters and widened to four after the import.
    ''' </summary>
    Public Sub InizializzaTracciato_TestataSupporto()
        Tracciato_RECORD_TESTATA_SUPPORTO.Clear()

        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoField("CentroConsortile", InfoField.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoField("CodiceFornitura", InfoField.Tipo.Alfanumerico, 30, 28))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Alfanumerico, 58, 2))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoField("EnteFornitore", InfoField.Tipo.Alfanumerico, 60, 25))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoField("ProgressivoInvio", InfoField.Tipo.Numerico, 85, 3))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoField("DataInvio", InfoField.Tipo.DataGGMMAA, 88, 6))
    End Sub

    ''' <summary>
    ''' Each "2" line read with this layout also increments the count that can replace
    ''' ProtocolloDichiarazione.
    ''' </summary>
    Public Sub InizializzaTracciato_Frontespizio()
        Tracciato_RECORD_FRONTESPIZIO.Clear()

        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("CentroConsortile", InfoField.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("CodiceISTATComune", InfoField.Tipo.Numerico, 4, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ProtocolloDichiarazione", InfoField.Tipo.Alfanumerico, 10, 8))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("NumeroPacco", InfoField.Tipo.Numerico, 18, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 24, 7))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DataAttoIniziale", InfoField.Tipo.DataGGMMAA, 31, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteCF", InfoField.Tipo.Alfanumerico, 37, 16, False))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuentePrefTel", InfoField.Tipo.Alfanumerico, 53, 4))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteNumTel", InfoField.Tipo.Alfanumerico, 57, 8))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteDenominazione", InfoField.Tipo.Alfanumerico, 65, 60))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteNome", InfoField.Tipo.Alfanumerico, 125, 20))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteDataNascita", InfoField.Tipo.DataGGMMAA, 145, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteSesso", InfoField.Tipo.Alfanumerico, 151, 1))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteComuneNascita", InfoField.Tipo.Alfanumerico, 152, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteProvinciaNascita", InfoField.Tipo.Alfanumerico, 177, 2))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteIndirizzo", InfoField.Tipo.Alfanumerico, 179, 35))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteCAPResidenza", InfoField.Tipo.Alfanumerico, 214, 5))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteComuneResidenza", InfoField.Tipo.Alfanumerico, 219, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("ContribuenteProvinciaResidenza", InfoField.Tipo.Alfanumerico, 244, 2))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DenuncianteCF", InfoField.Tipo.Alfanumerico, 246, 16, False))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DenuncianteNatura", InfoField.Tipo.Alfanumerico, 262, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DenuncianteDenominazione", InfoField.Tipo.Alfanumerico, 287, 60))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DenuncianteIndirizzo", InfoField.Tipo.Alfanumerico, 347, 35))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DenuncianteCAPResidenza", InfoField.Tipo.Alfanumerico, 382, 5))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DenuncianteComuneResidenza", InfoField.Tipo.Alfanumerico, 387, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoField("DenuncianteProvinciaResidenza", InfoField.Tipo.Alfanumerico, 412, 2))
    End Sub

    ''' <summary>
    ''' The whole list is read once per block, with that block's shift, for each "4" line.
    ''' NumeroOrdine, Indirizzo, Sezione, Foglio, Numero and Subalterno are the columns the
    ''' post-import delete tests to decide that a row is blank.
    ''' </summary>
    Public Sub InizializzaTracciato_Immobili()
        Tracciato_RECORD_IMMOBILI.Clear()

        Tracciato_RECORD_IMMOBILI.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("CentroConsortile", InfoField.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("CodiceISTATComune", InfoField.Tipo.Numerico, 4, 6))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("ProtocolloDichiarazione", InfoField.Tipo.Alfanumerico, 10, 8))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("NumeroPacco", InfoField.Tipo.Numerico, 18, 6))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 24, 7))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("NumeroOrdine", InfoField.Tipo.Alfanumerico, 31, 5, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("CaratteristicaImmobile", InfoField.Tipo.Alfanumerico, 36, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 37, 35, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("PartitaCatastale", InfoField.Tipo.Alfanumerico, 72, 8, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 80, 3, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 83, 5, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 88, 5, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 93, 4, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Protocollo", InfoField.Tipo.Alfanumerico, 97, 6, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("AnnoDenuncia", InfoField.Tipo.Numerico, 103, 2, True, Nothing, True, False, 1, 1, Nothing, "", False))
        ' Categoria values of two characters are rewritten after the import, and the multiplier
        ' lookup compares this text exactly.
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Categoria", InfoField.Tipo.Alfanumerico, 105, 3, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("Classe", InfoField.Tipo.Alfanumerico, 108, 2, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagImmobileStorico", InfoField.Tipo.Numerico, 110, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        ' ValoreImmobile feeds both the optional copy into Rendita and the multiplier rent
        ' calculation.
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("ValoreImmobile", InfoField.Tipo.Numerico, 111, 13, True, Nothing, True, False, 1, 1, Nothing, "", False)) 'Questo e' un numerico reale ma per ora lo consideriamo numerico senza virgola
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagValoreProvvisorio", InfoField.Tipo.Numerico, 124, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        ' PercentualePossesso can be multiplied by 100 after the import, for this import's rows
        ' only.
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("PercentualePossesso", InfoField.Tipo.NumericoIIIIIIIDD, 125, 5, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("MesiPossesso", InfoField.Tipo.Numerico, 130, 2, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("MesiEsclusione", InfoField.Tipo.Numerico, 132, 2, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("MesiRiduzione", InfoField.Tipo.Numerico, 134, 2, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("ImportoDetrazione", InfoField.Tipo.Numerico, 136, 6, True, Nothing, True, False, 1, 1, Nothing, "", False)) 'questo e' un numerico reale ma per ora lo consideriamo senza virgola
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagPosseduto", InfoField.Tipo.Numerico, 144, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagEscluso", InfoField.Tipo.Numerico, 145, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagRiduzione", InfoField.Tipo.Numerico, 146, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagAbitazionePrincipale", InfoField.Tipo.Numerico, 147, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagAcquisto", InfoField.Tipo.Numerico, 149, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("FlagCessione", InfoField.Tipo.Numerico, 150, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoField("DescrizioneUfficioDelRegistro", InfoField.Tipo.Alfanumerico, 151, 25, True, Nothing, True, False, 1, 1, Nothing, "", False))
    End Sub

    ''' <summary>
    ''' Comune tail ("5"). Its TotaleRecord fields are stored as read, with no check against the
    ''' lines actually imported.
    ''' </summary>
    Public Sub InizializzaTracciato_CodaComune()
        Tracciato_RECORD_CODA_COMUNE.Clear()

        Tracciato_RECORD_CODA_COMUNE.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_CODA_COMUNE.Add(New InfoField("DenominazioneComune", InfoField.Tipo.Alfanumerico, 27, 25))
        Tracciato_RECORD_CODA_COMUNE.Add(New InfoField("SiglaProvincia", InfoField.Tipo.Alfanumerico, 52, 2))
        Tracciato_RECORD_CODA_COMUNE.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 54, 13))
        Tracciato_RECORD_CODA_COMUNE.Add(New InfoField("TotaleRecord2", InfoField.Tipo.Numerico, 67, 13))
        Tracciato_RECORD_CODA_COMUNE.Add(New InfoField("TotaleRecord3", InfoField.Tipo.Numerico, 80, 13))
        Tracciato_RECORD_CODA_COMUNE.Add(New InfoField("TotaleRecord4", InfoField.Tipo.Numerico, 93, 13))
    End Sub

    ''' <summary>
    ''' File tail ("6"). ControllaFileNonImportato matches these fields against the file's last
    ''' line, so changing this list changes which files count as already imported.
    ''' </summary>
    Public Sub InizializzaTracciato_CodaSupporto()
        Tracciato_RECORD_CODA_SUPPORTO.Clear()

        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("CodiceFornitura", InfoField.Tipo.Numerico, 27, 28))
        ' Kept at two characters, because EseguiImport widens only the header year.
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Numerico, 55, 2))
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("EnteFornitore", InfoField.Tipo.Alfanumerico, 57, 25))
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("CentroConsortile", InfoField.Tipo.Numerico, 82, 3))
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("TotaleRecord2", InfoField.Tipo.Numerico, 85, 13))
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("TotaleRecord3", InfoField.Tipo.Numerico, 98, 13))
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("TotaleRecord4", InfoField.Tipo.Numerico, 111, 13))
        Tracciato_RECORD_CODA_SUPPORTO.Add(New InfoField("TotaleRecord1", InfoField.Tipo.Numerico, 124, 13))
    End Sub

    ''' <summary>
    ''' Read three times per "3" line, with a third argument of 0, 104 and 208. NumeroOrdine,
    ''' ContitolareCF and ContitolareIndirizzo are the columns the post-import delete tests for
    ''' blank rows.
    ''' </summary>
    Public Sub InizializzaTracciato_Contitolari()
        Tracciato_RECORD_CONTITOLARI.Clear()

        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("CentroConsortile", InfoField.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("CodiceISTATComune", InfoField.Tipo.Numerico, 4, 6))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("ProtocolloDichiarazione", InfoField.Tipo.Alfanumerico, 10, 8))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("NumeroPacco", InfoField.Tipo.Numerico, 18, 6))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("ProgressivoRecord", InfoField.Tipo.Numerico, 24, 7))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("NumeroOrdine", InfoField.Tipo.Alfanumerico, 31, 5, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("ContitolareCF", InfoField.Tipo.Alfanumerico, 36, 16, False, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("ContitolareIndirizzo", InfoField.Tipo.Alfanumerico, 52, 35, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("ContitolareComune", InfoField.Tipo.Alfanumerico, 87, 25, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("ContitolareProvincia", InfoField.Tipo.Alfanumerico, 112, 2, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("Possesso", InfoField.Tipo.NumericoIIIIIIIDD, 114, 5, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("MesiPossesso", InfoField.Tipo.Numerico, 119, 2, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("ImportoDetrazione", InfoField.Tipo.Numerico, 121, 6, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("FlagPosseduto", InfoField.Tipo.Numerico, 129, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("FlagEscluso", InfoField.Tipo.Numerico, 130, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("FlagRiduzione", InfoField.Tipo.Numerico, 131, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("FlagAbitazionePrincipale", InfoField.Tipo.Numerico, 132, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoField("FlagFirma", InfoField.Tipo.Numerico, 135, 1, True, Nothing, True, False, 1, 1, Nothing, "", False))
    End Sub

    ''' <summary>
    ''' Comune header ("1"). TipoRecord is declared alphanumeric here, while the other layouts
    ''' declare it numeric.
    ''' </summary>
    Public Sub InizializzaTracciato_TestataComune()
        Tracciato_RECORD_TESTATA_COMUNE.Clear()

        Tracciato_RECORD_TESTATA_COMUNE.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 0, 1))
        Tracciato_RECORD_TESTATA_COMUNE.Add(New InfoField("DenominazioneComune", InfoField.Tipo.Alfanumerico, 27, 25))
        Tracciato_RECORD_TESTATA_COMUNE.Add(New InfoField("SiglaProvincia", InfoField.Tipo.Alfanumerico, 52, 2))
    End Sub

    ''' <summary>
    ''' Empties all seven tables for every import, without the synchronisation reset that
    ''' EliminaFlusso performs.
    ''' </summary>
    Public Sub EliminaDati()

        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_TestataSupporto ")
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_TestataComune ")
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Frontespizio ")
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Immobili ")
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_Contitolari ")
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_CodaComune ")
        DB.ExecQry("DELETE FROM CAT_TracciatoCNC_CodaSupporto ")
    End Sub

End Class
