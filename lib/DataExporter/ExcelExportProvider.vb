Namespace DataExporter.Engine

    ''' <summary>
    ''' Writes the records to the first sheet of an .xlsx workbook, saved on Close.
    ''' </summary>
    Public Class ExcelExportProvider
        Inherits ExportProvider

        Public Sub New(fileName As String)
        End Sub

        Public Overrides Sub Close()
            Throw New NotImplementedException()
        End Sub

        Protected Overrides Sub WriteLine(cells As IList(Of String))
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace
