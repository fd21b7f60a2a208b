' Holds one shared OrmDb connection, used elsewhere as DB, that InizializzaConnessioneDatabase
' configures with the Jet dialect and LicenseManager's database name and password.
Imports Orm.Data
Public Class Dichiarazioni

    Public Shared DB As New OrmDb

    Public Shared Sub InizializzaConnessioneDatabase()
        Dichiarazioni.DB.SelctedSQLDialect = OrmDb.SqlDialect.jet
        Dichiarazioni.DB.DatabaseName = LicenseManager.ProductConfiguration.Current.NomeDatabase
        Dichiarazioni.DB.Password = LicenseManager.License.CurrentProductInfo.DatabasePassword

    End Sub

End Class
