' Checks a username and password against the Utenti table and, on a match, keeps both in shared
' properties for later use. Also changes a user's password, but only where the current password
' matches.
Imports System.Data.Common

Public Class Sicurezza

    Shared Property Username As String
    Shared Property Password As String

    Public Shared Function ControllaUsername(ByVal user As String, ByVal psw As String) As Boolean
        Dim dt As New DataTable
        DB.ExecQry("SELECT * FROM Utenti WHERE Username=" & DB.fStr(user) & " AND Password=" & DB.fStr(psw), dt, Nothing, Nothing)

        Dim ret As Boolean

        ' Any matching row counts as success. The shared credentials are overwritten only on
        ' success, so a failed attempt keeps the values from the last good login.
        If dt.Rows.Count > 0 Then
            Username = user
            Password = psw
            ret = True
        Else
            ret = False
        End If

        Return ret
    End Function

	Public Shared Sub CambiaPassword(ByVal user As String, ByVal pwd As String, ByVal nuovapwd As String)
		' The WHERE clause also requires the old password, so a wrong one changes no rows, and
		' this sub gives the caller no sign of that.
		DB.ExecQry("UPDATE Utenti SET Password=" & DB.fStr(nuovapwd) & " WHERE Username=" & DB.fStr(user) & " AND Password=" & DB.fStr(pwd))
	End Sub
End Class
