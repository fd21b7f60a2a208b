' Loads semicolon-separated text files into the ENT_ICI tables, then runs lookups and an estimate
' over that data. Each target table has a field list built by InizializzaTracciato. ImportaDati
' and ImportaDatiDovutoVersato open one connection and one transaction and pass each file to
' ImportaTracciato with its list, table name and optional key column; they commit at the end, or
' roll back and rethrow if any error escapes. ImportaTracciato runs one INSERT per line and logs
' failing lines to the caller's StreamWriter instead of stopping. It counts those failures, raises
' MessaggioImport for progress, and checks after every line the flag set by AnnullaImport.
Imports System.IO
Imports System.Data.Common
Imports Dichiarazioni


''' <summary>
''' Holds the six field lists and the cancel flag and error count of the current run; both are reset
''' at the start of each ImportaDati or ImportaDatiDovutoVersato call, so one instance should run
''' one import at a time.
''' </summary>
Public Class ICIGestionaleImportPiuTipologie

    'Tracciato Record Tabella ICI----------------------------------------------------------------
    Dim Tracciato_ICI_OGGETTI As New List(Of InfoField)
    Const Tracciato_ICI_OGGETTI_NOME_TABELLA As String = "ENT_ICIOggetti"
    ''' <summary>
    ''' Key column that ImportaTracciato fills with DB.ProssimoID on every row. Tables without a
    ''' *_CHIAVE constant are imported with String.Empty, so no key column is added for them.
    ''' </summary>
    Const Tracciato_ICI_OGGETTI_CHIAVE As String = "IDImmobile"
    Dim Tracciato_ICI_DICHIARAZIONI As New List(Of InfoField)
    Const Tracciato_ICI_DICHIARAZIONI_NOME_TABELLA As String = "ENT_ICIDichiarazioni"
    Const Tracciato_ICI_DICHIARAZIONI_CHIAVE As String = "IDDichiarazione"
    Dim Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI As New List(Of InfoField)
    Const Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA As String = "ENT_ICIAnagraficheContribuenti"
    Const Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_CHIAVE As String = "IDContribuente"
    Dim Tracciato_ICI_AGEVOLAZIONI As New List(Of InfoField)
    Const Tracciato_ICI_AGEVOLAZIONI_NOME_TABELLA As String = "ENT_ICIAgevolazioni"
    Dim Tracciato_ICI_DOVUTO As New List(Of InfoField)
    Const Tracciato_ICI_DOVUTO_NOME_TABELLA As String = "ENT_ICIDovuto"
    Dim Tracciato_ICI_VERSAMENTI As New List(Of InfoField)
    Const Tracciato_ICI_VERSAMENTI_NOME_TABELLA As String = "ENT_ICIVersamenti"

    ''' <summary>
    ''' Set by AnnullaImport and only cleared when a new import starts; ImportaTracciato checks it
    ''' after each line.
    ''' </summary>
    Dim mImportAnnullato As Boolean
    ''' <summary>
    ''' Failed lines in the current run, across every file of that run, because ImportaTracciato
    ''' never resets it.
    ''' </summary>
    Dim mImportNumeroErrori As Int32

    ''' <summary>
    ''' Rebuilds every field list as a new List, so calling it again replaces the definitions
    ''' instead of appending duplicates. Each list must match the field order of its input file,
    ''' because fields are read by position from the semicolon-separated line.
    ''' </summary>
    Public Sub InizializzaTracciato()


        Tracciato_ICI_OGGETTI = New List(Of InfoField)
        Tracciato_ICI_OGGETTI.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Numerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("NumeroDichiarazione", InfoField.Tipo.Numerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("CodiceOggetto", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("TipoCatasto", InfoField.Tipo.Alfanumerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("DenominazioneVia", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("NumeroCivico", InfoField.Tipo.Numerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("Esponente", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("PartitaCatastale", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("SezioneCatastale", InfoField.Tipo.Alfanumerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("FoglioCatastale", InfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("Mappale", InfoField.Tipo.Alfanumerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 12, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("CodiceCategoriaCatastale", InfoField.Tipo.Alfanumerico, 13, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("ClasseCatastale", InfoField.Tipo.Alfanumerico, 14, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("NumProtocolloADT", InfoField.Tipo.Alfanumerico, 15, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("AnnoProtocolloADT", InfoField.Tipo.Numerico, 16, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("TipoOggetto", InfoField.Tipo.Alfanumerico, 17, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("ConsistenzaCatastale", InfoField.Tipo.NumericoIIIIIIID, 18, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("ValoreCatastale", InfoField.Tipo.NumericoIIIIIIIDD, 19, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("RenditaCatastale", InfoField.Tipo.NumericoIIIIIIIDD, 20, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("ValoreDichiarato", InfoField.Tipo.NumericoIIIIIIIDD, 21, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("RenditaDichiarata", InfoField.Tipo.NumericoIIIIIIIDD, 22, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("ImmobileStorico", InfoField.Tipo.Numerico, 23, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("PercentualeDiPossesso", InfoField.Tipo.NumericoIIIIIIIDD, 24, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("MesiDiPossesso", InfoField.Tipo.Numerico, 25, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("MesiDiEsclusione", InfoField.Tipo.Numerico, 26, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("MesiDiRiduzione", InfoField.Tipo.Numerico, 27, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("Detrazione", InfoField.Tipo.Alfanumerico, 28, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("Posseduto", InfoField.Tipo.Alfanumerico, 29, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("Esenzione", InfoField.Tipo.Alfanumerico, 30, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("Riduzione", InfoField.Tipo.Alfanumerico, 31, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_OGGETTI.Add(New InfoField("AbitazionePrincipale", InfoField.Tipo.Alfanumerico, 32, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        Tracciato_ICI_AGEVOLAZIONI = New List(Of InfoField)
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoField("CodiceOggetto", InfoField.Tipo.Numerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoField("CodiceAgevolazione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoField("CodiceContribuenteICI", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoField("DescrizioneAgevolazione", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoField("DataInizio", InfoField.Tipo.Data, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoField("DataFine", InfoField.Tipo.Data, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoField("CodiceFiscaleComodatario", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        Tracciato_ICI_DICHIARAZIONI = New List(Of InfoField)
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Numerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoField("NumeroDichiarazione", InfoField.Tipo.Numerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoField("DataDichiarazione", InfoField.Tipo.Data, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoField("CodiceContribuenteICI", InfoField.Tipo.Numerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoField("CodiceDichiaranteICI", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI = New List(Of InfoField)
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Numerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("NumeroDichiarazione", InfoField.Tipo.Numerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("CodiceContribuenteICI", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("Cognome", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("Nome", InfoField.Tipo.Alfanumerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("RagioneSociale", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("TitolareContitolare", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("CodiceFiscale", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("PartitaIVA", InfoField.Tipo.Alfanumerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("DataDiNascita", InfoField.Tipo.Data, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("ComuneISTATDiNascita", InfoField.Tipo.Numerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("DescrizioneViaResidenza", InfoField.Tipo.Alfanumerico, 12, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("NumeroCivicoResidenza", InfoField.Tipo.Numerico, 13, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("EsponenteResidenza", InfoField.Tipo.Alfanumerico, 14, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("ComuneISTATResidenza", InfoField.Tipo.Numerico, 15, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("CAPResidenza", InfoField.Tipo.Alfanumerico, 16, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("ProvinciaResidenza", InfoField.Tipo.Alfanumerico, 17, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        Tracciato_ICI_DOVUTO = New List(Of InfoField)
        Tracciato_ICI_DOVUTO.Add(New InfoField("CodiceContribuenteICI", InfoField.Tipo.Numerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DOVUTO.Add(New InfoField("AnnoImposta", InfoField.Tipo.Numerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DOVUTO.Add(New InfoField("CodiceOggetto", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DOVUTO.Add(New InfoField("Acconto", InfoField.Tipo.Numerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DOVUTO.Add(New InfoField("Saldo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_DOVUTO.Add(New InfoField("EsclusioneAbitazionePrincipale", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The fifth constructor argument is False here and for CFPIVA in Tracciato_ICI_VERSAMENTI;
        ' every other field passes True.
        Tracciato_ICI_DOVUTO.Add(New InfoField("CFPIVA", InfoField.Tipo.Alfanumerico, 6, 0, False, Nothing, True, False, 1, 1, Nothing, "", True))

        Tracciato_ICI_VERSAMENTI = New List(Of InfoField)
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("CodiceContribuenteICI", InfoField.Tipo.Numerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("AnnoImposta", InfoField.Tipo.Numerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("Acconto", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("Saldo", InfoField.Tipo.Numerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("DataVersamento", InfoField.Tipo.Data, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("NumFabbr", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("ImportoTerreni", InfoField.Tipo.Numerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("ImportoAree", InfoField.Tipo.Numerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("ImportoAbitPrincip", InfoField.Tipo.Numerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("ImportoAltri", InfoField.Tipo.Numerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("ImportoDetraz", InfoField.Tipo.Numerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("ImportoVersam", InfoField.Tipo.Numerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_ICI_VERSAMENTI.Add(New InfoField("CFPIVA", InfoField.Tipo.Alfanumerico, 12, 0, False, Nothing, True, False, 1, 1, Nothing, "", True))

    End Sub

    ''' <summary>
    ''' The field lists are filled here, so ImportaTracciato can use them right after construction.
    ''' </summary>
    Public Sub New()

        InizializzaTracciato()

    End Sub

    Public ReadOnly Property ImportAnnullato As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property

    ''' <summary>
    ''' Passed to every MessaggioImport event so listeners can show the running error total; the
    ''' public setter lets callers change the count between files.
    ''' </summary>
    Public Property ImportNumeroErrori As Int32
        Get
            Return mImportNumeroErrori
        End Get
        Set(value As Int32)
            mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; the running ImportaTracciato notices it after finishing the current
    ''' line, throws, and the caller's transaction is rolled back, so nothing from the run is kept.
    ''' </summary>
    Public Sub AnnullaImport()

        mImportAnnullato = True

    End Sub

    ''' <summary>
    ''' Imports the optional dovuto and versamenti files in one transaction; an empty or blank path
    ''' skips that file, and each Boolean chooses whether the table is emptied first. Neither table
    ''' has a key constant, so rows get only fIDImport plus the file's fields.
    ''' </summary>
    Public Sub ImportaDatiDovutoVersato(ByVal fileLog As String, ByVal pathTabDovuto As String, ByVal dovutoEliminaDati As Boolean, ByVal pathTabVersato As String, ByVal versatoEliminaDati As Boolean)

        mImportAnnullato = False
        mImportNumeroErrori = 0

        ' Connection and transaction are created before the Try, so a failure here reaches the
        ' caller without a rollback attempt or log file.
        Dim connWrite As DbConnection = DB.GetNewConnection
        Dim tWrite As DbTransaction = connWrite.BeginTransaction
        Dim logErrore As StreamWriter = Nothing

        Try
            ' The StreamWriter(String) constructor creates or overwrites the log, so each run
            ' starts with a fresh error log.
            logErrore = New StreamWriter(fileLog)

            ' Trim makes a path of only spaces count as absent.
            If pathTabDovuto.Trim <> "" Then
                ImportaTracciato(pathTabDovuto, Tracciato_ICI_DOVUTO, Tracciato_ICI_DOVUTO_NOME_TABELLA, String.Empty, dovutoEliminaDati, connWrite, tWrite, logErrore)
            End If

            If pathTabVersato.Trim <> "" Then
                ImportaTracciato(pathTabVersato, Tracciato_ICI_VERSAMENTI, Tracciato_ICI_VERSAMENTI_NOME_TABELLA, String.Empty, versatoEliminaDati, connWrite, tWrite, logErrore)
            End If

            ' Commit happens only after both files finish. Failed lines were already logged and
            ' skipped, so they do not prevent the commit.
            tWrite.Commit()
            connWrite.Close()

            logErrore.Close()

        Catch ex As Exception
            ' Undoes deletions and inserts of every file in this run, including a file already
            ' processed completely, then rethrows to the caller.
            tWrite.Rollback()
            connWrite.Close()
            If logErrore IsNot Nothing Then logErrore.Close()
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Replaces dichiarazioni, oggetti, agevolazioni and contribuenti in one transaction. Each
    ''' table is emptied first because eliminadati is always True, and all four paths are required.
    ''' </summary>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabDichiarazioni As String, ByVal pathTabOggetti As String, ByVal pathTabellaAgevolazioni As String, ByVal pathTabellaContribuenti As String)

        mImportAnnullato = False
        mImportNumeroErrori = 0

        Dim connWrite As DbConnection = DB.GetNewConnection
        Dim tWrite As DbTransaction = connWrite.BeginTransaction
        Dim logErrore As StreamWriter = Nothing

        Try
            logErrore = New StreamWriter(fileLog)

            ' Dichiarazioni, oggetti and contribuenti get a generated key column; agevolazioni
            ' gets none. If any file fails as a whole, the rollback also restores the tables
            ' emptied before it.
            ImportaTracciato(pathTabDichiarazioni, Tracciato_ICI_DICHIARAZIONI, Tracciato_ICI_DICHIARAZIONI_NOME_TABELLA, Tracciato_ICI_DICHIARAZIONI_CHIAVE, True, connWrite, tWrite, logErrore)
            ImportaTracciato(pathTabOggetti, Tracciato_ICI_OGGETTI, Tracciato_ICI_OGGETTI_NOME_TABELLA, Tracciato_ICI_OGGETTI_CHIAVE, True, connWrite, tWrite, logErrore)
            ImportaTracciato(pathTabellaAgevolazioni, Tracciato_ICI_AGEVOLAZIONI, Tracciato_ICI_AGEVOLAZIONI_NOME_TABELLA, String.Empty, True, connWrite, tWrite, logErrore)
            ImportaTracciato(pathTabellaContribuenti, Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI, Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA, Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_CHIAVE, True, connWrite, tWrite, logErrore)

            ' Marks the Catasto sync record as not synchronized inside the same transaction, so
            ' the flag changes only if the whole import commits.
            DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoGestionaleICISincronizzati=" & DB.fStr("N"), connWrite, tWrite)

            tWrite.Commit()
            connWrite.Close()

            logErrore.Close()

        Catch ex As Exception
            tWrite.Rollback()
            connWrite.Close()
            If logErrore IsNot Nothing Then logErrore.Close()
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Imports one file into nomeTabella, one INSERT per line, using the caller's connection and
    ''' transaction. A bad line is logged and counted, not fatal. The Sincronizzazione update after
    ''' the loop, a cancellation, or failures outside the per-line block all end the method with a
    ''' wrapped exception.
    ''' </summary>
    Public Sub ImportaTracciato(ByVal path As String, ByVal tracciato As List(Of InfoField), ByVal nomeTabella As String, ByVal campoChiave As String, ByVal eliminadati As Boolean, ByVal conn As DbConnection, ByVal trans As DbTransaction, ByVal logErrore As StreamWriter)

        ' The first progress message reports 0 of 100 because the real line count is not known
        ' yet.
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)

        Dim currentrow As Int32
        Dim strqryValori As String
        Dim strqryCampi As String
        Dim strqry As String = String.Empty

        ' Line count used only as the denominator of progress messages; it does not limit the
        ' loop.
        Dim maxrow As Integer = Fn.FileOttieniNumeroRighe(path)

        ' Deletion runs in the transaction, so a later rollback restores the previous rows.
        If eliminadati = True Then
            DB.ExecQry("DELETE FROM " & nomeTabella, conn, trans)
        End If

        Const nomeCampoImportID As String = "fIDImport"
        ' One value computed once per file, so every row inserted from this file carries the same
        ' fIDImport and can be told apart from rows of other imports.
        Dim ultimoIDImport As String = DB.ProssimoID(nomeCampoImportID, nomeTabella, conn, trans)

        ' Opened before the Try; if the file cannot be opened the exception propagates unwrapped.
        ' The delete above is still inside the caller's transaction, so the caller's rollback
        ' undoes it.
        Dim sr As StreamReader = New StreamReader(path)

        Try

            currentrow = 0
            Dim line As String

            While (sr.EndOfStream = False)

                currentrow = currentrow + 1
                ' Cleared per line so the log never shows the previous line's query when building
                ' the current one fails.
                strqry = String.Empty

                Try
                    line = sr.ReadLine()

                    ' Both strings start with a comma so every column can be appended the same
                    ' way; the leading comma is removed after the loop.
                    strqryCampi = ",fIDImport"
                    strqryValori = "," & DB.fNum(ultimoIDImport)

                    ' For example, campoChiave "IDImmobile" adds IDImmobile to the columns and a
                    ' fresh DB.ProssimoID value for each row, fetched again per line.
                    If Not String.IsNullOrWhiteSpace(campoChiave) Then
                        strqryCampi = strqryCampi & "," & campoChiave
                        strqryValori = strqryValori & "," & DB.fNum(DB.ProssimoID(campoChiave, nomeTabella, conn, trans))
                    End If

                    Dim I As InfoField
                    Dim parErrore As Boolean

                    ' Column names come from InfoField.Nome in list order, and values are taken
                    ' from the line split on ";" and formatted for SQL by
                    ' OttieniValorePosizionaleDB. parErrore is reset for each field but is not
                    ' read afterwards.
                    For Each I In tracciato
                        strqryCampi = strqryCampi & "," & I.Nome
                        parErrore = False
                        strqryValori = strqryValori & "," & I.OttieniValorePosizionaleDB(line, False, ";", 0, 1, parErrore)
                    Next

                    ' Removes the leading comma: ",fIDImport,IDDichiarazione,..." becomes
                    ' "fIDImport,IDDichiarazione,...".
                    strqryCampi = strqryCampi.Substring(1)
                    strqryValori = strqryValori.Substring(1)

                    strqry = "INSERT INTO " & nomeTabella & " (" & strqryCampi & ") VALUES (" & strqryValori & ")"

                    DB.ExecQry(strqry, conn, trans)

                    ' Raised only after a successful insert. A failed line is counted but produces
                    ' no progress message until the next success.
                    RaiseEvent MessaggioImport("Import in corso riga " + currentrow.ToString + " di " & maxrow, currentrow, maxrow, ImportNumeroErrori)

                Catch ex As Exception

                    ' One log line per failure in the form path|row|message|query. Newlines are
                    ' replaced with spaces so each error stays on a single line of the log.
                    logErrore.WriteLine(path & "|" & currentrow & "|" & ex.Message.Replace(vbNewLine, " ") & "|" & strqry.Replace(vbNewLine, " "))

                    mImportNumeroErrori += 1

                End Try

                ' Checked after each line, including one that failed, so a cancel requested from a
                ' MessaggioImport handler stops after the current line. The exception is wrapped
                ' by the outer Catch and then rolled back by the caller.
                If ImportAnnullato = True Then
                    Throw New Exception("Procedura d'import annullata")
                End If

            End While

            'Setto il flag di sincronizzato a N
            DB.ExecQry("UPDATE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " SET CatastoGestionaleICISincronizzati=" & DB.fStr("N"), conn, trans)

            sr.Close()
        Catch e As Exception
            sr.Close()
            ' Wraps any escaping error, including cancellation, adding the prefix "Errore
            ' nell'import del file:" to its message; the original exception object is not kept.
            Throw New Exception("Errore nell'import del file:" & e.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Raised synchronously from ImportaTracciato on the importing thread, once at the start of
    ''' each file and once per inserted line.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Returns a DataTable of declarations joined with their contributor on year, number and
    ''' contributor code, ordered by year and fiscal code. The declaration date comes back in the
    ''' formatted column FDataDichiarazione.
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)

        Dim sqlstring As String
        Dim ds As DataTable = Nothing

        sqlstring = "  SELECT ENT_ICIDichiarazioni.CodiceContribuenteICI,ENT_ICIDichiarazioni.AnnoDichiarazione,ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.Cognome,ENT_ICIAnagraficheContribuenti.Nome,DescrizioneViaResidenza,NumeroCivicoResidenza,ENT_ICIAnagraficheContribuenti.NumeroDichiarazione," & DB.fDateR("DataDichiarazione") & " FDataDichiarazione"
        sqlstring += " FROM ENT_ICIDichiarazioni "
        sqlstring += "        INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIDichiarazioni.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione     "
        sqlstring += "                                                 AND ENT_ICIDichiarazioni.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione     "
        sqlstring += "                                                 AND ENT_ICIDichiarazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI     "
        ' WHERE 1=1 lets each optional filter be appended with AND whether or not the other one is
        ' present.
        sqlstring += " WHERE 1=1 "
        If filtroCodiceFiscale.Trim <> "" Then
            ' Substring match: a filter "RSS" finds any fiscal code containing it. A blank filter
            ' adds no condition, and with both filters blank every declaration is returned.
            sqlstring += " AND ENT_ICIAnagraficheContribuenti.CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
        End If
        If filtroAnno.Trim <> "" Then
            sqlstring += " AND ENT_ICIDichiarazioni.AnnoDichiarazione = " & DB.fNum(filtroAnno)
        End If

        sqlstring += " ORDER BY ENT_ICIDichiarazioni.AnnoDichiarazione,ENT_ICIAnagraficheContribuenti.CodiceFiscale "

        ' No connection or transaction is passed, so the query runs outside any import
        ' transaction.
        DB.ExecQry(sqlstring, ds, Nothing, Nothing)

        Return ds

    End Function

    ''' <summary>
    ''' Lists the objects of one declaration with their agevolazioni, if any, for one contributor,
    ''' ordered by cadastral section, sheet, parcel and subunit.
    ''' </summary>
    Public Shared Function RicercaOggettiAgevolazioni(ByVal anno As String, ByVal numeroDenuncia As String, ByVal codContribuente As String)

        Dim sqlstring As String
        Dim ds As DataTable = Nothing

        sqlstring = "  SELECT  AnnoDichiarazione,NumeroDichiarazione,ENT_ICIOggetti.CodiceOggetto,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,RenditaCatastale,ENT_ICIOggetti.AbitazionePrincipale,ENT_ICIAgevolazioni.CodiceAgevolazione,ENT_ICIAgevolazioni.DescrizioneAgevolazione," & DB.fDateR("ENT_ICIAgevolazioni.DataInizio") & " FDataInizio," & DB.fDateR("ENT_ICIAgevolazioni.DataFine") & " FDataFine,ENT_ICIAgevolazioni.CodiceFiscaleComodatario "
        sqlstring += " FROM ENT_ICIOggetti "
        ' The contributor condition sits in the ON clause of a LEFT JOIN, so objects without a
        ' matching agevolazione are still returned with null agevolazione columns. An object with
        ' several agevolazioni appears once per agevolazione.
        sqlstring += "        LEFT JOIN ENT_ICIAgevolazioni ON ENT_ICIOggetti.CodiceOggetto=ENT_ICIAgevolazioni.CodiceOggetto AND ENT_ICIAgevolazioni.CodiceContribuenteICI=" & DB.fNum(codContribuente)
        sqlstring += " WHERE ENT_ICIOggetti.AnnoDichiarazione = " & DB.fNum(anno)
        sqlstring += "   AND ENT_ICIOggetti.NumeroDichiarazione = " & DB.fNum(numeroDenuncia)

        sqlstring += " ORDER BY ENT_ICIOggetti.SezioneCatastale,ENT_ICIOggetti.FoglioCatastale,ENT_ICIOggetti.Mappale,ENT_ICIOggetti.Subalterno "
        DB.ExecQry(sqlstring, ds, Nothing, Nothing)

        Return ds

    End Function

    ''' <summary>
    ''' Number of distinct AnnoImposta values in ENT_ICIVersamenti, so an empty table gives 0.
    ''' </summary>
    Public Shared Function OttieniNumeroAnniImportati() As Int32

        Dim dt As DataTable = Nothing
        DB.ExecQry("SELECT DISTINCT AnnoImposta FROM ENT_ICIVersamenti", dt, Nothing, Nothing)

        Return dt.Rows.Count

    End Function

    ''' <summary>
    ''' Sums ImportoVersam per identifier and year for the subjects in elencoSoggetti, matching a
    ''' subject against the partita IVA, the fiscal code or the payment's own CFPIVA.
    ''' </summary>
    Public Shared Function VersamentiDettaglioBancaDati(elencoSoggetti As List(Of String), conn As DbConnection) As DataTable

        Dim qry As String
        Dim ds As DataTable = Nothing

        Dim varCodFiscPIVA As String
        ' Identifier expression built with nested DB.ValueIfNull in the order CFPIVA, then
        ' PartitaIVA, then CodiceFiscale. The same expression is used in SELECT and GROUP BY so
        ' the totals group by the identifier the row shows.
        varCodFiscPIVA = DB.ValueIfNull("ENT_ICIVersamenti.CFPIVA", DB.ValueIfNull("ENT_ICIAnagraficheContribuenti.PartitaIVA", "ENT_ICIAnagraficheContribuenti.CodiceFiscale", True), True)
        ' The LEFT OUTER JOIN keeps payments with no anagrafica row; those can match the filter
        ' only through ENT_ICIVersamenti.CFPIVA, since the anagrafica columns are null.
        qry = String.Format(" SELECT {0} AS CODFISCPIVA,ENT_ICIVersamenti.AnnoImposta, SUM( ENT_ICIVersamenti.ImportoVersam) AS Versato" & vbCrLf &
                            "                 FROM ENT_ICIVersamenti " & vbCrLf &
                            "                      LEFT OUTER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIVersamenti.CodiceContribuenteICI = ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI" & vbCrLf &
                            "                 WHERE {1} " & vbCrLf &
                            "                    OR {2}  " & vbCrLf &
                            "                    OR {3} " & vbCrLf &
                            "                 GROUP BY {4},ENT_ICIVersamenti.AnnoImposta ", varCodFiscPIVA, DB.InFilter(elencoSoggetti, "ENT_ICIAnagraficheContribuenti.PartitaIVA", False, False), DB.InFilter(elencoSoggetti, "ENT_ICIAnagraficheContribuenti.CodiceFiscale", False, False), DB.InFilter(elencoSoggetti, "ENT_ICIVersamenti.CFPIVA", False, False), varCodFiscPIVA)

        DB.ExecQry(qry, ds, conn, Nothing)

        Return ds

    End Function

    ''' <summary>
    ''' Returns an empty string when any input is blank or when no multiplier row for year and
    ''' category or no rate row for the year exists; otherwise it returns the computed amount as
    ''' text.
    ''' </summary>
    Public Shared Function CalcolaDovuto(anno As String, cat As String, rendita As String, percPoss As String, indirizzoImmobileUgualeResidenza As Boolean) As String

        ' Or evaluates every check. This is harmless here because IsNullOrWhiteSpace accepts
        ' Nothing.
        If String.IsNullOrWhiteSpace(anno) Or String.IsNullOrWhiteSpace(cat) Or String.IsNullOrWhiteSpace(rendita) Or String.IsNullOrWhiteSpace(percPoss) Then
            Return String.Empty
        End If

        Dim dsMoltiplicatori As DataTable = Nothing
        Dim dsAliquote As DataTable = Nothing

        ' Only the first row of each result is used below.
        DB.ExecQry(String.Format("SELECT * FROM CAT_Moltiplicatori WHERE Anno={0} AND Categoria={1}", DB.fNum(anno), DB.fStr(cat)), dsMoltiplicatori, Nothing, Nothing)
        DB.ExecQry(String.Format("SELECT * FROM ENT_ICI_Aliquote WHERE Anno={0}", DB.fNum(anno)), dsAliquote, Nothing, Nothing)

        If dsMoltiplicatori.Rows.Count = 0 Or dsAliquote.Rows.Count = 0 Then
            Return String.Empty
        End If

        ' Categories are compared in upper case, so "c06" counts as C06, but the multiplier query
        ' above uses cat exactly as given. C02, C06 and C07 take the Pertinenze rate even when the
        ' address matches the residence.
        Dim flagPertinenza As Boolean = {"C02", "C06", "C07"}.Contains(cat.ToUpper)
        ' A02 to A07 use the AbitazionePrincipale rate only when the caller reports that the
        ' property address equals the residence; every other category uses Fabbricati.
        Dim flagAbPrinc As Boolean = indirizzoImmobileUgualeResidenza And {"A02", "A03", "A04", "A05", "A06", "A07"}.Contains(cat.ToUpper)

        ' Worked example: rendita "1000" with PercentualeRivalutazione 5 gives 1000 / 100 * 5 =
        ' 50.
        Dim maggiorazioneDerivanteDaRivalutazione As Double = Fn.cnDbl(rendita) / 100 * Fn.cnDbl(dsMoltiplicatori.Rows(0)("PercentualeRivalutazione").ToString())
        ' Continuing with Moltiplicatore 160, percPoss "100" and a chosen rate of 7: (1000 + 50) *
        ' 160 / 100 = 1680, then * 100 / 1000 = 168, then * 7 = 1176, returned as "1176".
        Return CStr((Fn.cnDbl(rendita) + maggiorazioneDerivanteDaRivalutazione) * Fn.cnDbl(dsMoltiplicatori.Rows(0)("Moltiplicatore").ToString()) / 100 * Fn.cnDbl(percPoss) / 1000 * Fn.cnDbl(If(flagPertinenza, dsAliquote.Rows(0)("Pertinenze").ToString(), If(flagAbPrinc,
dsAliquote.Rows(0)("AbitazionePrincipale").ToString(),
dsAliquote.Rows(0)("Fabbricati").ToString()))))


    End Function

    ''' <summary>
    ''' True when VersamentiDettaglioBancaDati returns at least one identifier and year group for
    ''' the given subjects on this connection.
    ''' </summary>
    Public Shared Function PresenzaBancaDati(elencoSog As List(Of String), conn As DbConnection) As Boolean

        Dim ds As DataTable = VersamentiDettaglioBancaDati(elencoSog, conn)
        Return ds.Rows.Count > 0

    End Function

    ''' <summary>
    ''' Signature of MessaggioImport: message text, current line, total lines from
    ''' FileOttieniNumeroRighe (100 in the opening message) and the error count so far.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(messaggio As String, corrente As Integer, max As Integer, numErrori As Int32)

End Class
