Imports ClosedXML.Excel

Namespace DataExporter.Engine

    ''' <summary>
    ''' Writes the records as text cells on the first sheet of an .xlsx workbook, saved on Close.
    ''' </summary>
    Public Class ExcelExportProvider
        Inherits ExportProvider

        Private ReadOnly fileName As String
        Private ReadOnly workbook As New XLWorkbook()
        Private ReadOnly sheet As IXLWorksheet
        Private row As Integer = 0

        Public Sub New(fileName As String)
            Me.fileName = fileName
            sheet = workbook.Worksheets.Add("Foglio1")
        End Sub

        Public Overrides Sub Close()
            workbook.SaveAs(fileName)
            workbook.Dispose()
        End Sub

        Protected Overrides Sub WriteLine(cells As IList(Of String))
            row += 1
            For c = 0 To cells.Count - 1
                sheet.Cell(row, c + 1).SetValue(cells(c)).SetDataType(XLDataType.Text)
            Next
        End Sub
    End Class

End Namespace
