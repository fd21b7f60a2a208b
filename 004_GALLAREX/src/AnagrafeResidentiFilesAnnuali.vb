''' <summary>
''' Loads yearly files of resident records into the ENT_AnagrafeResidenti table and answers lookups
''' on that table by fiscal code, family number, year and address. The constructor builds two field
''' layouts. ImportaDati opens a log file and passes the second layout to ImportaTracciato, which
''' treats each input line as one record and builds one INSERT per line. ImportaTracciato also logs
''' and counts failing lines, raises MessaggioImport for progress, and stops once AnnullaImport has
''' set the cancel flag. The shared query methods build SQL text with the DB helpers, often joining
''' a comuni table whose name comes from Sincronizzazione.MappaTabella, and return DataTables. The
''' shared list of loaded years must be filled by InizializzaAnniAnagrafica before
''' OttieniAnnoAnagrafica is called.
''' </summary>
Public Class AnagrafeResidentiFilesAnnuali
    ''' <summary>
    ''' Layout whose entries carry a sequential index from 0 to 56 as third argument and 0 as
    ''' fourth. ImportaTracciato reads it with OttieniValorePosizionaleDB and the ";" argument when
    ''' the target table is ENT_Anagrafe.
    ''' </summary>
    Private Tracciato_ANAGRAFE_RESIDENTI_v1 As List(Of InfoFieldV2)
    ''' <summary>
    ''' Layout of 41 entries for ENT_AnagrafeResidenti, and the one ImportaDati uses. Its third and
    ''' fourth arguments chain end to end; see the worked numbers in InizializzaTracciato.
    ''' </summary>
    Private Tracciato_ANAGRAFE_RESIDENTI_v2 As List(Of InfoFieldV2)
    ''' <summary>
    ''' Nome della tabella da dove vanno lette e fatte le ricerche dei dati 
    ''' </summary>
    Private Const Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v1 As String = "ENT_Anagrafe"
    ''' <summary>
    ''' ImportaTracciato compares the table name it receives with these two constants to pick the
    ''' extraction method. The query methods below write ENT_AnagrafeResidenti literally, so
    ''' renaming the table means changing both places.
    ''' </summary>
    Private Const Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v2 As String = "ENT_AnagrafeResidenti"

    ''' <summary>
    ''' Cancel flag. AnnullaImport sets it, only ImportaDati clears it, and ImportaTracciato checks
    ''' it after each processed line, so a direct call to ImportaTracciato after a cancel stops
    ''' after its first line.
    ''' </summary>
    Private mImportAnnullato As Boolean
    ''' <summary>
    ''' Number of lines whose extraction or insert failed in the current import. ImportaDati resets
    ''' it, and every progress message reports it.
    ''' </summary>
    Private mImportNumeroErrori As Integer
    ''' <summary>
    ''' Shared by all instances. It stays Nothing until InizializzaAnniAnagrafica or the property
    ''' setter assigns it, and OttieniAnnoAnagrafica reads its first element as the oldest year.
    ''' </summary>
    Private Shared mAnniAnagraficaDisponibili As List(Of Integer)

    ''' <summary>
    ''' Progress callback: corrente and max give the current line and the total line count during
    ''' the import (0 and 100 at start-up), and numErrori gives the failures so far.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)

    ''' <summary>
    ''' Rebuilds both layouts by assigning new lists, so calling it again replaces the entries
    ''' rather than duplicating them. The v1 list ends up with 57 entries and the v2 list with 41.
    ''' </summary>
    Public Sub InizializzaTracciato()
        'tabella v1
        Tracciato_ANAGRAFE_RESIDENTI_v1 = New List(Of InfoFieldV2)
        ' Entries are in column order: the third argument runs 0, 1, 2 … 56 with no gaps, and
        ' every fourth argument is 0.
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FIS", InfoFieldV2.Tipo.Alfanumerico, 0, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_IND", InfoFieldV2.Tipo.Numerico, 1, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COGNOME", InfoFieldV2.Tipo.Alfanumerico, 2, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NOME", InfoFieldV2.Tipo.Alfanumerico, 3, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_NAS", InfoFieldV2.Tipo.Numerico, 4, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_NAS", InfoFieldV2.Tipo.Alfanumerico, 5, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SIGLA_PROV_NAS", InfoFieldV2.Tipo.Alfanumerico, 6, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_NAS", InfoFieldV2.Tipo.Data, 7, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SESSO", InfoFieldV2.Tipo.Alfanumerico, 8, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_POSIZIONE", InfoFieldV2.Tipo.Numerico, 9, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_RELAZ_PAR", InfoFieldV2.Tipo.Numerico, 10, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_STATO_CIV", InfoFieldV2.Tipo.Alfanumerico, 11, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_MOR", InfoFieldV2.Tipo.Data, 12, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_MOR", InfoFieldV2.Tipo.Numerico, 13, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_MOR", InfoFieldV2.Tipo.Alfanumerico, 14, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_CANC", InfoFieldV2.Tipo.Data, 15, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_CANC", InfoFieldV2.Tipo.Numerico, 16, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_CANC", InfoFieldV2.Tipo.Alfanumerico, 17, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CAUS_CANC", InfoFieldV2.Tipo.Numerico, 18, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CAUS_CANC", InfoFieldV2.Tipo.Alfanumerico, 19, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_PROT_CANC", InfoFieldV2.Tipo.Data, 20, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_ISCR", InfoFieldV2.Tipo.Data, 21, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_COM_ISCR", InfoFieldV2.Tipo.Numerico, 22, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_COM_ISCR", InfoFieldV2.Tipo.Alfanumerico, 23, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CAUS_ISCR", InfoFieldV2.Tipo.Numerico, 24, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CAUS_ISCR", InfoFieldV2.Tipo.Alfanumerico, 25, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_PROT_ISCR", InfoFieldV2.Tipo.Data, 26, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_INDIRIZZO", InfoFieldV2.Tipo.Alfanumerico, 27, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_COMP_FAM", InfoFieldV2.Tipo.Numerico, 28, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_FAM", InfoFieldV2.Tipo.Numerico, 29, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_PATER", InfoFieldV2.Tipo.Alfanumerico, 30, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_MATER", InfoFieldV2.Tipo.Alfanumerico, 31, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CIT", InfoFieldV2.Tipo.Numerico, 32, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CIT", InfoFieldV2.Tipo.Alfanumerico, 33, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FLAG_PENS", InfoFieldV2.Tipo.Alfanumerico, 34, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 35, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FIS_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 36, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_PIANO", InfoFieldV2.Tipo.Alfanumerico, 37, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_INTERNO", InfoFieldV2.Tipo.Alfanumerico, 38, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SUFFISSO", InfoFieldV2.Tipo.Alfanumerico, 39, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FRAZ_VIA", InfoFieldV2.Tipo.Numerico, 40, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_VIA", InfoFieldV2.Tipo.Numerico, 41, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_FRAZ", InfoFieldV2.Tipo.Numerico, 42, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_FRAZ", InfoFieldV2.Tipo.Alfanumerico, 43, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_COD_CIRC", InfoFieldV2.Tipo.Numerico, 44, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DES_CIRC", InfoFieldV2.Tipo.Alfanumerico, 45, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_CB_ABIT", InfoFieldV2.Tipo.Data, 46, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DATA_PROT_CB_ABIT", InfoFieldV2.Tipo.Data, 47, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_DESCR_CONVIVENZA", InfoFieldV2.Tipo.Alfanumerico, 48, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FLAG_CONVIVENZA", InfoFieldV2.Tipo.Alfanumerico, 49, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FLAG_COD_FIS_VAL", InfoFieldV2.Tipo.Alfanumerico, 50, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_NUM_CIVICO", InfoFieldV2.Tipo.Numerico, 51, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_BARRATO", InfoFieldV2.Tipo.Alfanumerico, 52, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SCALA", InfoFieldV2.Tipo.Alfanumerico, 53, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_SCALA_1", InfoFieldV2.Tipo.Alfanumerico, 54, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ANA_CAP is declared Numerico here, while the v2 layout declares it Alfanumerico.
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_CAP", InfoFieldV2.Tipo.Numerico, 55, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v1.Add(New InfoFieldV2("ANA_FAM_CERT", InfoFieldV2.Tipo.Alfanumerico, 56, 0, True, Nothing, "", Nothing, "", True, "", Nothing))
        'tabella v2
        Tracciato_ANAGRAFE_RESIDENTI_v2 = New List(Of InfoFieldV2)
        ' Each third argument equals the previous entry's third plus fourth. For example,
        ' ANA_COGNOME at 50 with 47 gives ANA_NOME at 97, and the final ANA_CAP at 954 with 5 ends
        ' at 959. Inserting or resizing an entry therefore means shifting the third argument of
        ' every later entry.
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_ANNO_ANAGRAFICA", InfoFieldV2.Tipo.Numerico, 0, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_FIS", InfoFieldV2.Tipo.Alfanumerico, 4, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NUM_FAM", InfoFieldV2.Tipo.Numerico, 20, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DATA_ISCR_FAMIGLIA and DATA_USCITA_FAMIGLIA have no counterpart in v1.
        ' RicercaNucleoFamiliare relies on DATA_USCITA_FAMIGLIA to pick a person's current family.
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("DATA_ISCR_FAMIGLIA", InfoFieldV2.Tipo.Data, 30, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("DATA_USCITA_FAMIGLIA", InfoFieldV2.Tipo.Data, 40, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COGNOME", InfoFieldV2.Tipo.Alfanumerico, 50, 47, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NOME", InfoFieldV2.Tipo.Alfanumerico, 97, 36, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_NAS", InfoFieldV2.Tipo.Data, 133, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SESSO", InfoFieldV2.Tipo.Alfanumerico, 143, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_POSIZIONE", InfoFieldV2.Tipo.Numerico, 144, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_RELAZ_PAR", InfoFieldV2.Tipo.Numerico, 146, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_STATO_CIV", InfoFieldV2.Tipo.Alfanumerico, 148, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_MOR", InfoFieldV2.Tipo.Data, 164, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_COM_MOR", InfoFieldV2.Tipo.Alfanumerico, 174, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_CANC", InfoFieldV2.Tipo.Data, 214, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_COM_CANC", InfoFieldV2.Tipo.Numerico, 224, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_COM_CANC", InfoFieldV2.Tipo.Alfanumerico, 230, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_CAUS_CANC", InfoFieldV2.Tipo.Numerico, 270, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_ISCR", InfoFieldV2.Tipo.Data, 273, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_COM_ISCR", InfoFieldV2.Tipo.Numerico, 283, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_COM_ISCR", InfoFieldV2.Tipo.Alfanumerico, 289, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' ANA_INDIRIZZO is the widest entry at 200, spanning 329 up to 529, where ANA_NUM_COMP_FAM
        ' begins.
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_INDIRIZZO", InfoFieldV2.Tipo.Alfanumerico, 329, 200, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NUM_COMP_FAM", InfoFieldV2.Tipo.Numerico, 529, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_PATER", InfoFieldV2.Tipo.Alfanumerico, 535, 73, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_MATER", InfoFieldV2.Tipo.Alfanumerico, 608, 73, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 681, 84, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_FIS_CONIUGE", InfoFieldV2.Tipo.Alfanumerico, 765, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_PIANO", InfoFieldV2.Tipo.Alfanumerico, 781, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_INTERNO", InfoFieldV2.Tipo.Alfanumerico, 790, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SUFFISSO", InfoFieldV2.Tipo.Alfanumerico, 799, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_VIA", InfoFieldV2.Tipo.Numerico, 815, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_FRAZ", InfoFieldV2.Tipo.Numerico, 821, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_FRAZ", InfoFieldV2.Tipo.Alfanumerico, 823, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_COD_CIRC", InfoFieldV2.Tipo.Numerico, 873, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DES_CIRC", InfoFieldV2.Tipo.Alfanumerico, 875, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_DATA_CB_ABIT", InfoFieldV2.Tipo.Data, 925, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_NUM_CIVICO", InfoFieldV2.Tipo.Numerico, 935, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_BARRATO", InfoFieldV2.Tipo.Alfanumerico, 940, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SCALA", InfoFieldV2.Tipo.Alfanumerico, 945, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_SCALA_1", InfoFieldV2.Tipo.Alfanumerico, 952, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_ANAGRAFE_RESIDENTI_v2.Add(New InfoFieldV2("ANA_CAP", InfoFieldV2.Tipo.Alfanumerico, 954, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub

    ''' <summary>
    ''' Both lists are created here and then recreated by InizializzaTracciato, so a new instance
    ''' holds the full layouts before any import is started.
    ''' </summary>
    Public Sub New()
        Tracciato_ANAGRAFE_RESIDENTI_v1 = New List(Of InfoFieldV2)
        Tracciato_ANAGRAFE_RESIDENTI_v2 = New List(Of InfoFieldV2)

        Call InizializzaTracciato()
    End Sub

    ''' <summary>
    ''' Read-only from outside; AnnullaImport is the only public way to raise it.
    ''' </summary>
    Public ReadOnly Property ImportAnnullato As Boolean
        Get
            Return Me.mImportAnnullato
        End Get
    End Property

    ''' <summary>
    ''' Writable from outside, but ImportaDati zeroes it at start. A value set beforehand survives
    ''' only when ImportaTracciato is called directly, and the counting then continues from that
    ''' value.
    ''' </summary>
    Public Property ImportNumeroErrori As Integer
        Get
            Return Me.mImportNumeroErrori
        End Get
        Set(value As Integer)
            Me.mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is checked only after a line has been inserted or logged, so the line in progress
    ''' still completes. The import then ends with an exception rather than a normal return.
    ''' </summary>
    Public Sub AnnullaImport()
        mImportAnnullato = True
    End Sub

    ''' <summary>
    ''' Entry point for an import. It resets the cancel flag and the error count, then loads
    ''' pathTabAnagrafica into ENT_AnagrafeResidenti with the v2 layout; the v1 layout is not used
    ''' on this path.
    ''' </summary>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabAnagrafica As String, ByVal svuotaDatiEsistenti As Boolean)
        mImportAnnullato = False
        mImportNumeroErrori = 0

        ' A StreamWriter opened on a path creates the file or overwrites an existing one, so each
        ' import starts a fresh log. A path that cannot be opened throws before any data is
        ' touched.
        Dim tw As New IO.StreamWriter(fileLog)


        Try
            'Importa tracciato ANAGRAFE_RESIDENTI
            ImportaTracciato(pathTabAnagrafica, Me.Tracciato_ANAGRAFE_RESIDENTI_v2, Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v2, svuotaDatiEsistenti, tw)

            ' The writer is closed on both the success and the failure path, so the log is flushed
            ' even when ImportaTracciato throws, including on cancel.
            tw.Close()
        Catch ex As Exception
            tw.Close()

            ' The exception from ImportaTracciato, which already carries the "Errore nell'import
            ' del file:" prefix, reaches the caller after the log is closed.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Legge il flusso di una tabella legge solo tracciati posizionali
    ''' </summary>
    Public Sub ImportaTracciato(ByVal path As String, ByVal tracciato As List(Of InfoFieldV2), ByVal nomeTabella As String, ByVal svuotaDati As Boolean, ByVal logErrore As IO.StreamWriter)
        ' Connection setup with the automatic connection type runs before the delete and the
        ' inserts are issued.
        Dim db As TipoConnessioneDatabase = TipoConnessioneDatabase.Automatica
        Dim dbAccerta As Orm.Data.OrmDb = Nothing
        Call Dichiarazioni.InizializzaConnessioneDatabase(db, dbAccerta)

        ' The first progress report uses 0 of 100 because the line count is not known yet.
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, Me.ImportNumeroErrori)

        Dim queryInsert As String = String.Empty
        ' The file is read once here only to count its lines; that count becomes max in every
        ' later progress message.
        Dim righeTotali As Integer = Fn.FileOttieniNumeroRighe(path)

        ' The DELETE has no WHERE, so svuotaDati empties the whole table, every year included, not
        ' only the year being loaded. EliminaFlusso removes a single year instead.
        If svuotaDati Then
            'Svuota i dati esistenti sulla tabella di destinazione
            Dichiarazioni.DB.ExecQry("DELETE FROM " & nomeTabella)
        End If

        ' Every line, the first included, is treated as a record; no header line is skipped.
        Dim sr As New IO.StreamReader(path)
        Try

            ' riga is 1-based and counts every line read, so the number written to the log matches
            ' the line's position in the file.
            Dim riga As Integer = 0
            Dim RigaFile As String
            Do Until sr.EndOfStream

                riga += 1

                ' Raised before the line is read, so the error count shown excludes the line about
                ' to be processed. For example, the third line of 500 with one earlier failure
                ' gives "Import in corso riga 3 di 500 con 1 errori".
                RaiseEvent MessaggioImport("Import in corso riga " & riga.ToString & " di " & righeTotali & " con " & Me.ImportNumeroErrori.ToString & " errori", riga, righeTotali, Me.ImportNumeroErrori)

                ' Each line has its own Try. A failure in value extraction or in the insert is
                ' logged and counted, and the loop moves on to the next line.
                Try
                    RigaFile = sr.ReadLine

                    'crea i campi da inserire su db
                    Dim campi, valori As String
                    campi = ""
                    valori = ""
                    ' Column names and values are appended in the same pass, so the n-th value
                    ' always lines up with the n-th column of the INSERT.
                    For Each faltro As InfoFieldV2 In tracciato
                        campi &= "," & faltro.Nome
                        ' The table name decides how each value is taken from the line: v1 calls
                        ' OttieniValorePosizionaleDB with ";", and v2 calls OttieniValoreDB with
                        ' 0. For any other name no values are added, so valori stays empty, the
                        ' Substring(1) below throws, and every line is logged as an error.
                        If nomeTabella = Me.Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v1 Then
                            valori &= "," & faltro.OttieniValorePosizionaleDB(RigaFile, False, ";")
                        ElseIf nomeTabella = Me.Tracciato_ANAGRAFE_RESIDENTI_NOME_TABELLA_v2 Then
                            valori &= "," & faltro.OttieniValoreDB(RigaFile, False, 0)
                        End If
                    Next

                    'taglio la prima virgola
                    campi = campi.Substring(1)
                    ' Every piece was prepended with a comma, so dropping the first character
                    ' removes the leading one: ",ANA_ANNO_ANAGRAFICA,ANA_COD_FIS" becomes
                    ' "ANA_ANNO_ANAGRAFICA,ANA_COD_FIS". An empty layout makes this throw as well.
                    valori = valori.Substring(1)
                    ' One INSERT per input line. The text is kept in queryInsert, declared outside
                    ' the loop, so the catch can write it into the log.
                    queryInsert = "INSERT INTO " & nomeTabella & " (" & campi & ") VALUES (" & valori & ")"
                    'esegue la query
                    '-------------------------------------
                    Dichiarazioni.DB.ExecQry(queryInsert)
                    '-------------------------------------
                Catch ex As Exception
                    ' Log format is path|line|message|query. CRLF in the message and in the query
                    ' is replaced by spaces so each failure stays on a single log line.
                    logErrore.WriteLine(path & "|" & riga & "|" & ex.Message.Replace(vbCrLf, " ") & "|" & queryInsert.Replace(vbCrLf, " "))

                    'incrementa il contatore degli errori
                    Me.mImportNumeroErrori += 1
                End Try

                ' Checked after every line, so a cancel takes effect within one line. The
                ' exception raised here is caught below and rethrown with the file-error prefix.
                If Me.ImportAnnullato Then
                    Throw New Exception("Procedura d'import annullata")
                End If
            Loop


            ' Reader closed on normal end of file.
            sr.Close()

        Catch ex As Exception

            sr.Close()

            ' Any exception, cancellation included, leaves as a plain Exception whose message is
            ' the prefix plus the inner message, e.g. "Errore nell'import del file:Procedura
            ' d'import annullata". Rows inserted before the failure stay in the table.
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Raised once at start-up and once per input line during ImportaTracciato.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

#Region "RICERCHE TRACCIATO ANAGRAFICHE"
    ''' <summary>
    ''' Elimina tutti i record che hanno l'anno di anagrafica specificato
    ''' </summary>
    ''' <param name="anno">Anno dell'anagrafica da eliminare</param>
    Public Shared Sub EliminaFlusso(ByVal anno As String)
        ' Removes every row of the given year from ENT_AnagrafeResidenti and leaves other years
        ' untouched. The year enters the statement through DB.fNum.
        DB.ExecQry("DELETE FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno))
    End Sub

    ''' <summary>
    ''' individua il riepilogo degli anni di flusso con il numero di anagrafici salvati
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi()
        ' Declared without a return type, so the DataTable comes back as Object. It holds one row
        ' per loaded year with columns Anno and Numero, sorted by the first column, i.e. by year
        ' ascending.
        Dim dt As DataTable = Nothing
        Dim qry As String

        qry = "  SELECT ANA_ANNO_ANAGRAFICA AS Anno,COUNT(*) AS Numero "
        qry &= " FROM ENT_AnagrafeResidenti "
        qry &= " GROUP BY ANA_ANNO_ANAGRAFICA "
        qry &= " ORDER BY 1 "

        DB.ExecQry(qry, dt, Nothing, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Ricerca l'indirizzo piu' recente per il codice fiscale in ingresso; 
    ''' L'indirizzo puo essere filtrato anche sullo storico anagrafico
    ''' </summary>
    ''' <param name="cf">Codice Fiscale</param>
    ''' <param name="indirizzo">Variabile che conterra il valore dell'indirizzo di ritorno</param>
    ''' <param name="civico">Variabile che conterra il valore del civico di ritorno</param>
    ''' <param name="barra">Variabile che conterra il valore della barra di ritorno</param>
    ''' <param name="scala">Variabile che conterra il valore della scala di ritorno</param>
    ''' <param name="piano">Variabile che conterra il valore del piano di ritorno</param>
    ''' <param name="interno">Variabile che conterra il valore dell'interno di ritorno</param>
    ''' <param name="cap">Variabile che conterra il valore del cap di ritorno</param>
    ''' <param name="comune">Variabile che conterra il valore del comune di residenza</param>
    ''' <param name="provincia">Variabile che conterra il valore della provincia di residenza</param>
    ''' <param name="annoStoricita">Anno dell'anagrafica da cui prendere l'indirizzo. OPZIONALE</param>
    ''' <returns>Se la ricerca dell'indirizzo ha trovato qualcosa o meno</returns>
    Public Shared Function OttieniIndirizzo(ByVal cf As String, ByRef indirizzo As String, ByRef civico As String, ByRef barra As String, ByRef scala As String, ByRef piano As String, ByRef interno As String, ByRef cap As String, ByRef comune As String, ByRef provincia As String, Optional ByVal annoStoricita As String = "") As Boolean
        Dim qry As String
        Dim dt As DataTable = Nothing
        ' The comuni table name is resolved at run time and spliced into the SQL text, both in the
        ' join and in its ON condition.
        Dim findComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)
        Dim risultato As Boolean

        'ricerca l'indirizzo e i relativi dati
        qry = "  SELECT ANA_INDIRIZZO,ANA_NUM_CIVICO,ANA_BARRATO,ANA_SCALA,ANA_PIANO,ANA_INTERNO,comune,provincia,cap "
        ' LEFT JOIN on the postal code, so a resident whose ANA_CAP has no match still comes back,
        ' with comune, provincia and cap as DBNull, which ToString turns into empty strings. If
        ' several comuni rows share one cap, the resident appears once per match.
        qry &= " FROM ENT_AnagrafeResidenti" & _
                    "         LEFT JOIN " & findComune & " ON ENT_AnagrafeResidenti.ANA_CAP=" & findComune & ".cap "
        qry &= " WHERE ANA_COD_FIS=" & DB.fStr(cf)
        ' Without annoStoricita all years are searched, and the descending year order below makes
        ' row 0 the most recent year. With it, only that year is considered.
        If Not String.IsNullOrWhiteSpace(annoStoricita) Then
            qry &= " AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(annoStoricita)
        End If
        qry &= " ORDER BY ANA_ANNO_ANAGRAFICA DESC"

        DB.ExecQry(qry, dt, Nothing, Nothing)

        ' Only the first row is read. When nothing matches, the ByRef outputs keep whatever values
        ' the caller passed in.
        If dt.Rows.Count > 0 Then
            indirizzo = dt.Rows(0)("ANA_INDIRIZZO").ToString
            civico = dt.Rows(0)("ANA_NUM_CIVICO").ToString
            barra = dt.Rows(0)("ANA_BARRATO").ToString
            scala = dt.Rows(0)("ANA_SCALA").ToString
            piano = dt.Rows(0)("ANA_PIANO").ToString
            interno = dt.Rows(0)("ANA_INTERNO").ToString
            ' cap is read from the joined comuni table, not from ANA_CAP. It is therefore empty
            ' when the join found no match, even if the resident row has a postal code.
            cap = dt.Rows(0)("cap").ToString
            comune = dt.Rows(0)("comune").ToString
            provincia = dt.Rows(0)("provincia").ToString

            risultato = True
        Else
            'indica che l'indirizzo non e stato trovato
            risultato = False
        End If

        Return risultato
    End Function

    ''' <summary>
    ''' Joins the trimmed parts with fixed markers and skips blank ones: ("VIA ROMA", "12", "A",
    ''' "B", "3", "5") gives "VIA ROMA 12\A Sc.B P.3 I.5". Any argument passed as Nothing throws on
    ''' .Trim.
    ''' </summary>
    Public Shared Function FormattaIndirizzo(indirizzo As String, civico As String, barra As String, scala As String, piano As String, interno As String) As String
        Dim indirizzoFormattato As String

        indirizzoFormattato = indirizzo.Trim
        ' The civic number is skipped when the trimmed street already ends with it (compared
        ' untrimmed). So "VIA ROMA 12" with civico "12" stays as is, and so does "VIA ROMA 112",
        ' since it also ends with "12". And evaluates both operands.
        If civico.Trim <> "" And Not indirizzo.Trim.EndsWith(civico) Then indirizzoFormattato &= " " & civico.Trim
        If barra.Trim <> "" Then indirizzoFormattato &= "\" & barra.Trim
        If scala.Trim <> "" Then indirizzoFormattato &= " Sc." & scala.Trim
        If piano.Trim <> "" Then indirizzoFormattato &= " P." & piano.Trim
        If interno.Trim <> "" Then indirizzoFormattato &= " I." & interno.Trim

        Return indirizzoFormattato
    End Function
#Region "RICERCHE PER ADD_ANAGRAFE_FAM_ALT"
    ''' <summary>
    ''' ricerca i residenti in base a diversi param di ingresso.
    ''' </summary>
    ''' <param name="campi">i campi di uscita. quelli che ti servono, separati per una virgola e seguiti dal nome tabella, es. ENT_AnagrafeResidenti.ANA_NUM_CIVICO</param>
    ''' <param name="ordinamento">i campi di ordinamento, separati da virgola, es. ENT_AnagrafeResidenti.ANA_COD_FIS </param>
    ''' <param name="F_AnnoAnagrafica">filtro sull'anno di anagrafica</param>
    Public Shared Function RicercaResidenti(ByVal campi As String, ByVal ordinamento As String, _
     Optional ByVal F_AnnoAnagrafica As String = "", Optional ByVal F_CodiceFiscale As String = "", Optional ByVal F_StatoCivile As String = "", Optional ByVal F_CodiceFamiglia As String = "")

        ' Declared without a return type, so the DataTable stored in risultato is returned as
        ' Object.
        Dim dtLocale As New DataTable
        Dim risultato As Object
        Dim sqlQuery As String = String.Empty


        'verifica la validita dei parametri d'ingresso
        If String.IsNullOrWhiteSpace(campi.Trim) Then
            campi = "*"
        End If


        Try

            'Imposta la query
            sqlQuery = " SELECT " & campi
            sqlQuery &= " FROM  ENT_AnagrafeResidenti "
            ' WHERE 1=1 lets every optional filter below be appended in the same way with AND.
            sqlQuery &= " WHERE 1=1 "

            ' Year and family filters are applied only when the value parses with Fn.isLong. A
            ' non-numeric value is dropped silently, which widens the result instead of failing.
            If Not String.IsNullOrWhiteSpace(F_AnnoAnagrafica.Trim) AndAlso Fn.isLong(F_AnnoAnagrafica.Trim, False) Then
                sqlQuery &= " AND ANA_ANNO_ANAGRAFICA = " & DB.fNum(F_AnnoAnagrafica.Trim)
            End If

            ' Fiscal code and civil status are exact matches on the trimmed value.
            If Not String.IsNullOrWhiteSpace(F_CodiceFiscale.Trim) Then
                sqlQuery &= " AND ANA_COD_FIS = " & DB.fStr(F_CodiceFiscale.Trim)
            End If

            If Not String.IsNullOrWhiteSpace(F_StatoCivile.Trim) Then
                sqlQuery &= " AND ANA_DES_STATO_CIV = " & DB.fStr(F_StatoCivile.Trim)
            End If

            If Not String.IsNullOrWhiteSpace(F_CodiceFamiglia.Trim) AndAlso Fn.isLong(F_CodiceFamiglia.Trim, False) Then
                sqlQuery &= " AND ANA_NUM_FAM = " & DB.fNum(F_CodiceFamiglia.Trim)
            End If

            ' The default order keeps each fiscal code's rows together, most recent year first.
            If String.IsNullOrWhiteSpace(ordinamento.Trim) Then
                ordinamento = "ANA_COD_FIS ASC, ANA_ANNO_ANAGRAFICA DESC"
            End If
            sqlQuery &= " ORDER BY " & ordinamento

            'Esegue la query
            DB.ExecQry(sqlQuery, dtLocale, Nothing, Nothing)

            risultato = dtLocale

        Catch ex As Exception
            ' The rethrown message starts with the class and method name, so callers can tell
            ' which lookup failed.
            Throw New Exception("AnagrafeResidentiFilesAnnuali.RicercaResidenti() - Impossibile ricercare i residenti. " & ex.Message)
        End Try

        'restituisce il recordset di codici fiscali
        Return risultato
    End Function
#End Region

    ''' <summary>
    ''' ritorna un recordset contenente il codice fiscale con accanto le prime anagrafiche che hanno quel codice fiscale
    ''' </summary>
    ''' <param name="filtroCodiceFiscale">filtro sul codice fiscale, puo essere vuoto</param>
    ''' <param name="filtroAnno">filtro sull'anno, puo essere vuoto</param>
    ''' <returns>restituisce un recordset di anagrafe</returns>
    Public Shared Function RicercaCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)
        ' Declared without a return type (returns Object). The comuni join compares DB.Mid of the
        ' fiscal code from position 12 for 4 characters with codice_catastale, and exposes the
        ' matched comune as ANA_DES_COM_NAS.
        Dim qry As String
        Dim dt As DataTable = Nothing
        Dim findComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)

        ' Birth and death dates come back through DB.fDateR under the FANA_ names, so callers read
        ' FANA_DATA_NAS and FANA_DATA_MOR rather than the raw columns.
        qry = "  SELECT ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME," & findComune & ".comune AS ANA_DES_COM_NAS," & _
                    DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR,ANA_INDIRIZZO,ANA_NUM_CIVICO,ANA_NUM_COMP_FAM,ANA_NUM_FAM "
        qry &= " FROM ENT_AnagrafeResidenti " & _
                    "             LEFT JOIN " & findComune & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & findComune & ".codice_catastale "
        qry &= " WHERE 1=1 "
        ' The code filter is wrapped in "%" on both sides, so a partial code matches anywhere in
        ' ANA_COD_FIS. Blank filters add nothing, so with both blank every row of every year comes
        ' back.
        If filtroCodiceFiscale.Trim <> "" Then qry &= " And ENT_AnagrafeResidenti.ANA_COD_FIS Like " & DB.fStr("%" & filtroCodiceFiscale & "%")
        If filtroAnno.Trim <> "" Then qry &= " And ENT_AnagrafeResidenti.ANA_ANNO_ANAGRAFICA = " & DB.fNum(filtroAnno)
        ' Sorted by year first, so one person's rows from different years are not adjacent.
        qry &= " ORDER BY ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME "

        DB.ExecQry(qry, dt, Nothing, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Same join, filters and order as RicercaCodiceFiscale, but with an extra empty first column T
    ''' and with the address columns placed before the comune. Callers that rely on column positions
    ''' need this variant's order.
    ''' </summary>
    Public Shared Function RicercaIncrociataCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)
        Dim qry As String
        Dim dt As DataTable = Nothing
        Dim findComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)

        qry = "  SELECT '' as T, ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME,ANA_INDIRIZZO,ANA_NUM_CIVICO," & findComune & ".comune AS ANA_DES_COM_NAS," & _
                    DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR,ANA_NUM_COMP_FAM,ANA_NUM_FAM "
        qry &= " FROM ENT_AnagrafeResidenti " & _
                    "             LEFT JOIN " & findComune & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & findComune & ".codice_catastale "
        qry &= " WHERE 1=1 "
        If filtroCodiceFiscale.Trim <> "" Then qry &= " AND ENT_AnagrafeResidenti.ANA_COD_FIS LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
        If filtroAnno.Trim <> "" Then qry &= " AND ENT_AnagrafeResidenti.ANA_ANNO_ANAGRAFICA = " & DB.fNum(filtroAnno)
        qry &= " ORDER BY ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME "

        DB.ExecQry(qry, dt, Nothing, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Ricerca le anagrafiche da importare in incrocio anagrafe
    ''' </summary>
    ''' <param name="CFPiva">Codice Fiscale</param>
    ''' <param name="CognDenom">Cognome/Denominazione</param>
    ''' <param name="indirizzo">Indirizzo</param>
    ''' <param name="sez">Sezione</param>
    ''' <param name="fog">Foglio</param>
    ''' <param name="num">Numero</param>
    ''' <param name="denomin">Denominatore</param>
    ''' <param name="subAlt">Subalterno</param>
    ''' <returns> Un datatable con le anagrafiche da importare in incrocio anagrafe</returns>
    Public Function RicercaIncrociata(CFPiva As String, CognDenom As String, indirizzo As String, sez As String _
                           , fog As String, num As String, denomin As String, subAlt As String) As DataTable
        ' Builds rows in a cross-matching layout: empty cadastral columns, 0 for every other
        ' source counter, and NumeroAnagrafe as COUNT(*). Grouping by fiscal code, names, address
        ' and civic number gives one row per distinct combination across years, so a person at the
        ' same address in three yearly loads yields one row with NumeroAnagrafe 3.
        Dim qry As String
        Dim dt As DataTable = Nothing

        Dim findComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)

        qry = " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno," & _
            "ANA_COD_FIS" & " AS CFPIVA," & _
            DB.Concat("ANA_COGNOME", "' '", "ANA_NOME") & " AS Denominazione ," & _
            DB.Concat("ANA_INDIRIZZO", "' '", "ANA_NUM_CIVICO") & " AS IndirizzoIncrocio,"
        qry &= "   0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo,COUNT(*) AS NumeroAnagrafe,0 AS NumeroCatasto  "
        qry &= " FROM ENT_AnagrafeResidenti " & _
                  "             LEFT JOIN " & findComune & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & findComune & ".codice_catastale "
        qry &= " WHERE 1=1 "
        If CFPiva.Trim <> "" Then qry &= " AND ENT_AnagrafeResidenti.ANA_COD_FIS LIKE " & DB.fStr("%" & CFPiva & "%")
        ' Name and address filters are substring LIKEs. The name is matched against surname, a
        ' space, then name, so the filter text must put the surname first to span both parts.
        If CognDenom.Trim <> "" Then qry &= " AND " & DB.Concat("ANA_COGNOME", "' '", "ANA_NOME") & " LIKE " & DB.fStr("%" & CognDenom & "%")
        If indirizzo.Trim <> "" Then qry &= " AND ANA_INDIRIZZO LIKE " & DB.fStr("%" & indirizzo & "%")

        ' The cadastral columns are selected as empty strings, so any non-blank section, sheet,
        ' number, denominator or sub-unit filter adds 1=0 and the result is empty.
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or denomin.Trim <> "" Or subAlt.Trim.Trim <> "" Then qry &= " AND 1=0 "

        qry &= " GROUP BY ANA_COD_FIS,ANA_COGNOME,ANA_NOME,ANA_INDIRIZZO,ANA_NUM_CIVICO "

        DB.ExecQry(qry, dt, Nothing, Nothing)
        Return dt
    End Function
    ''' <summary>
    ''' Ricerca il nucleo su anagrafe partendo dalla famiglia
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da recuperare</param>
    ''' <param name="colonneOrdinamnento">Elenco delle colonne di ordinamento</param>
    ''' <param name="numFamiglia">Numero della famiglia </param>
    ''' <param name="anno">Anno di anagrafica</param>
    ''' <param name="filtroCf">Filtro sul codice fiscale</param>
    ''' <param name="ultimoNucleo">Se True restituisce solo il nucleo piu' recente della persona cercata</param>
    ''' <param name="calcolaConConiuge">Se il filtro include anche il coniuge</param>
    ''' <param name="numeroNuclei">Il valore, se passato, verrà incrementto col numero dei nuclei famigliari trovati</param>
    ''' <returns>Restituisce il nucleo dopo la ricerca</returns>
    Public Shared Function RicercaNucleoFamiliare(ByVal colonneElenco As String, ByVal colonneOrdinamnento As String, ByVal numFamiglia As String, ByVal anno As String, ByVal filtroCf As String, Optional ByVal ultimoNucleo As Boolean = False, Optional ByVal calcolaConConiuge As Boolean = False, Optional ByRef numeroNuclei As Integer = 0) As DataTable
        ' The SELECT list is colonneElenco as given, so the post-processing below runs only when
        ' the needed column names appear in that text.
        Dim qry As String
        Dim dt As DataTable = Nothing

        Try
            Dim findComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Gallarex)
            qry = "  SELECT " & colonneElenco
            ' Both joins are LEFT, so residents with no matching comune or no matching entry in
            ' ENT_AnagrafeRelazioniParentela on ANA_COD_RELAZ_PAR are kept.
            qry &= " FROM (ENT_AnagrafeResidenti " & _
                        "             LEFT JOIN " & findComune & " ON  " & DB.Mid("ENT_AnagrafeResidenti.ANA_COD_FIS", 12, 4) & "=" & findComune & ".codice_catastale) " & _
                        "             LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR"
            qry &= " WHERE 1=1 "
            If numFamiglia.Trim <> "" Then qry &= "        AND ENT_AnagrafeResidenti.ANA_NUM_FAM= " & DB.fNum(numFamiglia)
            If anno.Trim <> "" Then qry &= "        AND ENT_AnagrafeResidenti.ANA_ANNO_ANAGRAFICA= " & DB.fNum(anno)
            ' With calcolaConConiuge and a fiscal code, the result holds every member of each
            ' family containing the person in that year, plus each listed spouse's own row. Spouse
            ' codes on those families' members, with blanks turned into NULL and dropped, are
            ' looked up in the same year. An outer row matches when its family number followed by
            ' its code equals such a spouse's pair. Example: the person is in family 10 and spouse
            ' S is in family 20; the pair "20S" adds S's row only.
            If calcolaConConiuge AndAlso filtroCf.Trim <> "" Then

                ' надо искать семьи и если cf есть в семье а cf  не  то подгружать coniuge
                qry &= " AND (ENT_AnagrafeResidenti.ANA_NUM_FAM IN (SELECT ar.ANA_NUM_FAM FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=" & DB.fStr(filtroCf) & " AND ar.ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno) & " ) "
                qry &= "    OR ( "
                ' cast(... as varchar) joined with + is SQL Server string concatenation. The
                ' combined family-plus-code string works as one key, so a single IN compares both
                ' values at once.
                qry &= "        (cast(ENT_AnagrafeResidenti.ANA_NUM_FAM as varchar) + ENT_AnagrafeResidenti.ANA_COD_FIS) IN  "
                qry &= "                (SELECT cast(ar.ANA_NUM_FAM as varchar) +  ar.ANA_COD_FIS  "
                qry &= "                  FROM ENT_AnagrafeResidenti ar  "
                qry &= "                 WHERE ar.ANA_COD_FIS IS NOT NULL  "
                qry &= "                   AND ar.ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
                qry &= "                   AND ar.ANA_COD_FIS IN  "
                qry &= "                        (select case when ltrim(rtrim(ANA_COD_FIS_CONIUGE)) = '' THEN NULL ELSE ANA_COD_FIS_CONIUGE END  "
                qry &= "                           from ENT_AnagrafeResidenti  "
                qry &= "                          where ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
                qry &= "                            and case when ltrim(rtrim(ANA_COD_FIS_CONIUGE)) = '' THEN NULL ELSE ANA_COD_FIS_CONIUGE END IS NOT NULL "
                qry &= "                            AND ana_num_fam IN  "
                qry &= "                                (SELECT ar.ANA_NUM_FAM  "
                qry &= "                                   FROM ENT_AnagrafeResidenti ar  "
                qry &= "                                  WHERE ar.ANA_COD_FIS=" & DB.fStr(filtroCf)
                qry &= "                                    AND ar.ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
                qry &= "                                )  "
                qry &= "                        )  "
                qry &= "                )  "
                qry &= "        )  "
                qry &= "    ) "


            ElseIf filtroCf.Trim <> "" Then
                ' Without the spouse option, the code filter keeps all members of every family the
                ' person belongs to in that year.
                qry &= " AND ENT_AnagrafeResidenti.ANA_NUM_FAM IN (SELECT ar.ANA_NUM_FAM FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=" & DB.fStr(filtroCf) & " AND ar.ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno) & ")"
            End If

            ' No ORDER BY is added when colonneOrdinamnento is blank, and the resulting row order
            ' decides which open-family row is taken below.
            If colonneOrdinamnento.Trim <> "" Then qry &= " ORDER BY  " & colonneOrdinamnento

            DB.ExecQry(qry, dt, Nothing, Nothing)

            ' The reduction to one family runs only when every condition holds. The column checks
            ' are substring tests on colonneElenco, so qualified names such as
            ' ENT_AnagrafeResidenti.ANA_COD_FIS also pass. And evaluates every operand.
            If ultimoNucleo And dt.Rows.Count > 0 And filtroCf <> "" And colonneElenco.Contains("ANA_COD_FIS") And colonneElenco.Contains("DATA_USCITA_FAMIGLIA") And colonneElenco.Contains("ANA_NUM_FAM") Then
                'determina la famiglia piu recente nella quale la persona trovata e lo stesso lascia nucleo con lui anche il coniuge
                Dim numFam As String = String.Empty
                ' Only rows whose stored code equals the upper-cased filter, without trailing spaces, are considered.
                Dim filtroLinq1 = From x As DataRow In dt Where x.Field(Of String)("ANA_COD_FIS") = filtroCf.TrimEnd.ToUpper
                ' A row without an exit date means the person is still in that family. Such a row
                ' wins over any exited one, and among several the first in result order is taken.
                Dim primaLinq = From y As DataRow In filtroLinq1 Where Not y.Field(Of DateTime?)("DATA_USCITA_FAMIGLIA").HasValue Select y

                Dim primaFam As DataRow = primaLinq.FirstOrDefault

                If primaFam IsNot Nothing Then

                    numFam = primaFam.Item("ANA_NUM_FAM").ToString

                Else
                    ' Reached only when every matching row has an exit date, so Field(Of DateTime)
                    ' finds a value on each, and the latest exit wins. If no row equals the
                    ' upper-cased code, FirstOrDefault returns Nothing and the next line throws,
                    ' which the outer catch wraps.
                    Dim uscitaRecenteFamLinq = From y As DataRow In filtroLinq1 Order By y.Field(Of DateTime)("DATA_USCITA_FAMIGLIA") Descending Select y

                    Dim uscitaRecenteFam As DataRow = uscitaRecenteFamLinq.FirstOrDefault
                    numFam = uscitaRecenteFam.Item("ANA_NUM_FAM").ToString
                End If

                ' With calcolaConConiuge the family is chosen but the table is left unfiltered, so
                ' spouse rows from another family stay. Otherwise only rows of numFam remain: a
                ' person now in family 20 after leaving family 10 keeps just family 20's rows.
                If calcolaConConiuge = False Then
                    dt.DefaultView.RowFilter = "ANA_NUM_FAM=" & numFam
                    ' ToTable copies the filtered view into a new table, so the returned table
                    ' holds only those rows and its own DefaultView carries no filter.
                    dt = dt.DefaultView.ToTable
                End If
            End If

            'determina il numero di nuclei ritornati se il campo è richiesto
            If colonneElenco.Contains("ANA_NUM_FAM") Then
                ' numeroNuclei is set to the number of distinct family numbers in the final table
                ' (ToTable with distinct True): 1 after the reduction above, or 2 when a spouse's
                ' family is included. It keeps the caller's value when ANA_NUM_FAM is not
                ' requested.
                numeroNuclei = dt.DefaultView.ToTable(True, "ANA_NUM_FAM").Rows.Count
            End If
        Catch ex As Exception
            ' Any failure, including the Nothing row from the exit-date branch, is rethrown with
            ' the method-name prefix.
            Throw New Exception("AnagrafeResidentiFilesAnnuali.RicercaNucleoFamiliare() - Impossibile ricercare i nuclei. " & ex.Message)
        End Try


        Return dt
    End Function

    ''' <summary>
    ''' Ricerca i dati da importare nella tabella di bonifica
    ''' </summary>
    ''' <param name="colonneElenco">Elenco delle colonne da recuperare</param>
    ''' <param name="colonneOrdinamento">Elenco delle colonne di ordinamento</param>
    ''' <param name="codiceFiscale">Filtro sul codice fiscale</param>
    ''' <param name="denominazione">Filtro sulla denominazione</param>
    ''' <param name="indirizzo">Filtro sull'indirizzo</param>
    ''' <param name="civico">Filtro sul civico</param>
    ''' <param name="dataNascita">Filtro sulla data di nascita</param>
    ''' <param name="numeroFamiglia">Filtro sul numero della famiglia</param>
    ''' <returns>Restituisce i dati dopo la ricerca</returns>
    Public Function RicercaPerBonificaUtenzeAcqua(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal codiceFiscale As String, ByVal denominazione As String, ByVal indirizzo As String, ByVal civico As String, ByVal dataNascita As String, ByVal numeroFamiglia As String) As DataTable
        Dim qry As String
        Dim dt As DataTable = Nothing

        qry = "  SELECT " & colonneElenco
        qry &= " FROM ENT_AnagrafeResidenti"
        ' INNER JOIN on ENT_ANA_COD_RELAZ_PAR, so residents whose ANA_COD_RELAZ_PAR has no match
        ' there are excluded, unlike the LEFT JOIN in RicercaNucleoFamiliare.
        qry &= "    INNER JOIN ENT_ANA_COD_RELAZ_PAR ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR = ENT_ANA_COD_RELAZ_PAR.idANA_COD_RELAZ_PAR"
        qry &= " WHERE 1=1"

        If codiceFiscale.Trim <> "" Then qry &= " AND ANA_COD_FIS = " & DB.fStr(codiceFiscale)
        ' Name and address words go through DB.fTutteLeParoleInLike. The name expression uses +
        ' concatenation with the surname first.
        If denominazione.Trim <> "" Then qry &= " AND " & DB.fTutteLeParoleInLike(denominazione, "ANA_COGNOME + ' ' + ANA_NOME")
        If indirizzo.Trim <> "" Then qry &= " AND " & DB.fTutteLeParoleInLike(indirizzo, "ANA_INDIRIZZO")
        ' Civic number, birth date and family number are applied only when they parse (Fn.isLong,
        ' or Fn.IsDate with FormatoData.Completo); any other value is dropped silently. The civic
        ' number must parse as a long but is compared through DB.fStr.
        If Fn.isLong(civico, False) Then qry &= " AND ANA_NUM_CIVICO = " & DB.fStr(civico)
        If Fn.IsDate(dataNascita, Fn.FormatoData.Completo) Then qry &= " AND ANA_DATA_NAS = " & DB.fDateCmp(dataNascita)
        If Fn.isLong(numeroFamiglia, False) Then qry &= " AND ANA_NUM_FAM = " & DB.fNum(numeroFamiglia)

        If colonneOrdinamento.Trim <> "" Then qry &= " ORDER BY " & colonneOrdinamento
        DB.ExecQry(qry, dt, Nothing, Nothing)
        Return dt
    End Function
#End Region

#Region "ANNO DI ANAGRAFICA"
    ''' <summary>
    ''' Anni in cui esistono delle anagrafiche
    ''' </summary>
    Public Shared Property AnniAnagraficaDisponibili As List(Of Integer)
        Get
            Return mAnniAnagraficaDisponibili
        End Get
        Set(value As List(Of Integer))
            ' The setter replaces the shared list. OttieniAnnoAnagrafica assumes element 0 is the
            ' oldest year, which holds for the ascending list that InizializzaAnniAnagrafica
            ' builds.
            mAnniAnagraficaDisponibili = value
        End Set
    End Property
    ''' <summary>
    ''' Inizializza la proprieta' AnniAnagraficaDisponibili leggendo dal database
    ''' </summary>
    Public Shared Sub InizializzaAnniAnagrafica()
        Dim dtAnni As DataTable = Nothing

        ' DISTINCT with ORDER BY returns each loaded year once in ascending order, which makes
        ' element 0 the oldest year.
        DB.ExecQry("SELECT DISTINCT ANA_ANNO_ANAGRAFICA FROM ENT_AnagrafeResidenti ORDER BY ANA_ANNO_ANAGRAFICA", dtAnni, Nothing, Nothing)

        ' Replaces the shared list. Nothing in this class refreshes it after an import or
        ' EliminaFlusso, so it must be called again for the list to reflect the table.
        AnniAnagraficaDisponibili = Fn.DatatableToList(Of Integer)(dtAnni, "ANA_ANNO_ANAGRAFICA")
    End Sub
    ''' <summary>
    ''' Confronta un anno in ingresso con l'anno di anagrafica piu' vecchio e restituisce la piu' vecchia tra le due
    ''' </summary>
    ''' <param name="annoAnalizzare">anno da analizzare</param>
    Public Shared Function OttieniAnnoAnagrafica(ByVal annoAnalizzare As String) As Integer
        Dim ris As Integer

        ' Returns the later of the input and the oldest loaded year. With years 2015, 2016 and
        ' 2018, "2012" gives 2015 and "2017" gives 2017, since the input is not checked against
        ' the list. The list must be loaded and non-empty, or indexing element 0 throws.
        If Fn.cnInt(annoAnalizzare) < AnniAnagraficaDisponibili(0) Then ris = AnniAnagraficaDisponibili(0) Else ris = CInt(annoAnalizzare)

        Return ris
    End Function
#End Region
End Class
