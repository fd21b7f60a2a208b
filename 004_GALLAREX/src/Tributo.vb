''' <summary>
''' Tributo holds a name and id for a row of the tributi table and reads and writes that row through
''' Dichiarazioni.DB, recording each change with Log.Registra. Modifica writes Nome for the current
''' IDTributo, so Carica or both properties must be set first. Salva takes a fresh id from
''' ProssimoID but does not store it in IDTributo. Elimina refuses deletion while attivita
''' references the id.
''' </summary>
Public Class Tributo
    Public Property Nome() As String
        Get
            Return mNome
        End Get
        Set(ByVal value As String)
            mNome = value
        End Set
    End Property
    Private mNome As String

    Public Property IDTributo() As String
        Get
            Return mIDTributo
        End Get
        Set(ByVal value As String)
            mIDTributo = value
        End Set
    End Property
    Private mIDTributo As String

    Public Sub Carica(ByVal IdTrib As String)
        Dim Tbl As DataTable = New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM tributi WHERE idtributo=" & Dichiarazioni.DB.fNum(IdTrib), Tbl)
        ' Rows(0) throws if no tributi row has this id.
        Me.Nome = Tbl.Rows(0).Item("nome")
        Me.IDTributo = IdTrib
    End Sub
    Public Sub Elimina(ByVal IdTrib As String)

        If DB.IntegrityByField("fidtributo", "attivita", IdTrib) Then
            MessageBox.Show("Impossibile eliminare il tributo, poichè utilizzato in attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Dichiarazioni.DB.ExecQry("DELETE FROM tributi WHERE idtributo=" & Dichiarazioni.DB.fNum(IdTrib))
        ' The tributiatti rows linked to this id are removed after the tributi row itself.
        Dichiarazioni.DB.ExecQry("DELETE FROM tributiatti WHERE fidtributo=" & Dichiarazioni.DB.fNum(IdTrib))
        Log.Registra("Eliminato Tributo con ID=" & IdTrib)
    End Sub

    Public Sub Modifica()
        Dichiarazioni.DB.ExecQry("UPDATE tributi SET nome=" & Dichiarazioni.DB.fStr(Me.Nome) & " WHERE idtributo=" & Dichiarazioni.DB.fNum(Me.IDTributo))
        Log.Registra("Modificato Tributo con ID=" & IDTributo)
    End Sub

    Public Sub Salva()
        Dim idtrib As String = Dichiarazioni.DB.ProssimoID("idtributo", "tributi")
        Dichiarazioni.DB.ExecQry("INSERT INTO tributi(idtributo,nome) VALUES (" & Dichiarazioni.DB.fNum(idtrib) & "," & Dichiarazioni.DB.fStr(Me.Nome) & ")")
        Log.Registra("Creato Tributo con ID=" & idtrib)
    End Sub
    Public Function Ricerca(ByVal FiltroLikeNome As String) As DataTable
        Dim Tbl As DataTable = New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM tributi WHERE nome LIKE " & Dichiarazioni.DB.fStr("%" & FiltroLikeNome & "%"), Tbl)
        Return Tbl
    End Function

End Class
