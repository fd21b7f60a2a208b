' Maps one row of the accertamenti_import table, with its nullable key, file name and row count,
' and holds the Accertamento rows tied to it through a foreign key.
Imports Orm.Data
Namespace Model.Moduli.Accertamenti
<OrmTableDefinition("accertamenti_import")>
Public Class AccertamentiImport
    Inherits OrmTable

    Public Sub New()
        ' A call with no arguments binds to this overload and passes Nothing for the database,
        ' connection and transaction.
        MyBase.New(Nothing, Nothing, Nothing)
    End Sub

    Public Sub New(Optional ByVal db As OrmDb = Nothing, Optional ByVal dbConn As System.Data.Common.DbConnection = Nothing, Optional ByVal dbTrans As System.Data.Common.DbTransaction = Nothing)
        MyBase.New(db, dbConn, dbTrans)
    End Sub

    <OrmColumnDefinition(PrimaryKey:=True)>
    Public Property IDImport As Integer?
    <OrmColumnDefinition()>
    Public Property NomeFile As String
    <OrmColumnDefinition()>
    Public Property NumeroRighe As Integer?

    ''' <summary>
    ''' Pairs IDImport here with fIDImport on Accertamento; the list starts empty, not Nothing.
    ''' </summary>
    <OrmForeignKey("IDImport", "fIDImport")>
    Public Property Accertamenti As List(Of Accertamento) = New List(Of Accertamento)
End Class
End Namespace
