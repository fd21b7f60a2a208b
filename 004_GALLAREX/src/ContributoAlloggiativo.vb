' Reads an Excel workbook whose first sheet holds applications and whose second sheet holds
' payouts, and copies each non-blank data row into database tables linked to a new import record.
' The constructor fills two field lists. For each row, every field in the matching list is passed
' to AggiungiCampoSeEsiste, which finds the column whose row-0 header equals the field name and
' appends a column name and a formatted value to two SQL fragments. A row is inserted only when at
' least one field matched. All inserts share one transaction, so any error rolls back the header
' and every row. EliminaFlusso removes one import by id, and OttieniRiepilogoFlussi lists the
' import records.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.IO
Imports System.Linq


Imports NExcel
Imports GALLAREX.Dichiarazioni

''' <summary>
''' Gestisce l'importazione da file Excel delle domande e delle liquidazioni del contributo alloggiativo
''' </summary>
''' <remarks></remarks>
Public Class ContributoAlloggiativo

    ''' <summary>
    ''' Outcome codes of a file check; ControllaFile returns Ok from its Try block and
    ''' FileNonImportabile only if that block throws.
    ''' </summary>
    Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    ''' <summary>
    ''' Receives a progress text plus the path of the workbook being imported, so a listener can
    ''' tell files apart.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)

    ''' <summary>
    ''' Evento scatenato durante l'importazione
    ''' </summary>
    ''' <remarks></remarks>
    Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Tracciato del foglio Domande
    ''' </summary>
    ''' <remarks></remarks>
    Dim Tracciato_ContributoAlloggiativoDomande As New List(Of InfoFieldV2)()
    ''' <summary>
    ''' Tracciato del foglio Liquidazioni
    ''' </summary>
    ''' <remarks></remarks>
    Dim Tracciato_ContributoAlloggiativoLiquidazioni As New List(Of InfoFieldV2)()

    ''' <summary>
    ''' Filling both field lists here lets EseguiImport run right after construction.
    ''' </summary>
    Public Sub New()
        InizializzaTracciati()
    End Sub
 
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
        Try
            Return StatoControllo.Ok
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try
    End Function

    ''' <summary>
    ''' True when every cell of the row trims to empty text, so a row holding only spaces counts as
    ''' blank; all columns of the sheet are scanned.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As NExcel.Sheet, ByVal rigaIndex As Integer) As Boolean

        For C As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(C, rigaIndex).Contents.Trim() <> "" Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' carPrefisso and carPostFisso are handed unchanged to FormattaValoreDB for every value. The
    ''' connection and transaction opened here are used by every query below.
    ''' </summary>
    Public Sub EseguiImport(ByVal pathFile As String, ByVal carPrefisso As String, ByVal carPostFisso As String)

        Dim dbConn As Common.DbConnection = DB.GetNewConnection()
        Dim dbTrans As Common.DbTransaction = dbConn.BeginTransaction()
        Dim w As Workbook = Nothing

        Try
            ' The id is taken inside the transaction and becomes fIDImport on every application
            ' and payout row, which is how EliminaFlusso finds them later.
            Dim IDImport As String = DB.ProssimoID("IDImport", "GDT_contributoalloggiativoimport", dbConn, dbTrans)

            w = Workbook.getWorkbook(pathFile)

            Dim sql As String

            sql = "  INSERT INTO GDT_contributoalloggiativoimport(IDImport,NomeFile,DataImport) "
            ' Only the file name without its folder is stored, and the date is today's short date
            ' string.
            sql &= " VALUES (" & DB.fNum(IDImport) & "," & DB.fStr(Path.GetFileName(pathFile)) & "," & DB.fDate(Date.Now.ToShortDateString) & ")"
            DB.ExecQry(sql, dbConn, dbTrans)

            Dim righe As Integer = 0
            Dim sqlCampi, sqlValori, Msg As String
            Dim RigaOK As Boolean

            ' Row 0 is the header row that AggiungiCampoSeEsiste reads, so data starts at 1. With
            ' Rows = 10 the loop covers i = 1..9 and the last message reads "9 di 10", because the
            ' total includes the header.
            For i As Integer = 1 To w.Sheets(0).Rows - 1
                righe = righe + 1
                RaiseEvent MessaggioImport("Importazione riga file domande " & righe.ToString() & " di " & CStr(w.Sheets(0).Rows), pathFile)

                ' Blank rows are skipped before any id is drawn, so they leave no gaps in
                ' IDDomanda.
                If RigaVuota(w.Sheets(0), i) Then
                    Continue For
                End If

                sqlCampi = ""
                sqlValori = ""
                RigaOK = False
                For Each InfoCampo As InfoFieldV2 In Tracciato_ContributoAlloggiativoDomande
                    ' Or evaluates both sides, so every field is still tried after the first
                    ' match; with OrElse only the first matching field would be appended.
                    RigaOK = RigaOK Or AggiungiCampoSeEsiste(w.Sheets(0), i, InfoCampo, sqlCampi, sqlValori, carPrefisso, carPostFisso)
                Next

                ' A row is skipped when no header matched any field, or when every matched cell
                ' had Nothing as its contents.
                If RigaOK Then
                    Dim IDDomanda As String = DB.ProssimoID("IDDomanda", "GDT_contributoalloggiativodomande", dbConn, dbTrans)

                    ' sqlCampi and sqlValori each begin with a comma and are built in the same
                    ' calls, so they follow fIDImport and its value in the same order.
                    sql = "  INSERT INTO GDT_contributoalloggiativodomande(IDDomanda                               ,fIDImport                         " & sqlCampi & ") "
                    sql &= " VALUES                      (" & DB.fNum(IDDomanda) & "," & DB.fNum(IDImport) & sqlValori & ")"
                    DB.ExecQry(sql, dbConn, dbTrans)
                End If
            Next

            righe = 0
            ' The second sheet is handled the same way with the payout list; a workbook with only
            ' one sheet fails here and the whole import is rolled back.
            For i As Integer = 1 To w.Sheets(1).Rows - 1
                righe = righe + 1
                RaiseEvent MessaggioImport("Importazione riga file liquidazioni" & righe.ToString() & " di " & CStr(w.Sheets(1).Rows), pathFile)

                If RigaVuota(w.Sheets(1), i) Then
                    Continue For
                End If

                sqlCampi = ""
                sqlValori = ""
                RigaOK = False
                For Each InfoCampo As InfoFieldV2 In Tracciato_ContributoAlloggiativoLiquidazioni
                    RigaOK = RigaOK Or AggiungiCampoSeEsiste(w.Sheets(1), i, InfoCampo, sqlCampi, sqlValori, carPrefisso, carPostFisso)
                Next

                If RigaOK Then
                    Dim IDAgevolazione As String = DB.ProssimoID("IDAgevolazione", "GDT_contributoalloggiativoliquidazioni", dbConn, dbTrans)

                    sql = "  INSERT INTO GDT_contributoalloggiativoliquidazioni(IDAgevolazione                               ,fIDImport                         " & sqlCampi & ") "
                    sql &= " VALUES                      (" & DB.fNum(IDAgevolazione) & "," & DB.fNum(IDImport) & sqlValori & ")"
                    DB.ExecQry(sql, dbConn, dbTrans)
                End If
            Next

            dbTrans.Commit()
        Catch ex As Exception
            ' Rolling back before rethrowing drops the header and every row inserted so far, so a
            ' failed file leaves no partial import.
            dbTrans.Rollback()
            Throw (ex)
        Finally
            ' Runs on success and failure alike: the workbook is closed and the connection is
            ' released after either commit or rollback.
            If w IsNot Nothing Then w.close()
            dbConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Scans the header row from the left, so with duplicate headers the leftmost column wins.
    ''' Matching trims and upper-cases both sides: field "Fascia" matches header " FASCIA ". The
    ''' bracketed Nome becomes the column name, and the trimmed cell text is formatted by the
    ''' field's type. Returns False with both fragments unchanged when no header matches or the cell
    ''' contents are Nothing.
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal campoTracciato As InfoFieldV2, ByRef sqlCampi As String, ByRef sqlValori As String, Optional ByVal carPrefisso As String = "", Optional ByVal carPostFisso As String = "") As Boolean
        For C As Integer = 0 To sheet.Columns - 1
            If (Not sheet.getCell(C, 0).Contents Is Nothing) AndAlso sheet.getCell(C, 0).Contents.Trim().ToUpper() = campoTracciato.Nome.Trim().ToUpper() AndAlso Not sheet.getCell(C, rigacorrente).Contents Is Nothing Then
                sqlCampi &= ",[" & campoTracciato.Nome & "]"
                sqlValori &= "," & campoTracciato.FormattaValoreDB(sheet.getCell(C, rigacorrente).Contents.Trim(), False, carPrefisso, carPostFisso)
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Rows that carry fIDImport are deleted first, and the import record itself last.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal IDImport As String)
        DB.ExecQry("DELETE FROM GDT_contributoalloggiativodomande WHERE fIDImport=" & DB.fNum(IDImport))
        DB.ExecQry("DELETE FROM GDT_contributoalloggiativoliquidazioni WHERE fIDImport=" & DB.fNum(IDImport))
        DB.ExecQry("DELETE FROM GDT_contributoalloggiativoimport WHERE IDImport=" & DB.fNum(IDImport))
    End Sub

    ''' <summary>
    ''' Returns every column of every import record, one row per imported file.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim dtImport As New DataTable
        DB.ExecQry("SELECT * FROM GDT_contributoalloggiativoimport ", dtImport)
        Return dtImport
    End Function

    ''' <summary>
    ''' Clearing first keeps repeated calls from duplicating fields. Each Nome serves both as the
    ''' expected sheet header and as the database column name. List order sets the column order of
    ''' the INSERT, not the order the sheet must use.
    ''' </summary>
    Public Sub InizializzaTracciati()
        Tracciato_ContributoAlloggiativoDomande.Clear()
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Progressivo", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Inserimento", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("CognomeNome", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Indirizzo", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("TipoLavoratore", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("NumeroVani", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("SupComplessivaMQ", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Ascensore", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Riscaldamento", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("ConcordatoL43198", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Libero", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Numero", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Data", InfoFieldV2.Tipo.DataAmericana))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("FigliCarico", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("AltriComponenti", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("TotaleComponenti", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("Ultrassessantacinquenni", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("HandiCap", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("AltroIndicatore", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("RedditoImponibileComplessivo", InfoFieldV2.Tipo.Decimale))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("RedditoConvenzionaleAnnuoComplessivo", InfoFieldV2.Tipo.Decimale))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("CanoneAnnuo", InfoFieldV2.Tipo.Decimale))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("MesiLocazione", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("IncidenzaCanoneReddito", InfoFieldV2.Tipo.Decimale))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("MaggiorazioneDS25", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("ContributoMaxDM7699", InfoFieldV2.Tipo.Decimale))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("RiduzioniComunali", InfoFieldV2.Tipo.Decimale))
        Tracciato_ContributoAlloggiativoDomande.Add(New InfoFieldV2("FASCIA", InfoFieldV2.Tipo.Alfanumerico))


        ' Payout fields; the header lookup ignores case, so "Fascia" here and "FASCIA" above
        ' accept the same headers.
        Tracciato_ContributoAlloggiativoLiquidazioni.Clear()
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("Progressivo", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("Inserimento", InfoFieldV2.Tipo.Numerico))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("Fascia", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("CognomeNome", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAmericana))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("Indirizzo", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("ContributoAttribuito", InfoFieldV2.Tipo.Decimale))
        Tracciato_ContributoAlloggiativoLiquidazioni.Add(New InfoFieldV2("MinimoErogabile", InfoFieldV2.Tipo.Alfanumerico))
    End Sub

End Class
