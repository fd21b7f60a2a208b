' Stand-in for the NExcel library (a .xls reader with a JExcelApi-style API), which is not served.
' It reads .xls and .xlsx workbooks through ExcelDataReader and keeps every sheet's cells in memory.
Imports System.IO
Imports ExcelDataReader

Namespace NExcel

    Public Class Workbook

        Private ReadOnly _sheets As Sheet()

        Private Sub New(sheets As Sheet())
            _sheets = sheets
        End Sub

        ''' <summary>Reads the whole workbook at path (.xls or .xlsx, told apart by content); the file is closed on return.</summary>
        Public Shared Function getWorkbook(path As String) As Workbook
            Dim sheets As New List(Of Sheet)
            Using stream As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim rows As New List(Of Cell())
                        Dim columns As Integer = reader.FieldCount
                        While reader.Read()
                            Dim rowIndex As Integer = rows.Count
                            Dim cells(reader.FieldCount - 1) As Cell
                            For c As Integer = 0 To reader.FieldCount - 1
                                Dim value As Object = reader.GetValue(c)
                                If value IsNot Nothing Then cells(c) = New Cell(c, rowIndex, value, reader.GetNumberFormatString(c))
                            Next
                            columns = Math.Max(columns, reader.FieldCount)
                            rows.Add(cells)
                        End While
                        sheets.Add(New Sheet(reader.Name, rows, columns))
                    Loop While reader.NextResult()
                End Using
            End Using
            Return New Workbook(sheets.ToArray())
        End Function

        ''' <summary>The sheets in workbook order.</summary>
        Public ReadOnly Property Sheets As Sheet()
            Get
                Return _sheets
            End Get
        End Property

        Public Function getSheet(index As Integer) As Sheet
            Return _sheets(index)
        End Function

        ''' <summary>Nothing to release: the file was read whole and closed by getWorkbook.</summary>
        Public Sub close()
        End Sub
    End Class

End Namespace
