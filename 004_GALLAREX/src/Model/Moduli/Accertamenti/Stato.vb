' Maps the accertamenti_stati table to Stato through ORM attributes, with constructor arguments
' passed straight to OrmTable. Its two queries do not use the ORM: they build SQL text and run it
' through DB. Cerca inserts the caller's column list and ordering verbatim and adds optional
' filters to WHERE 1=1, while OttieniIDPredefinito looks up the state flagged predefinito=1.
Imports Orm.Data

Namespace Model.Moduli.Accertamenti
	<OrmTableDefinition("accertamenti_stati")>
	Public Class Stato
		Inherits OrmTable

        <OrmColumnDefinition("IDStato", GetType(Integer), True)>
        Public Property IDStato() As Integer?

        <OrmColumnDefinition("DescrizioneStato", GetType(String), False)>
        Public Property DescrizioneStato() As String

        <OrmColumnDefinition("predefinito", GetType(Integer), False)>
        Public Property Predefinito() As Integer?

        Public Sub New(Optional ByVal db As OrmDb = Nothing, Optional ByVal dbConn As Common.DbConnection = Nothing, Optional dbTrans As Common.DbTransaction = Nothing)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        ''' <summary>
        ''' colonneElenco must not be empty, or the SELECT has no columns. filtroIDStato as Nothing
        ''' counts as "" and skips that filter, but a Nothing filtroDescrizione throws on Trim. An
        ''' empty colonneOrdinamento leaves the rows unordered.
        ''' </summary>
        Public Function Cerca(colonneElenco As String, colonneOrdinamento As String, filtroIDStato As String, filtroDescrizione As String) As DataTable

            Dim result As DataTable = Nothing
            Dim qry As String

            qry = "  SELECT " & colonneElenco
            qry &= " FROM accertamenti_stati "
            qry &= " WHERE 1=1 "
            If filtroIDStato <> "" Then
                qry &= " AND IDStato=" & DB.fNum(filtroIDStato)
            End If

            If filtroDescrizione.Trim <> "" Then
                qry &= " AND DescrizioneStato LIKE " & DB.fStr("%" & filtroDescrizione & "%")
            End If

            If colonneOrdinamento <> "" Then
                qry &= " ORDER BY " & colonneOrdinamento
            End If

            DB.ExecQry(qry, result)
            Return result

        End Function
        Public Function OttieniIDPredefinito() As String
            Dim ris As DataTable = Nothing
            Dim Qry As String
            Dim ritorno As String = String.Empty

            Qry = " SELECT * FROM accertamenti_stati WHERE predefinito=1"
            DB.ExecQry(Qry, ris)
            ' With no flagged row this returns String.Empty. With several flagged rows, the first
            ' one the database returns wins.
            If ris.Rows.Count > 0 Then
                ritorno = ris.Rows(0)("IDStato").ToString
            End If
            Return ritorno
        End Function


    End Class

End Namespace
