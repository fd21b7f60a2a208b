Namespace SmartETL.Etl

    ''' <summary>
    ''' Rewrites the text of a field before it is converted to the property's type.
    ''' </summary>
    Public Interface IFormatter
        Function Format(val As String) As String
    End Interface

End Namespace

Namespace SmartETL.Formatters

    ''' <summary>
    ''' A date written DD?MM?YYYY (any separator, e.g. 31/12/2015) becomes 2015-12-31; a blank or
    ''' all-zero date becomes "".
    ''' </summary>
    Public Class DateDD_MM_YYYYFormatter
        Implements SmartETL.Etl.IFormatter

        Public Function Format(val As String) As String Implements SmartETL.Etl.IFormatter.Format
            val = val.Trim()
            If val.Trim("0"c, "/"c, "-"c, "."c) = "" Then Return ""
            Return val.Substring(6, 4) & "-" & val.Substring(3, 2) & "-" & val.Substring(0, 2)
        End Function
    End Class

End Namespace
