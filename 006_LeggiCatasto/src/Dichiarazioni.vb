''' <summary>
''' Holds four shared OrmDb connections that are created empty when the type loads and are
''' configured by the two Inizializza subs, which must run before any query uses them. In Enterprise
''' configuration, InizializzaConnessioneDatabase gives DB the SQL Server dialect with host, user,
''' password and database from ProductConfiguration; otherwise it uses the Builder dialect with a
''' database name and a license password. It then publishes DB as
''' AccertaTu.Data.Declarations.DbCatasto. InizializzaConnessioneDatabaseProdotti always gives
''' DBDocfa and DBTares Builder settings from their product connection. Under Enterprise, DBGallarex
''' receives exactly DB's SQL Server settings, which is why the query classes can build a filter
''' with one and run it on the other.
''' </summary>
Public Class Dichiarazioni
    Public Shared DB As Orm.Data.OrmDb = New Orm.Data.OrmDb()
    Public Shared DBDocfa As Orm.Data.OrmDb = New Orm.Data.OrmDb
    Public Shared DBGallarex As Orm.Data.OrmDb = New Orm.Data.OrmDb
    Public Shared DBTares As Orm.Data.OrmDb = New Orm.Data.OrmDb

    ''' <summary>
    ''' Inizializza il database di catasto / produzione tenendo conto se si è in Enterprise o No.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub InizializzaConnessioneDatabase()
        If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
            DB.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.MSSQLServer
            DB.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DB.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DB.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DB.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase
        Else
            DB.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Builder
            DB.DatabaseName = LicenseManager.ProductConfiguration.Current.NomeDatabase
            DB.Password = LicenseManager.License.CurrentProductInfo.DatabasePassword
        End If

        AccertaTu.Data.Declarations.DbCatasto = DB
    End Sub

    ''' <summary>
    ''' Inizializza il database pergli altri prodotti (tarsu, docfa)
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub InizializzaConnessioneDatabaseProdotti()
        'DBDocfa
        DBDocfa.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Builder
        DBDocfa.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(LicenseManager.ProductInfo.ProductType.Docfa30)
        DBDocfa.Password = LicenseManager.ProductSettings.Current.GetProductInfo(LicenseManager.ProductInfo.ProductType.Docfa30).DatabasePassword

        'DBTares
        DBTares.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Builder
        DBTares.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(LicenseManager.ProductInfo.ProductType.Tarsu30)
        DBTares.Password = LicenseManager.ProductSettings.Current.GetProductInfo(LicenseManager.ProductInfo.ProductType.Tarsu30).DatabasePassword

        'DBGallarex
        If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
            DBGallarex.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.MSSQLServer
            DBGallarex.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBGallarex.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBGallarex.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBGallarex.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase
        Else
            'modalità gallarex
            DBGallarex.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Builder
            DBGallarex.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(LicenseManager.ProductInfo.ProductType.Gallarex30)
            DBGallarex.Password = LicenseManager.ProductSettings.Current.GetProductInfo(LicenseManager.ProductInfo.ProductType.Gallarex30).DatabasePassword
        End If
    End Sub
End Class
