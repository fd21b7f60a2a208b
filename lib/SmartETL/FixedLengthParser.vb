Namespace SmartETL.Data.FixedLenght

    ''' <summary>
    ''' Reads one line onto the record classes whose RecordType matches it.
    ''' </summary>
    Friend Class FixedLengthParser
    End Class

End Namespace
