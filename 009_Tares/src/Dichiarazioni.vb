Imports Orm
Imports Orm.Data
Imports LicenseManager

''' <summary>
''' Holds one shared OrmDb per product, so every part of the application reads and changes the same
''' instances.
''' </summary>
Public Class Dichiarazioni

    ''' <summary>
    ''' Database del prodotto corrente
    ''' </summary>
    Public Shared DB As New OrmDb

    ''' <summary>
    ''' Database di Tarsu
    ''' </summary>
    Public Shared DBTarsu As New OrmDb

    ''' <summary>
    ''' Database di Catasto
    ''' </summary>
    Public Shared DBCatasto As New OrmDb

    ''' <summary>
    ''' Database di Docfa
    ''' </summary>
    Public Shared DBDocfa As New OrmDb

    ''' <summary>
    ''' Database di Gallarex
    ''' </summary>
    Public Shared DBGallarex As New OrmDb

    ''' <summary>
    ''' Inizializza la connessione al database
    ''' </summary>
    Public Shared Sub InizializzaConnessioneDatabase()
        ' The name and password come from the current product's configuration and licence, not
        ' from ProductConnection as with the other products.
        DB.SelctedSQLDialect = OrmDb.SqlDialect.SQLCompact
        DB.DatabaseName = ProductConfiguration.Current.NomeDatabase
        DB.Password = License.CurrentProductInfo.DatabasePassword
    End Sub

    ''' <summary>
    ''' Inizializza la connessione ai database dei vari prodotti disponibili
    ''' </summary>
    Public Shared Sub InizializzaConnessioneDatabaseProdotti()
        ' Each database takes its name and its password from the same ProductType, so the two
        ' calls must match. Calling this again overwrites the earlier values.
        DBTarsu.SelctedSQLDialect = OrmDb.SqlDialect.SQLCompact
        DBTarsu.DatabaseName = ProductConnection.GetProductConnection(ProductInfo.ProductType.Tarsu)
        DBTarsu.Password = ProductSettings.Current.GetProductInfo(ProductInfo.ProductType.Tarsu).DatabasePassword

        DBCatasto.SelctedSQLDialect = OrmDb.SqlDialect.SQLCompact
        DBCatasto.DatabaseName = ProductConnection.GetProductConnection(ProductInfo.ProductType.Catasto)
        DBCatasto.Password = ProductSettings.Current.GetProductInfo(ProductInfo.ProductType.Catasto).DatabasePassword
        ' LeggiCatasto's and Docfa's own readers and screens (DocfaEsplora, Catasto, imports) work on
        ' their program's database: here that is the connected product's one.
        Global.LeggiCatasto.Dichiarazioni.DB = DBCatasto

        DBDocfa.SelctedSQLDialect = OrmDb.SqlDialect.SQLCompact
        DBDocfa.DatabaseName = ProductConnection.GetProductConnection(ProductInfo.ProductType.Docfa)
        DBDocfa.Password = ProductSettings.Current.GetProductInfo(ProductInfo.ProductType.Docfa).DatabasePassword
        Global.Docfa.Dichiarazioni.DB = DBDocfa

        DBGallarex.SelctedSQLDialect = OrmDb.SqlDialect.SQLCompact
        DBGallarex.DatabaseName = ProductConnection.GetProductConnection(ProductInfo.ProductType.Gallarex)
        DBGallarex.Password = ProductSettings.Current.GetProductInfo(ProductInfo.ProductType.Gallarex).DatabasePassword
    End Sub

End Class
