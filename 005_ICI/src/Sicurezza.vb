''' <summary>
''' Checks a username and password against the Utenti table. When a row matches, it keeps both
''' values in the shared Username and Password properties for the rest of the session.
''' CambiaPassword updates only the row whose user and current password both match, and it returns
''' nothing to show whether any row changed.
''' </summary>
Public Class Sicurezza
    Public Shared Function ControllaUsername(ByVal user As String, ByVal psw As String) As Boolean
        Dim dt_controllo As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM Utenti WHERE Username=" & Dichiarazioni.DB.fStr(user) & " AND Password=" & Dichiarazioni.DB.fStr(psw), dt_controllo, Nothing, Nothing)
        If dt_controllo.Rows.Count > 0 Then
            Username = user
            Password = psw
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Property Username As String
    Public Shared Property Password As String

    Public Shared Sub CambiaPassword(ByVal user As String, ByVal pwd As String, ByVal nuovapwd As String)
        Dichiarazioni.DB.ExecQry("UPDATE Utenti SET Password=" & Dichiarazioni.DB.fStr(nuovapwd) & " WHERE Username=" & Dichiarazioni.DB.fStr(user) & " AND Password=" & Dichiarazioni.DB.fStr(pwd))
    End Sub
End Class
