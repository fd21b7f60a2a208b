' Checks credentials against the utenti table and keeps the logged-in session in shared
' properties: Username, Password, the loaded Profilo and the loaded Utente. The password routines
' read UtenteInformazioni, so Accedi must succeed first. ModificaPassword updates the row whose ID
' is in UtenteInformazioni.IDUtente.
Option Strict On
Imports Orm
Imports System.Data.OleDb
Public Class Sicurezza

    Enum EsitoAccesso
        Effettuato
        Fallito
        Bloccato
    End Enum

    ''' <summary>
    ''' A lookup with no matching row gives Fallito and replaces both shared objects with empty
    ''' instances. A match loads the profile and user, then returns Bloccato if the user is flagged,
    ''' otherwise Effettuato.
    ''' </summary>
    Shared Function Accedi(username As String, password As String) As EsitoAccesso

        Dim DTUtenti As New DataTable
        DB.ExecQry("SELECT * FROM utenti WHERE username=" _
           & DB.fStr(username) _
           & " AND password=" & DB.fStr(password), DTUtenti)

        If DTUtenti.Rows.Count = 0 Then
            ProfiloInformazioni = New Profilo
            UtenteInformazioni = New Utente
            GALLAREX.Log.Registra("Log-in errato con username " & username)

            Return EsitoAccesso.Fallito

        Else

            ' These are stored before the blocked check, so they stay set even when the result is
            ' Bloccato.
            Sicurezza.Username = username
            Sicurezza.Password = password

            ' Loads into the existing shared instances. After a failed attempt these are the fresh
            ' empty objects created above.
            ProfiloInformazioni.Carica(CStr(DTUtenti.Rows(0)("fidprofilo")))
            UtenteInformazioni.Carica(CStr(DTUtenti.Rows(0)("idutente")))

            ' A blocked user still leaves ProfiloInformazioni and UtenteInformazioni loaded, so
            ' callers must act on the returned value.
            If UtenteInformazioni.Bloccato Then
                GALLAREX.Log.Registra("Tentativo di login bloccato per l'utente " & username)
                Return EsitoAccesso.Bloccato
            End If

            GALLAREX.Log.Registra("Log-in effettuato")
            Return EsitoAccesso.Effettuato

        End If

    End Function

    Shared Property Username As String
    Shared Property Password As String
    Shared Property ProfiloInformazioni As New Profilo
    Shared Property UtenteInformazioni As New Utente

    '****************************************************************
    'Funzioni riguardanti le password
    '****************************************************************

    Public Shared Sub ResettaPassword(ByVal fidutente As String)
        ' The password becomes equal to that row's username. The log names the current session
        ' user, who performed the reset, not the reset account.
        DB.ExecQry("UPDATE utenti SET [password]=username WHERE idutente=" & DB.fNum(fidutente))
        GALLAREX.Log.Registra("Eseguito reset della password da parte dell'utente" & UtenteInformazioni.Username)
    End Sub

    Public Shared Sub ModificaPassword(ByVal nuovapassword As String)
        ' The in-memory Password is updated after the database, keeping UtenteInformazioni
        ' consistent with the stored row.
        DB.ExecQry("UPDATE utenti SET [password]=" & DB.fStr(nuovapassword) & " WHERE idutente=" & UtenteInformazioni.IDUtente)
        UtenteInformazioni.Password = nuovapassword
        GALLAREX.Log.Registra("Modificata password per l'utente:" & UtenteInformazioni.Username)
    End Sub

End Class
