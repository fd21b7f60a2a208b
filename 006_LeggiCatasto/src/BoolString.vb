''' <summary>
''' Maps the descriptions "SI" and "NO" to the stored codes "S" and "N". BoolFilter returns any
''' other string unchanged, including lower-case "si".
''' </summary>
Public Class BoolString
    Public Const FALSE_DESC As String = "NO"
    Public Const FALSE_VALUE As String = "N"
    Public Const TRUE_DESC As String = "SI"
    Public Const TRUE_VALUE As String = "S"

    Public Shared Function BoolFilter(ByVal desc As String) As String
        If desc = TRUE_DESC Then
            Return TRUE_VALUE
        ElseIf desc = FALSE_DESC Then
            Return FALSE_VALUE
        Else
            Return desc
        End If
    End Function

End Class
