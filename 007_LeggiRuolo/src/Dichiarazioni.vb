''' <summary>
''' Holds two shared database connections for the program: DB for its own SQLite database and
''' DBTarsu for a second product's SQLite database. Each has its own initialisation method, which
''' sets the dialect, the database name and the password from licensing settings.
''' </summary>
Public Class Dichiarazioni
   Public Shared DB As New Orm.Data.OrmDb
   Public Shared DBTarsu As New Orm.Data.OrmDb
   Public Shared Sub InizializzaConnessioneDatabase()
      DB.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite
      DB.DatabaseName = LicenseManager.ProductConfiguration.Current.NomeDatabase
      DB.Password = LicenseManager.License.CurrentProductInfo.DatabasePassword
   End Sub
   Public Shared Sub InizializzaConnessioneDatabaseProdotti()
      DBTarsu.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite
      DBTarsu.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(LicenseManager.ProductInfo.ProductType.Prodotto5)
      DBTarsu.Password = LicenseManager.ProductSettings.Current.GetProductInfo(LicenseManager.ProductInfo.ProductType.Prodotto5).DatabasePassword
   End Sub
End Class
