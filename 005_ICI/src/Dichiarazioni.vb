' Holds the single shared OrmDb that Contitolare queries through, set to SQL Server with database
' name and password from licensing.
Imports Orm.Data

Public Class Dichiarazioni
    Public Shared DB As New OrmDb

    Public Shared Sub InizializzaConnessioneDatabase()
        DB.SelctedSQLDialect = OrmDb.SqlDialect.SqlServer
        DB.DatabaseName = LicenseManager.ProductConfiguration.Current.NomeDatabase
        DB.Password = LicenseManager.License.CurrentProductInfo.DatabasePassword
    End Sub
End Class
