' Loads three delimited text files into three database tables, one file per table, and offers
' shared queries that summarise and search the loaded data. Each file is described by a list of
' InfoFieldV2 entries built once per instance. ImportaDati opens one connection and one error log,
' then calls ImportaTracciato for the declarations, objects and taxpayer files in that order. For
' each file the target table is emptied first, then every text line becomes one INSERT whose
' column list and value list follow the layout's order. Failed lines are logged and counted,
' progress goes out through the MessaggioImport event, and AnnullaImport stops the run after the
' line in progress.
Imports System.IO
Public Class TARSUGestionaleImportPiuTipologie


    '##################################################################################################
    '###### TRACCIATI DEI VARI FILE DI IMPORT #########################################################
    '##################################################################################################


#Region "Tracciato TARSU OGGETTI"

    ''' <summary>
    ''' Field layout for the objects file, filled by InizializzaTracciato; the order of its Add
    ''' calls fixes the column order of every INSERT built from it.
    ''' </summary>
    Private Tracciato_TARSU_OGGETTI As List(Of InfoFieldV2)
    ''' <summary>
    ''' Target of the DELETE and INSERT for the objects file; the summary and search queries below
    ''' write the same table name out literally, so a rename here must be repeated there by hand.
    ''' </summary>
    Private Const Tracciato_TARSU_OGGETTI_NOME_TABELLA As String = "ENT_TARSUOggetti"

#End Region

#Region "Tracciato TARSU DENUNCE"
    ''' <summary>
    ''' Field layout for the declarations file, fifteen fields, imported first by ImportaDati.
    ''' </summary>
    Private Tracciato_TARSU_DENUNCE As List(Of InfoFieldV2)
    Private Const Tracciato_TARSU_DENUNCE_NOME_TABELLA As String = "ENT_TARSUDenunce"

#End Region

#Region "Tracciato TARSU ANAGRAFICHE CONTRIBUENTI"
    ''' <summary>
    ''' Field layout for the taxpayer file, fifteen fields, imported last by ImportaDati.
    ''' </summary>
    Private Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI As List(Of InfoFieldV2)
    Private Const Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA As String = "ENT_TARSUAnagraficheContribuenti"

#End Region

    '##################################################################################################
    '###### PROPRIETA' ###############################################################################
    '##################################################################################################
    Public Shared TracciatoSeparatore As String = ";"
    ''' <summary>
    ''' Set by AnnullaImport and read after every imported line; only ImportaDati clears it, so
    ''' calling ImportaTracciato on its own after a cancel stops it after its first line.
    ''' </summary>
    Private mImportAnnullato
    ''' <summary>
    ''' Count of failed lines across all three files of a run, reset only at the start of
    ''' ImportaDati and sent with every progress event.
    ''' </summary>
    Private mImportNumeroErrori As Integer

    '##################################################################################################
    '###### COSTRUTTORE ###############################################################################
    '##################################################################################################

    Public Sub InizializzaTracciato()
        '-----------------------------------------------------------------------------
        ' per il momento non c'è il tipo "Moneta", lo trattiamo come numerico;
        ' cmq da decidere come implementare. Secondo me tipo dato numerico con
        ' specificazione della precisione: "N[X].[Y]" dove [X] è il numero di cifre intere
        ' e [Y] e' il numero di cifre decimali (ripeto X e Y). In questo modo (come Input Mask)
        ' specifichiamo visualizzazione, conseguente introduzione controllata e storage nel DB.
        '
        ' " N4.2" (4 cifre intere, 2 cifre decimali), stampa come (esempio) " ## ##0,00"
        ' anche nel DB possiamo rispettare la specifica tramite costraint
        '   DATA DOWN !!!! VAL_TOT num 10,2
        ' possiamo anche effettuare lo storage al netto dei separatori, es. se abbiamo
        ' dato il valore "1.000,00" in input, lo trasliamo in "00100000" e lo memorizziamo sul DB
        ' in un campo di tipo numerico e di dimensione 10
        '-----------------------------------------------------------------------------
        Dim OpList As String() = Nothing
        ' OpList, OpValue and Regola stay Nothing and the same three variables are passed to every
        ' field of all three layouts.
        Dim OpValue As Integer() = Nothing
        Dim Regola As ValidationRules = Nothing

        'tracciato TARSU OGGETTI
        Tracciato_TARSU_OGGETTI = New List(Of InfoFieldV2)
        ' The third argument counts up from 0 in the same order as the Add calls, 0 to 18 here,
        ' and restarts at 0 in each of the other layouts.
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("AnnoDichiarazione", InfoFieldV2.Tipo.Numerico, 0, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("NumeroDichiarazione", InfoFieldV2.Tipo.Numerico, 1, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("DataDichiarazione", InfoFieldV2.Tipo.Data, 2, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("CodiceContribuente", InfoFieldV2.Tipo.Numerico, 3, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("CodiceOggetto", InfoFieldV2.Tipo.Numerico, 4, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("DescrizioneVia", InfoFieldV2.Tipo.Alfanumerico, 5, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("NumeroCivico", InfoFieldV2.Tipo.Numerico, 6, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("Esponente", InfoFieldV2.Tipo.Alfanumerico, 7, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("PartitaCatastale", InfoFieldV2.Tipo.Alfanumerico, 8, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("SezioneCatastale", InfoFieldV2.Tipo.Alfanumerico, 9, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("FoglioCatastale", InfoFieldV2.Tipo.Alfanumerico, 10, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("NumeroMappaleCatastale", InfoFieldV2.Tipo.Alfanumerico, 11, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("SubalternoCatastale", InfoFieldV2.Tipo.Alfanumerico, 12, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("CodiceCategoriaCatastale", InfoFieldV2.Tipo.Alfanumerico, 13, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("ClasseCatastale", InfoFieldV2.Tipo.Alfanumerico, 14, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("NumProtocolloADT", InfoFieldV2.Tipo.Alfanumerico, 15, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("AnnoProtocolloADT", InfoFieldV2.Tipo.Numerico, 16, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("RenditaCatastale", InfoFieldV2.Tipo.Numerico, 17, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_OGGETTI.Add(New InfoFieldV2("SuperficeCatastale", InfoFieldV2.Tipo.Numerico, 18, 0, True, OpList, "", OpValue, "", True, "", Regola))

        'tracciato TARSU DENUNCE
        Tracciato_TARSU_DENUNCE = New List(Of InfoFieldV2)
        ' These rows are linked to the objects table through AnnoDenuncia, NumeroDenuncia,
        ' CodiceContribuenteTARSU and CodiceOggetto, the same four keys RicercaOggetti joins on.
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("AnnoDenuncia", InfoFieldV2.Tipo.Numerico, 0, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("NumeroDenuncia", InfoFieldV2.Tipo.Numerico, 1, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("CodiceContribuenteTARSU", InfoFieldV2.Tipo.Numerico, 2, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("DataDenuncia", InfoFieldV2.Tipo.Data, 3, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("DataVariazioneDenuncia", InfoFieldV2.Tipo.Data, 4, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("DataFineDenuncia", InfoFieldV2.Tipo.Data, 5, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("DescrizioneVecchiaVariazioneCessazione", InfoFieldV2.Tipo.Alfanumerico, 6, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("CodiceOggetto", InfoFieldV2.Tipo.Numerico, 7, 0, True, OpList, "", OpValue, "", True, "", Regola))        'il codice oggetto serve a collegare la tabella ENT_TARSUDenunce a ENT_TARSUOggetti tramite AnnoDenuncia=AnnoDichiarazione  >>NumeroDenuncia=NumeroDichiarazione    >>CodiceContribuente=CodiceContribuenteTARSU     >>CodiceOggetto=ENT_TARSUOggetti.CodiceOggetto
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("SuperficieDichiarata", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 8, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("SuperficieAccertata", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 9, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("AttivitaEconomica", InfoFieldV2.Tipo.Alfanumerico, 10, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("DescrizioneAttivita", InfoFieldV2.Tipo.Alfanumerico, 11, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("NumeroOccupanti", InfoFieldV2.Tipo.Numerico, 12, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("TipoEsenzioneRiduzione", InfoFieldV2.Tipo.Alfanumerico, 13, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_DENUNCE.Add(New InfoFieldV2("DescrizioneEsenzioneRiduzione", InfoFieldV2.Tipo.Alfanumerico, 14, 0, True, OpList, "", OpValue, "", True, "", Regola))

        'tracciato TARSU ANAGRAFICHE CONTRIBUENTI
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI = New List(Of InfoFieldV2)
        ' CodiceContribuente is the key that RicercaCodiceFiscalePIva joins with
        ' CodiceContribuenteTARSU of the declarations table.
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("CodiceContribuente", InfoFieldV2.Tipo.Numerico, 0, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 1, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 2, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("RagioneSociale", InfoFieldV2.Tipo.Alfanumerico, 3, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 4, 0, True, OpList, "", OpValue, "", True, "", Regola))
        ' CodiceFiscale and PartitaIVA are the only fields in the three layouts built with False
        ' as the fifth argument; every other field passes True.
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 5, 0, False, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 6, 0, False, OpList, "", OpValue, "", True, "", Regola))    'Si tratta del campo CF15+CF16 della tabella di ADTitri. Per le ditte potrebbe essere rappresentato solamente dal CF15 formato da 15-16 cifre.
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.Data, 7, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("ComuneISTATNascita", InfoFieldV2.Tipo.Numerico, 8, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("DescrizioneVia", InfoFieldV2.Tipo.Alfanumerico, 9, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("NumeroCivico", InfoFieldV2.Tipo.Numerico, 10, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Esponente", InfoFieldV2.Tipo.Alfanumerico, 11, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("ComuneIstat", InfoFieldV2.Tipo.Numerico, 12, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("CAP", InfoFieldV2.Tipo.Alfanumerico, 13, 0, True, OpList, "", OpValue, "", True, "", Regola))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Provincia", InfoFieldV2.Tipo.Alfanumerico, 14, 0, True, OpList, "", OpValue, "", True, "", Regola))
    End Sub

    ''' <summary>
    ''' Each instance builds its own three layouts, so it is ready for ImportaDati as soon as it is
    ''' constructed.
    ''' </summary>
    Public Sub New()
        Tracciato_TARSU_OGGETTI = New List(Of InfoFieldV2)
        Tracciato_TARSU_DENUNCE = New List(Of InfoFieldV2)
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI = New List(Of InfoFieldV2)
        InizializzaTracciato()
    End Sub

    '##################################################################################################
    '###### METODI PUBBLICI ###########################################################################
    '##################################################################################################

    Public ReadOnly Property ImportAnnullato() As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property

    ''' <summary>
    ''' A caller may preset the count, but ImportaDati sets it back to zero before any file is read.
    ''' </summary>
    Public Property ImportNumeroErrori() As Integer
        Get
            Return mImportNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag: the import loop checks it after finishing the current line, so that
    ''' line is still inserted or logged first. Calling this from a MessaggioImport handler stops
    ''' the run right after that event returns.
    ''' </summary>
    Public Sub AnnullaImport()
        mImportAnnullato = True
    End Sub

    ''' <summary>
    ''' Runs the three imports in fixed order, declarations, objects, then taxpayers, sharing one
    ''' connection and one log. A failure or cancel in any file ends the whole run, so tables of
    ''' later files are never emptied and keep their previous rows, while tables already processed
    ''' hold the new data.
    ''' </summary>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabDenunce As String, ByVal pathTabOggetti As String, ByVal pathTabellaContribuenti As String)
        'azzera
        mImportAnnullato = False
        mImportNumeroErrori = 0
        ' The same connection object goes to all three imports and is closed here on both the
        ' normal and the error path.
        Dim conn As System.Data.Common.DbConnection = DB.GetNewConnection()
        'stream di scrittura per effettuare il log degli errori
        Dim logErrore As StreamWriter = Nothing
        Try
            ' The StreamWriter constructor with a path creates or overwrites the file, so the log
            ' holds only this run's errors.
            logErrore = New StreamWriter(fileLog)
            'import tracciato
            ImportaTracciato(pathTabDenunce, Tracciato_TARSU_DENUNCE, Tracciato_TARSU_DENUNCE_NOME_TABELLA, conn, logErrore)
            ImportaTracciato(pathTabOggetti, Tracciato_TARSU_OGGETTI, Tracciato_TARSU_OGGETTI_NOME_TABELLA, conn, logErrore)
            ImportaTracciato(pathTabellaContribuenti, Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI, Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA, conn, logErrore)
            conn.Close()
            logErrore.Close()
        Catch ex As Exception
            'chiudiamo la connessione e il log prima di uscire
            conn.Close()
            ' The writer is still Nothing if opening the log itself failed, hence the check; both
            ' resources are closed before the exception is passed on to the caller.
            If logErrore IsNot Nothing Then logErrore.Close()
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Imports one file into one table: counts its lines for progress, empties the table, then
    ''' turns each line into an INSERT. An exception on a single line is logged and counted and the
    ''' loop goes on; anything thrown inside the outer Try but outside the per-line block, including
    ''' the cancel, is rewrapped with the import error prefix.
    ''' </summary>
    Public Sub ImportaTracciato(ByVal path As String, ByVal tracciato As List(Of InfoFieldV2), ByVal nomeTabella As String, ByVal conn As System.Data.Common.DbConnection, ByVal logErrore As StreamWriter)

        Dim DBtype As Integer = 2
        Dim sCampiInsert As String
        Dim sValoriInsert As String
        Dim sql As String
        Dim file As StreamReader
        Dim strLetta As String
        Dim numeroRigaCorrente As Integer
        Dim numeroRigheTotali As Integer

        'imposta la connessione in base al tipo di DB
        Dim DBOrm As Orm.Data.OrmDb = Nothing
        InizializzaConnessioneDatabase(DBtype, DBOrm)

        ' This first progress event is raised before the line count is computed, with 0 and 100 as
        ' its range.
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)

        sql = String.Empty

        ' The total only feeds the "riga X di Y" text and the max of each event; it is computed
        ' outside the Try, so anything thrown here reaches the caller without the prefix.
        numeroRigheTotali = FileOttieniNumeroRighe(path)

        'cancella tutti i dati della tabella 
        DB.ExecQry("DELETE FROM " & nomeTabella, conn, Nothing)

        ' Opening the reader also sits outside the Try, so its failures are not rewrapped either;
        ' once open, the reader is closed on both paths below.
        file = New StreamReader(path)
        Try

            ' The counter is incremented before each read, so it is 1-based and matches the line
            ' number in the file; the first line is imported like any other, with no header
            ' skipped.
            numeroRigaCorrente = 0
            While Not file.EndOfStream
                numeroRigaCorrente += 1
                'import delle informazioni
                Try
                    'lettura della riga successiva
                    strLetta = file.ReadLine()
                    ' Reset on every line, so if extracting a value throws, the log records an
                    ' empty SQL text for that line instead of the previous line's statement.
                    sCampiInsert = ""
                    sValoriInsert = ""
                    sql = String.Empty
                    Dim info As InfoFieldV2
                    For Each info In tracciato
                        sCampiInsert += "," & info.Nome
                        'NB l'ultimo parametro seleziona metodo classico (Getvalue) oppure quello nuovo basato sulle regole (RegolaSet)
                        sValoriInsert += "," & info.OttieniValorePosizionaleDB(strLetta, False, TracciatoSeparatore)
                    Next
                    ' Drops the leading comma: for fields A and B the strings ",A,B" become "A,B".
                    ' With an empty layout Substring(1) would throw on an empty string, and every
                    ' line would be logged as an error.
                    sCampiInsert = sCampiInsert.Substring(1)
                    sValoriInsert = sValoriInsert.Substring(1)
                    ' For the taxpayer layout this gives INSERT INTO
                    ' ENT_TARSUAnagraficheContribuenti (CodiceContribuente,Cognome,...) VALUES
                    ' (...), with values in the same order as the column names.
                    sql = "INSERT INTO " & nomeTabella & " (" & sCampiInsert & ") VALUES (" & sValoriInsert & ")"
                    DB.ExecQry(sql, conn, Nothing)
                    ' Raised only after the INSERT call returns; a failed line sends no event, and
                    ' an exception thrown by a handler is caught below and logged as an error of
                    ' that line.
                    RaiseEvent MessaggioImport("Import in corso riga " & numeroRigaCorrente.ToString & " di " & CStr(numeroRigheTotali), numeroRigaCorrente, numeroRigheTotali, ImportNumeroErrori)
                Catch ex As Exception
                    'scrittura dell'errore su log e passaggio al successivo
                    logErrore.WriteLine(path & "|" & CStr(numeroRigaCorrente) & "|" & ex.Message.Replace(vbCrLf, " ") & "|" & sql.Replace(vbCrLf, " "))
                    ' The log line just written holds path, line number, message and SQL separated
                    ' by "|", with CRLF turned into spaces so each error takes one log line.
                    mImportNumeroErrori += 1
                End Try
                ' Checked outside the per-line Try, so the cancel is not logged as a line error;
                ' the outer Catch rewraps it, and the caller sees "Errore nell'import del
                ' file:Procedura d'import annullata".
                If ImportAnnullato Then
                    'esce dalla procedura
                    Throw New Exception("Procedura d'import annullata")
                End If
            End While
            ' Only the reader is closed here; the connection and log stay open for the next file,
            ' and ImportaDati closes them.
            file.Close()

        Catch ex As Exception
            file.Close()
            ' Only the message of the inner exception is kept; its type and the exception object
            ' itself are not passed on.
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        End Try
    End Sub

    '##################################################################################################
    '###### EVENTI ####################################################################################
    '##################################################################################################

    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)
    ''' <summary>
    ''' Arguments are message text, current line, total lines and errors so far. RaiseEvent runs
    ''' handlers synchronously inside the import loop, so a slow handler slows the import.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

#Region "Riepilogo Import TARSU"

    ''' <summary>
    ''' Returns one row per table, labelled Oggetti, Contribuenti or Denunce, with its row count,
    ''' sorted by that label. Declared without a return type, so callers receive it as Object.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi()
        Dim sql As String
        Dim t As DataTable = Nothing
        ' The labels differ in each branch, so UNION never merges two rows; table names are
        ' written with dbo. here rather than taken from the constants.
        sql = "  SELECT 'Oggetti' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUOggetti"
        sql &= " UNION "
        sql &= " SELECT 'Contribuenti' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUAnagraficheContribuenti  "
        sql &= " UNION "
        sql &= " SELECT 'Denunce' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUDenunce  "
        sql &= " ORDER BY 1 "
        DB.ExecQry(sql, t)
        Return t
    End Function

    ''' <summary>
    ''' Like OttieniRiepilogoFlussi but split by year: objects from two different years give two
    ''' Oggetti rows, and the result is sorted by the year column.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussiAnno()
        Dim sql As String
        Dim t As DataTable = Nothing
        ' Grouped by declaration year, one row per distinct AnnoDichiarazione value.
        sql = "  SELECT AnnoDichiarazione AS Anno,'Oggetti' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUOggetti GROUP BY AnnoDichiarazione"
        sql &= " UNION "
        ' The taxpayer table has no year field in its layout, so its single count row carries NULL
        ' as Anno.
        sql &= " SELECT NULL AS Anno,'Contribuenti' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUAnagraficheContribuenti  "
        sql &= " UNION "
        sql &= " SELECT AnnoDenuncia AS Anno,'Denunce' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUDenunce GROUP BY AnnoDenuncia "
        sql &= " ORDER BY 1 "
        DB.ExecQry(sql, t)
        Return t
    End Function

#End Region

#Region "Ricerca CF Denunce Contribuenti"


    ''' <summary>
    ''' Lists declarations joined with their taxpayer, filtered by a fragment of tax code or VAT
    ''' number and by year. The inner join leaves out declarations whose CodiceContribuenteTARSU has
    ''' no matching taxpayer row.
    ''' </summary>
    Public Shared Function RicercaCodiceFiscalePIva(ByVal filtroCFPiva As String, ByVal filtroAnno As String)
        Dim sql As String
        Dim t As DataTable = Nothing
        sql = "  SELECT ENT_TARSUDenunce.CodiceContribuenteTARSU,ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUAnagraficheContribuenti.CodiceFiscale,ENT_TARSUAnagraficheContribuenti.RagioneSociale,ENT_TARSUAnagraficheContribuenti.Cognome,ENT_TARSUAnagraficheContribuenti.Nome,DescrizioneVia,NumeroCivico,ENT_TARSUDenunce.NumeroDenuncia," & _
              DB.fDateR("DataDenuncia") & " FDataDenuncia," & DB.fDateR("DataFineDenuncia") & " FDataFineDenuncia,DescrizioneEsenzioneRiduzione,ENT_TARSUDenunce.NumeroOccupanti "
        sql &= " FROM ENT_TARSUDenunce "
        sql &= "        INNER JOIN ENT_TARSUAnagraficheContribuenti ON ENT_TARSUDenunce.CodiceContribuenteTARSU=ENT_TARSUAnagraficheContribuenti.CodiceContribuente     "
        ' The always-true condition lets each optional filter below be appended with AND whether
        ' or not the other one is present.
        sql &= " WHERE 1=1 "
        ' Both filters must be non-Nothing strings, since Trim is called on them; an empty or
        ' blank string simply drops that filter.
        If filtroCFPiva.Trim() <> "" Then
            ' The value is wrapped in % on both sides, so it matches anywhere in the code; the
            ' opening parenthesis here and the closing one below keep the OR from escaping the
            ' year filter.
            sql &= " AND (ENT_TARSUAnagraficheContribuenti.CodiceFiscale LIKE " & _
                   DB.fStr("%" & filtroCFPiva & "%")

            sql &= "  OR  ENT_TARSUAnagraficheContribuenti.PartitaIVA LIKE " & _
                  DB.fStr("%" & filtroCFPiva & "%") & ")"
        End If
        If filtroAnno.Trim() <> "" Then
            ' Added after the CF/VAT group, so with both filters set a row needs a CF or VAT match
            ' and the given AnnoDenuncia.
            sql &= " AND ENT_TARSUDenunce.AnnoDenuncia = " & DB.fNum(filtroAnno)
        End If
        ' Sorted by year, then tax code, so one taxpayer's declarations for the same year sit
        ' together.
        sql &= " ORDER BY ENT_TARSUDenunce.AnnoDenuncia,ENT_TARSUAnagraficheContribuenti.CodiceFiscale "

        DB.ExecQry(sql, t)
        Return t
    End Function

    ''' <summary>
    ''' Lists the objects of one declaration, given year, number and taxpayer code, with the
    ''' declared surface taken from the matching declarations row.
    ''' </summary>
    Public Shared Function RicercaOggetti(ByVal anno As String, ByVal numeroDenuncia As String, ByVal codContribuente As String)



        Dim sql As String
        Dim t As DataTable = Nothing
        sql = "  SELECT  eto.AnnoDichiarazione,eto.NumeroDichiarazione,eto.CodiceContribuente,eto.CodiceOggetto,eto.DescrizioneVia,eto.NumeroCivico,eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale,eto.CodiceCategoriaCatastale,eto.RenditaCatastale,eto.SuperficeCatastale,etd.SuperficieDichiarata "
        sql &= " FROM ENT_TARSUOggetti eto   "
        ' The join uses all four keys, so an object appears once for each declarations row with
        ' the same year, number, taxpayer and object code, and objects without such a row are left
        ' out.
        sql &= "              INNER JOIN ENT_TARSUDenunce etd ON etd.AnnoDenuncia = eto.AnnoDichiarazione AND "
        sql &= "                                                 etd.NumeroDenuncia = eto.NumeroDichiarazione AND "
        sql &= "                                                 etd.CodiceContribuenteTARSU = eto.CodiceContribuente AND "
        sql &= "                                                 etd.CodiceOggetto = eto.CodiceOggetto"
        ' All three filters are always applied, with no blank check as in
        ' RicercaCodiceFiscalePIva.
        sql &= " WHERE eto.AnnoDichiarazione = " & DB.fNum(anno)
        sql &= "   AND eto.NumeroDichiarazione = " & DB.fNum(numeroDenuncia)
        sql &= "   AND eto.CodiceContribuente = " & DB.fNum(codContribuente)
        ' Sorted by cadastral section, sheet, parcel and subunit, so the objects follow cadastral
        ' order.
        sql &= " ORDER BY eto.SezioneCatastale,eto.FoglioCatastale,eto.NumeroMappaleCatastale,eto.SubalternoCatastale "

        DB.ExecQry(sql, t)
        Return t
    End Function
#End Region
End Class
