''' <summary>
''' Loads resident-registry records from a text file into the ENT_AnagrafeResidenti table and
''' answers lookups on that table. The constructor builds two field layouts. ImportaDati opens an
''' error log and passes the fixed-width layout to ImportaTracciato. ImportaTracciato reads the file
''' line by line, inserts one row per line, logs and counts rows that fail, raises MessaggioImport
''' progress events, and stops once AnnullaImport has set the cancel flag. The shared query
''' functions filter the table by tax code, year, family number or text, joining a mapped
''' municipalities table. OttieniAnnoAnagrafica relies on InizializzaAnniAnagrafica having filled
''' the shared year list first.
''' </summary>
Public Class AnagrafeResidenti

    ''' <summary>
    ''' Layout whose entries carry a column index (0 to 56, so 57 fields) into a ';'-separated line;
    ''' ImportaTracciato reads it through OttieniValorePosizionaleDB only when the table name equals
    ''' the v1 constant.
    ''' </summary>
    Private Tracciato_ANAGRAFE_RESIDENTI_v1 As New List(Of InfoFieldV2)
    ''' <summary>
    ''' Fixed-width layout: each entry has a start offset and a length, and each start equals the
    ''' previous start plus its length, e.g. ANA_COD_FIS starts at 4 = 0 + 4 and ANA_NUM_FAM at 20 =
    ''' 4 + 16.
    ''' </summary>
    Private Tracciato_ANAGRAFE_RESIDENTI_v2 As New List(Of InfoFieldV2)
    ''' <summary>
    ''' Besides naming the target table, these two constants decide in ImportaTracciato which value
    ''' extractor is used, by plain string equality with the nomeTabella argument.
    ''' </summary>
    Private Const Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v1 As String = "ENT_Anagrafe"
    Private Const Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v2 As String = "ENT_AnagrafeResidenti"
    ''' <summary>
    ''' Cancel flag: reset at the start of ImportaDati, set by AnnullaImport, and checked after each
    ''' row so the running loop can stop.
    ''' </summary>
    Private mImportAnnullato As Boolean
    ''' <summary>
    ''' Number of lines whose insert failed in the current import; reported in every MessaggioImport
    ''' event and reset by ImportaDati.
    ''' </summary>
    Private mImportNumeroErrori As Integer
    ''' <summary>
    ''' Shared by all instances; it stays Nothing until InizializzaAnniAnagrafica runs, and
    ''' OttieniAnnoAnagrafica reads it assuming ascending order.
    ''' </summary>
    Private Shared mAnniAnagraficaDisponibili As List(Of Integer)

    ''' <summary>
    ''' Both lists are recreated rather than appended to, so calling this again cannot duplicate
    ''' fields. The order of the Add calls becomes the column order of every INSERT, because
    ''' ImportaTracciato walks the list once to build both the column list and the value list.
    ''' </summary>
    Sub InizializzaTracciato()
        '/* ANAGRAFE_RESIDENTI

        'Vecchio tracciato
        Tracciato_ANAGRAFE_RESIDENTI_v1 = New List(Of InfoFieldV2)
        ' The third argument is the column index in the delimited line, not a character offset.
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FIS", InfoFieldV2.Tipo.Alfanumerico, 0))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_IND", InfoFieldV2.Tipo.Numerico, 1))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COGNOME", InfoFieldV2.Tipo.Alfanumerico, 2))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NOME", InfoFieldV2.Tipo.Alfanumerico, 3))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_NAS", InfoFieldV2.Tipo.Numerico, 4))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_NAS", InfoFieldV2.Tipo.Alfanumerico, 5))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SIGLA_PROV_NAS", InfoFieldV2.Tipo.Alfanumerico, 6))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_NAS", InfoFieldV2.Tipo.Data, 7))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SESSO", InfoFieldV2.Tipo.Alfanumerico, 8))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_POSIZIONE", InfoFieldV2.Tipo.Numerico, 9))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_RELAZ_PAR", InfoFieldV2.Tipo.Numerico, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_STATO_CIV", InfoFieldV2.Tipo.Alfanumerico, 11))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_MOR", InfoFieldV2.Tipo.Data, 12))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_MOR", InfoFieldV2.Tipo.Numerico, 13))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_MOR", InfoFieldV2.Tipo.Alfanumerico, 14))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_CANC", InfoFieldV2.Tipo.Data, 15))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_CANC", InfoFieldV2.Tipo.Numerico, 16))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_CANC", InfoFieldV2.Tipo.Alfanumerico, 17))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CAUS_CANC", InfoFieldV2.Tipo.Numerico, 18))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CAUS_CANC", InfoFieldV2.Tipo.Alfanumerico, 19))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_PROT_CANC", InfoFieldV2.Tipo.Data, 20))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_ISCR", InfoFieldV2.Tipo.Data, 21))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_ISCR", InfoFieldV2.Tipo.Numerico, 22))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_ISCR", InfoFieldV2.Tipo.Alfanumerico, 23))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CAUS_ISCR", InfoFieldV2.Tipo.Numerico, 24))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CAUS_ISCR", InfoFieldV2.Tipo.Alfanumerico, 25))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_PROT_ISCR", InfoFieldV2.Tipo.Data, 26))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_INDIRIZZO", InfoFieldV2.Tipo.Alfanumerico, 27))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_COMP_FAM", InfoFieldV2.Tipo.Numerico, 28))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_FAM", InfoFieldV2.Tipo.Numerico, 29))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_PATER", InfoFieldV2.Tipo.Alfanumerico, 30))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_MATER", InfoFieldV2.Tipo.Alfanumerico, 31))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CIT", InfoFieldV2.Tipo.Numerico, 32))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CIT", InfoFieldV2.Tipo.Alfanumerico, 33))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FLAG_PENS", InfoFieldV2.Tipo.Alfanumerico, 34))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 35))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FIS_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 36))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_PIANO", InfoFieldV2.Tipo.Alfanumerico, 37))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_INTERNO", InfoFieldV2.Tipo.Alfanumerico, 38))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SUFFISSO", InfoFieldV2.Tipo.Alfanumerico, 39))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FRAZ_VIA", InfoFieldV2.Tipo.Numerico, 40))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_VIA", InfoFieldV2.Tipo.Numerico, 41))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FRAZ", InfoFieldV2.Tipo.Numerico, 42))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_FRAZ", InfoFieldV2.Tipo.Alfanumerico, 43))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CIRC", InfoFieldV2.Tipo.Numerico, 44))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CIRC", InfoFieldV2.Tipo.Alfanumerico, 45))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_CB_ABIT", InfoFieldV2.Tipo.Data, 46))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_PROT_CB_ABIT", InfoFieldV2.Tipo.Data, 47))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DESCR_CONVIVENZA", InfoFieldV2.Tipo.Alfanumerico, 48))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FLAG_CONVIVENZA", InfoFieldV2.Tipo.Alfanumerico, 49))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FLAG_COD_FIS_VAL", InfoFieldV2.Tipo.Alfanumerico, 50))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_CIVICO", InfoFieldV2.Tipo.Numerico, 51))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_BARRATO", InfoFieldV2.Tipo.Alfanumerico, 52))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SCALA", InfoFieldV2.Tipo.Alfanumerico, 53))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SCALA_1", InfoFieldV2.Tipo.Alfanumerico, 54))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_CAP", InfoFieldV2.Tipo.Numerico, 55))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FAM_CERT", InfoFieldV2.Tipo.Alfanumerico, 56))


        Tracciato_ANAGRAFE_RESIDENTI_v2 = New List(Of InfoFieldV2)
        ' In v2 the fourth argument is the field length. The year occupies characters 0 to 3 of
        ' each line, so every record carries its own year; EliminaFlusso, OttieniRiepilogoFlussi
        ' and the searches group or filter on it.
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_ANNO_ANAGRAFICA", InfoFieldV2.Tipo.Numerico, 0, 4))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_FIS", InfoFieldV2.Tipo.Alfanumerico, 4, 16))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NUM_FAM", InfoFieldV2.Tipo.Numerico, 20, 10))
        ' Entry and exit dates in a family exist only in this layout; RicercaNucleoFamiliare uses
        ' DATA_USCITA_FAMIGLIA to choose a person's latest family.
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("DATA_ISCR_FAMIGLIA", InfoFieldV2.Tipo.Data, 30, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("DATA_USCITA_FAMIGLIA", InfoFieldV2.Tipo.Data, 40, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COGNOME", InfoFieldV2.Tipo.Alfanumerico, 50, 47))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NOME", InfoFieldV2.Tipo.Alfanumerico, 97, 36))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_NAS", InfoFieldV2.Tipo.Data, 133, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SESSO", InfoFieldV2.Tipo.Alfanumerico, 143, 1))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_POSIZIONE", InfoFieldV2.Tipo.Numerico, 144, 2))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_RELAZ_PAR", InfoFieldV2.Tipo.Numerico, 146, 2))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_STATO_CIV", InfoFieldV2.Tipo.Alfanumerico, 148, 16))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_MOR", InfoFieldV2.Tipo.Data, 164, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_COM_MOR", InfoFieldV2.Tipo.Alfanumerico, 174, 40))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_CANC", InfoFieldV2.Tipo.Data, 214, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_COM_CANC", InfoFieldV2.Tipo.Numerico, 224, 6))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_COM_CANC", InfoFieldV2.Tipo.Alfanumerico, 230, 40))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_CAUS_CANC", InfoFieldV2.Tipo.Numerico, 270, 3))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_ISCR", InfoFieldV2.Tipo.Data, 273, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_COM_ISCR", InfoFieldV2.Tipo.Numerico, 283, 6))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_COM_ISCR", InfoFieldV2.Tipo.Alfanumerico, 289, 40))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_INDIRIZZO", InfoFieldV2.Tipo.Alfanumerico, 329, 200))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NUM_COMP_FAM", InfoFieldV2.Tipo.Numerico, 529, 6))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_PATER", InfoFieldV2.Tipo.Alfanumerico, 535, 73))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_MATER", InfoFieldV2.Tipo.Alfanumerico, 608, 73))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 681, 84))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_FIS_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 765, 16))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_PIANO", InfoFieldV2.Tipo.Alfanumerico, 781, 9))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_INTERNO", InfoFieldV2.Tipo.Alfanumerico, 790, 9))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SUFFISSO", InfoFieldV2.Tipo.Alfanumerico, 799, 16))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_VIA", InfoFieldV2.Tipo.Numerico, 815, 6))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_FRAZ", InfoFieldV2.Tipo.Numerico, 821, 2))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_FRAZ", InfoFieldV2.Tipo.Alfanumerico, 823, 50))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_CIRC", InfoFieldV2.Tipo.Numerico, 873, 2))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_CIRC", InfoFieldV2.Tipo.Alfanumerico, 875, 50))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_CB_ABIT", InfoFieldV2.Tipo.Data, 925, 10))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NUM_CIVICO", InfoFieldV2.Tipo.Numerico, 935, 5))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_BARRATO", InfoFieldV2.Tipo.Alfanumerico, 940, 5))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SCALA", InfoFieldV2.Tipo.Alfanumerico, 945, 7))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SCALA_1", InfoFieldV2.Tipo.Alfanumerico, 952, 2))
        ' The last field ends at 954 + 5 = 959, the record width the offsets assume. ANA_CAP is
        ' text here, while v1 types it as numeric; OttieniUltimoIndirizzo joins it to the cap
        ' column of the municipalities table.
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_CAP", InfoFieldV2.Tipo.Alfanumerico, 954, 5))

    End Sub

    ''' <summary>
    ''' Building the layouts here means ImportaDati can be called right after construction without
    ''' any other setup.
    ''' </summary>
    Sub New()

        InizializzaTracciato()

    End Sub

    ''' <summary>
    ''' Fornisce la proprietà per verificare se l'import è stato annullato
    ''' </summary>
    ReadOnly Property ImportAnnullato() As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property


    ''' <summary>
    ''' Imposta e fornisce il numero di errori dell'import
    ''' </summary>
    Property ImportNumeroErrori() As Integer
        Get
            Return mImportNumeroErrori
        End Get
        Set(value As Integer)
            ' The setter lets callers overwrite the count, but ImportaDati sets it back to zero
            ' before each run.
            mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Tramite l'impostazione di tale flag è possibile terminare la procedura di import
    ''' </summary>
    Sub AnnullaImport()
        ' Only sets the flag. The loop notices it after the current row has been inserted or
        ' logged, so that row still completes. The stop then surfaces as an exception from
        ' ImportaDati whose message starts with "Errore nell'import del file:".
        mImportAnnullato = True
    End Sub

    ''' <summary>
    ''' Gestisce l'import dei dati ora sotto controllo
    ''' </summary>
    ''' <param name="fileLog">Traccia gli eventuali problemi nel caricamento</param>
    ''' <param name="pathTabAnagrafica">Path della tabella da caricare in database</param>
    Sub ImportaDati(ByVal fileLog As String, ByVal pathTabAnagrafica As String, ByVal svuotaDatiEsistenti As Boolean)
        'inizializzo i flag per gestire eventuali annullamenti della procedura
        mImportAnnullato = False
        ' Resetting the count matters because the first progress event of the new run already
        ' reports it.
        mImportNumeroErrori = 0

        ' A StreamWriter opened this way replaces any existing file at fileLog, so each import
        ' starts with an empty log of one line per failed row.
        Dim swlog As New IO.StreamWriter(fileLog)

        Try

            ' Only the v2 layout and table are imported, so every line is parsed by fixed offsets
            ' through OttieniValoreDB.
            ImportaTracciato(pathTabAnagrafica, Tracciato_ANAGRAFE_RESIDENTI_v2, Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v2, svuotaDatiEsistenti, swlog)

            ' The writer is closed on both the normal path and the exception path, so logged
            ' errors are flushed even when the import stops or is cancelled.
            swlog.Close()
        Catch ex As Exception
            swlog.Close()
            ' The exception is passed on so the caller still learns that the import stopped, after
            ' the log has been closed.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Each line of path becomes one INSERT into nomeTabella. A failure within a line is logged and
    ''' counted, and reading continues. A cancellation or a read failure ends the loop and is
    ''' rethrown as a new exception carrying only the original message.
    ''' </summary>
    Sub ImportaTracciato(ByVal path As String, ByVal tracciato As List(Of InfoFieldV2), ByVal nomeTabella As String, ByVal svuotaDati As Boolean, ByVal logErrore As IO.StreamWriter)

        Dim bancaDati As Orm.Data.OrmDb = Nothing
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, bancaDati)

        'Invio messaggio di notifica inizio import
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)

        ' Declared outside the loop so the row catch can log the statement. If a row fails before
        ' its INSERT text is built, the log shows the previous row's statement, or an empty string
        ' on the first line.
        Dim sql As String = String.Empty

        'Conto il numero di righe presenti nel file txt
        Dim tot As Integer = FileOttieniNumeroRighe(path)

        'Se richiesto svuoto la tabella precedentemente all'import
        If svuotaDati Then
            ' The whole table is emptied, every year included, before the file is opened, so the
            ' rows are already gone even if reading then fails.
            DB.ExecQry("DELETE FROM " & nomeTabella)
        End If


        ' tot is used only for progress text and the event maximum; the loop itself runs until
        ' EndOfStream.
        Dim fileImport As New IO.StreamReader(path)
        'carico il flusso di dati
        Try
            Dim numRighe As Integer = 0
            Do While Not fileImport.EndOfStream
                ' Incremented before the read, so numRighe is the 1-based line number used in both
                ' the events and the log.
                numRighe += 1
                'Invio messaggio di notifica
                RaiseEvent MessaggioImport("Import in corso riga " & numRighe.ToString & " di " & tot & " con " & ImportNumeroErrori.ToString & " errori", numRighe, tot, ImportNumeroErrori)

                ' This inner Try isolates each line, so a bad record cannot end the import.
                Try
                    '/* leggo la riga
                    Dim riga As String = fileImport.ReadLine

                    '/* reimposto le variabili
                    Dim listaCampi As String = ""
                    Dim listaValori As String = ""
                    Dim infoField As InfoFieldV2

                    'carico la lista dei campi
                    For Each infoField In tracciato
                        ' Every name gets a leading comma that is stripped after the loop; for
                        ' fields A and B the text goes from ",A,B" to "A,B".
                        listaCampi &= "," & infoField.Nome
                        ' A table name matching neither constant, or an empty layout, leaves a
                        ' list empty. The Substring(1) below then throws, so every line is logged
                        ' as an error.
                        If nomeTabella = Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v1 Then
                            listaValori &= "," & infoField.OttieniValorePosizionaleDB(riga, False, ";")
                        ElseIf nomeTabella = Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v2 Then
                            listaValori &= "," & infoField.OttieniValoreDB(riga)
                        End If

                    Next

                    'ripulisco la prima ","
                    listaCampi = listaCampi.Substring(1)
                    listaValori = listaValori.Substring(1)

                    'costruisco la query
                    sql = "INSERT INTO " & nomeTabella & " (" & listaCampi & ") VALUES (" & listaValori & ")"
                    ' Each line is its own statement; nothing here wraps the rows in a
                    ' transaction, so rows inserted before a cancellation or failure remain in the
                    ' table.
                    DB.ExecQry(sql)

                Catch ex As Exception
                    ' Log format is path|line number|message|sql. Line breaks in the message and
                    ' SQL become spaces, so each error stays on one log line.
                    logErrore.WriteLine(path & "|" & numRighe & "|" & ex.Message.Replace(ControlChars.NewLine, " ") & "|" & sql.Replace(ControlChars.NewLine, " "))
                    ' Counted after logging, so the next progress event already includes this
                    ' failure.
                    mImportNumeroErrori += 1
                End Try

                ' Thrown inside the outer Try, so the cancellation reaches the caller wrapped with
                ' the "Errore nell'import del file:" prefix.
                If ImportAnnullato Then Throw New Exception("Procedura d'import annullata")

            Loop

            ' The reader is closed on both the normal path and the exception path before control
            ' leaves the method.
            fileImport.Close()

        Catch ex As Exception
            fileImport.Close()
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' corrente and max let a listener show progress. The first event sends 0 of 100, and the later
    ''' ones send the line number of the total line count.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)

    ''' <summary>
    ''' RaiseEvent runs handlers on the importing thread before each line is read. A handler that
    ''' calls AnnullaImport therefore stops the import after that line.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Removes only the rows of one registry year, unlike the svuotaDatiEsistenti option of
    ''' ImportaDati, which clears the whole table.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal anno As String)
        'Effettua l'eliminazione dal database del flusso selezionato
        Dim sql As String = "DELETE FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        DB.ExecQry(sql)

    End Sub

    ''' <summary>
    ''' Ottiene lo storico degli anni con una distinta famiglia
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi()
        ' Returns one row per registry year with its record count, sorted by year because ORDER BY
        ' 1 refers to the first selected column.
        Dim sql As String

        Dim result As DataTable = Nothing

        sql = "  SELECT ANA_ANNO_ANAGRAFICA AS Anno,COUNT(*) AS Numero "
        sql &= " FROM ENT_AnagrafeResidenti "
        sql &= " GROUP BY ANA_ANNO_ANAGRAFICA "
        sql &= " ORDER BY 1 "
        DB.ExecQry(sql, result)

        Return result
    End Function


    ''' <summary>
    ''' Ottiene i dati per identificare l'ultimo indirizzo disponibile per il codice fiscale in input
    ''' </summary>
    Public Shared Function OttieniUltimoIndirizzo(ByVal cf As String, ByRef indirizzo As String, ByRef civico As String, ByRef barra As String, ByRef scala As String, ByRef piano As String, ByRef interno As String, ByRef cap As String, ByRef comune As String, ByRef provincia As String) As Boolean
        Dim sql As String
        Dim dt As DataTable = Nothing
        ' The municipalities table name is resolved at run time through
        ' Sincronizzazione.MappaTabella and then inserted into the SQL text.
        Dim NT_comuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)


        sql = "  SELECT ANA_INDIRIZZO,ANA_NUM_CIVICO,ANA_BARRATO,ANA_SCALA,ANA_PIANO,ANA_INTERNO,comune,provincia,cap "
        sql &= " FROM ENT_AnagrafeResidenti"
        ' Municipality and province are matched by postal code. A code with no match leaves comune
        ' and provincia empty, and a code shared by several municipalities yields several rows for
        ' the same record.
        sql &= "         LEFT JOIN " & NT_comuni & " ON ENT_AnagrafeResidenti.ANA_CAP=" & NT_comuni & ".cap "
        sql &= " WHERE ANA_COD_FIS=" & DB.fStr(cf)
        ' Newest year first, so Rows(0) below comes from the latest registry year; rows within
        ' that year have no defined order.
        sql &= " ORDER BY ANA_ANNO_ANAGRAFICA DESC"
        DB.ExecQry(sql, dt)

        ' When the tax code is not found, the ByRef outputs keep whatever the caller passed in,
        ' and only the False result reports the miss.
        If dt.Rows.Count > 0 Then
            ' ToString on a DBNull column value gives an empty string, so missing parts come back
            ' as "" rather than Nothing.
            indirizzo = dt.Rows(0)("ANA_INDIRIZZO").ToString
            civico = dt.Rows(0)("ANA_NUM_CIVICO").ToString
            barra = dt.Rows(0)("ANA_BARRATO").ToString
            scala = dt.Rows(0)("ANA_SCALA").ToString
            piano = dt.Rows(0)("ANA_PIANO").ToString
            interno = dt.Rows(0)("ANA_INTERNO").ToString
            cap = dt.Rows(0)("cap").ToString
            comune = dt.Rows(0)("comune").ToString
            provincia = dt.Rows(0)("provincia").ToString

            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Formatta l'indirizzo ricevuto nei suoi componenti
    ''' </summary>
    Public Shared Function FormattaIndirizzo(ByVal indirizzo As String, ByVal civico As String, ByVal barra As String, ByVal scala As String, ByVal piano As String, ByVal interno As String) As String
        ' Example: "Via Roma", "12", "A", "B", "2", "5" gives "Via Roma 12\A Sc.B P.2 I.5". With
        ' "Via Roma 12" as the address, the 12 is not added again. Every argument must be
        ' non-Nothing because each one is trimmed.
        Dim result As String = indirizzo

        If civico.Trim <> "" And Not indirizzo.Trim.EndsWith(civico) Then result &= " " & civico
        ' The letter suffix is appended after a backslash even when the house number is empty.
        If barra.Trim <> "" Then result &= "\" & barra
        If scala.Trim <> "" Then result &= " Sc." & scala
        If piano.Trim <> "" Then result &= " P." & piano
        If interno.Trim <> "" Then result &= " I." & interno

        Return result
    End Function
    '''<summary>
    ''' Effettua la ricerca specifica per codice fiscale
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)
        Dim sql As String
        Dim result As DataTable = Nothing
        Dim NT_comuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)
        ' The municipality name found through codice_catastale is returned under the alias
        ' ANA_DES_COM_NAS, so callers read it as the birthplace column. Both dates are returned
        ' under FANA_-prefixed aliases.
        sql = "  SELECT ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME," & NT_comuni & ".comune AS ANA_DES_COM_NAS," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR,ANA_INDIRIZZO,ANA_NUM_CIVICO,ANA_NUM_COMP_FAM,ANA_NUM_FAM "
        sql &= " FROM ENT_AnagrafeResidenti "
        sql &= "             LEFT JOIN " & NT_comuni & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & NT_comuni & ".codice_catastale "
        sql &= " WHERE 1=1 "
        ' WHERE 1=1 lets each optional filter start with AND. An empty filter is skipped, so two
        ' empty filters return every record of every year. The tax-code filter matches anywhere
        ' inside the code.
        If filtroCodiceFiscale.Trim <> "" Then
            sql &= " AND ENT_AnagrafeResidenti.ANA_COD_FIS LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
        End If

        If filtroAnno.Trim <> "" Then
            sql &= " AND ENT_AnagrafeResidenti.ANA_ANNO_ANAGRAFICA = " & DB.fNum(filtroAnno)
        End If

        ' Sorting by year first keeps each person's records from different years grouped per year
        ' rather than per person.
        sql &= " ORDER BY ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME "
        DB.ExecQry(sql, result)

        Return result
    End Function

    '''<summary>
    ''' Effettua la ricerca incrociata per codice fiscale
    ''' </summary>
    Public Shared Function RicercaIncrociataCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)
        Dim sql As String
        Dim result As DataTable = Nothing
        Dim NT_comuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)
        ' Same filters and join as RicercaCodiceFiscale. It adds an empty leading column T and
        ' moves the address columns forward, giving a different result shape for its callers.
        sql = "  SELECT '' as T, ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME,ANA_INDIRIZZO,ANA_NUM_CIVICO," & NT_comuni & ".comune AS ANA_DES_COM_NAS," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR,ANA_NUM_COMP_FAM,ANA_NUM_FAM "
        sql &= " FROM ENT_AnagrafeResidenti "
        sql &= "             LEFT JOIN " & NT_comuni & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & NT_comuni & ".codice_catastale "
        sql &= " WHERE 1=1 "
        If filtroCodiceFiscale.Trim <> "" Then
            sql &= " AND ENT_AnagrafeResidenti.ANA_COD_FIS LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
        End If

        If filtroAnno.Trim <> "" Then
            sql &= " AND ENT_AnagrafeResidenti.ANA_ANNO_ANAGRAFICA = " & DB.fNum(filtroAnno)
        End If

        sql &= " ORDER BY ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME "

        DB.ExecQry(sql, result)
        Return result
    End Function


    ''' <summary>
    ''' Returns rows in the shared cross-search shape: the cadastral columns are empty, every source
    ''' count is 0 except NumeroAnagrafe, which holds the number of registry rows grouped into the
    ''' result row.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        Dim result As DataTable = Nothing
        Dim NT_comuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)
        Dim sql As String
        sql = " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno,ANA_COD_FIS AS CFPIVA," & DB.Concat("ANA_COGNOME", "' '", "ANA_NOME") & " AS Denominazione ," & DB.Concat("ANA_INDIRIZZO", "' '", "ANA_NUM_CIVICO") & " AS IndirizzoIncrocio,"
        sql &= "   0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo,COUNT(*) AS NumeroAnagrafe,0 AS NumeroCatasto  "
        sql &= " FROM ENT_AnagrafeResidenti "
        sql &= "             LEFT JOIN " & NT_comuni & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & NT_comuni & ".codice_catastale "
        sql &= " WHERE 1=1 "
        If CFPiva.Trim <> "" Then
            sql &= " AND ENT_AnagrafeResidenti.ANA_COD_FIS LIKE " & DB.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            ' Name text is matched against surname, a space and first name joined together, so
            ' "ROSSI MARIO" matches only in that order.
            sql &= " AND " & DB.Concat("ANA_COGNOME", "' '", "ANA_NOME") & " LIKE " & DB.fStr("%" & CognDenom & "%")
        End If
        If indirizzo.Trim <> "" Then
            sql &= " AND ANA_INDIRIZZO LIKE " & DB.fStr("%" & indirizzo & "%")
        End If
        ' The registry has no cadastral data, so any section, sheet, number, denominator or
        ' sub-unit filter adds 1=0 and the query returns no rows.
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or denomin.Trim <> "" Or subAlt.Trim.Trim <> "" Then
            sql &= " AND 1=0 "
        End If


        ' Grouping by person and address turns several yearly records with the same address into
        ' one row, and COUNT(*) tells how many were merged.
        sql &= " GROUP BY ANA_COD_FIS,ANA_COGNOME,ANA_NOME,ANA_INDIRIZZO,ANA_NUM_CIVICO "
        DB.ExecQry(sql, result)

        Return result
    End Function

    ''' <summary>
    ''' colonneElenco and colonneOrdinamnento are pasted into the SQL text as they are, so callers
    ''' pass valid column lists for the joined tables.
    ''' </summary>
    Public Shared Function RicercaNucleoFamiliare(ByVal colonneElenco As String, ByVal colonneOrdinamnento As String, ByVal numFamiglia As String, ByVal anno As String, ByVal filtroCf As String, Optional ByVal ultimoNucleo As Boolean = False) As DataTable
        Dim result As DataTable = Nothing

        'Mappo il database delle unità
        Dim NT_comuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)

        Dim sql As String
        sql = "  SELECT " & colonneElenco
        sql &= " FROM (ENT_AnagrafeResidenti "
        sql &= "             LEFT JOIN " & NT_comuni & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & NT_comuni & ".codice_catastale) "
        ' Adds the kinship description by joining the relationship code, so colonneElenco can name
        ' columns of ENT_AnagrafeRelazioniParentela.
        sql &= "             LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR"
        sql &= " WHERE 1=1 "

        If numFamiglia.Trim <> "" Then
            sql &= "        AND ENT_AnagrafeResidenti.ANA_NUM_FAM= " & DB.fNum(numFamiglia)
        End If
        If anno.Trim <> "" Then
            sql &= "        AND ENT_AnagrafeResidenti.ANA_ANNO_ANAGRAFICA= " & DB.fNum(anno)
        End If
        If filtroCf.Trim <> "" Then
            ' The subquery takes its year from anno when one is given. The tax-code filter therefore returns every
            ' member of the families the person belonged to in that year, not just the person.
            sql &= " AND ENT_AnagrafeResidenti.ANA_NUM_FAM IN (SELECT ar.ANA_NUM_FAM FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=" & DB.fStr(filtroCf) & If(anno.Trim <> "", " AND ar.ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno), "") & ")"
        End If
        If colonneOrdinamnento.Trim <> "" Then
            sql &= " ORDER BY  " & colonneOrdinamnento
        End If

        DB.ExecQry(sql, result)


        ' The latest-family reduction runs only when a tax code was given, rows came back, and the
        ' selected columns include ANA_COD_FIS, DATA_USCITA_FAMIGLIA and ANA_NUM_FAM (checked by
        ' substring on colonneElenco).
        If ultimoNucleo And result.Rows.Count > 0 And filtroCf <> "" And colonneElenco.Contains("ANA_COD_FIS") And colonneElenco.Contains("DATA_USCITA_FAMIGLIA") And colonneElenco.Contains("ANA_NUM_FAM") Then
            Dim valoreFiltro As String = String.Empty
            ' filtroCf is right-trimmed so a padded code still equals the stored ANA_COD_FIS
            ' values of that person.
            Dim ris = result.AsEnumerable().Where(Function(x) x.Field(Of String)("ANA_COD_FIS") = filtroCf.TrimEnd)
            ' A membership with no exit date is treated as the current family and wins. Example:
            ' family 10 left on one date and family 22 never left gives 22.
            Dim dr = ris.Where(Function(y) y.Field(Of Date?)("DATA_USCITA_FAMIGLIA") Is Nothing).FirstOrDefault
            If Not dr Is Nothing Then
                valoreFiltro = dr("ANA_NUM_FAM").ToString
            Else
                ' With no open membership, the family with the most recent exit date is chosen.
                dr = ris.OrderByDescending(Function(y) y.Field(Of Date)("DATA_USCITA_FAMIGLIA")).FirstOrDefault
                valoreFiltro = dr("ANA_NUM_FAM").ToString
            End If
            ' RowFilter keeps only members of the chosen family, and ToTable copies them into a
            ' new table that replaces the result.
            result.DefaultView.RowFilter = "ANA_NUM_FAM=" & valoreFiltro
            result = result.DefaultView.ToTable
        End If


        Return result

    End Function

    ''' <summary>
    ''' Elenco degli anni in Anagrafe
    ''' </summary>
    Shared Property AnniAnagraficaDisponibili As List(Of Integer)
        Get
            ' The list is the one built by InizializzaAnniAnagrafica unless a caller has set
            ' another one, which should stay ascending for OttieniAnnoAnagrafica.
            Return mAnniAnagraficaDisponibili
        End Get
        Set(value As List(Of Integer))
            mAnniAnagraficaDisponibili = value
        End Set
    End Property

    Public Shared Sub InizializzaAnniAnagrafica()
        Dim dtResult As DataTable = Nothing
        ' DISTINCT with ORDER BY gives each year once, ascending, so element 0 is the earliest
        ' year. Call this again after an import or EliminaFlusso to pick up year changes.
        DB.ExecQry("SELECT DISTINCT ANA_ANNO_ANAGRAFICA FROM ENT_AnagrafeResidenti ORDER BY ANA_ANNO_ANAGRAFICA", dtResult)
        AnniAnagraficaDisponibili = Fn.DatatableToList(Of Integer)(dtResult, "ANA_ANNO_ANAGRAFICA")
    End Sub

    ''' <summary>
    ''' Ottiene l'anno anagrafico su cui lavorare, ovvero ultimo presente prima o uguale all'anno in lavorazione
    ''' </summary>
    Public Shared Function OttieniAnnoAnagrafica(ByVal annoAnalizzare As String) As Integer
        ' Years below the earliest stored year are raised to that year. Any other year gives the
        ' latest stored year at or before it. Example: with 2015, 2016 and 2018 stored, "2012"
        ' gives 2015 and "2017" gives 2016. AnniAnagraficaDisponibili must already be filled with
        ' at least one year.
        If cnInt(annoAnalizzare) < AnniAnagraficaDisponibili(0) Then Return AnniAnagraficaDisponibili(0)
        ' Years below the first element have already returned above, so the filtered set always
        ' holds at least the first year and Max has a value.
        Return AnniAnagraficaDisponibili.Where(Function(a) a <= cnInt(annoAnalizzare)).Max()
    End Function

End Class
