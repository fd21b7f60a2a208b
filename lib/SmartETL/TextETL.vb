Namespace SmartETL.ETLProvider

    ''' <summary>
    ''' Reads a fixed-length text file line by line onto the model classes added with AddModel.
    ''' </summary>
    Public Class TextETL

        Private ReadOnly models As New List(Of Type)

        ''' <summary>
        ''' Called for each line: current line (from 1), number of lines, the records read from the
        ''' line (empty when none or when the line failed) and the exception that made it fail
        ''' (Nothing when it was read). An exception thrown here stops Import and comes out of it.
        ''' </summary>
        Public Property RecordReadyMethod As Action(Of Integer, Integer, List(Of Object), Exception)

        Public Sub AddModel(model As Type)
            models.Add(model)
        End Sub

        Public Sub Import(fileName As String)
            Throw New NotImplementedException()
        End Sub

    End Class

End Namespace

Namespace SmartETL

    ''' <summary>
    ''' The same reader under the root namespace, as the C# callers name it (using SmartETL).
    ''' </summary>
    Public Class TextETL
        Inherits ETLProvider.TextETL
    End Class

End Namespace
