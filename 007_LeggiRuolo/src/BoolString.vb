''' <summary>
''' Holds the yes/no descriptions "SI" and "NO" and their stored flags "S" and "N"; BoolFilter turns
''' a description into its flag and returns any other text unchanged.
''' </summary>
Public Class BoolString
    Public Const TRUE_DESC As String = "SI"
    Public Const TRUE_VALUE As String = "S"
    Public Const FALSE_DESC As String = "NO"
    Public Const FALSE_VALUE As String = "N"

    Public Shared Function BoolFilter(ByVal desc As String) As String
        Select Case desc
            Case TRUE_DESC
                Return TRUE_VALUE
            Case FALSE_DESC
                Return FALSE_VALUE
            Case Else
                Return desc
        End Select
    End Function
End Class
