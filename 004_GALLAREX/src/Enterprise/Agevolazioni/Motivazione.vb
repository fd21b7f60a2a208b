' Manages the motives in ENT_AgevolazioniMotivazioni through one instance holding Nome and
' IDMotivazione. Carica loads both for an ID, and Modifica and Salva write Nome to an existing or
' a new row. Ricerca searches by description, with no ordering, and Elimina removes a motive
' together with its dependent rows. Modifica relies on IDMotivazione, so Carica should run before
' it.
Imports System.Data.Common
Namespace Enterprise.Agevolazioni
Public Class Motivazione
#Region "PROPRIETA'"


    Public Property Nome As String
    Public Property IDMotivazione As String
#End Region

#Region "METODI"
    'Dettaglio Motivazione
    Public Sub Carica(ByVal IdMotiv As String)
        Dim dttMotiv As New DataTable
        DB.ExecQry("SELECT * FROM ENT_AgevolazioniMotivazioni WHERE " & _
                    "IDAgevolazioneMotivazione=" & DB.fNum(IdMotiv), dttMotiv)
        ' The description is taken from the first row with no count check, so IdMotiv must match
        ' an existing row.
        Nome = dttMotiv.Rows(0).Item("DescrizioneAgevolazioneMotivazione")
        IDMotivazione = IdMotiv
    End Sub
    'Eliminazione Motivazione
    Public Sub Elimina(ByVal IdMotiv As String)
        ' Deletion is refused if either the requests or the requirement-control parameters
        ' reference the motive; the message is shown and nothing is deleted.
        If DB.IntegrityByField("fIDAgevolazioneMotivazione", "ENT_AgevolazioniRichieste", IdMotiv) Or DB.IntegrityByField("fIDAgevolazioneMotivazione", "ENT_AgevolazioniParametriControlloRequisiti", IdMotiv) Then
            MessageBox.Show("Impossibile eliminare la motivazione, poichè utilizzato in agevolazioni o nelle tipologiche", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        DB.ExecQry("DELETE FROM ENT_AgevolazioniMotivazioni WHERE IDAgevolazioneMotivazione=" & DB.fNum(IdMotiv))
        ' After the motive itself, its per-year amount rows and its requirement links are deleted
        ' by the same ID, in three separate statements issued one after another.
        DB.ExecQry("DELETE FROM ENT_AgevolazioniMotivazioniImportoAnno WHERE FIDAgevolazioneMotivazione=" & DB.fNum(IdMotiv))
        DB.ExecQry("DELETE FROM ENT_AgevolazioniRequisitiControllareMotivazioni WHERE fIDAgevolazioneMotivazione=" & DB.fNum(IdMotiv))

    End Sub
    'Modifica Motivazione
    Public Sub Modifica()
        DB.ExecQry("UPDATE ENT_AgevolazioniMotivazioni SET DescrizioneAgevolazioneMotivazione=" & DB.fStr(Nome) & " WHERE IDAgevolazioneMotivazione=" & DB.fNum(IDMotivazione))
    End Sub
    'Salvataggio Nuova Motivazione
    Public Sub Salva()
        DB.ExecQry("INSERT INTO ENT_AgevolazioniMotivazioni(IDAgevolazioneMotivazione,DescrizioneAgevolazioneMotivazione) VALUES " & _
                   "(" & DB.fNum(DB.ProssimoID("IDAgevolazioneMotivazione", "ENT_AgevolazioniMotivazioni")) & "," & DB.fStr(Nome) & ")")
    End Sub
    'Ricerca Motivazione
    Public Function Ricerca(ByVal FiltroLikeNome As String) As DataTable
        Dim dttMotiv As New DataTable
        DB.ExecQry("SELECT * FROM ENT_AgevolazioniMotivazioni WHERE DescrizioneAgevolazioneMotivazione LIKE " & DB.fStr("%" & FiltroLikeNome & "%"), dttMotiv)
        Return dttMotiv
    End Function
#End Region

End Class
End Namespace
