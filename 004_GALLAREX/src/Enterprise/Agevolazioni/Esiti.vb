' Keeps ENT_AgevolazioniEsiti in step with an instance's IDEsito and Descrizione. Carica fills
' both from a row and Modifica writes Descrizione back to that ID. Salva inserts a new row,
' Elimina deletes one unless a request refers to it, and Ricerca returns rows whose description
' contains a text. Modifica needs IDEsito set first, normally by Carica.
Imports System.Data.Common
Namespace Enterprise.Agevolazioni
Public Class Esiti
    Public Property IDEsito As String
    Public Property Descrizione As String
    Public Sub Salva()
        DB.ExecQry(" INSERT INTO ENT_AgevolazioniEsiti(IDAgevolazioneEsito,DescrizioneAgevolazioneEsito) " & _
                    " VALUES (" & DB.ProssimoID("IDAgevolazioneEsito", "ENT_AgevolazioniEsiti") & "," & DB.fStr(Descrizione) & ")")
    End Sub
    'Dettaglio esito
    Public Sub Carica(IDEsito As String)
        Dim dttEsito As New datatable
        DB.ExecQry("SELECT IDAgevolazioneEsito,DescrizioneAgevolazioneEsito FROM ENT_AgevolazioniEsiti WHERE " & _
                    " IDAgevolazioneEsito=" & DB.fNum(IDEsito), dttEsito)
        Me.IDEsito = IDEsito
        ' Rows(0) is read with no count check, so IDEsito must match an existing row.
        Descrizione = dttEsito.Rows(0).Item("DescrizioneAgevolazioneEsito").ToString

    End Sub
    Public Function Elimina(IDEsito As String) As Boolean
        If Not DB.IntegrityByField("fIDAgevolazioneEsito", "ENT_AgevolazioniRichieste", IDEsito) Then
            'Cancella Esito
            DB.ExecQry("DELETE FROM ENT_AgevolazioniEsiti WHERE IDAgevolazioneEsito=" & DB.fNum(IDEsito))
            Return True
        Else
            ' A refused deletion is reported twice: by this message and by returning False.
            MessageBox.Show("Impossibile eliminare l'elemento poichè utilizzato in una richiesta", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

    End Function
    'Ricerca Esiti
    Public Function Ricerca(FiltroLikeDesc As String) As Datatable
        Dim dttEsiti As New DataTable
        ' The filter is wrapped in % on both sides, so "ag" matches any description containing it;
        ' rows come sorted by description.
        DB.ExecQry("SELECT * FROM ENT_AgevolazioniEsiti WHERE DescrizioneAgevolazioneEsito LIKE " & DB.fStr("%" & FiltroLikeDesc & "%") & " ORDER BY DescrizioneAgevolazioneEsito", dttEsiti)
        Return dttEsiti
    End Function
    Public Sub Modifica()
        DB.ExecQry(" UPDATE ENT_AgevolazioniEsiti SET " & _
                   " DescrizioneAgevolazioneEsito=" & DB.fStr(Descrizione) & " WHERE IDAgevolazioneEsito=" & DB.fNum(IDEsito))
    End Sub

End Class
End Namespace
