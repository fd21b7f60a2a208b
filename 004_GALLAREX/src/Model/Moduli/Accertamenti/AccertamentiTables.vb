' Maps the moduli and accertamenti_motivazioni tables onto OrmTable classes, one per table, with a
' property for each column declared through OrmColumnDefinition. Each class takes an optional
' database, connection and transaction and passes them to the base constructor. Its Cerca method
' builds a SELECT from the caller's column and ordering text plus any non-blank filters, runs it
' through DB.ExecQry and returns the DataTable. Motivazione refers to Modulo through fIDModulo,
' which is joined against IDModuli.
Imports Orm.Data

Namespace Model.Moduli.Accertamenti

    <OrmTableDefinition("moduli")> _
    Public Class Modulo
        Inherits OrmTable

        Public Sub New(Optional ByVal db As OrmDb = Nothing, Optional ByVal dbConn As System.Data.Common.DbConnection = Nothing, Optional ByVal dbTrans As System.Data.Common.DbTransaction = Nothing)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        <OrmColumnDefinition("IDModuli", GetType(Integer), True)> _
           Public Property IDModulo() As Integer?

        <OrmColumnDefinition("DescrizioneModulo", GetType(String))> _
        Public Property DescrizioneModulo() As String


        Public Function Cerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroIDModulo As String) As DataTable
            Dim sql As String
            Dim dt As DataTable = Nothing

            sql = "  SELECT " & colonneElenco
            sql &= " FROM moduli "
            ' The always-true condition lets every filter below be appended as " AND ...",
            ' whichever filters are present.
            sql &= " WHERE 1=1 "
            'filtri 
            If filtroIDModulo.Trim <> "" Then sql &= " AND IDModuli=" & DB.fNum(filtroIDModulo)
            'ordinamento
            If colonneOrdinamento <> "" Then
                sql &= " ORDER BY " & colonneOrdinamento
            End If
            ' The result comes back through dt, which starts as Nothing.
            DB.ExecQry(sql, dt)
            Return dt
        End Function

    End Class

    <OrmTableDefinition("accertamenti_motivazioni")> _
    Public Class Motivazione
        Inherits OrmTable

        Public Sub New(Optional ByVal db As OrmDb = Nothing, Optional ByVal dbConn As System.Data.Common.DbConnection = Nothing, Optional ByVal dbTrans As System.Data.Common.DbTransaction = Nothing)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        <OrmColumnDefinition("IDMotivazione", GetType(Integer), True)> _
        Public Property IDMotivazione() As Integer?

        <OrmColumnDefinition("DescrizioneMotivazione", GetType(String))> _
        Public Property DescrizioneMotivazione() As String

        <OrmColumnDefinition("fIDModulo", GetType(Integer))> _
        Public Property fIDModulo() As Integer?

        Public Function Cerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroIDMotivazione As String, ByVal filtroDescrizione As String, ByVal filtroIDModulo As String) As DataTable
            Dim sql As String
            Dim dt As DataTable = Nothing

            sql = "  SELECT " & colonneElenco
            sql &= " FROM accertamenti_motivazioni "
            ' LEFT JOIN keeps motivations without a matching module, and lets colonneElenco and
            ' colonneOrdinamento name moduli columns.
            sql &= "    LEFT JOIN moduli ON accertamenti_motivazioni.fIDModulo=moduli.IDModuli "
            sql &= " WHERE 1=1 "
            'filtri 
            If filtroIDMotivazione.Trim <> "" Then sql &= " AND IDMotivazione=" & DB.fNum(filtroIDMotivazione)
            ' The text is wrapped in % before formatting, so it matches anywhere in the
            ' description.
            If filtroDescrizione.Trim <> "" Then sql &= " AND DescrizioneMotivazione LIKE " & DB.fStr("%" & filtroDescrizione & "%")
            If filtroIDModulo.Trim <> "" Then
                Dim idModuli As New List(Of String)
                ' Only entries that parse as Long are kept, rewritten by CStr: "3, x,7" becomes
                ' "3,7".
                For Each idModulo As String In filtroIDModulo.Split(","c)
                    Dim valore As Long
                    If Long.TryParse(idModulo.Trim, valore) Then idModuli.Add(CStr(valore))
                Next
                ' With no valid id, IN (NULL) matches no rows, so a non-blank but unusable filter
                ' still returns nothing instead of being dropped.
                If idModuli.Count = 0 Then idModuli.Add("NULL")
                sql &= " AND fIDModulo IN ( " & String.Join(",", idModuli) & ")"
            End If
            'ordinamento
            If colonneOrdinamento <> "" Then
                sql &= " ORDER BY " & colonneOrdinamento
            End If
            DB.ExecQry(sql, dt)
            Return dt
        End Function

    End Class


End Namespace
