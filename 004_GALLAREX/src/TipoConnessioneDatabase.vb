Public Enum TipoConnessioneDatabase
    Automatica
    Prodotto
    Enterprise

    ' Names the callers pass. Only Prodotto differs in effect: Automatica and Enterprise both take
    ' the Enterprise database when the licence has it, and the GALLAREX database otherwise.
    Access = Prodotto
    GallarexPlus = Enterprise
    Gallarex = Enterprise
    GallarexEnterprise = Enterprise
    DataBaseGallarexEnterprise = Enterprise
    DatabaseOperativoEnterprise = Enterprise
    MSSQL_GALLAREX_ENTERPRISE = Enterprise
    ConnessioneEnterprise = Enterprise
    DBVQR_VQR_Enterprise = Enterprise
    SQLServer = Automatica
    SQLCurrentServerWithAccertamento = Automatica
    Standard = Automatica
    Principale = Automatica
    Remoto = Automatica
    Intranet = Automatica
    NonSpecificato = Automatica
    Fallimenti = Automatica
    SqlClient = Automatica
    Protocollo = Automatica
    Produzione = Automatica
    PostgreSQL = Automatica
    OleDb = Automatica
    Normale = Automatica
    Locale = Automatica
    IN_PROCEDURA = Automatica
    INTERNET = Automatica
    GESTIONE = Automatica
    DbCEDCAP = Automatica
    DatabaseUFP = Automatica
    DatabaseGestioneTarsu = Automatica
    DataBaseGravami = Automatica
    DaConfigFile = Automatica
    DB_SQLSERVER_NET = Automatica
    DB = Automatica
    ConnessioneGallarex = Automatica
    ConnessioneEasyRoute = Automatica
    Catasto = Automatica
    CON_REPORT = Automatica
    ADO_CAT = Automatica
    UnaSolaConnessione = Automatica
    TipoGESDAT = Automatica
    SqlConnection = Automatica
    Sicurezza = Automatica
    RipartizioneProduttivita = Automatica
    ProdottiNormali = Automatica
    ORM_DA_FILE = Automatica
    Interna = Automatica
    InAmbienteUtente = Automatica
    GestionaleForma2 = Automatica
    GallarexAccerta = Automatica
    GALLAREX_ANAGRAFE_RESIDENTI = Automatica
    EsercizioAdSelezione = Automatica
    Dichiarazioni = Automatica
    DbSus = Automatica
    Dati = Automatica
    DBGisSql2005 = Automatica
    DBGallarexLocale = Automatica
    ControparteMobile = Automatica
    Client = Automatica
    CRM = Automatica
    BonificaTemp = Automatica
    Aziende = Automatica
    Applicativo = Automatica
    AccountSpecifico = Automatica
    AccertaClnt = Automatica
    ADOnet = Automatica
End Enum
