' Copies tables from several product databases into one schema, where each copy carries a per-bank
' prefix, and compares row counts to tell whether the copies are current. SettaSchemaBancheDati
' turns a bank into its table list, prefix and query object, and both
' ControllaBancaDatiSincronizzata and AvviaSincronizzazione rely on it. Before each query the code
' switches shared connection state between Prodotto, for the unprefixed source tables, and
' Enterprise, for the prefixed copies. The order of those switches therefore decides where each
' statement runs. AvviaSincronizzazione empties each copy, re-inserts every source row, reports
' progress through an event and logs rows that fail.
Imports Orm.Data
Imports LicenseManager

''' <summary>
''' Each instance owns the table lists built by its constructor and its own cancel flag.
''' MappaTabella is the only Shared method, and it uses none of that instance state.
''' </summary>
Public Class Sincronizzazione

    ''' <summary>
    ''' Each prefix is put before a source table name to form the destination name. GDT_ serves
    ''' Gallarex and every other bank that SettaSchemaBancheDati points at Dichiarazioni.DB.
    ''' </summary>
    Public Const PREFISSO_TABELLE_GALLAREX As String = "GDT_"
    Public Const PREFISSO_TABELLE_DOCFA As String = "DCF_"
    Public Const PREFISSO_TABELLE_ICI As String = "ICI_"
    Public Const PREFISSO_TABELLE_REDDITI As String = "RDT_"
    Public Const PREFISSO_TABELLE_RUOLO As String = "RLO_"
    Public Const PREFISSO_TABELLE_TARSU As String = "TRS_"

    ''' <summary>
    ''' Source table names per bank, without prefix. The order of each list is the order in which
    ''' tables are copied, and the order in which ControllaBancaDatiSincronizzata counts them before
    ''' it stops at the first mismatch.
    ''' </summary>
    Private lstUETabelleSincronizzare As List(Of String)
    Private lstUGTabelleSincronizzare As List(Of String)
    Private lstUITabelleSincronizzare As List(Of String)
    Private lstLocazioniTabelleSincronizzare As List(Of String)
    Private lstSuccessioniTabelleSincronizzare As List(Of String)
    Private lstRuoloTabelleSincronizzare As List(Of String)
    Private lstTarsuTabelleSincronizzare As List(Of String)
    Private lstDocfaTabelleSincronizzare As List(Of String)
    Private lstICITabelleSincronizzare As List(Of String)
    Private lstRedditiTabelleSincronizzare As List(Of String)
    Private lstPIVA As List(Of String)
    Private lstBonificiBancari As List(Of String)

    ''' <summary>
    ''' Set by AnnullaSincronizzazione, cleared at the start of each AvviaSincronizzazione, and read
    ''' after each successfully inserted row.
    ''' </summary>
    Private mSincronizzazioneAnnullata As Boolean

    ''' <summary>
    ''' A full run spans 0 to 10000 progress units. The range is split evenly over the selected
    ''' banks, then over each bank's tables, then over each table's rows.
    ''' </summary>
    Private Const PROGRESSO_MAX As Integer = 10000

#Region " Funzioni "

    ''' <summary>
    ''' Creates a fresh list for every bank except Gallarex, which has none. Calling this again
    ''' replaces the fields, but lists already handed out by SettaSchemaBancheDati keep pointing at
    ''' the old instances.
    ''' </summary>
    Public Sub InizializzaTabelleSincronizzare()

        lstUETabelleSincronizzare = New List(Of String)
        lstUETabelleSincronizzare.Add("utenzeelettriche")
        lstUETabelleSincronizzare.Add("utenzeelettricheimport")
        lstUETabelleSincronizzare.Add("utenzeelettrichetipi")
        lstUETabelleSincronizzare.Add("utenzeelettrichetipisoggetti")

        lstUGTabelleSincronizzare = New List(Of String)
        lstUGTabelleSincronizzare.Add("utenzegas")
        lstUGTabelleSincronizzare.Add("utenzegasimport")
        lstUGTabelleSincronizzare.Add("utenzegastipi")
        lstUGTabelleSincronizzare.Add("utenzegastipisoggetti")

        lstUITabelleSincronizzare = New List(Of String)
        lstUITabelleSincronizzare.Add("utenzeacqua")
        lstUITabelleSincronizzare.Add("utenzeacquaimport")
        lstUITabelleSincronizzare.Add("utenzeacquatipi")
        lstUITabelleSincronizzare.Add("utenzeacquatipisoggetti")


        lstPIVA = New List(Of String)
        lstPIVA.Add("partite_iva_dati")
        lstPIVA.Add("partite_iva_import")

        lstBonificiBancari = New List(Of String)
        lstBonificiBancari.Add("bonificibancari")
        lstBonificiBancari.Add("bonificibancariimport")


        lstLocazioniTabelleSincronizzare = New List(Of String)

        lstLocazioniTabelleSincronizzare.Add("locazioniattimanualidati")
        lstLocazioniTabelleSincronizzare.Add("locazioniattimanualinegozi")
        lstLocazioniTabelleSincronizzare.Add("locazioniattimanualisoggetti")
        lstLocazioniTabelleSincronizzare.Add("locazionicontrattimanualidati")
        lstLocazioniTabelleSincronizzare.Add("locazionicontrattimanualinegozi")
        lstLocazioniTabelleSincronizzare.Add("locazionicontrattimanualisoggetti")
        lstLocazioniTabelleSincronizzare.Add("locazionicontrattitelematicidati")

        lstLocazioniTabelleSincronizzare.Add("locazionicontrattitelematicisoggetti")
        lstLocazioniTabelleSincronizzare.Add("locazionicontrattitelematiciimmobili")
        lstLocazioniTabelleSincronizzare.Add("locazionicontrattitelematicinegozi")

        lstLocazioniTabelleSincronizzare.Add("locazioniimport")
        lstLocazioniTabelleSincronizzare.Add("locazionioggetti")
        lstLocazioniTabelleSincronizzare.Add("locazionitipicanoni")
        lstLocazioniTabelleSincronizzare.Add("locazionitipisoggetti")
        lstLocazioniTabelleSincronizzare.Add("locazionitipoimport")
        lstLocazioniTabelleSincronizzare.Add("locazionivariazionicontrattitelematicidati")
        lstLocazioniTabelleSincronizzare.Add("locazionivariazionicontrattitelematicisoggetti")

        lstSuccessioniTabelleSincronizzare = New List(Of String)
        lstSuccessioniTabelleSincronizzare.Add("successionidefunti")
        lstSuccessioniTabelleSincronizzare.Add("successionidevoluzioni")
        lstSuccessioniTabelleSincronizzare.Add("successionidiritti")
        lstSuccessioniTabelleSincronizzare.Add("successionieredi")
        lstSuccessioniTabelleSincronizzare.Add("successionieredicategorie")
        lstSuccessioniTabelleSincronizzare.Add("successioniimmobili")
        lstSuccessioniTabelleSincronizzare.Add("successioniimport")
        lstSuccessioniTabelleSincronizzare.Add("successionitipidichiarazioni")
        lstSuccessioniTabelleSincronizzare.Add("successionitipodaticatastali")


        ' The lists from here on name tables in separate product databases. Each is reached
        ' through its own Dichiarazioni object and copied under its own prefix. The lists above
        ' all land under GDT_.
        lstDocfaTabelleSincronizzare = New List(Of String)
        lstDocfaTabelleSincronizzare.Add("DocfaIndicizzazione")
        lstDocfaTabelleSincronizzare.Add("TipoVariazione")
        lstDocfaTabelleSincronizzare.Add("Intestati")
        lstDocfaTabelleSincronizzare.Add("ImportDocfa")
        lstDocfaTabelleSincronizzare.Add("FMDDatiMetrici")
        lstDocfaTabelleSincronizzare.Add("FMDImmobili")
        lstDocfaTabelleSincronizzare.Add("FMDSchede")

        lstICITabelleSincronizzare = New List(Of String)
        lstICITabelleSincronizzare.Add("Acquisizione")
        lstICITabelleSincronizzare.Add("Cessione")
        lstICITabelleSincronizzare.Add("Classamento")
        lstICITabelleSincronizzare.Add("Contatori")
        lstICITabelleSincronizzare.Add("DatiGenerali")
        lstICITabelleSincronizzare.Add("DatiOut")
        lstICITabelleSincronizzare.Add("datiPresenti")
        lstICITabelleSincronizzare.Add("DatiRichiesta")
        lstICITabelleSincronizzare.Add("datiTitolarita")
        lstICITabelleSincronizzare.Add("DichiarazioniUtente")
        lstICITabelleSincronizzare.Add("DichiarazioniUtenteContitolare")
        lstICITabelleSincronizzare.Add("DichiarazioniUtenteImmobili")
        lstICITabelleSincronizzare.Add("Fabbricato")
        lstICITabelleSincronizzare.Add("identificativi")
        lstICITabelleSincronizzare.Add("Identificativo")
        lstICITabelleSincronizzare.Add("IdentificativoDefinitivo")
        lstICITabelleSincronizzare.Add("identificativoProvvisorio")
        lstICITabelleSincronizzare.Add("immobili")
        lstICITabelleSincronizzare.Add("Nota")
        lstICITabelleSincronizzare.Add("notaRettificata")
        lstICITabelleSincronizzare.Add("PersonaFisica")
        lstICITabelleSincronizzare.Add("PersonaGiuridica")
        lstICITabelleSincronizzare.Add("PostRegistrazione")
        lstICITabelleSincronizzare.Add("PreRegistrazione")
        lstICITabelleSincronizzare.Add("Recapito")
        lstICITabelleSincronizzare.Add("Rogante")
        lstICITabelleSincronizzare.Add("Soggetti")
        lstICITabelleSincronizzare.Add("Soggetto")
        lstICITabelleSincronizzare.Add("Terreno")
        lstICITabelleSincronizzare.Add("TipCategorieFabbricati")
        lstICITabelleSincronizzare.Add("TipCodiciDiritto")
        lstICITabelleSincronizzare.Add("TipEsitiVoltura")
        lstICITabelleSincronizzare.Add("TipEsitoNota")
        lstICITabelleSincronizzare.Add("TipIndirizzoTipo")
        lstICITabelleSincronizzare.Add("TipQualitaTerreni")
        lstICITabelleSincronizzare.Add("TipRedditoTipo")
        lstICITabelleSincronizzare.Add("TipRegime")
        lstICITabelleSincronizzare.Add("TipTipologieTerreni")
        lstICITabelleSincronizzare.Add("TipToponimiFabbricati")
        lstICITabelleSincronizzare.Add("Titolarita")
        lstICITabelleSincronizzare.Add("TracciatoCNCParametri")
        lstICITabelleSincronizzare.Add("trascrizione")
        lstICITabelleSincronizzare.Add("UbicazioneCatasto")
        lstICITabelleSincronizzare.Add("UbicazioneNota")
        lstICITabelleSincronizzare.Add("variazione")
        lstICITabelleSincronizzare.Add("variazioni")

        lstRedditiTabelleSincronizzare = New List(Of String)
        lstRedditiTabelleSincronizzare.Add("Ateco")
        lstRedditiTabelleSincronizzare.Add("FiltriTipoReddito")
        lstRedditiTabelleSincronizzare.Add("Dichiarazioni")
        lstRedditiTabelleSincronizzare.Add("DichiarazioniQuadri")
        lstRedditiTabelleSincronizzare.Add("Flussi")
        lstRedditiTabelleSincronizzare.Add("Modelli")
        lstRedditiTabelleSincronizzare.Add("NaturaReddito")
        lstRedditiTabelleSincronizzare.Add("Quadri")

        lstRuoloTabelleSincronizzare = New List(Of String)
        lstRuoloTabelleSincronizzare.Add("Cointestatario")
        lstRuoloTabelleSincronizzare.Add("DatiContabili")
        lstRuoloTabelleSincronizzare.Add("FineFile")
        lstRuoloTabelleSincronizzare.Add("FineRuolo")
        lstRuoloTabelleSincronizzare.Add("InizioRuolo")
        lstRuoloTabelleSincronizzare.Add("Intestatario")
        lstRuoloTabelleSincronizzare.Add("PosteDati")
        lstRuoloTabelleSincronizzare.Add("PosteDettagli")
        lstRuoloTabelleSincronizzare.Add("PosteImport")
        lstRuoloTabelleSincronizzare.Add("PosteRate")
        lstRuoloTabelleSincronizzare.Add("Sincronizzazione")
        lstRuoloTabelleSincronizzare.Add("Testata")
        lstRuoloTabelleSincronizzare.Add("TipoArticolo")
        lstRuoloTabelleSincronizzare.Add("TipoCompenso")
        lstRuoloTabelleSincronizzare.Add("TipoICIAP")
        lstRuoloTabelleSincronizzare.Add("TipoNaturaGiuridica")
        lstRuoloTabelleSincronizzare.Add("TipoOrdinanza")
        lstRuoloTabelleSincronizzare.Add("TipoRuolo")
        lstRuoloTabelleSincronizzare.Add("TipoRuoloNC")
        lstRuoloTabelleSincronizzare.Add("TipoTributi")

        ' Several names here also appear in the ICI list (DatiOut, DatiRichiesta, Identificativo,
        ' Soggetti, TipCategorieFabbricati). Only the TRS_ and ICI_ prefixes keep their copies
        ' apart.
        lstTarsuTabelleSincronizzare = New List(Of String)
        lstTarsuTabelleSincronizzare.Add("DatiAtto")
        lstTarsuTabelleSincronizzare.Add("DatiMetrici")
        lstTarsuTabelleSincronizzare.Add("DatiOut")
        lstTarsuTabelleSincronizzare.Add("DatiRichiesta")
        lstTarsuTabelleSincronizzare.Add("EsitiAgenzia")
        lstTarsuTabelleSincronizzare.Add("EsitiComune")
        lstTarsuTabelleSincronizzare.Add("Identificativo")
        lstTarsuTabelleSincronizzare.Add("Indirizzo")
        lstTarsuTabelleSincronizzare.Add("Pf")
        lstTarsuTabelleSincronizzare.Add("Pnf")
        lstTarsuTabelleSincronizzare.Add("Quadratura")
        lstTarsuTabelleSincronizzare.Add("Raggruppamenti")
        lstTarsuTabelleSincronizzare.Add("RaggruppamentiCategorie")
        lstTarsuTabelleSincronizzare.Add("Repertorio")
        lstTarsuTabelleSincronizzare.Add("Riepilogo")
        lstTarsuTabelleSincronizzare.Add("Soggetti")
        lstTarsuTabelleSincronizzare.Add("TipAmbienti")
        lstTarsuTabelleSincronizzare.Add("TipCategorieFabbricati")
        lstTarsuTabelleSincronizzare.Add("Ubicazione")
        lstTarsuTabelleSincronizzare.Add("Uiu")
        lstTarsuTabelleSincronizzare.Add("DatiNuovi")
        lstTarsuTabelleSincronizzare.Add("Provvedimento")
        lstTarsuTabelleSincronizzare.Add("CodiceStradaNazionale")

    End Sub

    ''' <summary>
    ''' SettaSchemaBancheDati hands out these lists, so they are built before any other method can
    ''' run.
    ''' </summary>
    Sub New()
        InizializzaTabelleSincronizzare()
    End Sub

    ''' <summary>
    ''' Returns the name a query should use for a table of the given bank. The bare name is returned
    ''' when the configured mode is Prodotto, or Automatica without the GALLAREXEnterpise flag;
    ''' otherwise the name gets the bank prefix. Example: Docfa with "Intestati" gives
    ''' "DCF_Intestati" in Enterprise mode and "Intestati" in Prodotto mode.
    ''' </summary>
    Public Shared Function MappaTabella(ByVal nomeTabella As String, ByVal bancadati As BancaDati) As String

        ' Any other mode, including Automatica with the Enterprise flag set, falls to the prefixed
        ' branch.
        If (Dichiarazioni.TipoConnessioneDatabaseImpostata = TipoConnessioneDatabase.Prodotto) Or (Dichiarazioni.TipoConnessioneDatabaseImpostata = TipoConnessioneDatabase.Automatica And LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = False) Then
            Return nomeTabella
        Else
            Select Case bancadati

                Case BancaDati.DichiarazioniRedditi
                    Return PREFISSO_TABELLE_REDDITI & nomeTabella

                Case BancaDati.Docfa
                    Return PREFISSO_TABELLE_DOCFA & nomeTabella

                Case BancaDati.Ruolo
                    Return PREFISSO_TABELLE_RUOLO & nomeTabella

                Case BancaDati.Tarsu
                    Return PREFISSO_TABELLE_TARSU & nomeTabella

                Case BancaDati.VariazioniNotaiIci
                    Return PREFISSO_TABELLE_ICI & nomeTabella

                ' Every bank held in the central schema maps to GDT_, including Gallarex itself.
                Case BancaDati.Gallarex, BancaDati.UtenzeElettriche, BancaDati.UtenzeGas, BancaDati.UtenzeIdriche,
                     BancaDati.Locazioni, BancaDati.Successioni, BancaDati.PartiteIVA, BancaDati.BonificiBancari
                    Return PREFISSO_TABELLE_GALLAREX & nomeTabella

            End Select
        End If

        ' Every BancaDati member is covered by the cases above, so this is reached only for a
        ' value outside the enum.
        Return nomeTabella

    End Function

    ''' <summary>
    ''' Returns the table list, destination prefix and query object for a bank through ByRef. For
    ''' Gallarex no case matches, so the arguments keep whatever the caller passed in. The returned
    ''' list is the instance field itself, not a copy.
    ''' </summary>
    Public Sub SettaSchemaBancheDati(ByVal bd As BancaDati, ByRef prefissoUtilizzare As String, ByRef lstTabelleUtilizzare As List(Of String), ByRef classeDbUtilizzare As OrmDb)
        Select Case bd
            Case BancaDati.DichiarazioniRedditi
                lstTabelleUtilizzare = lstRedditiTabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_REDDITI
                classeDbUtilizzare = Dichiarazioni.DBRedditi


            Case BancaDati.Docfa
                lstTabelleUtilizzare = lstDocfaTabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_DOCFA
                classeDbUtilizzare = Dichiarazioni.DBDocfa

            Case BancaDati.VariazioniNotaiIci
                lstTabelleUtilizzare = lstICITabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_ICI
                classeDbUtilizzare = Dichiarazioni.DBIci

            Case BancaDati.Ruolo
                lstTabelleUtilizzare = lstRuoloTabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_RUOLO
                classeDbUtilizzare = Dichiarazioni.DBRuolo


            Case BancaDati.Tarsu
                lstTabelleUtilizzare = lstTarsuTabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_TARSU
                classeDbUtilizzare = Dichiarazioni.DBTarsu

            ' From here on the banks are copied into Dichiarazioni.DB itself under GDT_. Reads and
            ' writes go through the same query object and differ only by the connection mode set
            ' before each call.
            Case BancaDati.Locazioni
                lstTabelleUtilizzare = lstLocazioniTabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_GALLAREX
                classeDbUtilizzare = Dichiarazioni.DB

            Case BancaDati.Successioni
                lstTabelleUtilizzare = lstSuccessioniTabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_GALLAREX
                classeDbUtilizzare = Dichiarazioni.DB

            Case BancaDati.UtenzeElettriche
                lstTabelleUtilizzare = lstUETabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_GALLAREX
                classeDbUtilizzare = Dichiarazioni.DB

            Case BancaDati.UtenzeGas
                lstTabelleUtilizzare = lstUGTabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_GALLAREX
                classeDbUtilizzare = Dichiarazioni.DB

            Case BancaDati.UtenzeIdriche
                lstTabelleUtilizzare = lstUITabelleSincronizzare
                prefissoUtilizzare = PREFISSO_TABELLE_GALLAREX
                classeDbUtilizzare = Dichiarazioni.DB

            Case BancaDati.PartiteIVA
                lstTabelleUtilizzare = lstPIVA
                prefissoUtilizzare = PREFISSO_TABELLE_GALLAREX
                classeDbUtilizzare = Dichiarazioni.DB

            Case BancaDati.BonificiBancari
                lstTabelleUtilizzare = lstBonificiBancari
                prefissoUtilizzare = PREFISSO_TABELLE_GALLAREX
                classeDbUtilizzare = Dichiarazioni.DB

        End Select
    End Sub

    ''' <summary>
    ''' Returns True when a bank's copies count as current: its product is unlicensed, it has no
    ''' table list (Gallarex), or every table has the same row count in both modes. It returns False
    ''' at the first table whose counts differ, and later tables are not counted. Only row counts
    ''' are compared, never contents.
    ''' </summary>
    Public Function ControllaBancaDatiSincronizzata(ByVal bd As BancaDati) As Boolean
        Dim tabelleUtilizzare As New List(Of String)
        Dim prefissoUtilizzare As String = String.Empty
        Dim classeDbUtilizzare As OrmDb = Nothing
        Dim sql As String
        Dim dt As DataTable = Nothing
        Dim countUitpDB1 As Integer


        ' Autorizzazione -----------
        Select Case bd

            ' For these five banks, an invalid product connection counts as already synchronised,
            ' so AvviaSincronizzazione skips them unless forced. The other banks get no license
            ' check here.
            Case BancaDati.DichiarazioniRedditi
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DichiarazioniRedditi) Then
                    Return True

                End If

            Case BancaDati.Docfa
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DatiMetrici) Then
                    Return True

                End If

            Case BancaDati.VariazioniNotaiIci
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.VariazioniIci) Then
                    Return True

                End If

            Case BancaDati.Ruolo
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Ruolo) Then
                    Return True

                End If


            Case BancaDati.Tarsu
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Tarsu) Then
                    Return True

                End If


        End Select
        'FINE  Autorizzazione -----------

        ' settaggi 
        SettaSchemaBancheDati(bd, prefissoUtilizzare, tabelleUtilizzare, classeDbUtilizzare)

        ' For Gallarex, SettaSchemaBancheDati leaves the empty list created above and
        ' classeDbUtilizzare stays Nothing. The loop is then skipped and the result is True.
        For Each tabella As String In tabelleUtilizzare

            Dim tipoconn As TipoConnessioneDatabase

            'contatore gallarex
            tipoconn = TipoConnessioneDatabase.Enterprise
            ' Both initialisers are switched together before every query. Under Enterprise the
            ' count reads the prefixed copy.
            InizializzaConnessioneDatabase(tipoconn)

            tipoconn = TipoConnessioneDatabase.Enterprise
            InizializzaConnessioneDatabaseProdotti(tipoconn)

            sql = "SELECT COUNT(*) FROM " & prefissoUtilizzare & tabella
            classeDbUtilizzare.ExecQry(sql, dt)
            ' ExecQry fills dt. The single cell of the COUNT result is turned to text and passed
            ' to cnInt.
            countUitpDB1 = cnInt(dt.Rows(0)(0).ToString)

            'fine contatore gallarex

            'contatore prodotti
            tipoconn = TipoConnessioneDatabase.Prodotto
            InizializzaConnessioneDatabase(tipoconn)


            tipoconn = TipoConnessioneDatabase.Prodotto
            InizializzaConnessioneDatabaseProdotti(tipoconn)


            ' The query object is the same as above; the Prodotto setup and the bare name make
            ' this count read the source table.
            sql = "SELECT COUNT(*) FROM " & tabella
            classeDbUtilizzare.ExecQry(sql, dt)
            Dim countUitpDB2 As Integer = cnInt(dt.Rows(0)(0).ToString)
            ' The shared connections go back to the program's databases, which the other windows use.
            InizializzaConnessioneDatabase()
            InizializzaConnessioneDatabaseProdotti()

            ' The defaults are restored before this comparison, so an early False return leaves
            ' them in place.
            If countUitpDB1 <> countUitpDB2 Then
                Return False
            End If
            'Fine contatore prodotti 

        Next
        Return True


    End Function

#End Region

#Region " Sincronizzazione "

    ''' <summary>
    ''' Copies the reader's current row into nomeTabella over conn as one INSERT built from literal
    ''' values. The column list comes from the reader's schema table. A schema with no columns
    ''' leaves campi empty, and Substring(1) then throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub InserisciRiga(ByVal rd As Common.DbDataReader, ByVal nomeTabella As String, ByVal conn As Common.DbConnection)
        Dim sql As String
        Dim campi As String = ""
        Dim valori As String = ""

        ' This runs for every row, so the connection setting is Gallarex after each insert. The
        ' caller re-initialises Prodotto before reading the next table.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise)

        For Each riga As DataRow In rd.GetSchemaTable.Rows
            ' Square brackets let column names that contain spaces or match SQL keywords pass as
            ' identifiers.
            campi &= ",[" & riga("ColumnName").ToString & "]"


            ' Each value is rendered by its column's schema DataType, and the result is
            ' concatenated as text into the VALUES list.
            valori &= "," & FormattaValore(rd, riga)

        Next

        ' Every pass prepends a comma, so the first character is dropped. Example: columns A and B
        ' build ",[A],[B]", which becomes "[A],[B]".
        campi = campi.Substring(1)
        valori = valori.Substring(1)


        sql = " INSERT INTO " & nomeTabella & "(" & campi & ") VALUES (" & valori & ")"

        Try
            ' The statement runs on the insertion connection the caller opened once per table, not
            ' on a new one.
            DB.ExecQry(sql, conn)
        Catch ex As Exception
            ' The new exception carries the original message plus the full statement, so the log
            ' line written by AvviaSincronizzazione shows the SQL that failed.
            Throw New Exception(ex.Message & ", SQL:" & sql)

        End Try


    End Sub

    ''' <summary>
    ''' Chooses how a reader value is rendered by comparing the schema row's DataType name with type
    ''' names. Integer, Double, Byte, Decimal and Single pass the raw value to DB.fNum. DateTime
    ''' passes its text to DB.fDate. Every other type, such as Long, Short or Boolean, passes its
    ''' text to DB.fStr.
    ''' </summary>
    Public Function FormattaValore(ByVal rd As Common.DbDataReader, ByVal tipo As DataRow) As Object

        If tipo("DataType").ToString = GetType(Integer).ToString Or tipo("DataType").ToString = GetType(Double).ToString _
            Or tipo("DataType").ToString = GetType(Byte).ToString Or tipo("DataType").ToString = GetType(Decimal).ToString _
            Or tipo("DataType").ToString = GetType(Single).ToString Then
            Return DB.fNum(rd(tipo("ColumnName").ToString))

        ElseIf tipo("DataType").ToString = GetType(DateTime).ToString Then
            Return DB.fDate(rd(tipo("ColumnName").ToString).ToString)

        Else
            Return DB.fStr(rd(tipo("ColumnName").ToString).ToString)

        End If

    End Function

    ''' <summary>
    ''' Overload for a DataRow. Column names are not bracketed, no connection switching happens
    ''' here, and an insert error propagates without the SQL being added. Every value goes through
    ''' ToString before the string overload of FormattaValore.
    ''' </summary>
    Public Sub InserisciRiga(ByVal riga As DataRow, ByVal nomeTabella As String, ByVal conn As Common.DbConnection)
        Dim sql As String
        Dim campi As String = ""
        Dim valori As String = ""

        For Each colonna As DataColumn In riga.Table.Columns
            campi &= "," & colonna.ColumnName
            valori &= "," & FormattaValore(riga(colonna.ColumnName).ToString, colonna.DataType)


        Next

        campi = campi.Substring(1)
        valori = valori.Substring(1)

        sql = " INSERT INTO " & nomeTabella & "(" & campi & ") VALUES (" & valori & ")"

        DB.ExecQry(sql, conn)

    End Sub

    ''' <summary>
    ''' Makes the same choice as the reader overload, but from a System.Type. Single is not in the
    ''' numeric list here, so Single values reach DB.fStr.
    ''' </summary>
    Public Function FormattaValore(ByVal val As String, ByVal tipo As System.Type) As Object


        If tipo.ToString = GetType(Integer).ToString Or tipo.ToString = GetType(Double).ToString _
            Or tipo.ToString = GetType(Byte).ToString Or tipo.ToString = GetType(Decimal).ToString Then
            Return DB.fNum(val)

        ElseIf tipo.ToString = GetType(DateTime).ToString Then
            Return DB.fDate(val)

        Else
            Return DB.fStr(val)

        End If

    End Function


    ''' <summary>
    ''' Signature of the progress handler. corrente runs from 0 up to max, and AvviaSincronizzazione
    ''' always passes PROGRESSO_MAX as max.
    ''' </summary>
    Public Delegate Sub ProgressoSincronizzazioneDelegato(ByVal corrente As Integer, ByVal max As Integer, ByVal messaggio As String)

    Public ReadOnly Property SincronizzazioneAnnullata() As Boolean
        Get
            Return mSincronizzazioneAnnullata

        End Get
    End Property

    ''' <summary>
    ''' Only sets the flag. The copy loop sees it after the next successfully inserted row, closes
    ''' that table's insertion connection and returns.
    ''' </summary>
    Public Sub AnnullaSincronizzazione()
        mSincronizzazioneAnnullata = True

    End Sub

    ''' <summary>
    ''' Gallarex has no table list and is never queued by AvviaSincronizzazione.
    ''' </summary>
    Public Enum BancaDati
        Gallarex
        UtenzeElettriche
        UtenzeGas
        UtenzeIdriche
        Locazioni
        Successioni
        Ruolo
        Tarsu
        Docfa
        VariazioniNotaiIci
        DichiarazioniRedditi
        PartiteIVA
        BonificiBancari
    End Enum

    ''' <summary>
    ''' Raised once per source row, before that row is inserted.
    ''' </summary>
    Public Event ProgressoSincronizzazione As ProgressoSincronizzazioneDelegato

    ''' <summary>
    ''' The sync flags choose the banks. forzaSincronizzazione copies a chosen bank even when its
    ''' counts match or its product is unlicensed. numErrori returns how many rows failed to insert.
    ''' </summary>
    Public Sub AvviaSincronizzazione(ByVal forzaSincronizzazione As Boolean,
                                     ByVal syncUtenzeElettriche As Boolean,
                                     ByVal syncUtenzeGas As Boolean,
                                     ByVal syncUtenzeIdriche As Boolean,
                                     ByVal syncLocazioni As Boolean,
                                     ByVal syncSuccessioni As Boolean,
                                     ByVal syncPiva As Boolean,
                                     ByVal syncRuolo As Boolean,
                                     ByVal syncDatiMetriciTarsu As Boolean,
                                     ByVal syncDocfa As Boolean,
                                     ByVal syncVariazioniICI As Boolean,
                                     ByVal syncDichiarazioniRedditi As Boolean,
                                     ByVal syncBonifici As Boolean,
                                     ByVal nomeFileLog As String,
                                     ByRef numErrori As Integer)

        ' Clears any cancel left from an earlier run, so it cannot stop this one.
        mSincronizzazioneAnnullata = False
        numErrori = 0

        Dim banchedati As New List(Of BancaDati)

        ' VB's Or and And evaluate both sides, so ControllaBancaDatiSincronizzata runs its
        ' counting queries for all twelve banks even when a sync flag is False or forcing is on.
        ' The order of these checks is the copy order.
        If (ControllaBancaDatiSincronizzata(BancaDati.UtenzeGas) = False Or forzaSincronizzazione = True) And syncUtenzeGas = True Then
            banchedati.Add(BancaDati.UtenzeGas)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.UtenzeIdriche) = False Or forzaSincronizzazione = True) And syncUtenzeIdriche = True Then
            banchedati.Add(BancaDati.UtenzeIdriche)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.UtenzeElettriche) = False Or forzaSincronizzazione = True) And syncUtenzeElettriche = True Then
            banchedati.Add(BancaDati.UtenzeElettriche)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.Locazioni) = False Or forzaSincronizzazione = True) And syncLocazioni = True Then
            banchedati.Add(BancaDati.Locazioni)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.Successioni) = False Or forzaSincronizzazione = True) And syncSuccessioni = True Then
            banchedati.Add(BancaDati.Successioni)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.Docfa) = False Or forzaSincronizzazione = True) And syncDocfa = True Then
            banchedati.Add(BancaDati.Docfa)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.DichiarazioniRedditi) = False Or forzaSincronizzazione = True) And syncDichiarazioniRedditi = True Then
            banchedati.Add(BancaDati.DichiarazioniRedditi)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.VariazioniNotaiIci) = False Or forzaSincronizzazione = True) And syncVariazioniICI = True Then
            banchedati.Add(BancaDati.VariazioniNotaiIci)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.Ruolo) = False Or forzaSincronizzazione = True) And syncRuolo = True Then
            banchedati.Add(BancaDati.Ruolo)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.Tarsu) = False Or forzaSincronizzazione = True) And syncDatiMetriciTarsu = True Then
            banchedati.Add(BancaDati.Tarsu)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.PartiteIVA) = False Or forzaSincronizzazione = True) And syncPiva = True Then
            banchedati.Add(BancaDati.PartiteIVA)
        End If

        If (ControllaBancaDatiSincronizzata(BancaDati.BonificiBancari) = False Or forzaSincronizzazione = True) And syncBonifici = True Then
            banchedati.Add(BancaDati.BonificiBancari)
        End If

        Dim tabelleUtilizzare As List(Of String) = Nothing
        Dim prefissoUtilizzare As String = String.Empty
        Dim classeDbUtilizzare As OrmDb = Nothing
        Dim tabellaDestinazione As String
        Dim sql As String
        Dim dt As DataTable = Nothing
        Dim contatoreREC As Integer
        Dim ind As Integer
        Dim Progresso As Double
        Dim progressoTabella As Double
        Dim progressoMaxTabella As Double

        ' The log is overwritten on each run (append is False) and written in the system default
        ' encoding.
        Dim sw As New System.IO.StreamWriter(nomeFileLog, False, System.Text.Encoding.Default)

        ' VB's "/" yields a Double, so with no banks queued this gives infinity instead of an
        ' error, and the loop below does not run. Example: 3 banks give about 3333.3 units each.
        progressoMaxTabella = PROGRESSO_MAX / banchedati.Count

        For i As Integer = 0 To banchedati.Count - 1

            SettaSchemaBancheDati(banchedati(i), prefissoUtilizzare, tabelleUtilizzare, classeDbUtilizzare)
            ' Example: Locazioni has 17 tables, so with 2 banks queued each table gets 5000 / 17,
            ' about 294.1 units.
            progressoTabella = progressoMaxTabella / tabelleUtilizzare.Count

            For x As Integer = 0 To tabelleUtilizzare.Count - 1

                ' Example: Ruolo with "Testata" gives the destination "RLO_Testata".
                tabellaDestinazione = prefissoUtilizzare & tabelleUtilizzare.Item(x)


                Dim cndDb2 As Common.DbConnection
                ' Prodotto is set before GetNewConnection so that cndDb2, the reading connection,
                ' is created for the source side.
                InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto)
                InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Prodotto)

                ' apro la connessione
                cndDb2 = classeDbUtilizzare.GetNewConnection()

                ' CONNESSIONE GALLAREX 
                ' connessione per fare le query di inserimento 

                Dim cndDb As Common.DbConnection

                ' Enterprise is set before DB.GetNewConnection so that cndDb, used for every
                ' insert of this table, targets the copies.
                InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
                InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise)


                cndDb = DB.GetNewConnection()

                InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
                InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise)


                ' svuoto la tabella  

                sql = " DELETE FROM  " & tabellaDestinazione
                ' The copy is emptied before any source row is read, so a row that later fails to
                ' insert is simply missing from it. The delete runs through DB without an explicit
                ' connection, under the Enterprise setting.
                DB.ExecQry(sql)

                ' contatore
                InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto)
                ' Switched back to Prodotto for the source count and the reader.
                InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Prodotto)


                sql = "SELECT COUNT(*) FROM " & tabelleUtilizzare.Item(x)
                classeDbUtilizzare.ExecQry(sql, dt)
                ' contatoreREC is taken before reading starts. It feeds both the progress fraction
                ' and the message.
                contatoreREC = cnInt(dt.Rows(0)(0).ToString)

                sql = " SELECT * FROM " & tabelleUtilizzare.Item(x)


                ' The reader streams the source over cndDb2 while each row is written over cndDb,
                ' so the two connections are used in turns.
                Dim rd As Common.DbDataReader = classeDbUtilizzare.ExecDataReader(sql, cndDb2)
                ind = 0

                Do While rd.Read

                    Try

                        ' Adds the finished banks' share, the finished tables' share and the
                        ' fraction of the current table. Example: 2 banks (5000 each), bank i=1,
                        ' table x=0 of 4 (1250 each), row ind=99 of 200: 5000 + 0 + 1250*100/200 =
                        ' 5625.
                        Progresso = (progressoMaxTabella * i) + (progressoTabella * x) + ((progressoTabella * (ind + 1)) / (contatoreREC))

                        ' The message shows ind starting at zero, so the first row reads "Record 0
                        ' di N" while the progress value already uses ind + 1.
                        RaiseEvent ProgressoSincronizzazione(CInt(Progresso), PROGRESSO_MAX, " Import banca dati " & (i + 1).ToString & " di " & banchedati.Count.ToString & " - Tabella " & (x + 1).ToString & " di " & tabelleUtilizzare.Count.ToString & " - Record " & ind.ToString & " di " & contatoreREC.ToString & " - " & numErrori.ToString & " Errori")

                        ' InserisciRiga switches the shared setting to Enterprise on every row.
                        ' The open reader keeps working on cndDb2.
                        InserisciRiga(rd, tabellaDestinazione, cndDb)


                        ' Checked only after a successful insert; when an insert throws, control
                        ' goes to Catch and the check waits for a later row. Return skips the
                        ' remaining rows, tables and banks.
                        If Me.mSincronizzazioneAnnullata Then
                            cndDb.Close()
                            cndDb.Dispose()
                            Return
                        End If

                    Catch ex As Exception

                        ' Writes one log line per failed row. The loop then continues with the
                        ' next row.
                        sw.WriteLine("Errore import - Banca dati: " & banchedati(i).ToString.ToUpper & " - Tabella:" & tabelleUtilizzare(x).ToString.ToUpper & " - Errore:" & ex.Message)
                        numErrori += 1


                    End Try


                    ' ind advances for failed rows too, so progress still reaches the end of the
                    ' table's share.
                    ind += 1
                Loop
                ' After each table, a collection is forced and the insertion connection is closed.
                ' The next table creates fresh connections.
                GC.Collect()

                cndDb.Close()
                cndDb.Dispose()

            Next
        Next

        ' The log is closed here, when all queued banks have been processed.
        sw.Close()


    End Sub


#End Region

End Class
