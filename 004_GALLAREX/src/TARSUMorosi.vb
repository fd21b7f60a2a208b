' Imports a spreadsheet of TARSU arrears from the first sheet of an Excel workbook into the
' database, inside a single transaction. One header row goes into ENT_TARSU_MorosiImport and one
' detail row per non-empty sheet row goes into ENT_TARSU_MorosiDettagli. Sheet columns are matched
' to the field list built by InizializzaTracciati, using the header text in sheet row 0. Progress
' is reported through the MessaggioImport event. Shared methods query the imported details, list
' the imports and delete an import with its details.
Imports System.Data.Common
Public Class TARSUMorosi

    ''' <summary>
    ''' Field list filled by the constructor; its order sets the column order of each detail INSERT.
    ''' </summary>
    Private Tracciato_Morosi As New List(Of InfoFieldV2)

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
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    Public Event MessaggioImport As MessaggioImportDelegato
    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    ''' <summary>
    ''' A row counts as empty only when every cell, after trimming, is an empty string; one
    ''' non-blank cell in any column makes it non-empty.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As NExcel.Sheet, ByVal rigaIndex As Integer) As Boolean
        For j As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(j, rigaIndex).Contents.Trim <> "" Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Sub EseguiImport(ByVal pathFile As String, ByVal carPrefisso As String, ByVal carPostFisso As String)


        ' One connection and transaction are passed to every ProssimoID and ExecQry call, so the
        ' header and all detail rows are committed or rolled back together.
        Dim DBC As DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim DBT As DbTransaction = DBC.BeginTransaction
        Dim wb As NExcel.Workbook = Nothing

        Try
            ' The import ID is taken inside the transaction and is then used as the foreign key of
            ' every detail row.
            Dim IDImportMorosi As String = Dichiarazioni.DB.ProssimoID("IDImportMorosi", "dbo.ENT_TARSU_MorosiImport", DBC, DBT)
            wb = NExcel.Workbook.getWorkbook(pathFile)
            Dim SQLComm As String = ""
            'Salvataggio nuova importazione e recupero ID
            SQLComm = "  INSERT INTO ENT_TARSU_MorosiImport(IDImportMorosi,NomeFile,DataImport,NumeroRecord) "
            ' NumeroRecord is Rows - 1 because row 0 holds the headers; blank rows are still
            ' counted, so 11 sheet rows give 10 even if some are later skipped.
            SQLComm &= " VALUES (" & Dichiarazioni.DB.fNum(IDImportMorosi) & "," & Dichiarazioni.DB.fStr(System.IO.Path.GetFileName(pathFile)) & "," & Dichiarazioni.DB.fDate(Date.Now.ToShortDateString()) & "," & Dichiarazioni.DB.fNum(wb.Sheets(0).Rows - 1) & ")"
            Dichiarazioni.DB.ExecQry(SQLComm, DBC, DBT)

            Dim Contarecord As Integer = 0
            ' Starts at 1 to skip the header row.
            For d As Integer = 1 To wb.Sheets(0).Rows - 1
                Contarecord += 1
                ' The total shown is Rows, header included, so an 11-row sheet ends at
                ' "Importazione riga 10 di 11".
                RaiseEvent MessaggioImport("Importazione riga " & Contarecord.ToString & " di " & wb.Sheets(0).Rows, pathFile)
                If Not RigaVuota(wb.Sheets(0), d) Then
                    Dim SQLCampi As String = ""
                    Dim SQLValori As String = ""
                    Dim almenounocampo As Boolean = False
                    For Each ref As InfoFieldV2 In Tracciato_Morosi
                        ' Or, not OrElse, so AggiungiCampoSeEsiste runs for every field and each
                        ' matching column is appended, not just the first.
                        almenounocampo = almenounocampo Or AggiungiCampoSeEsiste(wb.Sheets(0), d, ref, SQLCampi, SQLValori, carPrefisso, carPostFisso)
                    Next

                    ' A row with no recognised header column inserts nothing, because the INSERT
                    ' would have no data fields.
                    If almenounocampo Then
                        'Inserimento dati finale
                        Dim ID As String = Dichiarazioni.DB.ProssimoID("IDMorosiDati", "ENT_TARSU_MorosiDettagli", DBC, DBT)

                        ' SQLCampi and SQLValori each begin with a comma, so they join directly
                        ' after fIDImportMorosi and the import ID.
                        SQLComm = "  INSERT INTO ENT_TARSU_MorosiDettagli(IDMorosiDati             ,fIDImportMorosi               " & SQLCampi & ") "
                        SQLComm &= " VALUES                      (" & Dichiarazioni.DB.fNum(ID) & "," & Dichiarazioni.DB.fNum(IDImportMorosi) & SQLValori & ")"
                        Dichiarazioni.DB.ExecQry(SQLComm, DBC, DBT)


                    End If
                End If
            Next
            DBT.Commit()
        Catch ex As Exception
            ' The rollback undoes the header and any detail rows already inserted before the
            ' exception is rethrown to the caller.
            DBT.Rollback()
            Throw ex
        Finally
            ' Runs on success and on failure; wb stays Nothing if the workbook could not be
            ' opened.
            If wb IsNot Nothing Then wb.close()
            DBC.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Scans the header row for the first column whose trimmed text equals the field name, ignoring
    ''' case. On a match it appends ",[Nome]" to sqlCampi and the formatted cell value to sqlValori,
    ''' then returns True. It returns False and changes nothing when no header matches or the
    ''' matched cell's Contents is Nothing. The brackets are needed because names such as C.Fiscale
    ''' contain dots and spaces.
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal campoTracciato As InfoFieldV2, ByRef sqlCampi As String, ByRef sqlValori As String, Optional ByVal carPrefisso As String = "", Optional ByVal carPostFisso As String = "") As Boolean
        For d As Integer = 0 To sheet.Columns - 1
            If sheet.getCell(d, 0).Contents IsNot Nothing AndAlso sheet.getCell(d, 0).Contents.Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper AndAlso sheet.getCell(d, rigacorrente).Contents IsNot Nothing Then
                sqlCampi &= ",[" & campoTracciato.Nome & "]"
                ' The value is taken from Value, not Contents, and is trimmed before InfoFieldV2
                ' formats it for SQL with the given prefix and suffix.
                sqlValori &= "," & campoTracciato.FormattaValoreDB(sheet.getCell(d, rigacorrente).Value.ToString.Trim, False, carPrefisso, carPostFisso)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds a query on the detail table and returns a DataTable. Each non-blank filter adds an
    ''' AND clause after the WHERE 1=1 base.
    ''' </summary>
    Public Shared Function Ricerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroIDDato As String, ByVal filtroCodiceFiscale As String, ByVal filtroAnniIn As String, ByVal conDifferenza As Boolean) As Object
        Dim risultato As New DataTable

        Dim SQLComm As String = "  SELECT " & colonneElenco
        SQLComm &= " FROM ENT_TARSU_MorosiDettagli "
        SQLComm &= " WHERE 1=1"
        If filtroIDDato.Trim <> "" Then
            SQLComm &= " AND IDMorosiDati=" & Dichiarazioni.DB.fNum(filtroIDDato)
        End If
        If filtroCodiceFiscale.Trim <> "" Then
            SQLComm &= " AND [C.Fiscale]=" & Dichiarazioni.DB.fStr(filtroCodiceFiscale)
        End If
        If filtroAnniIn.Trim <> "" Then
            Dim anniValidi As New List(Of String)
            ' Only entries that parse as integers are kept: "2019, x ,2020" becomes IN
            ' (2019,2020).
            For Each anno As String In filtroAnniIn.Split(","c)
                Dim valoreAnno As Integer
                If Integer.TryParse(anno.Trim, valoreAnno) Then
                    anniValidi.Add(valoreAnno.ToString)
                End If
            Next
            If anniValidi.Count > 0 Then
                SQLComm &= " AND Anno IN (" & String.Join(",", anniValidi) & ")"
            Else
                ' If a year filter is given but none of its entries parses, no rows are returned
                ' instead of the filter being ignored.
                SQLComm &= " AND 1=0"
            End If
        End If
        ' Keeps only rows where Differenza is non-zero.
        If conDifferenza Then
            SQLComm &= " AND Differenza<>0 "
        End If
        If colonneOrdinamento.Trim <> "" Then
            SQLComm &= " ORDER BY " & colonneOrdinamento
        End If

        Dichiarazioni.DB.ExecQry(SQLComm, risultato)
        Return risultato
    End Function


    ''' <summary>
    ''' Details are deleted before their header row, matched on fIDImportMorosi.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal IDImport As String)
        Dim SQLComm As String

        SQLComm = "DELETE FROM ENT_TARSU_MorosiDettagli WHERE fIDImportMorosi=" & Dichiarazioni.DB.fNum(IDImport)
        Dichiarazioni.DB.ExecQry(SQLComm)

        SQLComm = "DELETE FROM ENT_TARSU_MorosiImport WHERE IDImportMorosi=" & Dichiarazioni.DB.fNum(IDImport)
        Dichiarazioni.DB.ExecQry(SQLComm)

    End Sub
    ''' <summary>
    ''' Returns every column of every import header row, unfiltered.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim tabellaRis As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM ENT_TARSU_MorosiImport ", tabellaRis)
        Return tabellaRis
    End Function

    ''' <summary>
    ''' Clear keeps repeated calls from duplicating fields. Each name must match both the sheet
    ''' header text (ignoring case and outer spaces) and the detail table's column name.
    ''' </summary>
    Public Sub InizializzaTracciati()
        Tracciato_Morosi.Clear()
        Tracciato_Morosi.Add(New InfoFieldV2("Anno", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Progr Anagr", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Fascicolo", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("C.Fiscale", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "0", New Integer() {11, 16}))
        Tracciato_Morosi.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Dt.Nas", InfoFieldV2.Tipo.Data))
        Tracciato_Morosi.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Luogo Nascita", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Cod.Bel.Nas", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Ind. Res", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Cap Res", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Cod.Bel.Res", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Residenza", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Id.Contr.", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Da Pagare", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Pagato", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Differenza", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Plus Pagato", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Cod. Iscr.", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Pratica", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Nro Prot", InfoFieldV2.Tipo.Numerico))
        Tracciato_Morosi.Add(New InfoFieldV2("Dt Notifica", InfoFieldV2.Tipo.Data))
        Tracciato_Morosi.Add(New InfoFieldV2("N.Fattura", InfoFieldV2.Tipo.Alfanumerico))
        Tracciato_Morosi.Add(New InfoFieldV2("IV campo", InfoFieldV2.Tipo.Alfanumerico))
    End Sub
End Class
