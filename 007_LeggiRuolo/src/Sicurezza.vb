Imports System.Data.Common

''' <summary>
''' The user logged in to this program (Utenti of its database). The credentials are passed on with
''' the commands sent to the other products.
''' </summary>
Public Class Sicurezza

    Public Shared Property Username As String
    Public Shared Property Password As String

    ''' <summary>True when the user exists with that password; the user then becomes the logged-in one.</summary>
    Public Shared Function ControllaUsername(user As String, psw As String) As Boolean
        If CInt(Esegui("SELECT COUNT(*) FROM Utenti WHERE Username=@utente AND Password=@password", user, psw)) = 0 Then Return False
        Username = user
        Password = psw
        Return True
    End Function

    Public Shared Sub CambiaPassword(user As String, pwd As String, nuovapwd As String)
        Esegui("UPDATE Utenti SET Password=@nuova WHERE Username=@utente AND Password=@password", user, pwd, nuovapwd)
    End Sub

    Private Shared Function Esegui(sql As String, user As String, pwd As String, Optional nuovapwd As String = Nothing) As Object
        Using conn As DbConnection = DB.GetNewConnection
            Using cmd = conn.CreateCommand()
                cmd.CommandText = sql
                For Each p In {("@utente", user), ("@password", pwd), ("@nuova", nuovapwd)}
                    If p.Item2 Is Nothing Then Continue For
                    Dim par = cmd.CreateParameter()
                    par.ParameterName = p.Item1
                    par.Value = p.Item2
                    cmd.Parameters.Add(par)
                Next
                If nuovapwd Is Nothing Then Return cmd.ExecuteScalar()
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

End Class
