' Maintains the attivitastati lookup table of activity states. An instance holds one ID and
' description: Carica fills it from a row, Salva inserts the description as a new row, and
' Modifica writes the description back. Elimina deletes a state only when no activity references
' it, and Ricerca lists states filtered by description text and by profile code. All SQL is built
' as strings and run through the shared DB object.
Imports System.Data.SqlClient
Imports GALLAREX.Dichiarazioni
Public Class AttivitaStato

    Enum Stato
        DaAssegnare = 100
        Assegnata = 200 'Stato interno per associare allo stess ruolo attività che passano da web
        Avviata = 300
        Conclusa = 400
        Annullata = 500 'Stato finale negativo
        Bloccata = 600 'Stato finale negativo
    End Enum

    Public Property IDStatoAvanzamento As String
    Public Property Descrizione As String

    Sub Salva()
        ' The new ID comes from DB.ProssimoID rather than from IDStatoAvanzamento, so the property
        ' is left unchanged after saving.
        DB.ExecQry("INSERT INTO attivitastati(idattivitastato,descrizione) VALUES (" & DB.ProssimoID("idattivitastato", "attivitastati") & "," & DB.fStr(Descrizione) & ")")
    End Sub

    Sub Carica(IDStatoAvanzamento As String)
        Dim DT As New System.Data.DataTable()
        ' Val followed by CLng turns non-numeric text into 0, so an ID of "abc" queries
        ' idattivitastato=0.
        DB.ExecQry("SELECT * FROM attivitastati WHERE  idattivitastato=" & CLng(Val(IDStatoAvanzamento)), DT)
        Me.IDStatoAvanzamento = IDStatoAvanzamento
        ' Rows(0) throws when no row matches, and column 1 is read as the description, which
        ' depends on the column order of SELECT *.
        Descrizione = DT.Rows(0)(1).ToString()
    End Sub

    Function Elimina(ByVal IdAttivStat As String) As Boolean
        If Not DB.IntegrityByField("fidattivitastato", "attivita", IdAttivStat) Then
            DB.ExecQry("DELETE FROM attivitastati WHERE idattivitastato=" & CLng(Val(IdAttivStat)))
            Elimina = True
        Else
            MessageBox.Show("Impossibile eliminare l'elemento poichè utilizzato in un'attivita", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Elimina = False
        End If
    End Function

    Function Ricerca(ByVal Descrizione As String, ByVal profilo As String) As System.Data.DataTable
        Dim DT As New System.Data.DataTable()
        Dim Stringa As String = " SELECT * "
        Stringa = Stringa & " FROM attivitastati "
        Stringa = Stringa & " WHERE 1=1"
        If Descrizione <> "" Then
            Stringa = Stringa & " AND descrizione LIKE " & DB.fStr("%" & Descrizione & "%")
        End If
        ' Profile "1" sees every enum state except Avviata (300), and profile "2" sees only
        ' Avviata and Conclusa. Any other code appends 1=0, so the result is empty.
        Select Case profilo
            Case "0"
                'amministratore non filtra
            Case "1"
                'gestione accertamento
                Stringa = Stringa & " AND idattivitastato IN (100,200,500,600,400)"

            Case "2"
                'assegnatario
                Stringa = Stringa & " AND idattivitastato IN (300,400)"
            Case Else
                Stringa = Stringa & " AND 1=0"
        End Select

        Stringa = Stringa & " ORDER BY idattivitastato"
        DB.ExecQry(Stringa, DT)
        Ricerca = DT
    End Function

    Sub Modifica()
        ' The ID is parsed as in Carica, so non-numeric text updates row 0.
        DB.ExecQry("UPDATE attivitastati SET descrizione=" & DB.fStr(Descrizione) & " WHERE idattivitastato=" & CLng(Val(IDStatoAvanzamento)))
    End Sub
End Class
