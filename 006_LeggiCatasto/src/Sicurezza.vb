''' <summary>
''' Checks a user name and password against the Utenti table mapped for the Catasto database, keeps
''' the accepted pair in shared fields read by every caller of the class, and lets a stored password
''' be replaced when the current one matches.
''' </summary>
Public Class Sicurezza

    Private Shared _Username As String
    Private Shared _Password As String
    Public Shared Function ControllaUsername(ByVal user As String, ByVal psw As String) As Boolean
        Dim rec As New DataTable

        ' Both user and password go through fStr into the WHERE clause, so any returned row counts
        ' as a match, and duplicate rows still give True.
        Dichiarazioni.DB.ExecQry("SELECT * FROM " & Enterprise.MappaTabella("Utenti", Enterprise.BancaDati.Catasto) _
                              & " WHERE Username=" & Dichiarazioni.DB.fStr(user) & " AND Password=" & Dichiarazioni.DB.fStr(psw), rec, Nothing, Nothing)
        If rec.Rows.Count > 0 Then
            ' The pair is stored only on success, so a failed check leaves the earlier values in
            ' place.
            Username = user
            Password = psw
            Return True
        Else
            Return False
        End If

    End Function

    Public Shared Property Username() As String
        Get
            Return _Username
        End Get
        Set(ByVal value As String)
            _Username = value
        End Set
    End Property

    Public Shared Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Public Shared Sub CambiaPassword(ByVal user As String, ByVal pwd As String, ByVal nuovapwd As String)
        ' A wrong user or old password makes the WHERE match no rows, so nothing changes and no
        ' result is returned; the shared Password is not updated.
        Dichiarazioni.DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Utenti", Enterprise.BancaDati.Catasto) _
                              & " SET Password=" & Dichiarazioni.DB.fStr(nuovapwd) _
                               & " WHERE Username=" & Dichiarazioni.DB.fStr(user) _
                               & " AND Password=" & Dichiarazioni.DB.fStr(pwd))
    End Sub

End Class
