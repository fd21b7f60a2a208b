Namespace SmartETL.ETLProvider

    ''' <summary>
    ''' A reader that maps every row of a file onto one model class.
    ''' </summary>
    Public Interface ISingleModelProviderETL
        ''' <summary>The class each row becomes (a new instance per row).</summary>
        Property Model As Type
        ''' <summary>
        ''' Called for each row: current row (from 1), number of rows, the record (Nothing when the
        ''' row failed) and the exception that made it fail (Nothing when it was read). An exception
        ''' thrown here stops Import and comes out of it.
        ''' </summary>
        Property RecordReadyMethod As Action(Of Integer, Integer, Object, Exception)
        Sub Import(fileName As String)
    End Interface

End Namespace
