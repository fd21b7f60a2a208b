Namespace DataExporter.Engine

    ''' <summary>
    ''' Writes records (objects whose properties carry ExportDefinition) as lines, in the order the
    ''' records are written. Before the first record of each class comes a line of its headers.
    ''' </summary>
    Public MustInherit Class ExportProvider

        ''' <summary>Writes one record, or each record of a list.</summary>
        Public Sub WriteRecord(record As Object)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Writes each record of the list.</summary>
        Public Sub WriteRecord(Of T)(records As List(Of T))
            For Each r In records
                WriteRecord(CObj(r))
            Next
        End Sub

        ''' <summary>Finishes and closes the file.</summary>
        Public MustOverride Sub Close()

        ''' <summary>Writes one line of cells.</summary>
        Protected MustOverride Sub WriteLine(cells As IList(Of String))

    End Class

End Namespace
