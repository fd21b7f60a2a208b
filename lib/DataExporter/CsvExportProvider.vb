Namespace DataExporter.Engine

    ''' <summary>
    ''' Writes the records to a CSV file (UTF-8, fields separated by ";").
    ''' </summary>
    Public Class CsvExportProvider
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
