Imports SmartETL.Data.FixedLenght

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

        ''' <summary>
        ''' Reads every line of the file (Windows-1252 text) onto the models that take it. A line
        ''' whose fields cannot be read reaches RecordReadyMethod with no record and the exception.
        ''' </summary>
        Public Sub Import(fileName As String)
            Dim lines = IO.File.ReadAllLines(fileName, Text.Encoding.GetEncoding(1252))
            For i = 0 To lines.Length - 1
                Dim records As New List(Of Object)
                Dim err As Exception = Nothing
                Try
                    For Each m In models
                        If FixedLengthParser.Matches(m, lines(i)) Then records.AddRange(FixedLengthParser.Read(m, lines(i)))
                    Next
                Catch ex As Exception
                    records.Clear()
                    err = ex
                End Try
                If RecordReadyMethod IsNot Nothing Then RecordReadyMethod.Invoke(i + 1, lines.Length, records, err)
            Next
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
