Imports GALLAREX.DIRIT
Imports UIElement.Utilita
Imports LicenseManager.ProductInfo
Public Class Dichiarazioni
    ''' <summary>
    ''' Each connection is created once and shared. The Inizializza methods change these same
    ''' instances, so every holder of a reference sees the new settings.
    ''' </summary>
    Public Shared DB As New Orm.Data.OrmDb 'set layer
    Public Shared DBIci As New Orm.Data.OrmDb 'set layer
    Public Shared DBTarsu As New Orm.Data.OrmDb 'set layer
    Public Shared DBRedditi As New Orm.Data.OrmDb 'set layer
    Public Shared DBDocfa As New Orm.Data.OrmDb 'set layer
    Public Shared DBRuolo As New Orm.Data.OrmDb 'set layer
    Public Shared DBCatasto As New Orm.Data.OrmDb 'set layer
    Public Shared DBFacilityTares As New Orm.Data.OrmDb 'set layer
    Public Shared DBLeggiDatiTares As New Orm.Data.OrmDb 'set layer
    Public Shared DBEnc As New Orm.Data.OrmDb 'database enc

    ''' <summary>
    ''' La connessione al database: filtrata solo ai tributi che devono andare per forza sul db SQL
    ''' </summary>
    Public Shared Property TipoConnessioneDatabaseImpostata As TipoConnessioneDatabase

    ''' <summary>
    ''' Tutti i tributi: in Access o in SQL
    ''' </summary>
    Public Shared Property TipoConnessioneDatabaseImpostataProdotti As TipoConnessioneDatabase

    ''' <summary>
    ''' In funzione dei prodotti attivi: setto i tributi che vanno su SQL e che su Access <para />
    ''' Facility è solo su Access <para />
    ''' Le modifiche alla struttura vanno fatte durante l'aggiornamento automatico
    ''' </summary>
    ''' <remarks>
    ''' Modificato aggiornamento perchè per il quale era generica la parte per facility tares e leggi dati 
    ''' perchè come per catasto le eventuali modifiche alla struttura del database
    ''' vanno fatte durante l'aggiornamento automatico dell'applicativo e non durante la login dell'operatore (#V020201)
    ''' </remarks>
    Public Shared Sub InizializzaConnessioneDatabaseProdotti(Optional tipoConn As TipoConnessioneDatabase = TipoConnessioneDatabase.Automatica,
                                                             Optional ByRef DBCurrICI As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrTarsu As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrRedditi As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrDocfa As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrRuolo As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrCatasto As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrFacilityTares As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrLeggiDatiTares As Orm.Data.OrmDb = Nothing,
                                                             Optional ByRef DBCurrEnc As Orm.Data.OrmDb = Nothing)
        ' Enterprise applies only when the licence flag GALLAREXEnterpise is set and the mode is
        ' Automatica or Enterprise. Any other mode, or no flag, falls to the Access branch. Or and
        ' And evaluate every operand, so the licence flag is read in every case.
        If (tipoConn = TipoConnessioneDatabase.Automatica Or tipoConn = TipoConnessioneDatabase.Enterprise) And LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then

            ' The outcome is kept apart from TipoConnessioneDatabaseImpostata, because the main
            ' database and the products are set up by separate calls with separate modes.
            TipoConnessioneDatabaseImpostataProdotti = TipoConnessioneDatabase.Enterprise
            ' The six products share one SQL Server database, host and credentials, all read from
            ' the current licence configuration.
            DBIci.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.SQLServer
            DBIci.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBIci.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBIci.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBIci.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase

            DBTarsu.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.SQLServer
            DBTarsu.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBTarsu.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBTarsu.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBTarsu.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase

            DBRedditi.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.SQLServer
            DBRedditi.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBRedditi.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBRedditi.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBRedditi.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase

            DBDocfa.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.SQLServer
            DBDocfa.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBDocfa.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBDocfa.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBDocfa.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase

            DBRuolo.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.SQLServer
            DBRuolo.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBRuolo.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBRuolo.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBRuolo.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase

            DBCatasto.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.SQLServer
            DBCatasto.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBCatasto.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBCatasto.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBCatasto.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase

            ' Even with the Enterprise licence these three stay on Access, each with its own file
            ' and password, so the SQL Server settings never reach them.
            DBFacilityTares.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBFacilityTares.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.FacilityTares)
            DBFacilityTares.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.FacilityTares).DatabasePassword

            DBLeggiDatiTares.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBLeggiDatiTares.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.LeggiDatiTares)
            DBLeggiDatiTares.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.LeggiDatiTares).DatabasePassword

            DBEnc.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBEnc.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.GallarexEnc)
            DBEnc.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.GallarexEnc).DatabasePassword
        Else
            TipoConnessioneDatabaseImpostataProdotti = TipoConnessioneDatabase.Prodotto

            DBIci.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            ' Without Enterprise, each product points at its own registered Access database with
            ' its own password.
            DBIci.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.ICI)
            DBIci.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.ICI).DatabasePassword

            DBTarsu.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBTarsu.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.TARES_TARSU)
            DBTarsu.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.TARES_TARSU).DatabasePassword

            DBRedditi.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBRedditi.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.REDDITI)
            DBRedditi.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.REDDITI).DatabasePassword

            DBDocfa.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBDocfa.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.DOCFA)
            DBDocfa.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.DOCFA).DatabasePassword

            DBRuolo.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBRuolo.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.RUOLO)
            DBRuolo.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.RUOLO).DatabasePassword

            DBCatasto.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBCatasto.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.CATASTO)
            DBCatasto.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.CATASTO).DatabasePassword

            DBFacilityTares.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBFacilityTares.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.FacilityTares)
            DBFacilityTares.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.FacilityTares).DatabasePassword

            DBLeggiDatiTares.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBLeggiDatiTares.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.LeggiDatiTares)
            DBLeggiDatiTares.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.LeggiDatiTares).DatabasePassword

            DBEnc.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            DBEnc.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(ProductType.GallarexEnc)
            DBEnc.Password = LicenseManager.ProductSettings.Current.GetProductInfo(ProductType.GallarexEnc).DatabasePassword
        End If

        ' The ByRef parameters hand back the shared instances once either branch has configured
        ' them, and callers may omit any of them.
        DBCurrICI = DBIci
        DBCurrTarsu = DBTarsu
        DBCurrRedditi = DBRedditi
        DBCurrDocfa = DBDocfa
        DBCurrRuolo = DBRuolo
        DBCurrCatasto = DBCatasto
        DBCurrFacilityTares = DBFacilityTares
        DBCurrLeggiDatiTares = DBLeggiDatiTares
        DBCurrEnc = DBEnc

        'gestione connessione catasto
        AccertaTu.Data.Declarations.DbCatasto = DBCatasto
    End Sub

    ''' <summary>
    ''' Imposta la connessione al DB
    ''' </summary>
    Public Shared Sub InizializzaConnessioneDatabase(Optional tipoConn As TipoConnessioneDatabase = TipoConnessioneDatabase.Automatica, Optional ByRef DBCurr As Orm.Data.OrmDb = Nothing)
        ' When no instance is given, the shared DB is configured and handed back through DBCurr.
        If DBCurr Is Nothing Then
            DBCurr = DB
        End If
        If (tipoConn = TipoConnessioneDatabase.Automatica Or tipoConn = TipoConnessioneDatabase.Enterprise) And LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then

            TipoConnessioneDatabaseImpostata = TipoConnessioneDatabase.Enterprise
            DBCurr.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.SQLServer
            DBCurr.IP = LicenseManager.ProductConfiguration.Current.SQLServerHost
            DBCurr.Username = LicenseManager.ProductConfiguration.Current.SQLServerUsername
            DBCurr.Password = LicenseManager.ProductConfiguration.Current.SQLServerPassword
            DBCurr.DatabaseName = LicenseManager.ProductConfiguration.Current.SQLServerDatabase

        Else
            TipoConnessioneDatabaseImpostata = TipoConnessioneDatabase.Prodotto
            DBCurr.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access
            ' The main Access database is named by the licence configuration and uses the current
            ' product's password, unlike the per-product files chosen in
            ' InizializzaConnessioneDatabaseProdotti.
            DBCurr.DatabaseName = LicenseManager.ProductConfiguration.Current.NomeDatabase
            DBCurr.Password = LicenseManager.License.CurrentProductInfo.DatabasePassword

        End If
        ' This assigns the shared DBCatasto, not DBCurr, so catasto keeps the settings last given
        ' to DBCatasto rather than the ones chosen here.
        AccertaTu.Data.Declarations.DbCatasto = DBCatasto
    End Sub


    ''' <summary>
    ''' Restituisce un valore della tabella di configurazione
    ''' </summary>
    ''' <param name="nomeConf">La combo selezionata</param>
    ''' <returns>Restituisce un valore della tabella di configurazione</returns>
    ''' <remarks></remarks>
    Public Shared Function GetConfigValueFromDB(ByVal nomeConf As String) As String

        ' Any exception, including a failed query or a table still Nothing, is passed on to the
        ' caller.
        Try
            Dim dtappo As DataTable = Nothing
            DB.ExecQry("SELECT ValoreConfigurazione FROM GDT_configurazione WHERE NomeConfigurazione=" & DB.fStr(nomeConf), dtappo)

            ' When several rows share the same name, only the first one counts.
            If dtappo.Rows.Count > 0 Then
                Return dtappo.Rows(0)(0).ToString
            End If
        Catch ex As Exception
            Throw
        End Try

        ' The same "" is returned for a missing name or an empty stored value, so callers
        ' cannot tell these two cases apart.
        Return ""
    End Function

End Class


''' <summary>
''' Stringa dello stato dell'attività: DaAssegnare, Assegnata, Avviata, Conclusa ecc... <para />
''' Può anche svolgere la funzione legacy della "Stringa dello stato dell'istruttoria" ovvero <para />
''' indicare come è andata a finire l'istruttoria: "Violazione accertata" oppure meno
''' </summary>
Public Class ElementoLista
    Public Property Testo As String
    Public Property Valore As String
    ''' <summary>
    ''' Solitamente gestisce la violazione: <para />
    ''' Se #0 non c'è il testo viene settato a "nessuna" / "non accertata" <para/>
    ''' Se #1 c'è una violazione >=1 euro di recupero evasione, il testo di default è "violazione accertata"
    ''' </summary>
    ''' <remarks>In teoria dovrebbe essere "IDViolazione" ma è una proprietà condivisa con lo stato dell'attività, non posso aggiungere altre proprietà</remarks>
    Public Property Valore2 As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Valore2 is not set here and stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New(testo As String, valore As String)
        Me.Testo = testo
        Me.Valore = valore
    End Sub

    ''' <summary>
    ''' Returning Testo lets list and combo controls show the text when no DisplayMember is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Testo
    End Function
End Class
