Namespace Orm.Data

    Friend Module JetSql
        Friend Function Translate(sql As String, mariaDB As Boolean) As List(Of String)
            Return New List(Of String) From {sql}
        End Function
        Friend Function IsAlterColumn(stmt As String) As Boolean
            Return False
        End Function
        Friend Sub AlterSqliteColumn(stmt As String, conn As DbConnection, trans As DbTransaction)
        End Sub
    End Module

    Friend Module SqliteJetFunctions
        Friend Sub Register()
        End Sub
    End Module

End Namespace
