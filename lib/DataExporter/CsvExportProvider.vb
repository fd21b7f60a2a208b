Namespace DataExporter.Engine

    ''' <summary>
    ''' Writes the records to a CSV file: UTF-8, cells separated by ";", a cell holding ";", quotes or
    ''' line breaks put in quotes (its quotes doubled).
    ''' </summary>
    Public Class CsvExportProvider
        Inherits ExportProvider

        Private ReadOnly writer As IO.StreamWriter

        Public Sub New(fileName As String)
            writer = New IO.StreamWriter(fileName, False, New Text.UTF8Encoding(True))
        End Sub

        Public Overrides Sub Close()
            writer.Close()
        End Sub

        Protected Overrides Sub WriteLine(cells As IList(Of String))
            writer.WriteLine(String.Join(";", cells.Select(Function(c) If(c.IndexOfAny({";"c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & c.Replace("""", """""") & """", c))))
        End Sub
    End Class

End Namespace
