' Checks credentials against the Utenti table and changes passwords there. A successful
' ControllaUsername stores the user and password in the shared properties. CambiaPassword runs its
' UPDATE on each licence database when any are listed, then points DB back at the licence in use.
Imports Docfa.Dichiarazioni
Imports LicenseManager

Public Class Sicurezza

    ''' <summary>
    ''' Returns True when at least one Utenti row matches both values. On False, the shared Username
    ''' and Password keep whatever they held before.
    ''' </summary>
    Public Shared Function ControllaUsername(ByVal user As String, ByVal psw As String) As Boolean
        ' Controlla che user e password esistano 
        Dim Rec As New DataTable

        DB.ExecQry("SELECT * FROM Utenti WHERE Username=" & DB.fStr(user) & " AND Password=" & DB.fStr(psw), Rec, Nothing, Nothing)

        If Rec.Rows.Count > 0 Then
            Username = user
            Password = psw
            ControllaUsername = True
        Else
            ControllaUsername = False
        End If

    End Function

    Public Shared Property Username() As String
    Public Shared Property Password() As String

    ''' <summary>
    ''' The UPDATE only changes rows whose current password equals pwd, and the shared Password
    ''' property is not touched. If ExecQry throws inside the loop, DB.DatabaseName stays on that
    ''' licence's database, because the switch back runs only after the loop ends.
    ''' </summary>
    Public Shared Sub CambiaPassword(ByVal user As String, ByVal pwd As String, ByVal nuovapwd As String)

        If ProductConfiguration.Current.ElencoLicenzeComune.Count > 0 Then

            For Each lic As ProductConfiguration.LicenzaComune In ProductConfiguration.Current.ElencoLicenzeComune

                DB.DatabaseName = lic.NomeDataBase

                DB.ExecQry("UPDATE Utenti SET Password=" & Dichiarazioni.DB.fStr(nuovapwd) & " WHERE Username=" & Dichiarazioni.DB.fStr(user) & " AND Password=" & Dichiarazioni.DB.fStr(pwd))

            Next

            DB.DatabaseName = ProductConfiguration.Current.LicenzaUtilizzata.NomeDataBase

        Else

            DB.ExecQry("UPDATE Utenti SET Password=" & Dichiarazioni.DB.fStr(nuovapwd) & " WHERE Username=" & Dichiarazioni.DB.fStr(user) & " AND Password=" & Dichiarazioni.DB.fStr(pwd))

        End If

    End Sub

End Class
