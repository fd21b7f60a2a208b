''' <summary>
''' Loads semicolon-separated text files into the database tables of a tax module and offers queries
''' over the loaded data. Each file has a layout: an ordered list of InfoField entries, each giving
''' a target column, a value type and a zero-based position in the line. ImportaDati and
''' ImportaDatiDovutoVersato open one connection and one transaction and call ImportaTracciato once
''' per file. They commit only when every file gets through, and otherwise roll back and rethrow.
''' Within a file, a failing line is logged and counted without stopping the load, while
''' AnnullaImport sets a flag that aborts the whole import after the current line. The shared
''' functions read the loaded tables for counts, payment totals and searches.
''' </summary>
Public Class TASIGestionaleImportPiuTipologie

    ''' <summary>
    ''' Layout for the property file; the constants give its target table and the key column that
    ''' receives a newly computed ID for every inserted row.
    ''' </summary>
    Private Tracciato_TASI_OGGETTI As New List(Of InfoField)
    Private Const Tracciato_TASI_OGGETTI_NOME_TABELLA As String = "ENT_TASIOggetti"
    Private Const Tracciato_TASI_OGGETTI_CHIAVE As String = "IDImmobile"


    Private Tracciato_TASI_DICHIARAZIONI As New List(Of InfoField)
    Private Const Tracciato_TASI_DICHIARAZIONI_NOME_TABELLA As String = "ENT_TASIDichiarazioni"
    Private Const Tracciato_TASI_DICHIARAZIONI_CHIAVE As String = "IDDichiarazione"

    Private Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI As New List(Of InfoField)
    Private Const Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA As String = "ENT_TASIAnagraficheContribuenti"
    Private Const Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI_CHIAVE As String = "IDContribuente"

    ''' <summary>
    ''' No key constant exists for this layout or for the two below, so ImportaTracciato receives
    ''' String.Empty for them and inserts no generated key column.
    ''' </summary>
    Private Tracciato_TASI_AGEVOLAZIONI As New List(Of InfoField)
    Private Const Tracciato_TASI_AGEVOLAZIONI_NOME_TABELLA As String = "ENT_TASIAgevolazioni"

    Private Tracciato_TASI_DOVUTO As New List(Of InfoField)
    Private Const Tracciato_TASI_DOVUTO_NOME_TABELLA As String = "ENT_TASIDovuto"

    Private Tracciato_TASI_VERSAMENTI As New List(Of InfoField)
    Private Const Tracciato_TASI_VERSAMENTI_NOME_TABELLA As String = "ENT_TASIVersamenti"

    ''' <summary>
    ''' Builds all six layouts as new lists, so calling it again replaces the earlier ones instead
    ''' of appending duplicate fields; the third argument of each InfoField is the field's index
    ''' among the ";"-separated values of a line.
    ''' </summary>
    Public Sub InizializzaTracciato()

        'OGGETTI TRACCIATO
        Tracciato_TASI_OGGETTI = New List(Of InfoField)

        ' Positions run from 0 to 32 without gaps, so a valid property line has at least 33
        ' separated values.
        Tracciato_TASI_OGGETTI.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Numerico, 0))
        Tracciato_TASI_OGGETTI.Add(New InfoField("NumeroDichiarazione", InfoField.Tipo.Numerico, 1))
        Tracciato_TASI_OGGETTI.Add(New InfoField("CodiceOggetto", InfoField.Tipo.Numerico, 2))
        Tracciato_TASI_OGGETTI.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3))
        Tracciato_TASI_OGGETTI.Add(New InfoField("TipoCatasto", InfoField.Tipo.Alfanumerico, 4))
        Tracciato_TASI_OGGETTI.Add(New InfoField("DenominazioneVia", InfoField.Tipo.Alfanumerico, 5))
        Tracciato_TASI_OGGETTI.Add(New InfoField("NumeroCivico", InfoField.Tipo.Numerico, 6))
        Tracciato_TASI_OGGETTI.Add(New InfoField("Esponente", InfoField.Tipo.Alfanumerico, 7))
        Tracciato_TASI_OGGETTI.Add(New InfoField("PartitaCatastale", InfoField.Tipo.Alfanumerico, 8))
        Tracciato_TASI_OGGETTI.Add(New InfoField("SezioneCatastale", InfoField.Tipo.Alfanumerico, 9))
        Tracciato_TASI_OGGETTI.Add(New InfoField("FoglioCatastale", InfoField.Tipo.Alfanumerico, 10))
        Tracciato_TASI_OGGETTI.Add(New InfoField("Mappale", InfoField.Tipo.Alfanumerico, 11))
        Tracciato_TASI_OGGETTI.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 12))
        Tracciato_TASI_OGGETTI.Add(New InfoField("CodiceCategoriaCatastale", InfoField.Tipo.Alfanumerico, 13))
        Tracciato_TASI_OGGETTI.Add(New InfoField("ClasseCatastale", InfoField.Tipo.Alfanumerico, 14))
        Tracciato_TASI_OGGETTI.Add(New InfoField("NumProtocolloADT", InfoField.Tipo.Alfanumerico, 15))
        Tracciato_TASI_OGGETTI.Add(New InfoField("AnnoProtocolloADT", InfoField.Tipo.Numerico, 16))
        Tracciato_TASI_OGGETTI.Add(New InfoField("TipoOggetto", InfoField.Tipo.Alfanumerico, 17))
        Tracciato_TASI_OGGETTI.Add(New InfoField("ConsistenzaCatastale", InfoField.Tipo.NumericoIIIIIIID, 18))
        Tracciato_TASI_OGGETTI.Add(New InfoField("ValoreCatastale", InfoField.Tipo.NumericoIIIIIIIDD, 19))
        Tracciato_TASI_OGGETTI.Add(New InfoField("RenditaCatastale", InfoField.Tipo.NumericoIIIIIIIDD, 20))
        Tracciato_TASI_OGGETTI.Add(New InfoField("ValoreDichiarato", InfoField.Tipo.NumericoIIIIIIIDD, 21))
        Tracciato_TASI_OGGETTI.Add(New InfoField("RenditaDichiarata", InfoField.Tipo.NumericoIIIIIIIDD, 22))
        Tracciato_TASI_OGGETTI.Add(New InfoField("ImmobileStorico", InfoField.Tipo.Numerico, 23))
        Tracciato_TASI_OGGETTI.Add(New InfoField("PercentualeDiPossesso", InfoField.Tipo.NumericoIIIIIIIDD, 24))
        Tracciato_TASI_OGGETTI.Add(New InfoField("MesiDiPossesso", InfoField.Tipo.Numerico, 25))
        Tracciato_TASI_OGGETTI.Add(New InfoField("MesiDiEsclusione", InfoField.Tipo.Numerico, 26))
        Tracciato_TASI_OGGETTI.Add(New InfoField("MesiDiRiduzione", InfoField.Tipo.Numerico, 27))
        Tracciato_TASI_OGGETTI.Add(New InfoField("Detrazione", InfoField.Tipo.Alfanumerico, 28))
        Tracciato_TASI_OGGETTI.Add(New InfoField("Posseduto", InfoField.Tipo.Alfanumerico, 29))
        Tracciato_TASI_OGGETTI.Add(New InfoField("Esenzione", InfoField.Tipo.Alfanumerico, 30))
        Tracciato_TASI_OGGETTI.Add(New InfoField("Riduzione", InfoField.Tipo.Alfanumerico, 31))
        Tracciato_TASI_OGGETTI.Add(New InfoField("AbitazionePrincipale", InfoField.Tipo.Alfanumerico, 32))


        'AGEVOLAZIONI
        Tracciato_TASI_AGEVOLAZIONI = New List(Of InfoField)

        ' Agevolazioni lines carry no year or declaration number, which is why the per-year
        ' summary counts this table only once, with a NULL year.
        Tracciato_TASI_AGEVOLAZIONI.Add(New InfoField("CodiceOggetto", InfoField.Tipo.Numerico, 0))
        Tracciato_TASI_AGEVOLAZIONI.Add(New InfoField("CodiceAgevolazione", InfoField.Tipo.Alfanumerico, 1))
        Tracciato_TASI_AGEVOLAZIONI.Add(New InfoField("CodiceContribuenteTASI", InfoField.Tipo.Numerico, 2))
        Tracciato_TASI_AGEVOLAZIONI.Add(New InfoField("DescrizioneAgevolazione", InfoField.Tipo.Alfanumerico, 3))
        Tracciato_TASI_AGEVOLAZIONI.Add(New InfoField("DataInizio", InfoField.Tipo.Data, 4))
        Tracciato_TASI_AGEVOLAZIONI.Add(New InfoField("DataFine", InfoField.Tipo.Data, 5))
        Tracciato_TASI_AGEVOLAZIONI.Add(New InfoField("CodiceFiscaleComodatario", InfoField.Tipo.Alfanumerico, 6))

        'DICHIARAZIONI TRACCIATO
        Tracciato_TASI_DICHIARAZIONI = New List(Of InfoField)

        ' Declarations, contributors and properties all carry AnnoDichiarazione and
        ' NumeroDichiarazione, which the search queries below use to join them.
        Tracciato_TASI_DICHIARAZIONI.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Numerico, 0))
        Tracciato_TASI_DICHIARAZIONI.Add(New InfoField("NumeroDichiarazione", InfoField.Tipo.Numerico, 1))
        Tracciato_TASI_DICHIARAZIONI.Add(New InfoField("DataDichiarazione", InfoField.Tipo.Data, 2))
        Tracciato_TASI_DICHIARAZIONI.Add(New InfoField("CodiceContribuenteTASI", InfoField.Tipo.Numerico, 3))
        Tracciato_TASI_DICHIARAZIONI.Add(New InfoField("CodiceDichiaranteICI", InfoField.Tipo.Numerico, 4))
        'ANAGRAFICHE CONTRIBUENTI
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI = New List(Of InfoField)

        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("AnnoDichiarazione", InfoField.Tipo.Numerico, 0))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("NumeroDichiarazione", InfoField.Tipo.Numerico, 1))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("CodiceContribuenteTASI", InfoField.Tipo.Numerico, 2))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("Cognome", InfoField.Tipo.Alfanumerico, 3))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("Nome", InfoField.Tipo.Alfanumerico, 4))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("RagioneSociale", InfoField.Tipo.Alfanumerico, 5))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("TitolareContitolare", InfoField.Tipo.Alfanumerico, 6))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 7))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("CodiceFiscale", InfoField.Tipo.Alfanumerico, 8, 0, False))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("PartitaIVA", InfoField.Tipo.Alfanumerico, 9, 0, False))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("DataDiNascita", InfoField.Tipo.Data, 10))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("ComuneISTATDiNascita", InfoField.Tipo.Numerico, 11))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("DescrizioneViaResidenza", InfoField.Tipo.Alfanumerico, 12))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("NumeroCivicoResidenza", InfoField.Tipo.Numerico, 13))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("EsponenteResidenza", InfoField.Tipo.Alfanumerico, 14))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("ComuneISTATResidenza", InfoField.Tipo.Numerico, 15))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("CAPResidenza", InfoField.Tipo.Alfanumerico, 16))
        Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoField("ProvinciaResidenza", InfoField.Tipo.Alfanumerico, 17))


        'DOVUTO
        Tracciato_TASI_DOVUTO = New List(Of InfoField)

        ' The Dovuto and Versamenti layouts both start with the contributor code and tax year and
        ' end with CFPIVA; VersamentiDettaglioBancaDati later groups payments by CFPIVA and year.
        Tracciato_TASI_DOVUTO.Add(New InfoField("CodiceContribuenteTASI", InfoField.Tipo.Numerico, 0))
        Tracciato_TASI_DOVUTO.Add(New InfoField("AnnoImposta", InfoField.Tipo.Numerico, 1))
        Tracciato_TASI_DOVUTO.Add(New InfoField("CodiceOggetto", InfoField.Tipo.Numerico, 2))
        Tracciato_TASI_DOVUTO.Add(New InfoField("Acconto", InfoField.Tipo.Numerico, 3))
        Tracciato_TASI_DOVUTO.Add(New InfoField("Saldo", InfoField.Tipo.Numerico, 4))
        Tracciato_TASI_DOVUTO.Add(New InfoField("EsclusioneAbitazionePrincipale", InfoField.Tipo.Alfanumerico, 5))
        Tracciato_TASI_DOVUTO.Add(New InfoField("CFPIVA", InfoField.Tipo.Alfanumerico, 6, 0, False))

        'VERSATO
        Tracciato_TASI_VERSAMENTI = New List(Of InfoField)

        Tracciato_TASI_VERSAMENTI.Add(New InfoField("CodiceContribuenteTASI", InfoField.Tipo.Numerico, 0))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("AnnoImposta", InfoField.Tipo.Numerico, 1))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("Acconto", InfoField.Tipo.Numerico, 2))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("Saldo", InfoField.Tipo.Numerico, 3))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("DataVersamento", InfoField.Tipo.Data, 4))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("NumFabbr", InfoField.Tipo.Numerico, 5))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("ImportoTerreni", InfoField.Tipo.Numerico, 6))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("ImportoAree", InfoField.Tipo.Numerico, 7))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("ImportoAbitPrincip", InfoField.Tipo.Numerico, 8))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("ImportoAltri", InfoField.Tipo.Numerico, 9))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("ImportoDetraz", InfoField.Tipo.Numerico, 10))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("ImportoVersam", InfoField.Tipo.Numerico, 11))
        Tracciato_TASI_VERSAMENTI.Add(New InfoField("CFPIVA", InfoField.Tipo.Alfanumerico, 12, 0, False))


    End Sub

    ''' <summary>
    ''' Building the layouts here lets the import methods be called right after construction.
    ''' </summary>
    Public Sub New()
        InizializzaTracciato()
    End Sub

    ''' <summary>
    ''' Cancellation flag: reset at the start of each public import, set by AnnullaImport and
    ''' checked after every line inside ImportaTracciato.
    ''' </summary>
    Private mImportAnnullato As Boolean

    Public ReadOnly Property ImportAnnullato() As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property

    ''' <summary>
    ''' Count of failed lines; reset at the start of each public import, increased once per failed
    ''' line and passed with every progress event.
    ''' </summary>
    Private mImportNumeroErrori As Integer
    Public Property ImportNumeroErrori() As Integer
        Get
            Return mImportNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag; the running import notices it after the current line and throws, and the
    ''' caller then rolls back the whole transaction, discarding rows from files already loaded in
    ''' the same call.
    ''' </summary>
    Public Sub AnnullaImport()
        mImportAnnullato = True
    End Sub


    ''' <summary>
    ''' Loads the amount-due file and the payments file in one transaction; a path that is blank
    ''' after trimming skips that file, and each delete flag chooses between replacing and appending
    ''' to the table's contents.
    ''' </summary>
    Public Sub ImportaDatiDovutoVersato(ByVal fileLog As String, ByVal pathTabDovuto As String, ByVal dovutoEliminaDati As Boolean, ByVal pathTabVersato As String, ByVal versatoEliminaDati As Boolean)
        mImportAnnullato = False
        mImportNumeroErrori = 0
        ' The StreamWriter constructor with a path creates the log file or overwrites an existing
        ' one, so each import starts a fresh log.
        Dim sw As New IO.StreamWriter(fileLog)
        Dim conn As Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim trans As Common.DbTransaction = conn.BeginTransaction
        Try
            If pathTabDovuto.Trim <> "" Then
                ImportaTracciato(pathTabDovuto, Tracciato_TASI_DOVUTO, Tracciato_TASI_DOVUTO_NOME_TABELLA, String.Empty, dovutoEliminaDati, conn, trans, sw)
            End If

            If pathTabVersato.Trim <> "" Then
                ImportaTracciato(pathTabVersato, Tracciato_TASI_VERSAMENTI, Tracciato_TASI_VERSAMENTI_NOME_TABELLA, String.Empty, versatoEliminaDati, conn, trans, sw)
            End If

            ' Per-line failures are caught inside ImportaTracciato and never reach this point, so
            ' a file with some bad lines still commits its good ones.
            trans.Commit()
            conn.Close()
            sw.Close()
        Catch ex As Exception
            ' Reached on cancellation, on a failing DELETE or ID lookup, or on a file read error;
            ' the rollback also undoes the DELETE, so the tables keep their previous contents.
            trans.Rollback()
            conn.Close()
            sw.Close()
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Loads the four declaration files in a fixed order, always replacing each table's contents;
    ''' only the agevolazioni file is loaded without a generated key column.
    ''' </summary>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabDichiarazioni As String, ByVal pathTabOggetti As String, ByVal pathTabellaAgevolazioni As String, ByVal pathTabellaContribuenti As String)
        mImportAnnullato = False
        mImportNumeroErrori = 0

        Dim sw As New IO.StreamWriter(fileLog)

        Dim conn As Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim trans As Common.DbTransaction = conn.BeginTransaction

        Try
            'DICHIARAZIONI
            ImportaTracciato(pathTabDichiarazioni, Tracciato_TASI_DICHIARAZIONI, Tracciato_TASI_DICHIARAZIONI_NOME_TABELLA, Tracciato_TASI_DICHIARAZIONI_CHIAVE, True, conn, trans, sw)

            'OGGETTI
            ImportaTracciato(pathTabOggetti, Tracciato_TASI_OGGETTI, Tracciato_TASI_OGGETTI_NOME_TABELLA, Tracciato_TASI_OGGETTI_CHIAVE, True, conn, trans, sw)

            'AGEVOLAZIONI
            ImportaTracciato(pathTabellaAgevolazioni, Tracciato_TASI_AGEVOLAZIONI, Tracciato_TASI_AGEVOLAZIONI_NOME_TABELLA, String.Empty, True, conn, trans, sw)

            'ANAGRAFICHE_CONTRIBUENTI
            ImportaTracciato(pathTabellaContribuenti, Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI, Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA, Tracciato_TASI_ANAGRAFICHE_CONTRIBUENTI_CHIAVE, True, conn, trans, sw)

            'Toglie informazione dello stato di sincronizzazione
            DB.ExecQry("UPDATE CAT_Sincronizzazione  SET " &
                       "CatastoGestionaleTASISincronizzati=" & DB.fStr("N"), conn, trans)
            ' The sync-state reset above runs in the same transaction, so it takes effect only
            ' when all four files have been loaded.
            trans.Commit()
            conn.Close()
            sw.Close()
        Catch ex As Exception
            trans.Rollback()
            conn.Close()
            sw.Close()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads one file into one table using the caller's connection and transaction, so everything
    ''' it does, including the optional DELETE, commits or rolls back together with the caller's
    ''' other work.
    ''' </summary>
    Public Sub ImportaTracciato(ByVal path As String,
                                ByVal tracciato As List(Of InfoField),
                                ByVal nomeTabella As String,
                                ByVal campoChiave As String, ByVal eliminadati As Boolean,
                                ByVal conn As Common.DbConnection,
                                ByVal trans As Common.DbTransaction, ByVal logErrore As IO.StreamWriter)

        InizializzaConnessioneDatabase()

        ' The first event uses a fixed 0 of 100 because the file's line count is not yet known.
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)

        Dim insertQry As String
        Dim valuesQry As String
        Dim StrQry As String = String.Empty
        ' The line count is used only in progress messages.
        Dim maxRighe As Integer = LeggiCatasto.Fn.FileOttieniNumeroRighe(path)
        'Cancello tutti i dati precedenti
        If eliminadati Then
            ' The DELETE runs inside the transaction, so it is undone if the import is later
            ' aborted or fails.
            DB.ExecQry("DELETE FROM " & nomeTabella, conn, trans)
        End If
        'calcolo il prossimo id della tabella di import
        Dim maxID As String = DB.ProssimoID("fIDImport", nomeTabella, conn, trans)
        Dim rigaCorrente As Integer

        'associo le linee del file alle variabili nella classe

        Dim linea As String
        Dim info As InfoField
        ' The reader is opened outside the Try, so a failure to open the file reaches the caller
        ' without the "Errore nell'import del file" prefix.
        Dim sr As New IO.StreamReader(path)
        Try
            rigaCorrente = 0
            Do While Not sr.EndOfStream
                rigaCorrente = rigaCorrente + 1

                Try
                    ' Clearing the query keeps a failure on this line from logging the previous
                    ' line's INSERT.
                    StrQry = String.Empty
                    linea = sr.ReadLine

                    ' Every row from this file gets the same fIDImport, computed once before the
                    ' loop, which ties the rows to this import run; each piece is prefixed with a
                    ' comma that is stripped after the loop.
                    insertQry = ",fIDImport"
                    valuesQry = "," & DB.fNum(maxID)

                    ' The key is requested again for every line, on the same connection and
                    ' transaction that already hold this file's earlier rows.
                    If Not String.IsNullOrWhiteSpace(campoChiave) Then
                        insertQry = insertQry & "," & campoChiave
                        valuesQry = valuesQry & "," & DB.fNum(DB.ProssimoID(campoChiave, nomeTabella, conn, trans))
                    End If

                    ' Columns are added in layout order, while each value is taken by its own
                    ' position in the line, so column names and values stay paired even if
                    ' positions are not sequential.
                    For Each info In tracciato
                        insertQry = insertQry & "," & info.Nome

                        ' The returned value is appended straight into the VALUES list, so it must
                        ' already be in SQL literal form.
                        valuesQry = valuesQry & "," & info.OttieniValorePosizionaleDB(linea, False, ";", 0, 1)

                    Next


                    ' Removes the leading comma; for example ",fIDImport,CodiceContribuenteTASI"
                    ' becomes "fIDImport,CodiceContribuenteTASI".
                    insertQry = insertQry.Substring(1)
                    valuesQry = valuesQry.Substring(1)

                    ' With the versamenti layout this gives INSERT INTO ENT_TASIVersamenti
                    ' (fIDImport,CodiceContribuenteTASI,...,CFPIVA) VALUES (...), with 13 layout
                    ' values after the import ID.
                    StrQry = "INSERT INTO " & nomeTabella & " (" & insertQry & ") VALUES (" & valuesQry & ")"
                    DB.ExecQry(StrQry, conn, trans)
                Catch ex As Exception
                    ' Each log record reads path|line number|message|query, with CRLF replaced by
                    ' spaces so one failure stays on one log line; the loop then moves on to the
                    ' next line.
                    logErrore.WriteLine(path & "|" & rigaCorrente & "|" & ex.Message.Replace(vbCrLf, " ") & "|" & StrQry.Replace(vbCrLf, " "))
                    mImportNumeroErrori += 1
                End Try

                ' Raised after every line, whether it succeeded or failed, so handlers see both
                ' progress and the running error count.
                RaiseEvent MessaggioImport("Import in corso riga " & rigaCorrente.ToString & " di " & maxRighe, rigaCorrente, maxRighe, ImportNumeroErrori)

                ' Checked only between lines, so the current line has already been inserted or
                ' logged before the import stops.
                If ImportAnnullato Then
                    Throw New Exception("Procedura d'import annullata")
                End If
            Loop
            sr.Close()
        Catch ex As Exception
            sr.Close()
            ' Every exception from the loop, cancellation included, is wrapped in a new Exception
            ' whose message carries the original text; the public import methods roll back and
            ' rethrow it.
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Handlers run on the importing thread each time the event is raised, once before reading and
    ''' once per line.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Totals ImportoVersam per subject identifier and tax year for the given codes. The identifier
    ''' comes from nested DB.ValueIfNull calls over CFPIVA, PartitaIVA and CodiceFiscale, and the
    ''' same expression is used in SELECT and GROUP BY so each group has one identifier. The LEFT
    ''' OUTER JOIN keeps payments with no matching contributor.
    ''' </summary>
    Public Shared Function VersamentiDettaglioBancaDati(ByVal elencoSoggetti As List(Of String), ByVal conn As System.Data.Common.DbConnection) As DataTable
        Dim StrQry As String
        Dim Dt As DataTable = Nothing

        Dim campoCFPIVA As String = DB.ValueIfNull("ENT_TASIVersamenti.CFPIVA", DB.ValueIfNull("ENT_TASIAnagraficheContribuenti.PartitaIVA", "ENT_TASIAnagraficheContribuenti.CodiceFiscale", True), True)
        StrQry = String.Format(" SELECT {0} AS CODFISCPIVA,ENT_TASIVersamenti.AnnoImposta, SUM( ENT_TASIVersamenti.ImportoVersam) AS Versato
                 FROM ENT_TASIVersamenti 
                      LEFT OUTER JOIN ENT_TASIAnagraficheContribuenti ON ENT_TASIVersamenti.CodiceContribuenteTASI = ENT_TASIAnagraficheContribuenti.CodiceContribuenteTASI
                 WHERE {1} 
                    OR {2}  
                    OR {3} 
                 GROUP BY {4},ENT_TASIVersamenti.AnnoImposta ", campoCFPIVA,
                                                       DB.InFilter(elencoSoggetti, "ENT_TASIAnagraficheContribuenti.PartitaIVA"),
                                                       DB.InFilter(elencoSoggetti, "ENT_TASIAnagraficheContribuenti.CodiceFiscale"),
                                                       DB.InFilter(elencoSoggetti, "ENT_TASIVersamenti.CFPIVA"),
                                                       campoCFPIVA)

        ' No transaction is passed, so the query runs only on the given connection.
        DB.ExecQry(StrQry, Dt, conn, Nothing)
        Return Dt
    End Function

    ''' <summary>
    ''' Runs the full aggregate query and reports whether it returned at least one row.
    ''' </summary>
    Public Shared Function PresenzaBancaDati(ByVal elencoSog As List(Of String), ByVal conn As System.Data.Common.DbConnection) As Boolean
        Return VersamentiDettaglioBancaDati(elencoSog, conn).Rows.Count > 0
    End Function


    ''' <summary>
    ''' Returns one row per imported table with its row count; ORDER BY 1 sorts the rows by table
    ''' label.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi()
        Dim StrQry As String
        Dim Dt As DataTable = Nothing

        StrQry = "  SELECT 'Agevolazioni' AS Tabella ,COUNT(*) AS Numero FROM ENT_TASIAgevolazioni"
        StrQry &= " UNION "
        StrQry &= " SELECT 'Contribuenti' AS Tabella ,COUNT(*) AS Numero FROM ENT_TASIAnagraficheContribuenti "
        StrQry &= " UNION "
        StrQry &= " SELECT 'Dichiarazioni' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIDichiarazioni "
        StrQry &= " UNION "
        StrQry &= " SELECT 'Oggetti' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIOggetti "
        StrQry &= " UNION "
        StrQry &= " SELECT 'Versamenti' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIVersamenti "
        StrQry &= " UNION "
        StrQry &= " SELECT 'Dovuto' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIDovuto "
        StrQry &= " ORDER BY 1 "

        DB.ExecQry(StrQry, Dt)
        Return Dt
    End Function

    ''' <summary>
    ''' Counts rows per table and year, using declaration year for declaration data and tax year for
    ''' amounts due and payments; the rows differ by label, so UNION merges none of them.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussiAnno()
        Dim StrQry As String
        Dim Dt As DataTable = Nothing

        StrQry = "  SELECT NULL AS Anno,'Agevolazioni' AS Tabella ,COUNT(*) AS Numero FROM ENT_TASIAgevolazioni"
        StrQry &= " UNION "
        StrQry &= " SELECT AnnoDichiarazione AS Anno,'Contribuenti' AS Tabella ,COUNT(*) AS Numero FROM ENT_TASIAnagraficheContribuenti GROUP BY AnnoDichiarazione  "
        StrQry &= " UNION "
        StrQry &= " SELECT AnnoDichiarazione AS Anno,'Dichiarazioni' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIDichiarazioni GROUP BY AnnoDichiarazione "
        StrQry &= " UNION "
        StrQry &= " SELECT AnnoDichiarazione AS Anno,'Oggetti' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIOggetti GROUP BY AnnoDichiarazione "
        StrQry &= " UNION "
        StrQry &= " SELECT AnnoImposta AS Anno,'Versamenti' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIVersamenti GROUP BY AnnoImposta "
        StrQry &= " UNION "
        StrQry &= " SELECT AnnoImposta AS Anno,'Dovuto' AS Tabella,COUNT(*) AS Numero FROM ENT_TASIDovuto GROUP BY AnnoImposta "
        StrQry &= " ORDER BY 1 "

        DB.ExecQry(StrQry, Dt)
        Return Dt
    End Function


    ''' <summary>
    ''' Both filters are optional and are skipped when blank; "WHERE 1=1" lets each filter start
    ''' with AND. The fiscal-code filter matches a substring of either CodiceFiscale or PartitaIVA,
    ''' for example "123" matches both "RSS123" and "00123456789".
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)
        Dim StrQry As String
        Dim Dt As DataTable = Nothing

        StrQry = "  SELECT ENT_TASIDichiarazioni.CodiceContribuenteTASI,ENT_TASIDichiarazioni.AnnoDichiarazione,ENT_TASIAnagraficheContribuenti.CodiceFiscale,ENT_TASIAnagraficheContribuenti.Cognome,ENT_TASIAnagraficheContribuenti.Nome,DescrizioneViaResidenza,NumeroCivicoResidenza,ENT_TASIAnagraficheContribuenti.NumeroDichiarazione," & DB.fDateR("DataDichiarazione") & " FDataDichiarazione"
        StrQry &= " FROM ENT_TASIDichiarazioni "
        ' The three-column join keeps only contributor rows that belong to the same declaration
        ' and contributor as the declaration row.
        StrQry &= "        INNER JOIN ENT_TASIAnagraficheContribuenti ON ENT_TASIDichiarazioni.AnnoDichiarazione=ENT_TASIAnagraficheContribuenti.AnnoDichiarazione     "
        StrQry &= "                                                 AND ENT_TASIDichiarazioni.NumeroDichiarazione=ENT_TASIAnagraficheContribuenti.NumeroDichiarazione     "
        StrQry &= "                                                 AND ENT_TASIDichiarazioni.CodiceContribuenteTASI=ENT_TASIAnagraficheContribuenti.CodiceContribuenteTASI     "
        StrQry &= " WHERE 1=1 "

        If filtroCodiceFiscale.Trim <> "" Then
            StrQry &= " AND (ENT_TASIAnagraficheContribuenti.CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
            StrQry &= "     OR "
            StrQry &= "      ENT_TASIAnagraficheContribuenti.PartitaIVA LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%") & ")"
        End If

        If filtroAnno.Trim <> "" Then
            StrQry &= " AND ENT_TASIDichiarazioni.AnnoDichiarazione = " & DBDocfa.fNum(filtroAnno)
        End If

        StrQry &= " ORDER BY ENT_TASIDichiarazioni.AnnoDichiarazione,ENT_TASIAnagraficheContribuenti.CodiceFiscale "

        DB.ExecQry(StrQry, Dt)
        Return Dt
    End Function

    ''' <summary>
    ''' Lists the properties of one declaration with the benefits that one contributor has on each
    ''' property. The contributor condition sits in the LEFT JOIN, so properties without a benefit
    ''' still appear with NULL benefit columns, and a property with two benefits appears twice. Rows
    ''' are ordered by cadastral section, sheet, parcel and sub-unit.
    ''' </summary>
    Public Shared Function RicercaOggettiAgevolazioni(ByVal anno As String, ByVal numeroDenuncia As String, ByVal codContribuente As String)
        Dim StrQry As String
        Dim Dt As DataTable = Nothing

        StrQry = "  SELECT  AnnoDichiarazione,NumeroDichiarazione,ENT_TASIOggetti.CodiceOggetto,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,ROUND(RenditaDichiarata,2) AS FRenditaDichiarata,ENT_TASIOggetti.AbitazionePrincipale,ENT_TASIAgevolazioni.CodiceAgevolazione,ENT_TASIAgevolazioni.DescrizioneAgevolazione," & DB.fDateR("ENT_TASIAgevolazioni.DataInizio") & " FDataInizio," & DB.fDateR("ENT_TASIAgevolazioni.DataFine") & " FDataFine,ENT_TASIAgevolazioni.CodiceFiscaleComodatario "
        StrQry &= " FROM ENT_TASIOggetti "
        StrQry &= "        LEFT JOIN ENT_TASIAgevolazioni ON ENT_TASIOggetti.CodiceOggetto=ENT_TASIAgevolazioni.CodiceOggetto AND ENT_TASIAgevolazioni.CodiceContribuenteTASI=" & DB.fNum(codContribuente)
        StrQry &= " WHERE ENT_TASIOggetti.AnnoDichiarazione = " & DBDocfa.fNum(anno)
        StrQry &= "   AND ENT_TASIOggetti.NumeroDichiarazione = " & DBDocfa.fNum(numeroDenuncia)
        StrQry &= " ORDER BY ENT_TASIOggetti.SezioneCatastale,ENT_TASIOggetti.FoglioCatastale,ENT_TASIOggetti.Mappale,ENT_TASIOggetti.Subalterno "

        DB.ExecQry(StrQry, Dt)
        Return Dt
    End Function

    ''' <summary>
    ''' Signature of the progress event: message text, current line, total lines and errors so far.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)

End Class
