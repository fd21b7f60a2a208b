Imports System.IO
Imports System.Data.Common

''' <summary>
''' An instance carries the import state: the layout arrays, the file path, the line count and the
''' duplicate flags. It raises NumeroRigaCambiato while ImportaDati runs. The query builders and
''' detail readers are Shared and need no instance. RicercaIncrociata is declared on the instance
''' but reads none of its fields, so it works on any instance.
''' </summary>
Public Class Locazioni

  ''' <summary>
  ''' Layout of the file's first line. In each InfoFieldV1, Nome doubles as the target column name,
  ''' TipoDato picks the FormattaCampo branch, InizioCampo goes straight to String.Substring as a
  ''' zero-based start, and Lunghezza is the slice length. Each InizializzaVettore call overwrites
  ''' the testata, A, B and coda arrays, so whichever initializer ran last decides how lines are
  ''' cut. CaricaFile and ImportaDati therefore call one themselves before slicing anything.
  ''' </summary>
  Private VettTestata() As InfoFieldV1
  'UFFICIO
  'ANNO
  'SERIE
  'NUMERO
  'DATAREGISTRAZIONE
  'DATASTIPULA
  'CODICEOGGETTO
  'IMPORTOCANONE  buttare via gli ultimi 2 numeri
  'VALUTA
  'TIPOCANONE
  'DATAINIZIO
  'DATAFINE
  'COMUNE
  'INDIRIZZO
  Private VettDettA() As InfoFieldV1
  'UFFICIO
  'ANNO
  'SERIE
  'NUMERO
  'PROGRESSIVOSOGGETTO
  'TIPOSOGGETTO
  'CODICEFISCALE
  'SESSO
  'CITTANASCITA
  'PROVINCIANASCITA
  'DATANASCITA
  'CITTARESIDENZA
  'PROVINCIARESIDENZA
  'INDIRIZZORESIDENZA
  'CIVICO
  'DATASUBENTRO
  'DATACESSIONE
  Private VettDettB() As InfoFieldV1

  ''' <summary>
  ''' Layout of lines whose first character is I. Only the two identificativi initializers fill it;
  ''' the other initializers leave whatever an earlier call stored. ImportaDati reads it only when
  ''' it meets such a line.
  ''' </summary>
  Private VettDettI() As InfoFieldV1
  'NUMERORECORD
  Private VettCoda() As InfoFieldV1

  ''' <summary>
  ''' Path that CaricaFile stores and ImportaDati opens again. CaricaFile must therefore run on the
  ''' same instance before ImportaDati, or ImportaDati opens an empty path.
  ''' </summary>
  Private mNomeFile As String = ""
  ''' <summary>
  ''' Total line count found by CaricaFile. ImportaDati treats the line at index NumeroRighe-1 as
  ''' the tail. Example: in a 250-line file, index 0 is the head, index 249 is the tail, and indexes
  ''' 1-248 are detail lines.
  ''' </summary>
  Private mNumeroRighe As Integer
  ''' <summary>
  ''' Set to True by CaricaFile when locazioniimport already holds a row whose head and tail columns
  ''' equal this file's values; set to False otherwise.
  ''' </summary>
  Private mFlussoImportato As Boolean
  ''' <summary>
  ''' Cleared at the start of every CaricaFile call and set to True only in its Catch, so it
  ''' reflects the last call alone.
  ''' </summary>
  Private mFlussoNonImportabile As Boolean
  ''' <summary>
  ''' IDImport of the first matching earlier import, or an empty string when nothing matched. It
  ''' stays unset until CaricaFile reaches the query.
  ''' </summary>
  Private mIDFlussoImportato As String


  ''' <summary>
  ''' Fills the layouts for TipoImport.ContrattiTelematici. The head is Intestazione at offsets
  ''' 1-140 and DataFile at 141-150. A lines hold 14 fields ending with Indirizzo at 79-118. B lines
  ''' hold 17 fields ending with DataCessione at 162-171. The tail count sits at 156-160. Fields
  ''' follow one another without gaps (Ufficio 1-3, Anno 4-7, Serie 8-9, Numero 10-15), and offset 0
  ''' is left for the record letter that ImportaDati switches on. A line shorter than a field's end
  ''' makes Substring throw in the caller, which logs the error.
  ''' </summary>
  Public Sub InizializzaVettoreImportContrattiTelematici()

    'VETTORE DEL RECORD DI TESTA
    ReDim VettTestata(1)
    ' The head slice starts at offset 1, so the first character of the head line is never read.
    ' The head line must be at least 151 characters long for DataFile to fit.
    VettTestata(0) = New InfoFieldV1
    With VettTestata(0)
      .Nome = "Intestazione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 140
    End With
    VettTestata(1) = New InfoFieldV1
    With VettTestata(1)
      .Nome = "DataFile"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 141
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO A
    ReDim VettDettA(13)
    ' Ufficio, Anno, Serie and Numero recur at the same offsets in every A and B layout of this
    ' type. Together they form the key that the variation joins and the duplicate filter match on.
    VettDettA(0) = New InfoFieldV1
    With VettDettA(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettA(1) = New InfoFieldV1
    With VettDettA(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettA(2) = New InfoFieldV1
    With VettDettA(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettA(3) = New InfoFieldV1
    With VettDettA(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    ' DataAAAAMMGG slices are ten characters long. FormattaCampo reads the year from positions
    ' 0-3, the month from 5-6 and the day from 8-9 of the slice, and skips positions 4 and 7. An
    ' all-blank slice becomes NULL.
    VettDettA(4) = New InfoFieldV1
    With VettDettA(4)
      .Nome = "DataRegistrazione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 16
      .Lunghezza = 10
    End With
    VettDettA(5) = New InfoFieldV1
    With VettDettA(5)
      .Nome = "DataStipula"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 26
      .Lunghezza = 10
    End With
    ' AlfanumericoSenzaZeri drops leading zeros before quoting. A slice of "05" is therefore
    ' stored as "5", and the search filter on CodiceOggetto compares against that shorter form.
    VettDettA(6) = New InfoFieldV1
    With VettDettA(6)
      .Nome = "CodiceOggetto"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 36
      .Lunghezza = 2
    End With
    ' Fifteen digits with no decimal point. The Numerico branch strips the leading zeros, so
    ' "000000000012345" is stored as 12345. AttiLocazioneDettaglio and
    ' LocazioneTelematicaDettaglio divide it by 100.00 and show 123.45, while
    ' SoggettoDettaglioContrattoLocazioneTelematico inserts a point before the last two digits.
    VettDettA(7) = New InfoFieldV1
    With VettDettA(7)
      .Nome = "ImportoCanone"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 38
      .Lunghezza = 15
    End With
    VettDettA(8) = New InfoFieldV1
    With VettDettA(8)
      .Nome = "Valuta"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 53
      .Lunghezza = 1
    End With
    VettDettA(9) = New InfoFieldV1
    With VettDettA(9)
      .Nome = "TipoCanone"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 54
      .Lunghezza = 1
    End With
    ' DataInizio and DataFine bound the contract period. A blank slice is written as NULL rather
    ' than rejected, so open-ended contracts import without an error.
    VettDettA(10) = New InfoFieldV1
    With VettDettA(10)
      .Nome = "DataInizio"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 55
      .Lunghezza = 10
    End With
    VettDettA(11) = New InfoFieldV1
    With VettDettA(11)
      .Nome = "DataFine"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 65
      .Lunghezza = 10
    End With
    ' Comune is a four-character code. The search and detail queries join it to
    ' comuni.codice_catastale, so the code must be stored exactly as it appears in that table.
    VettDettA(12) = New InfoFieldV1
    With VettDettA(12)
      .Nome = "Comune"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 75
      .Lunghezza = 4
    End With
    VettDettA(13) = New InfoFieldV1
    With VettDettA(13)
      .Nome = "Indirizzo"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 79
      .Lunghezza = 40
    End With


    'VETTORE DEL RECORD DI TIPO B
    ReDim VettDettB(16)
    ' The B layout repeats the contract key at 1-15, then ProgressivoSoggetto at 16-18 and the
    ' one-character TipoSoggetto at 19. The queries join TipoSoggetto to the CodiceSoggetto column
    ' of locazionitipisoggetti.
    VettDettB(0) = New InfoFieldV1
    With VettDettB(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettB(1) = New InfoFieldV1
    With VettDettB(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettB(2) = New InfoFieldV1
    With VettDettB(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettB(3) = New InfoFieldV1
    With VettDettB(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettB(4) = New InfoFieldV1
    With VettDettB(4)
      .Nome = "ProgressivoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettB(5) = New InfoFieldV1
    With VettDettB(5)
      .Nome = "TipoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 19
      .Lunghezza = 1
    End With
    ' CodiceFiscale is trimmed and stored as text. The searches match it with LIKE, the duplicate
    ' filter with equality, and SoggettoStampaDettaglio compares it without regard to case.
    VettDettB(6) = New InfoFieldV1
    With VettDettB(6)
      .Nome = "CodiceFiscale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 20
      .Lunghezza = 16
    End With
    VettDettB(7) = New InfoFieldV1
    With VettDettB(7)
      .Nome = "Sesso"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 36
      .Lunghezza = 1
    End With
    VettDettB(8) = New InfoFieldV1
    With VettDettB(8)
      .Nome = "CittaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 37
      .Lunghezza = 30
    End With
    VettDettB(9) = New InfoFieldV1
    With VettDettB(9)
      .Nome = "ProvinciaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 67
      .Lunghezza = 2
    End With
    VettDettB(10) = New InfoFieldV1
    With VettDettB(10)
      .Nome = "DataNascita"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 69
      .Lunghezza = 10
    End With
    VettDettB(11) = New InfoFieldV1
    With VettDettB(11)
      .Nome = "CittaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 79
      .Lunghezza = 30
    End With
    VettDettB(12) = New InfoFieldV1
    With VettDettB(12)
      .Nome = "ProvinciaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 109
      .Lunghezza = 2
    End With
    VettDettB(13) = New InfoFieldV1
    With VettDettB(13)
      .Nome = "IndirizzoResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 111
      .Lunghezza = 35
    End With
    VettDettB(14) = New InfoFieldV1
    With VettDettB(14)
      .Nome = "Civico"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 146
      .Lunghezza = 6
    End With
    VettDettB(15) = New InfoFieldV1
    With VettDettB(15)
      .Nome = "DataSubentro"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 152
      .Lunghezza = 10
    End With
    VettDettB(16) = New InfoFieldV1
    With VettDettB(16)
      .Nome = "DataCessione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 162
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI CODA
    ReDim VettCoda(0)
    ' The tail has one field, NumeroRecord, at offsets 156-160. The tail line must be at least 161
    ' characters long; a shorter last line makes CaricaFile fail and flag the file as not
    ' importable.
    VettCoda(0) = New InfoFieldV1
    With VettCoda(0)
      .Nome = "NumeroRecord"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 156
      .Lunghezza = 5
    End With

  End Sub

  ''' <summary>
  ''' Fills the layouts for TipoImport.VariazioniContrattiTelematici. The head and tail match
  ''' ContrattiTelematici. A lines carry only the contract key plus Comune at 16-19 and Indirizzo at
  ''' 20-59. B lines match ContrattiTelematici up to Civico, ending at 151, with no DataSubentro or
  ''' DataCessione. The search and detail queries join these rows back to the original contracts on
  ''' Anno, Serie and Numero, and in some queries also on Comune.
  ''' </summary>
  Public Sub InizializzaVettoreImportVariazioniContrattiTelematici()

    'VETTORE DEL RECORD DI TESTA
    ReDim VettTestata(1)
    VettTestata(0) = New InfoFieldV1
    With VettTestata(0)
      .Nome = "Intestazione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 140
    End With
    VettTestata(1) = New InfoFieldV1
    With VettTestata(1)
      .Nome = "DataFile"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 141
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO A
    ReDim VettDettA(5)
    VettDettA(0) = New InfoFieldV1
    With VettDettA(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettA(1) = New InfoFieldV1
    With VettDettA(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettA(2) = New InfoFieldV1
    With VettDettA(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettA(3) = New InfoFieldV1
    With VettDettA(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    ' Comune comes right after Numero here (16-19), whereas the ContrattiTelematici A line has it
    ' at 75-78. A variation A line therefore cannot be cut with the contract layout.
    VettDettA(4) = New InfoFieldV1
    With VettDettA(4)
      .Nome = "Comune"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 16
      .Lunghezza = 4
    End With
    VettDettA(5) = New InfoFieldV1
    With VettDettA(5)
      .Nome = "Indirizzo"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 20
      .Lunghezza = 40
    End With

    'VETTORE DEL RECORD DI TIPO B
    ReDim VettDettB(14)
    VettDettB(0) = New InfoFieldV1
    With VettDettB(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettB(1) = New InfoFieldV1
    With VettDettB(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettB(2) = New InfoFieldV1
    With VettDettB(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettB(3) = New InfoFieldV1
    With VettDettB(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettB(4) = New InfoFieldV1
    With VettDettB(4)
      .Nome = "ProgressivoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettB(5) = New InfoFieldV1
    With VettDettB(5)
      .Nome = "TipoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 19
      .Lunghezza = 1
    End With
    VettDettB(6) = New InfoFieldV1
    With VettDettB(6)
      .Nome = "CodiceFiscale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 20
      .Lunghezza = 16
    End With
    VettDettB(7) = New InfoFieldV1
    With VettDettB(7)
      .Nome = "Sesso"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 36
      .Lunghezza = 1
    End With
    VettDettB(8) = New InfoFieldV1
    With VettDettB(8)
      .Nome = "CittaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 37
      .Lunghezza = 30
    End With
    VettDettB(9) = New InfoFieldV1
    With VettDettB(9)
      .Nome = "ProvinciaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 67
      .Lunghezza = 2
    End With
    VettDettB(10) = New InfoFieldV1
    With VettDettB(10)
      .Nome = "DataNascita"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 69
      .Lunghezza = 10
    End With
    VettDettB(11) = New InfoFieldV1
    With VettDettB(11)
      .Nome = "CittaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 79
      .Lunghezza = 30
    End With
    VettDettB(12) = New InfoFieldV1
    With VettDettB(12)
      .Nome = "ProvinciaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 109
      .Lunghezza = 2
    End With
    VettDettB(13) = New InfoFieldV1
    With VettDettB(13)
      .Nome = "IndirizzoResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 111
      .Lunghezza = 35
    End With
    ' Civico at 146-151 is the last B field in this layout. The detail queries take Civico and the
    ' other residence fields from the variation row when one matches.
    VettDettB(14) = New InfoFieldV1
    With VettDettB(14)
      .Nome = "Civico"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 146
      .Lunghezza = 6
    End With

    'VETTORE DEL RECORD DI CODA
    ReDim VettCoda(0)
    ' The head is the same length as in ContrattiTelematici, so the tail count stays at 156-160.
    VettCoda(0) = New InfoFieldV1
    With VettCoda(0)
      .Nome = "NumeroRecord"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 156
      .Lunghezza = 5
    End With


  End Sub

  ''' <summary>
  ''' Fills the layouts for TipoImport.ContrattiLocazioneManuali. The head is shorter (Intestazione
  ''' at 1-79, DataFile at 80-89), which moves the tail count to 95-99. A lines add Sottonumero at
  ''' 16-18 and ProgressivoNegozio at 19-21 to the key, which pushes DataRegistrazione to 22. A
  ''' lines end with DataFine at 72-81, and B lines are a reduced set ending with DataCessione at
  ''' 52-61. ImportaDati writes to the contratti manuali tables. OttieniTipologicaTipoImport leaves
  ''' this type (3) out, and Ricerca has no part for it.
  ''' </summary>
  Public Sub InizializzaVettoreImportContrattiLocazioneManuali()

    'VETTORE DEL RECORD DI TESTA
    ReDim VettTestata(1)
    VettTestata(0) = New InfoFieldV1
    With VettTestata(0)
      .Nome = "Intestazione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 79
    End With
    VettTestata(1) = New InfoFieldV1
    With VettTestata(1)
      .Nome = "DataFile"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 80
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO A
    ReDim VettDettA(12)
    VettDettA(0) = New InfoFieldV1
    With VettDettA(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettA(1) = New InfoFieldV1
    With VettDettA(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettA(2) = New InfoFieldV1
    With VettDettA(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettA(3) = New InfoFieldV1
    With VettDettA(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    ' Sottonumero and ProgressivoNegozio widen the contract key. B rows carry them as well, at the
    ' same offsets.
    VettDettA(4) = New InfoFieldV1
    With VettDettA(4)
      .Nome = "Sottonumero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettA(5) = New InfoFieldV1
    With VettDettA(5)
      .Nome = "ProgressivoNegozio"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 19
      .Lunghezza = 3
    End With
    VettDettA(6) = New InfoFieldV1
    With VettDettA(6)
      .Nome = "DataRegistrazione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 22
      .Lunghezza = 10
    End With
    VettDettA(7) = New InfoFieldV1
    With VettDettA(7)
      .Nome = "DataStipula"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 32
      .Lunghezza = 10
    End With
    ' This A layout has a four-character CodiceNegozio and no CodiceOggetto.
    ' SqlAttiLocazioneManuali and AttiLocazioneDettaglio join the code to the atti manuali shop
    ' table when reading rows of the atti type.
    VettDettA(8) = New InfoFieldV1
    With VettDettA(8)
      .Nome = "CodiceNegozio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 42
      .Lunghezza = 4
    End With
    VettDettA(9) = New InfoFieldV1
    With VettDettA(9)
      .Nome = "ImportoCanone"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 46
      .Lunghezza = 15
    End With
    VettDettA(10) = New InfoFieldV1
    With VettDettA(10)
      .Nome = "Valuta"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 61
      .Lunghezza = 1
    End With
    VettDettA(11) = New InfoFieldV1
    With VettDettA(11)
      .Nome = "DataInizio"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 62
      .Lunghezza = 10
    End With
    VettDettA(12) = New InfoFieldV1
    With VettDettA(12)
      .Nome = "DataFine"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 72
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO B
    ReDim VettDettB(10)
    VettDettB(0) = New InfoFieldV1
    With VettDettB(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettB(1) = New InfoFieldV1
    With VettDettB(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettB(2) = New InfoFieldV1
    With VettDettB(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettB(3) = New InfoFieldV1
    With VettDettB(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettB(4) = New InfoFieldV1
    With VettDettB(4)
      .Nome = "SottoNumero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettB(5) = New InfoFieldV1
    With VettDettB(5)
      .Nome = "ProgressivoNegozio"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 19
      .Lunghezza = 3
    End With
    ' ProgressivoSoggetto moves to 22-24 here, six characters later than in ContrattiTelematici,
    ' because of the two key fields in front of it.
    VettDettB(6) = New InfoFieldV1
    With VettDettB(6)
      .Nome = "ProgressivoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 22
      .Lunghezza = 3
    End With
    VettDettB(7) = New InfoFieldV1
    With VettDettB(7)
      .Nome = "TipoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 25
      .Lunghezza = 1
    End With
    VettDettB(8) = New InfoFieldV1
    With VettDettB(8)
      .Nome = "CodiceFiscale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 26
      .Lunghezza = 16
    End With
    VettDettB(9) = New InfoFieldV1
    With VettDettB(9)
      .Nome = "DataSubentro"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 42
      .Lunghezza = 10
    End With
    VettDettB(10) = New InfoFieldV1
    With VettDettB(10)
      .Nome = "DataCessione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 52
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI CODA
    ReDim VettCoda(0)
    ' With the 89-character head, the tail count sits at 95-99. Both manual layouts use the same
    ' head and tail.
    VettCoda(0) = New InfoFieldV1
    With VettCoda(0)
      .Nome = "NumeroRecord"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 95
      .Lunghezza = 5
    End With

  End Sub

  ''' <summary>
  ''' Fills the layouts for TipoImport.AttiLocazioneManuali. The head, tail and B layouts are
  ''' identical to ContrattiLocazioneManuali. A lines stop after Valuta at offset 61, with no
  ''' DataInizio or DataFine. ImportaDati writes these rows into the atti manuali tables, which
  ''' SqlAttiLocazioneManuali, AttiLocazioneDettaglio and AttiLocazioneSoggetto read.
  ''' </summary>
  Public Sub InizializzaVettoreImportAttiLocazioneManuali()

    'VETTORE DEL RECORD DI TESTA
    ReDim VettTestata(1)
    VettTestata(0) = New InfoFieldV1
    With VettTestata(0)
      .Nome = "Intestazione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 79
    End With
    VettTestata(1) = New InfoFieldV1
    With VettTestata(1)
      .Nome = "DataFile"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 80
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO A
    ReDim VettDettA(10)
    VettDettA(0) = New InfoFieldV1
    With VettDettA(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettA(1) = New InfoFieldV1
    With VettDettA(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettA(2) = New InfoFieldV1
    With VettDettA(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettA(3) = New InfoFieldV1
    With VettDettA(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettA(4) = New InfoFieldV1
    With VettDettA(4)
      .Nome = "Sottonumero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettA(5) = New InfoFieldV1
    With VettDettA(5)
      .Nome = "ProgressivoNegozio"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 19
      .Lunghezza = 3
    End With
    VettDettA(6) = New InfoFieldV1
    With VettDettA(6)
      .Nome = "DataRegistrazione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 22
      .Lunghezza = 10
    End With
    VettDettA(7) = New InfoFieldV1
    With VettDettA(7)
      .Nome = "DataStipula"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 32
      .Lunghezza = 10
    End With
    VettDettA(8) = New InfoFieldV1
    With VettDettA(8)
      .Nome = "CodiceNegozio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 42
      .Lunghezza = 4
    End With
    ' ImportoCanone keeps the 15-digit Numerico form. AttiLocazioneDettaglio shows it divided by
    ' 100.00, so 12345 is displayed as 123.45.
    VettDettA(9) = New InfoFieldV1
    With VettDettA(9)
      .Nome = "ImportoCanone"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 46
      .Lunghezza = 15
    End With
    VettDettA(10) = New InfoFieldV1
    With VettDettA(10)
      .Nome = "Valuta"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 61
      .Lunghezza = 1
    End With

    'VETTORE DEL RECORD DI TIPO B
    ReDim VettDettB(10)
    VettDettB(0) = New InfoFieldV1
    With VettDettB(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettB(1) = New InfoFieldV1
    With VettDettB(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettB(2) = New InfoFieldV1
    With VettDettB(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettB(3) = New InfoFieldV1
    With VettDettB(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettB(4) = New InfoFieldV1
    With VettDettB(4)
      .Nome = "SottoNumero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettB(5) = New InfoFieldV1
    With VettDettB(5)
      .Nome = "ProgressivoNegozio"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 19
      .Lunghezza = 3
    End With
    VettDettB(6) = New InfoFieldV1
    With VettDettB(6)
      .Nome = "ProgressivoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 22
      .Lunghezza = 3
    End With
    VettDettB(7) = New InfoFieldV1
    With VettDettB(7)
      .Nome = "TipoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 25
      .Lunghezza = 1
    End With
    VettDettB(8) = New InfoFieldV1
    With VettDettB(8)
      .Nome = "CodiceFiscale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 26
      .Lunghezza = 16
    End With
    VettDettB(9) = New InfoFieldV1
    With VettDettB(9)
      .Nome = "DataSubentro"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 42
      .Lunghezza = 10
    End With
    VettDettB(10) = New InfoFieldV1
    With VettDettB(10)
      .Nome = "DataCessione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 52
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI CODA
    ReDim VettCoda(0)
    VettCoda(0) = New InfoFieldV1
    With VettCoda(0)
      .Nome = "NumeroRecord"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 95
      .Lunghezza = 5
    End With

  End Sub


  Public Sub InizializzaVettoreImportContrattiTelematiciConIdentificativi()

    'VETTORE DEL RECORD DI TESTA
    ReDim VettTestata(1)
    VettTestata(0) = New InfoFieldV1
    With VettTestata(0)
      .Nome = "Intestazione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 140
    End With
    VettTestata(1) = New InfoFieldV1
    With VettTestata(1)
      .Nome = "DataFile"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 141
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO I (nuovo)
    ReDim VettDettI(15)
    VettDettI(0) = New InfoFieldV1
    With VettDettI(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettI(1) = New InfoFieldV1
    With VettDettI(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettI(2) = New InfoFieldV1
    With VettDettI(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettI(3) = New InfoFieldV1
    With VettDettI(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettI(4) = New InfoFieldV1
    With VettDettI(4)
      .Nome = "Sottonumero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettI(5) = New InfoFieldV1
    With VettDettI(5)
      .Nome = "ProgressivoNegozio"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 19
      .Lunghezza = 3
    End With
    VettDettI(6) = New InfoFieldV1
    With VettDettI(6)
      .Nome = "ProgressivoImmobile"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 22
      .Lunghezza = 3
    End With
    VettDettI(7) = New InfoFieldV1
    With VettDettI(7)
      .Nome = "ImmobileViaAccatastamento"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 25
      .Lunghezza = 1
    End With
    VettDettI(8) = New InfoFieldV1
    With VettDettI(8)
      .Nome = "TipoCatasto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 26
      .Lunghezza = 1
    End With
    VettDettI(9) = New InfoFieldV1
    With VettDettI(9)
      .Nome = "FlagInteroPorzione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 27
      .Lunghezza = 1
    End With
    VettDettI(10) = New InfoFieldV1
    With VettDettI(10)
      .Nome = "CodiceCatastale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 28
      .Lunghezza = 4
    End With
    ' SezioneUrbana, Foglio, Particella and Subalterno lose their leading zeros in FormattaCampo,
    ' so "0012" is stored as "12". SqlLocazioniTelematicheConIdentificativi compares its Sez, Fog,
    ' Num and Sub filters to the stored columns by plain equality, so a filter must use the
    ' stripped form to match.
    VettDettI(11) = New InfoFieldV1
    With VettDettI(11)
      .Nome = "SezioneUrbana"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 32
      .Lunghezza = 3
    End With
    VettDettI(12) = New InfoFieldV1
    With VettDettI(12)
      .Nome = "Foglio"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 35
      .Lunghezza = 4
    End With
    VettDettI(13) = New InfoFieldV1
    With VettDettI(13)
      .Nome = "Particella"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 39
      .Lunghezza = 9
    End With
    VettDettI(14) = New InfoFieldV1
    With VettDettI(14)
      .Nome = "Subalterno"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 48
      .Lunghezza = 4
    End With
    VettDettI(15) = New InfoFieldV1
    With VettDettI(15)
      .Nome = "Indirizzo"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 52
      .Lunghezza = 40
    End With

    'VETTORE DEL RECORD DI TIPO A (nuovo)
    ReDim VettDettA(14)
    VettDettA(0) = New InfoFieldV1
    With VettDettA(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettA(1) = New InfoFieldV1
    With VettDettA(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettA(2) = New InfoFieldV1
    With VettDettA(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettA(3) = New InfoFieldV1
    With VettDettA(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettA(4) = New InfoFieldV1
    With VettDettA(4)
      .Nome = "Sottonumero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettA(5) = New InfoFieldV1
    With VettDettA(5)
      .Nome = "ProgressivoNegozio"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 19
      .Lunghezza = 3
    End With
    VettDettA(6) = New InfoFieldV1
    With VettDettA(6)
      .Nome = "DataRegistrazione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 22
      .Lunghezza = 10
    End With
    VettDettA(7) = New InfoFieldV1
    With VettDettA(7)
      .Nome = "DataStipula"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 32
      .Lunghezza = 10
    End With
    ' This A layout carries both CodiceOggetto and CodiceNegozio.
    ' SqlLocazioniTelematicheConIdentificativi can therefore filter on object code and on shop
    ' code, while the ContrattiTelematici query turns a shop filter into no rows.
    VettDettA(8) = New InfoFieldV1
    With VettDettA(8)
      .Nome = "CodiceOggetto"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 42
      .Lunghezza = 2
    End With
    VettDettA(9) = New InfoFieldV1
    With VettDettA(9)
      .Nome = "CodiceNegozio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 44
      .Lunghezza = 4
    End With
    VettDettA(10) = New InfoFieldV1
    With VettDettA(10)
      .Nome = "ImportoCanone"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 48
      .Lunghezza = 15
    End With
    VettDettA(11) = New InfoFieldV1
    With VettDettA(11)
      .Nome = "Valuta"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 63
      .Lunghezza = 1
    End With
    VettDettA(12) = New InfoFieldV1
    With VettDettA(12)
      .Nome = "TipoCanone"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 64
      .Lunghezza = 1
    End With
    VettDettA(13) = New InfoFieldV1
    With VettDettA(13)
      .Nome = "DataInizio"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 65
      .Lunghezza = 10
    End With
    VettDettA(14) = New InfoFieldV1
    With VettDettA(14)
      .Nome = "DataFine"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 75
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO B (nuovo)
    ReDim VettDettB(18)
    ' Slots 0-3 hold the short contract key at the same offsets as the other B layouts.
    VettDettB(0) = New InfoFieldV1
    With VettDettB(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettB(1) = New InfoFieldV1
    With VettDettB(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettB(2) = New InfoFieldV1
    With VettDettB(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettB(3) = New InfoFieldV1
    With VettDettB(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    ' Slots 17 and 18 hold Sottonumero and ProgressivoNegozio even though their offsets (16-21)
    ' come before slot 4's. ImportaDati pairs every Nome with the value cut from that same slot,
    ' so the array order only changes the column order in the INSERT, not which value lands in
    ' which column.
    VettDettB(17) = New InfoFieldV1
    With VettDettB(17)
      .Nome = "Sottonumero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettB(18) = New InfoFieldV1
    With VettDettB(18)
      .Nome = "ProgressivoNegozio"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 19
      .Lunghezza = 3
    End With
    VettDettB(4) = New InfoFieldV1
    With VettDettB(4)
      .Nome = "ProgressivoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 22
      .Lunghezza = 3
    End With
    VettDettB(5) = New InfoFieldV1
    With VettDettB(5)
      .Nome = "TipoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 25
      .Lunghezza = 1
    End With
    VettDettB(6) = New InfoFieldV1
    With VettDettB(6)
      .Nome = "CodiceFiscale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 26
      .Lunghezza = 16
    End With
    VettDettB(7) = New InfoFieldV1
    With VettDettB(7)
      .Nome = "Sesso"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 42
      .Lunghezza = 1
    End With
    VettDettB(8) = New InfoFieldV1
    With VettDettB(8)
      .Nome = "CittaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 43
      .Lunghezza = 30
    End With
    VettDettB(9) = New InfoFieldV1
    With VettDettB(9)
      .Nome = "ProvinciaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 73
      .Lunghezza = 2
    End With
    VettDettB(10) = New InfoFieldV1
    With VettDettB(10)
      .Nome = "DataNascita"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 75
      .Lunghezza = 10
    End With
    VettDettB(11) = New InfoFieldV1
    With VettDettB(11)
      .Nome = "CittaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 85
      .Lunghezza = 30
    End With
    VettDettB(12) = New InfoFieldV1
    With VettDettB(12)
      .Nome = "ProvinciaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 115
      .Lunghezza = 2
    End With
    VettDettB(13) = New InfoFieldV1
    With VettDettB(13)
      .Nome = "IndirizzoResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 117
      .Lunghezza = 35
    End With
    VettDettB(14) = New InfoFieldV1
    With VettDettB(14)
      .Nome = "Civico"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 152
      .Lunghezza = 6
    End With
    ' DataSubentro and DataCessione close the B line at 158-177. A B line of this type must be at
    ' least 178 characters long.
    VettDettB(15) = New InfoFieldV1
    With VettDettB(15)
      .Nome = "DataSubentro"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 158
      .Lunghezza = 10
    End With
    VettDettB(16) = New InfoFieldV1
    With VettDettB(16)
      .Nome = "DataCessione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 168
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI CODA
    ReDim VettCoda(0)
    ' The tail count stays at 156-160 because the head is unchanged from ContrattiTelematici.
    VettCoda(0) = New InfoFieldV1
    With VettCoda(0)
      .Nome = "NumeroRecord"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 156
      .Lunghezza = 5
    End With

  End Sub

  Public Sub InizializzaVettoreImportContrattiTelematiciConIdentificativi_PrimaVersione()

    'VETTORE DEL RECORD DI TESTA
    ReDim VettTestata(1)
    VettTestata(0) = New InfoFieldV1
    With VettTestata(0)
      .Nome = "Intestazione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 140
    End With
    VettTestata(1) = New InfoFieldV1
    With VettTestata(1)
      .Nome = "DataFile"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 141
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO I (nuovo)
    ReDim VettDettI(13)
    VettDettI(0) = New InfoFieldV1
    With VettDettI(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettI(1) = New InfoFieldV1
    With VettDettI(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettI(2) = New InfoFieldV1
    With VettDettI(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettI(3) = New InfoFieldV1
    With VettDettI(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettI(4) = New InfoFieldV1
    With VettDettI(4)
      .Nome = "ProgressivoImmobile"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettI(5) = New InfoFieldV1
    With VettDettI(5)
      .Nome = "ImmobileViaAccatastamento"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 19
      .Lunghezza = 1
    End With
    VettDettI(6) = New InfoFieldV1
    With VettDettI(6)
      .Nome = "TipoCatasto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 20
      .Lunghezza = 1
    End With
    VettDettI(7) = New InfoFieldV1
    With VettDettI(7)
      .Nome = "FlagInteroPorzione"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 21
      .Lunghezza = 1
    End With
    VettDettI(8) = New InfoFieldV1
    With VettDettI(8)
      .Nome = "CodiceCatastale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 22
      .Lunghezza = 4
    End With
    VettDettI(9) = New InfoFieldV1
    With VettDettI(9)
      .Nome = "SezioneUrbana"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 26
      .Lunghezza = 3
    End With
    VettDettI(10) = New InfoFieldV1
    With VettDettI(10)
      .Nome = "Foglio"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 29
      .Lunghezza = 4
    End With
    VettDettI(11) = New InfoFieldV1
    With VettDettI(11)
      .Nome = "Particella"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 33
      .Lunghezza = 9
    End With
    VettDettI(12) = New InfoFieldV1
    With VettDettI(12)
      .Nome = "Subalterno"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 41
      .Lunghezza = 4
    End With
    VettDettI(13) = New InfoFieldV1
    With VettDettI(13)
      .Nome = "Indirizzo"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 45
      .Lunghezza = 40
    End With

    'VETTORE DEL RECORD DI TIPO A (nuovo)
    ReDim VettDettA(11)
    VettDettA(0) = New InfoFieldV1
    With VettDettA(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettA(1) = New InfoFieldV1
    With VettDettA(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettA(2) = New InfoFieldV1
    With VettDettA(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettA(3) = New InfoFieldV1
    With VettDettA(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettA(4) = New InfoFieldV1
    With VettDettA(4)
      .Nome = "DataRegistrazione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 16
      .Lunghezza = 10
    End With
    VettDettA(5) = New InfoFieldV1
    With VettDettA(5)
      .Nome = "DataStipula"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 26
      .Lunghezza = 10
    End With
    VettDettA(6) = New InfoFieldV1
    With VettDettA(6)
      .Nome = "CodiceOggetto"
      .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
      .InizioCampo = 36
      .Lunghezza = 2
    End With
    VettDettA(7) = New InfoFieldV1
    With VettDettA(7)
      .Nome = "ImportoCanone"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 38
      .Lunghezza = 15
    End With
    VettDettA(8) = New InfoFieldV1
    With VettDettA(8)
      .Nome = "Valuta"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 53
      .Lunghezza = 1
    End With
    VettDettA(9) = New InfoFieldV1
    With VettDettA(9)
      .Nome = "TipoCanone"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 54
      .Lunghezza = 1
    End With
    VettDettA(10) = New InfoFieldV1
    With VettDettA(10)
      .Nome = "DataInizio"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 55
      .Lunghezza = 10
    End With
    VettDettA(11) = New InfoFieldV1
    With VettDettA(11)
      .Nome = "DataFine"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 65
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI TIPO B (nuovo)
    ReDim VettDettB(16)
    VettDettB(0) = New InfoFieldV1
    With VettDettB(0)
      .Nome = "Ufficio"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 3
    End With
    VettDettB(1) = New InfoFieldV1
    With VettDettB(1)
      .Nome = "Anno"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 4
      .Lunghezza = 4
    End With
    VettDettB(2) = New InfoFieldV1
    With VettDettB(2)
      .Nome = "Serie"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 8
      .Lunghezza = 2
    End With
    VettDettB(3) = New InfoFieldV1
    With VettDettB(3)
      .Nome = "Numero"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 6
    End With
    VettDettB(4) = New InfoFieldV1
    With VettDettB(4)
      .Nome = "ProgressivoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 16
      .Lunghezza = 3
    End With
    VettDettB(5) = New InfoFieldV1
    With VettDettB(5)
      .Nome = "TipoSoggetto"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 19
      .Lunghezza = 1
    End With
    VettDettB(6) = New InfoFieldV1
    With VettDettB(6)
      .Nome = "CodiceFiscale"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 20
      .Lunghezza = 16
    End With
    VettDettB(7) = New InfoFieldV1
    With VettDettB(7)
      .Nome = "Sesso"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 36
      .Lunghezza = 1
    End With
    VettDettB(8) = New InfoFieldV1
    With VettDettB(8)
      .Nome = "CittaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 37
      .Lunghezza = 30
    End With
    VettDettB(9) = New InfoFieldV1
    With VettDettB(9)
      .Nome = "ProvinciaNascita"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 67
      .Lunghezza = 2
    End With
    VettDettB(10) = New InfoFieldV1
    With VettDettB(10)
      .Nome = "DataNascita"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 69
      .Lunghezza = 10
    End With
    VettDettB(11) = New InfoFieldV1
    With VettDettB(11)
      .Nome = "CittaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 79
      .Lunghezza = 30
    End With
    VettDettB(12) = New InfoFieldV1
    With VettDettB(12)
      .Nome = "ProvinciaResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 109
      .Lunghezza = 2
    End With
    VettDettB(13) = New InfoFieldV1
    With VettDettB(13)
      .Nome = "IndirizzoResidenza"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 111
      .Lunghezza = 35
    End With
    VettDettB(14) = New InfoFieldV1
    With VettDettB(14)
      .Nome = "Civico"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 146
      .Lunghezza = 6
    End With
    VettDettB(15) = New InfoFieldV1
    With VettDettB(15)
      .Nome = "DataSubentro"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 152
      .Lunghezza = 10
    End With
    VettDettB(16) = New InfoFieldV1
    With VettDettB(16)
      .Nome = "DataCessione"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = 162
      .Lunghezza = 10
    End With

    'VETTORE DEL RECORD DI CODA
    ReDim VettCoda(0)
    VettCoda(0) = New InfoFieldV1
    With VettCoda(0)
      .Nome = "NumeroRecord"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 156
      .Lunghezza = 5
    End With

  End Sub


  ''' <summary>
  ''' Public wrappers over the m fields. CaricaFile and ImportaDati go through these properties, so
  ''' a value set from outside between the two calls is what ImportaDati uses.
  ''' </summary>
  Public Property NomeFile() As String
    Get
      Return mNomeFile
    End Get
    Set(value As String)
      mNomeFile = value
    End Set
  End Property
  ''' <summary>
  ''' ImportaDati compares its running line index with NumeroRighe-1 to find the tail. A value that
  ''' does not match the file's real line count sends a different line to the tail UPDATE, and the
  ''' real last line goes through the record-letter switch instead.
  ''' </summary>
  Public Property NumeroRighe() As Int32
    Get
      Return mNumeroRighe
    End Get
    Set(value As Int32)
      mNumeroRighe = value
    End Set
  End Property
  Public Property FlussoImportato() As Boolean
    Get
      Return mFlussoImportato
    End Get
    Set(value As Boolean)
      mFlussoImportato = value
    End Set
  End Property
  Public Property FlussoNonImportabile() As Boolean
    Get
      Return mFlussoNonImportabile
    End Get
    Set(value As Boolean)
      mFlussoNonImportabile = value
    End Set
  End Property
  Public Property IDFlussoImportato() As String
    Get
      Return mIDFlussoImportato
    End Get
    Set(value As String)
      mIDFlussoImportato = value
    End Set
  End Property

  ''' <summary>
  ''' Prepares an import and checks for duplicates. It picks the layouts, reads the file once, keeps
  ''' its first line as the head and its last line as the tail, and records NomeFile and NumeroRighe
  ''' for ImportaDati. It then looks in locazioniimport for a row with equal Intestazione, DataFile
  ''' and NumeroRecord. It returns True when the file was read and checked, whether or not a
  ''' duplicate exists; FlussoImportato and IDFlussoImportato tell the two cases apart. Any
  ''' exception is logged and gives False with FlussoNonImportabile set.
  ''' </summary>
  Public Function CaricaFile(fileName As String, tipoImp As TipoImport) As Boolean

    Try

      ' Clear the flag first, so a failure left over from an earlier file does not carry into this
      ' call.
      FlussoNonImportabile = False

      ' Only the head and tail layouts are used here. All three telematic layouts share the same
      ' head (1-140 and 141-150) and tail (156-160), so the duplicate check builds the same
      ' conditions for any of them.
      Select Case tipoImp
        Case TipoImport.ContrattiTelematici
          InizializzaVettoreImportContrattiTelematici()
        Case TipoImport.VariazioniContrattiTelematici
          InizializzaVettoreImportVariazioniContrattiTelematici()
        Case TipoImport.ContrattiLocazioneManuali
          InizializzaVettoreImportContrattiLocazioneManuali()
        Case TipoImport.AttiLocazioneManuali
          InizializzaVettoreImportAttiLocazioneManuali()
        Case TipoImport.ContrattiTelematiciConIdentificativi
          InizializzaVettoreImportContrattiTelematiciConIdentificativi()
        Case TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione
          InizializzaVettoreImportContrattiTelematiciConIdentificativi()
      End Select

      ' The file is read through once just to find its first and last lines and count them.
      ' ImportaDati opens it again later for the real import.
      Dim MyFile As New System.IO.StreamReader(fileName)

      Dim rigaCda As String = String.Empty
      Dim rigaTst As String = String.Empty

      '---LEGGO LE 2 RIGHE ESTREME DEL FILE
      NumeroRighe = 0
      Do While Not MyFile.EndOfStream
        If NumeroRighe = 0 Then
          rigaTst = MyFile.ReadLine()
        Else
          rigaCda = MyFile.ReadLine()
        End If
        NumeroRighe += 1
      Loop
      NomeFile = fileName
      '---------------------------------

      '-------------------------------------
      '---*CONTROLLO SE IL FILE E' STATO GIA' IMPORTATO*
      Dim whereFlussoGiaImportato As String = ""
      ' FormattaCampo fills MsgErrore only on failure. It is tested after every field so that the
      ' first bad field stops the check.
      Dim MsgErrore As String = Nothing

      'CONTROLLO I VALORI DELLA TESTATA
      For t = 0 To VettTestata.Length - 1
        ' Appends " AND <Nome>=<literal>" for every head field. The Nome values are column names
        ' of locazioniimport, so the condition becomes, for example, " AND Intestazione='…' AND
        ' DataFile=<date literal>".
        whereFlussoGiaImportato &= " AND " & VettTestata(t).Nome & "=" & FormattaCampo(MsgErrore, rigaTst.Substring(VettTestata(t).InizioCampo, VettTestata(t).Lunghezza), VettTestata(t).TipoDato, True)
        If Not String.IsNullOrEmpty(MsgErrore) Then
          Throw New Exception("Errore nel record di testa: " & MsgErrore)
        End If
      Next

      'CONTROLLO I VALORI DELLA CODA
      For t = 0 To VettCoda.Length - 1
        ' Adds the tail condition " AND NumeroRecord=<n>". A file therefore counts as already
        ' imported only when its head text, file date and record count all equal those of a stored
        ' import.
        whereFlussoGiaImportato &= " AND " & VettCoda(t).Nome & "=" & FormattaCampo(MsgErrore, rigaCda.Substring(VettCoda(t).InizioCampo, VettCoda(t).Lunghezza), VettCoda(t).TipoDato, True)
        If Not String.IsNullOrEmpty(MsgErrore) Then
          Throw New Exception("Errore nel record di coda: " & MsgErrore)
        End If
      Next

      'ESEGUO IL CONTROLLO
      Dim dt As New DataTable
      ' The "1=1" lets every generated condition begin with AND, so the loops above need no
      ' first-item special case.
      DB.ExecQry("SELECT IDImport FROM locazioniimport WHERE  1=1 " & whereFlussoGiaImportato, dt)
      ' When several stored imports match, the first row returned supplies IDFlussoImportato. The
      ' query has no ORDER BY, so the database decides which row comes first.
      If dt.Rows.Count > 0 Then
        FlussoImportato = True
        IDFlussoImportato = dt.Rows(0)("IDImport").ToString
      Else
        FlussoImportato = False
        IDFlussoImportato = ""
      End If

      ' True means the file was read and checked. Callers must look at FlussoImportato to learn
      ' whether it is new.
      Return True

    Catch ex As Exception

      ' Errors here come from reading the file, from Substring on head or tail lines that are too
      ' short, from FormattaCampo messages, or from the query. All of them end up as a False
      ' return with this flag set.
      FlussoNonImportabile = True

      LogWriter.ScriviLog("ImportLocazioni", ex.Message, "")
      Return False

    End Try

  End Function

  ''' <summary>
  ''' Writes the file at NomeFile into the database. It depends on NomeFile and NumeroRighe set by
  ''' CaricaFile. It picks the layouts and target tables for tipoImp, then reads the file line by
  ''' line on one connection. Index 0 becomes a new locazioniimport row, the index NumeroRighe-1
  ''' updates that row with the tail count, and every other line is switched on its first letter
  ''' into the data, subject or property table. Line errors are logged and skipped. Transactions are
  ''' committed every 100 lines, and NumeroRigaCambiato reports progress after each line.
  ''' </summary>
  Public Sub ImportaDati(tipoImp As TipoImport)

    Dim MyFile As New System.IO.StreamReader(NomeFile)
    Dim NumeroRiga As Integer = 0
    Dim TxtCampi As String
    Dim TxtValori As String
    Dim MySql As String
    Dim rgTst As String
    Dim Codiceflusso As String
    Dim iddati As String = String.Empty
    Dim tabDati As String = String.Empty
    Dim tabSoggetti As String = String.Empty
    Dim tabImmobili As String = String.Empty

    Select Case tipoImp

      Case TipoImport.ContrattiTelematici
        InizializzaVettoreImportContrattiTelematici()
        tabDati = "locazionicontrattitelematicidati"
        tabSoggetti = "locazionicontrattitelematicisoggetti"

      Case TipoImport.VariazioniContrattiTelematici
        InizializzaVettoreImportVariazioniContrattiTelematici()
        tabDati = "locazionivariazionicontrattitelematicidati"
        tabSoggetti = "locazionivariazionicontrattitelematicisoggetti"

      Case TipoImport.ContrattiLocazioneManuali
        InizializzaVettoreImportContrattiLocazioneManuali()
        tabDati = "locazionicontrattimanualidati"
        tabSoggetti = "locazionicontrattimanualisoggetti"

      Case TipoImport.AttiLocazioneManuali
        InizializzaVettoreImportAttiLocazioneManuali()
        tabDati = "locazioniattimanualidati"
        tabSoggetti = "locazioniattimanualisoggetti"

      Case TipoImport.ContrattiTelematiciConIdentificativi
        InizializzaVettoreImportContrattiTelematiciConIdentificativi()
        tabDati = "locazionicontrattitelematicidati"
        tabSoggetti = "locazionicontrattitelematicisoggetti"
        tabImmobili = "locazionicontrattitelematiciimmobili"

      Case TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione
        InizializzaVettoreImportContrattiTelematiciConIdentificativi_PrimaVersione()
        tabDati = "locazionicontrattitelematicidati"
        tabSoggetti = "locazionicontrattitelematicisoggetti"
        tabImmobili = "locazionicontrattitelematiciimmobili"

    End Select

    ' Declared outside the Try so that the final Catch can roll back and close whatever was opened
    ' before the failure.
    Dim connessioneCrociera As DbConnection = Nothing
    Dim transazione As DbTransaction = Nothing

    Try

      ' A dedicated connection and transaction. Every INSERT, UPDATE and ProssimoID call below
      ' passes them, so their work belongs to the current batch.
      connessioneCrociera = DB.GetNewConnection
      transazione = connessioneCrociera.BeginTransaction
      ' The new IDImport is taken once, inside the first transaction. It ties the head row, the
      ' tail UPDATE and every detail row of this file together through fIDImport.
      Codiceflusso = DB.ProssimoID("IDImport", "locazioniimport", connessioneCrociera, transazione)
      Dim MsgErrore As String = Nothing

      ' Control flow has three levels. The innermost Try absorbs errors in a single line. The
      ' middle Try logs and re-throws errors from reading lines or committing batches. The outer
      ' Try rolls back and closes the connection when anything reaches it.
      Do While Not MyFile.EndOfStream

        Try

          '---LEGGE UNA RIGA DEL FILE
          rgTst = MyFile.ReadLine()

          ' Reset for every line. Otherwise a message left by the previous line would make the
          ' first field of this line throw.
          MsgErrore = Nothing

          Try

            'PRIMA RIGA (direi nessun controllo per l'intestazione)
            If NumeroRiga = 0 Then

              'LA PRIMA RIGA DEL FILE CORRISPONDE AL RECORD DI TESTA
              TxtCampi = "IDImport,fIDLocazioniTipoImport,"
              ' The head row gets the new IDImport and the numeric TipoImport value before the
              ' layout fields. Search queries later filter on fIDLocazioniTipoImport, so the enum
              ' number stored here decides which search sees the file.
              TxtValori = Codiceflusso & "," & Fn.cnInt(tipoImp).ToString & ","
              For i = 0 To VettTestata.Length - 1
                TxtCampi &= VettTestata(i).Nome & ","
                TxtValori &= FormattaCampo(MsgErrore, rgTst.Substring(VettTestata(i).InizioCampo, VettTestata(i).Lunghezza), VettTestata(i).TipoDato, False) & ","
                If Not String.IsNullOrEmpty(MsgErrore) Then
                  Throw New Exception(MsgErrore)
                End If
              Next i
              ' Each loop leaves a trailing comma after the last column and the last value. Remove
              ' drops that final character from both lists before they go into the statement.
              TxtCampi = TxtCampi.Remove(TxtCampi.Length - 1, 1)
              TxtValori = TxtValori.Remove(TxtValori.Length - 1, 1)

              ' Produces, for example, INSERT INTO
              ' locazioniimport(IDImport,fIDLocazioniTipoImport,Intestazione,DataFile) VALUES
              ' (<id>,<type>,'…',<date>). No locazioniimport columns are listed except those in
              ' VettTestata.
              MySql = "INSERT INTO locazioniimport(" & TxtCampi & ") VALUES (" & TxtValori & ")"
              DB.ExecQry(MySql, connessioneCrociera, transazione)

            ElseIf NumeroRiga = NumeroRighe - 1 Then

              '---UTILIZZO IL RECORD DI CODA PER FARE LE STATISTICHE E AVERE IL NUMERO DI RECORD TOTALI
              TxtCampi = ""
              TxtValori = ""
              ' Tail line. The loop builds "NumeroRecord=<n>," pairs, and the UPDATE writes them
              ' onto the head row inserted at index 0 of this same import. This value is the one
              ' CaricaFile compares against when checking later files.
              For i = 0 To VettCoda.Length - 1
                TxtCampi &= VettCoda(i).Nome & "=" & FormattaCampo(MsgErrore, rgTst.Substring(VettCoda(i).InizioCampo, VettCoda(i).Lunghezza), VettCoda(i).TipoDato, False) & ","
                If Not String.IsNullOrEmpty(MsgErrore) Then
                  Throw New Exception(MsgErrore)
                End If
              Next i
              TxtCampi = TxtCampi.Remove(TxtCampi.Length - 1, 1)

              MySql = "UPDATE locazioniimport SET " & TxtCampi & " WHERE IDImport=" & DB.fNum(Codiceflusso)
              DB.ExecQry(MySql, connessioneCrociera, transazione)

            Else
              '----------------------------------
              '---SWITCH SUL TIPO DI RECORD
              Select Case rgTst(0).ToString.ToUpper
                Case "A"

                  iddati = DB.ProssimoID("IDDati", tabDati, connessioneCrociera, transazione)

                  TxtCampi = "IDDati,fIDImport,"
                  TxtValori = DB.fNum(iddati) & "," & DB.fNum(Codiceflusso) & ","
                  For i = 0 To VettDettA.Length - 1
                    TxtCampi &= VettDettA(i).Nome & ","
                    TxtValori &= FormattaCampo(MsgErrore, rgTst.Substring(VettDettA(i).InizioCampo, VettDettA(i).Lunghezza), VettDettA(i).TipoDato, False) & ","
                    If Not String.IsNullOrEmpty(MsgErrore) Then
                      Throw New Exception(MsgErrore)
                    End If
                  Next i
                  TxtCampi = TxtCampi.Remove(TxtCampi.Length - 1, 1)
                  TxtValori = TxtValori.Remove(TxtValori.Length - 1, 1)

                  MySql = "INSERT INTO " & tabDati & "(" & TxtCampi & ") VALUES (" & TxtValori & ")"
                  DB.ExecQry(MySql, connessioneCrociera, transazione)

                ' fIDDati comes from the most recent A line. The file must therefore list every B
                ' line after the A line of its contract. Each subject also gets its own new
                ' IDSoggetto and the import's fIDImport.
                Case "B"

                  TxtCampi = "IDSoggetto,fIDImport,fIDDati,"
                  TxtValori = DB.fNum(DB.ProssimoID("IDSoggetto", tabSoggetti, connessioneCrociera, transazione)) & "," & DB.fNum(Codiceflusso) & "," & DB.fNum(iddati) & ","
                  For i = 0 To VettDettB.Length - 1
                    TxtCampi &= VettDettB(i).Nome & ","
                    TxtValori &= FormattaCampo(MsgErrore, rgTst.Substring(VettDettB(i).InizioCampo, VettDettB(i).Lunghezza), VettDettB(i).TipoDato, False) & ","
                    If Not String.IsNullOrEmpty(MsgErrore) Then
                      Throw New Exception(MsgErrore)
                    End If
                  Next i
                  TxtCampi = TxtCampi.Remove(TxtCampi.Length - 1, 1)
                  TxtValori = TxtValori.Remove(TxtValori.Length - 1, 1)

                  MySql = "INSERT INTO " & tabSoggetti & "(" & TxtCampi & ") VALUES (" & TxtValori & ")"
                  DB.ExecQry(MySql, connessioneCrociera, transazione)

                ' Same pattern as B: a new IDImmobile, the import id and the iddati of the last A
                ' line. Then the VettDettI fields follow, and the row goes to tabImmobili.
                Case "I"

                  TxtCampi = "IDImmobile,fIDImport,fIDDati,"
                  TxtValori = DB.fNum(DB.ProssimoID("IDImmobile", tabImmobili, connessioneCrociera, transazione)) & "," & DB.fNum(Codiceflusso) & "," & DB.fNum(iddati) & ","
                  For i = 0 To VettDettI.Length - 1
                    TxtCampi &= VettDettI(i).Nome & ","
                    TxtValori &= FormattaCampo(MsgErrore, rgTst.Substring(VettDettI(i).InizioCampo, VettDettI(i).Lunghezza), VettDettI(i).TipoDato, False) & ","
                    If Not String.IsNullOrEmpty(MsgErrore) Then
                      Throw New Exception(MsgErrore)
                    End If
                  Next i
                  TxtCampi = TxtCampi.Remove(TxtCampi.Length - 1, 1)
                  TxtValori = TxtValori.Remove(TxtValori.Length - 1, 1)

                  MySql = "INSERT INTO " & tabImmobili & "(" & TxtCampi & ") VALUES (" & TxtValori & ")"
                  DB.ExecQry(MySql, connessioneCrociera, transazione)

              End Select
            End If
          Catch ex As Exception
            ' A failing line is logged with its index and the last statement text, and the loop
            ' moves on. The rest of the line is not written, while rows written earlier in the
            ' same batch stay in the open transaction.
            LogWriter.ScriviLog("ImportLocazioni", ex.Message, String.Format("Processando la riga {0}", NumeroRiga) & MySql)
          End Try
          '----------------------------------

          '---INCREMENTO IL CONTATORE DELLE RIGHE ANALIZZATE
          NumeroRiga += 1

          '---SE HO RAGGIUNTO 100 RIGHE ESEGUO IL COMMIT E APRO UNA NUOVA TRANSAZIONE
          If NumeroRiga Mod 100 = 0 Then
            transazione.Commit()
            transazione = connessioneCrociera.BeginTransaction
          End If

        Catch ex As Exception
          ' Reached only by errors outside the inner Try, such as ReadLine or a batch commit. They
          ' are logged and re-thrown to the method's outer Catch.
          LogWriter.ScriviLog("ImportLocazioni", ex.Message, "")
          Throw ex
        End Try

        '---AGGIUNGO UN EVENTO PER NOTIFICARE L'AVANZAMENTO ALL'INTERFACCIA
        RaiseEvent NumeroRigaCambiato(NumeroRiga, NomeFile)

      Loop

      '---CHIUDO LA CONNESSIONE
      If ((NumeroRiga Mod 100) > 0) Then
        ' Commits the last partial batch. When the line count is an exact multiple of 100, the
        ' last batch was already committed in the loop, and the transaction begun after it has no
        ' statements, so it is skipped here.
        transazione.Commit()
      End If
      ' Closing here ends the connection opened at the start of the method. The reader opened on
      ' NomeFile is a separate object and is not part of this step.
      connessioneCrociera.Close()

    Catch ex As Exception
      ' The rollback undoes only the current batch. Batches committed every 100 lines stay in the
      ' database, so a failure late in a file leaves the earlier rows and the head row in place.
      LogWriter.ScriviLog("ImportLocazioni", ex.Message, "")
      If transazione IsNot Nothing Then
        transazione.Rollback()
      End If
      If connessioneCrociera IsNot Nothing Then
        connessioneCrociera.Close()
      End If
      Throw ex
    End Try


  End Sub

  '--------------------------------------
  '--------------------------------------
  Public Function FormattaCampo(ByRef ErrorMessage As String, val As String, tipo As InfoFieldV1.Tipo, flagConfronto As Boolean) As Object

    ' FormattaCampo turns one fixed-width slice into the SQL literal that the INSERT, UPDATE and
    ' WHERE strings embed, choosing the conversion from tipo. It never throws. Any exception,
    ' including the NotImplementedException for an unknown type, is caught below and copied into
    ' ErrorMessage, which the callers test after every field. In that case the return value is the
    ' empty string set first.
    Try

      ' Default result. It is what a caller gets back together with an ErrorMessage when any
      ' branch throws.
      FormattaCampo = ""

      Select Case tipo

        Case InfoFieldV1.Tipo.Alfanumerico

          ' The slice is trimmed of padding on both sides, then handed to DB.fStr to become a
          ' string literal.
          FormattaCampo = DB.fStr(val.Trim)

        Case InfoFieldV1.Tipo.AlfanumericoSenzaZeri

          ' Removes leading zeros one at a time while at least two characters remain and the
          ' second is not a comma or a dot. Examples: "0012" becomes "12", "000" becomes "0", and
          ' "0,5" is kept so the digit before the separator survives. Only zeros at the very start
          ' go; leading spaces stop the loop and are not trimmed in this branch.
          Do While val.Length > 1 AndAlso (val(0) = "0" AndAlso (val(1) <> "," And val(1) <> "."))
            val = val.Substring(1)
          Loop
          ' Commas become dots, so "0,5" reaches DB.fStr as "0.5". The value is still passed as a
          ' string, not as a number.
          FormattaCampo = DB.fStr(val.Replace(",", "."))

        Case InfoFieldV1.Tipo.Numerico

          ' Same zero stripping as above. Because the first test uses And rather than AndAlso,
          ' val(0) is read even when val is empty; an empty slice therefore throws, and the
          ' message ends up in ErrorMessage.
          Do While (val(0) = "0" And val.Length > 1) AndAlso (val(1) <> "," And val(1) <> ".")
            val = val.Substring(1)
          Loop
          ' After stripping, the comma becomes a dot, and DB.fNum builds the numeric literal.
          ' Example: "000000000012345" gives 12345, and "0000000000,50" gives "0.50".
          FormattaCampo = DB.fNum(val.Replace(",", "."))

        Case InfoFieldV1.Tipo.DataGGMMAAAA, InfoFieldV1.Tipo.DataAAAAMMGG

          ' A slice made only of blanks means the date is absent. The literal NULL is returned as
          ' text, so the column is written as SQL NULL.
          If (val.Trim = "") Then
            FormattaCampo = "NULL"
          Else

            Try

              Dim tmp As Date? = Nothing

              If (tipo = InfoFieldV1.Tipo.DataAAAAMMGG) Then
                ' The slice is read positionally: year from 0-3, month from 5-6, day from 8-9.
                ' Positions 4 and 7 are skipped, so any separator character there is accepted. The
                ' parts are reassembled as dd/MM/yyyy and parsed with the invariant culture, so a
                ' month above 12 or a day that does not exist throws.
                tmp = DateTime.ParseExact(val.Substring(8, 2) & "/" & val.Substring(5, 2) & "/" & val.Substring(0, 4), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
              ElseIf (tipo = InfoFieldV1.Tipo.DataGGMMAAAA) Then
                ' This format has no separators. Day 0-1, month 2-3 and year 4-7 come from an
                ' eight-character slice, again parsed as dd/MM/yyyy.
                tmp = DateTime.ParseExact(val.Substring(0, 2) & "/" & val.Substring(2, 2) & "/" & val.Substring(4, 4), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
              End If

              ' Dates earlier than 1 January 1900 are rejected with a message that shows the
              ' parsed date. Such a field fails the whole line in ImportaDati, or the whole check
              ' in CaricaFile.
              If tmp.HasValue AndAlso tmp.Value < New Date(1900, 1, 1) Then Throw New Exception(String.Format("Data non valida: {0}", tmp.Value.ToString("dd/MM/yyyy")))

              ' The parsed date goes to DB.ToDbDate, which produces the literal the SQL strings
              ' embed.
              FormattaCampo = DB.ToDbDate(tmp)

            Catch ex As Exception
              Throw ex
            End Try

          End If

        Case Else
          ' Any TipoDato without a branch throws here. The outer Catch turns this into an
          ' ErrorMessage instead of letting it escape.
          Throw New NotImplementedException()
      End Select

    Catch ex As Exception
      ' The only way errors leave this function. Callers must test ErrorMessage after each call,
      ' because the return value alone does not show a failure.
      ErrorMessage = ex.Message
    End Try

  End Function
  '--------------------------------------
  '--------------------------------------

  Public Event NumeroRigaCambiato As NumeroRigaCambiatoDelegato

  ''' <summary>
  ''' Removes one import by IDImport: its locazioniimport row and the rows with that fIDImport in
  ''' the telematic data, subject, variation and property tables. There is one DB.ExecQry call per
  ''' table, run in the order shown. Each call runs on its own, so if one fails the earlier
  ''' deletions have already happened.
  ''' </summary>
  Public Shared Sub EliminaFlusso(ByVal idFlusso As String)

    DB.ExecQry("DELETE FROM locazioniimport WHERE IDImport=" & DB.fNum(idFlusso))
    DB.ExecQry("DELETE FROM locazionicontrattitelematicidati WHERE fIDImport=" & DB.fNum(idFlusso))
    DB.ExecQry("DELETE FROM locazionicontrattitelematicisoggetti WHERE fIDImport=" & DB.fNum(idFlusso))
    DB.ExecQry("DELETE FROM locazionivariazionicontrattitelematicidati WHERE fIDImport=" & DB.fNum(idFlusso))
    DB.ExecQry("DELETE FROM locazionivariazionicontrattitelematicisoggetti WHERE fIDImport=" & DB.fNum(idFlusso))
    DB.ExecQry("DELETE FROM locazionicontrattitelematiciimmobili WHERE fIDImport=" & DB.fNum(idFlusso))

  End Sub

  ''' <summary>
  ''' Lists every import with its type description, head text, file date and tail count. The LEFT
  ''' JOIN keeps imports whose fIDLocazioniTipoImport has no row in locazionitipoimport; they appear
  ''' with a null description.
  ''' </summary>
  Public Shared Function OttieniRiepilogoFlussi() As DataTable

    Dim dt As New DataTable
    DB.ExecQry(" SELECT locazioniimport.IDImport,locazionitipoimport.DescrizioneTipoImport,locazioniimport.Intestazione,locazioniimport.DataFile,locazioniimport.NumeroRecord " _
               & " FROM locazioniimport " _
               & "          LEFT JOIN locazionitipoimport ON locazioniimport.fIDLocazioniTipoImport=locazionitipoimport.IDLocazioniTipoImport ", dt)
    Return dt

  End Function

  ''' <summary>
  ''' Builds one statement from three parenthesised parts joined by UNION: telematic contracts (type
  ''' 1), identificativi contracts (types 5 and 6) and atti manuali (type 4). The same filters are
  ''' passed to all three. Each part gets its own column list, and the three lists must produce the
  ''' same number of compatible columns for the UNION to run. UNION also drops rows that are
  ''' identical across the parts.
  ''' </summary>
  Public Shared Function Ricerca(colonneElencoLT As String, colonneElencoLTI As String, colonneElencoAM As String, _
                                 codFlusso As String, _
                                 cf As String, _
                                 indirizzo As String, _
                                 numeroContratto As String, _
                                 codiceOggetto As String, _
                                 anno As String, _
                                 conVariazione As Boolean, _
                                 rimuoviDuplicati As Boolean, _
                                 filtroFlusso As String, _
                                 filtroNegozio As String, _
                                 filtroSez As String, _
                                 filtroFog As String, _
                                 filtroNum As String, _
                                 filtroSub As String, _
                                 filtroCFIn As List(Of String)) As DataTable

    Dim dt As New DataTable
    Dim MyQry As String

    'LT 
    MyQry = "(" & SqlLocazioniTelematiche(colonneElencoLT, _
                                          codFlusso, _
                                          cf, _
                                          indirizzo, _
                                          numeroContratto, _
                                          codiceOggetto, _
                                          anno, _
                                          conVariazione, _
                                          rimuoviDuplicati, _
                                          filtroFlusso, _
                                          filtroNegozio, _
                                          filtroSez, _
                                          filtroFog, _
                                          filtroNum, _
                                          filtroSub, _
                                          filtroCFIn) & ")"

    'UNION
    MyQry &= " UNION "

    'LTI
    MyQry &= "(" & SqlLocazioniTelematicheConIdentificativi(colonneElencoLTI, _
                                                            codFlusso, _
                                                            cf, _
                                                            indirizzo, _
                                                            numeroContratto, _
                                                            codiceOggetto, _
                                                            anno, _
                                                            conVariazione, _
                                                            rimuoviDuplicati, _
                                                            filtroFlusso, _
                                                            filtroNegozio, _
                                                            filtroSez, _
                                                            filtroFog, _
                                                            filtroNum, _
                                                            filtroSub, _
                                                            filtroCFIn) & ")"

    'UNION
    MyQry &= " UNION "

    'AM
    MyQry &= " (" & SqlAttiLocazioneManuali(colonneElencoAM, _
                                            codFlusso, _
                                            cf, _
                                            indirizzo, _
                                            numeroContratto, _
                                            codiceOggetto, _
                                            anno, _
                                            conVariazione, _
                                            rimuoviDuplicati, _
                                            filtroFlusso, _
                                            filtroNegozio, _
                                            filtroSez, _
                                            filtroFog, _
                                            filtroNum, _
                                            filtroSub, _
                                            filtroCFIn) & ")"

    ' The whole UNION runs as a single query, and its results fill dt.
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function

  ''' <summary>
  ''' Returns the SELECT for telematic contracts of type 1, as text. The caller supplies the column
  ''' list. The subject, municipality, type, object, variation and import tables are joined with
  ''' LEFT JOIN, so a contract missing a lookup still appears. Each filter argument adds one AND
  ''' condition only when it is non-blank. String arguments must not be Nothing, because each one is
  ''' trimmed. Filters this data cannot satisfy add "1=0", so that part of a UNION returns nothing
  ''' instead of failing.
  ''' </summary>
  Public Shared Function SqlLocazioniTelematiche(colonneElenco As String, _
                                                 codFlusso As String, _
                                                 cf As String, _
                                                 indirizzo As String, _
                                                 numeroContratto As String, _
                                                 codiceOggetto As String, _
                                                 anno As String, _
                                                 conVariazione As Boolean, _
                                                 rimuoviDuplicati As Boolean, _
                                                 filtroFlusso As String, _
                                                 filtroNegozio As String, _
                                                 filtroSez As String, _
                                                 filtroFog As String, _
                                                 filtroNum As String, _
                                                 filtroSub As String, _
                                                 filtroCFIn As List(Of String)) As Object

    Dim MyQry As String

    'Costruisco il nome delle tabelle che devo mappare (nome usato nel db di origine)
    Dim tbDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipiSoggets As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbVariazioniDati As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbVariazioniSogg As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImmo As String = Sincronizzazione.MappaTabella("locazionicontrattitelematiciimmobili", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT " & colonneElenco
    ' Seven opening parentheses serve eight joins. Every join except the last closes one of them,
    ' so adding a join means adding a "(" here and a ")" at the end of its ON clause.
    MyQry &= " FROM (((((((" & tbDati
    MyQry &= "               LEFT JOIN " & tbSoggetti & " ON " & tbSoggetti & ".fIDDati = " & tbDati & ".IDDati)  "
    MyQry &= "               LEFT JOIN " & tbComuni & " ON " & tbComuni & ".codice_catastale = " & tbDati & ".Comune) "
    MyQry &= "               LEFT JOIN " & tbTipiSoggets & " ON " & tbTipiSoggets & ".CodiceSoggetto = " & tbSoggetti & ".TipoSoggetto) "
    MyQry &= "               LEFT JOIN " & tbTipiCanoni & " ON " & tbTipiCanoni & ".CodiceCanone = " & tbDati & ".TipoCanone) "
    MyQry &= "               LEFT JOIN " & tbOggetti & "    ON " & tbDati & ".CodiceOggetto = " & tbOggetti & ".CodiceOggetto) "
    ' A variation row matches on Anno, Serie and Numero. When several variation rows match one
    ' contract, the contract appears once per match.
    MyQry &= "               LEFT JOIN " & tbVariazioniDati & " ON ((" & tbDati & ".Anno = " & tbVariazioniDati & ".Anno) "
    MyQry &= "                                                                             AND  (" & tbDati & ".Serie = " & tbVariazioniDati & ".Serie) "
    MyQry &= "                                                                             AND  (" & tbDati & ".Numero = " & tbVariazioniDati & ".Numero))) "
    ' Variation subjects match on six keys, from CodiceFiscale down to Anno. The conVariazione
    ' filter tests this join together with the data-variation join.
    MyQry &= "               LEFT JOIN " & tbVariazioniSogg & " ON ((" & tbSoggetti & ".CodiceFiscale = " & tbVariazioniSogg & ".CodiceFiscale) "
    MyQry &= "                                                                                 AND  (" & tbSoggetti & ".TipoSoggetto = " & tbVariazioniSogg & ".TipoSoggetto) "
    MyQry &= "                                                                                 AND  (" & tbSoggetti & ".ProgressivoSoggetto = " & tbVariazioniSogg & ".ProgressivoSoggetto) "
    MyQry &= "                                                                                 AND  (" & tbSoggetti & ".Numero = " & tbVariazioniSogg & ".Numero) "
    MyQry &= "                                                                                 AND  (" & tbSoggetti & ".Serie = " & tbVariazioniSogg & ".Serie) "
    MyQry &= "                                                                                 AND  (" & tbSoggetti & ".Anno = " & tbVariazioniSogg & ".Anno)))"
    ' The import row supplies fIDLocazioniTipoImport for the type filter and DataFile for the
    ' duplicate filter.
    MyQry &= "               LEFT JOIN " & tbImport & " ON " & tbDati & ".fidImport=" & tbImport & ".IDImport "
    MyQry &= " WHERE 1=1 "

    ' Always restricts this part to type 1. filtroFlusso adds a second equality on the same
    ' column, so any filtroFlusso other than 1 empties this part of the UNION.
    MyQry &= " AND " & tbImport & ".fIDLocazioniTipoImport=" & DB.fNum(Fn.cnInt(TipoImport.ContrattiTelematici).ToString)
    If filtroFlusso.Trim <> "" Then
      MyQry &= " AND " & tbImport & ".fIDLocazioniTipoImport=" & DB.fNum(filtroFlusso)
    End If
    If codFlusso.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".fIDImport=" & DB.fNum(codFlusso)
    End If
    If cf.Trim <> "" Then
      ' Substring match: a cf of "RSS" finds every tax code containing those letters.
      MyQry &= " AND " & tbSoggetti & ".CodiceFiscale LIKE " & DB.fStr("%" & cf & "%")
    End If
    If filtroCFIn IsNot Nothing Then
      ' filtroCFIn is skipped only when it is Nothing. DB.InFilter builds the condition from the
      ' list on the subject's CodiceFiscale.
      MyQry &= " AND " & DB.InFilter(filtroCFIn, tbSoggetti & ".CodiceFiscale", False, False)
    End If
    If indirizzo.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Indirizzo LIKE " & DB.fStr("%" & indirizzo & "%")
    End If
    If numeroContratto.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Numero = " & DB.fNum(numeroContratto)
    End If
    If codiceOggetto.Trim <> "" Then
      ' The stored CodiceOggetto has its leading zeros stripped. DB.fCnLng wraps the column before
      ' it is compared with the quoted argument.
      MyQry &= " AND " & DB.fCnLng(tbDati & ".CodiceOggetto") & " = " & DB.fStr(codiceOggetto)
    End If
    If anno.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Anno = " & DB.fNum(anno)
    End If
    ' Telematic contracts of type 1 have no shop code, so a shop filter makes this part return no
    ' rows.
    If filtroNegozio.Trim <> "" Then
      'Nessun dato
      MyQry &= " AND 1=0"
    End If
    If conVariazione Then
      ' Keeps a contract only when at least one of the two variation joins found a row, whether
      ' for the contract data or for the subject.
      MyQry &= " AND (" & tbVariazioniDati & ".IDDati IS NOT NULL    OR " & tbVariazioniSogg & ".fIDDati IS NOT NULL) "
    End If
    ' Type 1 imports have no property table joined here, so any cadastral filter makes this part
    ' return no rows.
    If filtroSez.Trim <> "" Or filtroFog.Trim <> "" Or filtroNum.Trim <> "" Or filtroSub.Trim <> "" Then
      'Nessun dato
      MyQry &= " AND 1=0 "
    End If
    'elimina i contratti più vecchi
    If rimuoviDuplicati Then
      ' Keeps a row only when no other import with a later DataFile holds the same Anno, Numero,
      ' CodiceFiscale and Comune. Example: if the same contract and subject appear in files X and
      ' Y, and Y's DataFile is later, the row from X counts 1 and is dropped, while Y's row counts
      ' 0 and is kept. "IN (0)" works as "= 0".
      MyQry &= "  AND  ( SELECT COUNT(*)   FROM (( " & tbDati & _
               " da               INNER JOIN  " & tbSoggetti & _
               " so ON da.iddati=so.fiddati )               INNER JOIN  " & tbImport & _
               " li ON da.fIDImport=li.IDImport) WHERE       da.anno= " & tbDati & _
               ".Anno   AND da.Numero=  " & tbDati & _
               ".Numero   AND so.CodiceFiscale= " & tbSoggetti & _
               ".CodiceFiscale AND da.Comune= " & tbDati & _
               ".Comune AND li.DataFile> " & tbImport & ".DataFile ) IN (0)"
    End If

    Return MyQry

  End Function

  ''' <summary>
  ''' Returns the SELECT for identificativi contracts of types 5 and 6. It has the same filter
  ''' scheme as SqlLocazioniTelematiche, plus a property join and a shop join. A contract with
  ''' several properties and several subjects yields one row per pair. The Sez, Fog, Num and Sub
  ''' filters work here, and conVariazione empties the part because no variation tables are joined.
  ''' </summary>
  Public Shared Function SqlLocazioniTelematicheConIdentificativi(colonneElenco As String, _
                                                 codFlusso As String, _
                                                 cf As String, _
                                                 indirizzo As String, _
                                                 numeroContratto As String, _
                                                 codiceOggetto As String, _
                                                 anno As String, _
                                                 conVariazione As Boolean, _
                                                 rimuoviDuplicati As Boolean, _
                                                 filtroFlusso As String, _
                                                 filtroNegozio As String, _
                                                 filtroSez As String, _
                                                 filtroFog As String, _
                                                 filtroNum As String, _
                                                 filtroSub As String, _
                                                 filtroCFIn As List(Of String)) As Object

    Dim MyQry As String

    'Costruisco il nome delle tabelle che devo mappare (nome usato nel db di origine)
    Dim tbDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipiSoggets As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImmo As String = Sincronizzazione.MappaTabella("locazionicontrattitelematiciimmobili", Sincronizzazione.BancaDati.Locazioni)
    Dim tbNegozi As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT " & colonneElenco
    MyQry &= " FROM (((((((" & tbDati
    MyQry &= "               LEFT JOIN " & tbSoggetti & " ON " & tbSoggetti & ".fIDDati = " & tbDati & ".IDDati)  "
    ' The property table is joined through fIDDati, so the cadastral filters below can test the
    ' properties of each contract.
    MyQry &= "               LEFT JOIN " & tbImmo & " ON " & tbImmo & ".fIDDati = " & tbDati & ".IDDati)  "
    MyQry &= "               LEFT JOIN " & tbComuni & " ON " & tbComuni & ".codice_catastale = " & tbDati & ".Comune) "
    MyQry &= "               LEFT JOIN " & tbTipiSoggets & " ON " & tbTipiSoggets & ".CodiceSoggetto = " & tbSoggetti & ".TipoSoggetto) "
    MyQry &= "               LEFT JOIN " & tbTipiCanoni & " ON " & tbTipiCanoni & ".CodiceCanone = " & tbDati & ".TipoCanone) "
    MyQry &= "               LEFT JOIN " & tbOggetti & "    ON " & tbDati & ".CodiceOggetto = " & tbOggetti & ".CodiceOggetto) "
    MyQry &= "               LEFT JOIN " & tbImport & " ON " & tbDati & ".fidImport=" & tbImport & ".IDImport) "
    MyQry &= "               LEFT JOIN " & tbNegozi & " ON " & tbDati & ".CodiceNegozio=" & tbNegozi & ".CodiceNegozio "
    MyQry &= " WHERE 1=1 "

    ' Covers both identificativi layouts, because both write into the same tables and tag imports
    ' as 5 or 6.
    MyQry &= " AND " & tbImport & ".fIDLocazioniTipoImport IN (" & DB.fNum(Fn.cnInt(TipoImport.ContrattiTelematiciConIdentificativi).ToString) & "," & DB.fNum(Fn.cnInt(TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione).ToString) & ")"
    If filtroFlusso.Trim <> "" Then
      MyQry &= " AND " & tbImport & ".fIDLocazioniTipoImport=" & DB.fNum(filtroFlusso)
    End If
    If codFlusso.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".fIDImport=" & DB.fNum(codFlusso)
    End If
    If cf.Trim <> "" Then
      MyQry &= " AND " & tbSoggetti & ".CodiceFiscale LIKE " & DB.fStr("%" & cf & "%")
    End If
    If filtroCFIn IsNot Nothing Then
      MyQry &= " AND " & DB.InFilter(filtroCFIn, tbSoggetti & ".CodiceFiscale", False, False)
    End If
    If indirizzo.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Indirizzo LIKE " & DB.fStr("%" & indirizzo & "%")
    End If
    If numeroContratto.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Numero = " & DB.fNum(numeroContratto)
    End If
    If codiceOggetto.Trim <> "" Then
      MyQry &= " AND " & DB.fCnLng(tbDati & ".CodiceOggetto") & " = " & DB.fStr(codiceOggetto)
    End If
    If anno.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Anno = " & DB.fNum(anno)
    End If
    ' Shop filter as an exact match on the stored four-character code.
    If filtroNegozio.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".CodiceNegozio=" & DB.fStr(filtroNegozio)
    End If
    ' No variation tables are joined in this query, so asking for variations returns nothing from
    ' this part.
    If conVariazione Then
      'Nessun dato
      MyQry &= " AND 1=0 "
    End If
    ' Exact string matches on the stored cadastral fields, which were saved without leading zeros.
    ' Several filters combine with AND on the same property row.
    If filtroSez.Trim <> "" Then
      MyQry &= " AND " & tbImmo & ".SezioneUrbana=" & DB.fStr(filtroSez)
    End If
    If filtroFog.Trim <> "" Then
      MyQry &= " AND " & tbImmo & ".Foglio=" & DB.fStr(filtroFog)
    End If
    If filtroNum.Trim <> "" Then
      MyQry &= " AND " & tbImmo & ".Particella=" & DB.fStr(filtroNum)
    End If
    If filtroSub.Trim <> "" Then
      MyQry &= " AND " & tbImmo & ".Subalterno=" & DB.fStr(filtroSub)
    End If
    'elimina i contratti più vecchi
    If rimuoviDuplicati Then
      ' Same latest-file rule as the telematic query. Sottonumero and ProgressivoNegozio are added
      ' to the matched key because this layout carries them.
      MyQry &= "  AND  ( SELECT COUNT(*)   FROM (( " & tbDati & _
               " da               INNER JOIN  " & tbSoggetti & _
               " so ON da.iddati=so.fiddati )               INNER JOIN  " & tbImport & _
               " li ON da.fIDImport=li.IDImport) WHERE       da.anno= " & tbDati & _
               ".Anno   AND da.Numero=  " & tbDati & _
               ".Numero   AND da.SottoNumero=  " & tbDati & _
               ".SottoNumero   AND da.ProgressivoNegozio=  " & tbDati & _
               ".ProgressivoNegozio   AND so.CodiceFiscale= " & tbSoggetti & _
               ".CodiceFiscale AND da.Comune= " & tbDati & _
               ".Comune AND li.DataFile> " & tbImport & ".DataFile ) IN (0)"
    End If

    Return MyQry

  End Function


  ''' <summary>
  ''' Returns the SELECT for atti manuali of type 4. It joins subjects, shops, the import row and
  ''' subject types, all with LEFT JOIN, under three parentheses for four joins. Filters that these
  ''' rows cannot satisfy (variations, object code and cadastral data) add "1=0". The shop filter
  ''' and the tax-code filters apply normally.
  ''' </summary>
  Public Shared Function SqlAttiLocazioneManuali(colonneElenco As String, _
                                                 codFlusso As String, _
                                                 cf As String, _
                                                 indirizzo As String, _
                                                 numeroContratto As String, _
                                                 codiceOggetto As String, _
                                                 anno As String, _
                                                 conVariazione As Boolean, _
                                                 rimuoviDuplicati As Boolean, _
                                                 filtroFlusso As String, _
                                                 filtroNegozio As String, _
                                                 filtroSez As String, _
                                                 filtroFog As String, _
                                                 filtroNum As String, _
                                                 filtroSub As String, _
                                                 filtroCFIn As List(Of String)) As Object

    Dim MyQry As String

    'Costruisco il nome delle tabelle che devo mappare (nome usato nel db di origine)
    Dim tbDati As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSoggetti As String = Sincronizzazione.MappaTabella("locazioniattimanualisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbNegozi As String = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipoSoggetto As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = "  SELECT  " & colonneElenco
    MyQry &= " FROM (((" & tbDati
    ' Subjects are matched on both fIDImport and IDDati. A subject row is attached only to a
    ' contract of the same import.
    MyQry &= "        LEFT JOIN " & tbSoggetti & " ON (" & tbDati & ".fIDImport = " & tbSoggetti & ".fIDImport)"
    MyQry &= "                                                           AND (" & tbDati & ".IDDati = " & tbSoggetti & ".fIDDati)) "
    MyQry &= "        LEFT JOIN " & tbNegozi & " ON " & tbDati & ".CodiceNegozio = " & tbNegozi & ".CodiceNegozio) "
    MyQry &= "        LEFT JOIN " & tbImport & " ON " & tbDati & ".fIDImport=" & tbImport & ".IDImport) "
    MyQry &= "        LEFT JOIN " & tbTipoSoggetto & " ON " & tbSoggetti & ".TipoSoggetto = " & tbTipoSoggetto & ".CodiceSoggetto"
    MyQry &= " WHERE 1=1 "

    ' Fixed to type 4. As in the other builders, a different filtroFlusso empties this part.
    MyQry &= " AND " & tbImport & ".fIDLocazioniTipoImport=" & DB.fNum(Fn.cnInt(TipoImport.AttiLocazioneManuali).ToString)
    If filtroFlusso.Trim <> "" Then
      MyQry &= " AND " & tbImport & ".fIDLocazioniTipoImport=" & DB.fNum(filtroFlusso)
    End If
    If codFlusso.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".fIDImport=" & DB.fNum(codFlusso)
    End If
    If cf.Trim <> "" Then
      MyQry &= " AND " & tbSoggetti & ".CodiceFiscale LIKE " & DB.fStr("%" & cf & "%")
    End If
    If filtroCFIn IsNot Nothing Then
      MyQry &= " AND " & DB.InFilter(filtroCFIn, tbSoggetti & ".CodiceFiscale", False, False)
    End If
    If numeroContratto.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Numero = " & DB.fNum(numeroContratto)
    End If
    If anno.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".Anno = " & DB.fNum(anno)
    End If
    If filtroNegozio.Trim <> "" Then
      MyQry &= " AND " & tbDati & ".CodiceNegozio=" & DB.fStr(filtroNegozio)
    End If
    If conVariazione Then
      'Nessun dato
      MyQry &= " AND 1=0 "
    End If
    ' These rows have no object code, so an object-code filter returns nothing from this part.
    If codiceOggetto.Trim <> "" Then
      MyQry &= " AND 1=0 "
    End If
    If filtroSez.Trim <> "" Or filtroFog.Trim <> "" Or filtroNum.Trim <> "" Or filtroSub.Trim <> "" Then
      'Nessun dato
      MyQry &= " AND 1=0 "
    End If

    Return MyQry

  End Function

  ''' <summary>
  ''' Searches every contract part by tax code and year only. rimuoviDuplicati is on and variations
  ''' are off. Blank strings are passed instead of Nothing because each builder calls Trim on its
  ''' string arguments, and Nothing for filtroCFIn skips the list filter.
  ''' </summary>
  Public Shared Function RicercaCodiceFiscale(colonneElencoLT As String, colonneElencoLTI As String, colonneElencoAM As String, cf As String, anno As String) As DataTable

    Dim dt As New DataTable
    Dim MyQry As String

    'LT 
    MyQry = "(" & SqlLocazioniTelematiche(colonneElencoLT, _
                                          "", _
                                          cf, _
                                          "", _
                                          "", _
                                          "", _
                                          anno, _
                                          False, _
                                          True, _
                                          "", _
                                          "", _
                                          "", _
                                          "", _
                                          "", _
                                          "", _
                                          Nothing) & ")"

    'UNION
    MyQry &= " UNION "

    'LTI
    MyQry &= "(" & SqlLocazioniTelematicheConIdentificativi(colonneElencoLTI, _
                                                            "", _
                                                            cf, _
                                                            "", _
                                                            "", _
                                                            "", _
                                                            anno, _
                                                            False, _
                                                            True, _
                                                            "", _
                                                            "", _
                                                            "", _
                                                            "", _
                                                            "", _
                                                            "", _
                                                            Nothing) & ")"

    'UNION
    MyQry &= " UNION "

    'AM
    MyQry &= " (" & SqlAttiLocazioneManuali(colonneElencoAM, _
                                            "", _
                                            cf, _
                                            "", _
                                            "", _
                                            "", _
                                            anno, _
                                            False, _
                                            True, _
                                            "", _
                                            "", _
                                            "", _
                                            "", _
                                            "", _
                                            "", _
                                            Nothing) & ")"

    ' The three parts run as one UNION statement, which fills dt.
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function

  ''' <summary>
  ''' Reads one atti manuali contract by IDDati, with shop description, formatted dates and the rent
  ''' divided by 100.00. Example: a stored 12345 is shown as 123.45. The LEFT JOIN keeps the
  ''' contract when its shop code has no description.
  ''' </summary>
  Public Shared Function AttiLocazioneDettaglio(iddati As String) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbDati As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
    Dim tbNegozi As String = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT " & tbDati & ".Ufficio, " & tbDati & ".Anno, " & tbDati & ".Serie, " & tbDati & ".Numero, " & tbDati & ".DataRegistrazione, " _
            & DB.fDateR(tbDati & ".DataStipula") & " AS FDataStipula, " _
            & DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " _
            & DB.fDateR(tbDati & ".DataInizio") & " AS FDataInizio, " & DB.fDateR(tbDati & ".DataFine") & " AS FDataFine," & tbNegozi & ".DescrizioneNegozio" _
            & " FROM ( " & tbDati _
            & "                 LEFT JOIN " & tbNegozi & " ON " & tbDati & ".CodiceNegozio=" & tbNegozi & ".CodiceNegozio) " _
            & " WHERE " & tbDati & ".IDDati=" & DB.fNum(iddati)

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)
    Return dt

  End Function

  ''' <summary>
  ''' Lists the subjects of one atti manuali contract, with subject-type descriptions and formatted
  ''' start and end dates. Subjects whose type is missing from locazionitipisoggetti still appear,
  ''' with a null description.
  ''' </summary>
  Public Shared Function AttiLocazioneSoggetto(iddati As String) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbSogg As String = Sincronizzazione.MappaTabella("locazioniattimanualisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipoSogg As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT " & tbSogg & ".ProgressivoSoggetto, " & tbTipoSogg & ".DescrizioneTipoSoggetto, " & tbSogg & ".CodiceFiscale," & DB.fDateR(tbSogg & ".DataSubentro") & " AS FDataSubentro , " & DB.fDateR(tbSogg & ".DataCessione") & " AS FDataCessione " _
            & " FROM ( " & tbSogg _
            & "                 LEFT JOIN " & tbTipoSogg & " ON " & tbSogg & ".TipoSoggetto = " & tbTipoSogg & ".CodiceSoggetto) " _
            & " WHERE " & tbSogg & ".fIDDati=" & DB.fNum(iddati)

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)
    Return dt

  End Function

  ''' <summary>
  ''' Reads one telematic contract by IDDati. Lookups are joined with LEFT JOIN, and the variation
  ''' row is matched on Anno, Serie, Numero and Comune. DB.IIf picks the variation's Indirizzo when
  ''' its fIDImport names an existing import, and the original Indirizzo otherwise. Example: with no
  ''' variation row, fIDImport is NULL, the count is 0, and the original address is shown. Several
  ''' matching variations return several rows.
  ''' </summary>
  Public Shared Function LocazioneTelematicaDettaglio(iddati As String) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbVariazoni As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
    Dim tbNegozi As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT " & tbDati & ".Ufficio, " _
           & tbDati & ".Anno, " _
           & tbDati & ".Serie, " _
           & tbDati & ".Numero, " _
           & DB.fDateR(tbDati & ".DataRegistrazione") & " AS FDataRegistrazione, " _
           & DB.fDateR(tbDati & ".DataStipula") & " AS FDataStipula, " _
           & tbOggetti & ".DescrizioneOggetto, " _
           & DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " _
           & tbCanoni & ".Descrizione, " _
           & DB.fDateR(tbDati & ".DataInizio") & " AS FDataInizio, " & DB.fDateR(tbDati & ".DataFine") & " AS FDataFine, " _
           & tbComune & ".comune, " & tbComune & ".provincia," _
           & DB.IIf("(SELECT COUNT(*) FROM " & tbImport & " WHERE IDImport=" & tbVariazoni & ".fIDImport)>0", tbVariazoni & ".Indirizzo", tbDati & ".Indirizzo") & " AS Indirizzo," _
           & tbNegozi & ".DescrizioneNegozio" _
           & " FROM (((( " & tbDati _
           & "                 LEFT JOIN " & tbCanoni & " ON " & tbDati & ".TipoCanone = " & tbCanoni & ".CodiceCanone) " _
           & "                 LEFT JOIN " & tbComune & " ON " & tbDati & ".Comune = " & tbComune & ".codice_catastale) " _
           & "                 LEFT JOIN " & tbVariazoni & " ON (" & tbDati & ".Anno = " & tbVariazoni & ".Anno) " _
           & "                             AND (" & tbDati & ".Serie = " & tbVariazoni & ".Serie) " _
           & "                             AND (" & tbDati & ".Numero = " & tbVariazoni & ".Numero) " _
           & "                             AND (" & tbDati & ".Comune = " & tbVariazoni & ".Comune)) " _
           & "                 LEFT JOIN " & tbOggetti & " ON " & tbDati & ".CodiceOggetto = " & tbOggetti & ".CodiceOggetto) " _
           & "                 LEFT JOIN " & tbNegozi & " ON " & tbDati & ".CodiceNegozio=" & tbNegozi & ".CodiceNegozio " _
           & " WHERE " & tbDati & ".IDDati=" & DB.fNum(iddati)

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)
    Return dt

  End Function

  ''' <summary>
  ''' Property items of one contract, straight from the property table. The cadastral fields come
  ''' back with leading zeros already stripped.
  ''' </summary>
  Public Shared Function LocazioneTelematicaDettaglioImmobili(iddati As String) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbImmo As String = Sincronizzazione.MappaTabella("locazionicontrattitelematiciimmobili", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = "  SELECT SezioneUrbana,Foglio,Particella,Subalterno,Indirizzo "
    MyQry &= " FROM " & tbImmo
    MyQry &= " WHERE " & tbImmo & ".fIDDati=" & DB.fNum(iddati)

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)
    Return dt

  End Function

  ''' <summary>
  ''' Subjects of one telematic contract. Each is joined to its variation subject on the six-key
  ''' match, and for each residence field the variation's value is preferred whenever that
  ''' variation's import still exists. Dates come back as formatted text under F-prefixed aliases,
  ''' which SoggettoStampaDettaglio prints as they are.
  ''' </summary>
  Public Shared Function LocazioneTelematicaDettaglioSoggetto(iddati As String) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbSogg As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSoggVar As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipoSogg As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT " & tbSogg & ".ProgressivoSoggetto, " & tbTipoSogg & ".DescrizioneTipoSoggetto, " & tbSogg & ".CodiceFiscale, " _
            & tbSogg & ".Sesso, " & tbSogg & ".CittaNascita, " & tbSogg & ".ProvinciaNascita, " & DB.fDateR(tbSogg & ".DataNascita") & " AS FDataNascita," _
            & DB.IIf("(SELECT COUNT(*) FROM " & tbImport & " WHERE IDImport=" & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".CittaResidenza ", tbSogg & ".CittaResidenza") & " AS CittaResidenza," _
            & DB.IIf("(SELECT COUNT(*) FROM " & tbImport & " WHERE IDImport=" & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".ProvinciaResidenza ", tbSogg & ".ProvinciaResidenza") & " AS ProvinciaResidenza," _
            & DB.IIf("(SELECT COUNT(*) FROM " & tbImport & " WHERE IDImport=" & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".IndirizzoResidenza ", tbSogg & ".IndirizzoResidenza") & " AS IndirizzoResidenza," _
            & DB.IIf("(SELECT COUNT(*) FROM " & tbImport & " WHERE IDImport=" & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".Civico ", tbSogg & ".Civico") & " AS Civico," _
            & DB.fDateR(tbSogg & ".DataSubentro") & " AS FDataSubentro, " & DB.fDateR(tbSogg & ".DataCessione") & " AS FDataCessione " _
            & " FROM ( " & tbSogg _
            & "                 LEFT JOIN " & tbSoggVar & " ON (" & tbSogg & ".CodiceFiscale = " & tbSoggVar & ".CodiceFiscale) " _
            & "                                                                                     AND (" & tbSogg & ".TipoSoggetto = " & tbSoggVar & ".TipoSoggetto) " _
            & "                                                                                     AND (" & tbSogg & ".ProgressivoSoggetto = " & tbSoggVar & ".ProgressivoSoggetto) " _
            & "                                                                                     AND (" & tbSogg & ".Numero = " & tbSoggVar & ".Numero) " _
            & "                                                                                     AND (" & tbSogg & ".Serie = " & tbSoggVar & ".Serie) " _
            & "                                                                                     AND (" & tbSogg & ".Anno = " & tbSoggVar & ".Anno))" _
            & "                 LEFT JOIN " & tbTipoSogg & " ON " & tbSogg & ".TipoSoggetto = " & tbTipoSogg & ".CodiceSoggetto " _
            & " WHERE " & tbSogg & ".fIDDati=" & DB.fNum(iddati)

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)
    Return dt

  End Function

  ''' <summary>
  ''' Object codes and descriptions, sorted by description.
  ''' </summary>
  Public Shared Function OttieniTipologicaOggetti() As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbOgg As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT CodiceOggetto,DescrizioneOggetto FROM " & tbOgg & " ORDER BY DescrizioneOggetto"

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function

  ''' <summary>
  ''' Shop codes from both shop tables. UNION drops pairs that appear in both, and ORDER BY 1 sorts
  ''' on the first column, CodiceNegozio.
  ''' </summary>
  Public Shared Function OttieniTipologicaNegozi() As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbNegozi1 As String = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", Sincronizzazione.BancaDati.Locazioni)
    Dim tbNegozi2 As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = "  SELECT CodiceNegozio,DescrizioneNegozio FROM " & tbNegozi1
    MyQry &= " UNION "
    MyQry &= " SELECT CodiceNegozio,DescrizioneNegozio FROM " & tbNegozi2
    MyQry &= " ORDER BY 1"

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function

  ''' <summary>
  ''' Import types, from a fixed list that leaves out 3 (ContrattiLocazioneManuali). With
  ''' escludiVariazioni set, type 2 is removed as well, so the list shrinks from five entries to
  ''' four.
  ''' </summary>
  Public Shared Function OttieniTipologicaTipoImport(escludiVariazioni As Boolean) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbTipiImport As String = Sincronizzazione.MappaTabella("locazionitipoimport", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = "  SELECT IDLocazioniTipoImport,DescrizioneTipoImport "
    MyQry &= " FROM " & tbTipiImport
    MyQry &= " WHERE IDLocazioniTipoImport IN (1,2,4,5,6) "

    If escludiVariazioni Then
      MyQry &= " AND IDLocazioniTipoImport<>" & DB.fNum(Fn.cnInt(TipoImport.VariazioniContrattiTelematici).ToString)
    End If

    MyQry &= " ORDER BY DescrizioneTipoImport"

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function

  ''' <summary>
  ''' First telematic subject row with exactly this tax code, or Nothing when none exists. The query
  ''' has no ORDER BY, so with several rows the database decides which comes first.
  ''' </summary>
  Public Shared Function SoggettoDettaglio(cfpiva As String) As DataRow

    Dim dt As DataTable = Nothing
    Dim MyQry As String
    Dim tbSogg As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = "SELECT * FROM " & tbSogg & " WHERE CodiceFiscale=" & DB.fStr(cfpiva)

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)

    ' dt starts as Nothing and is read after the call, so this relies on DB.ExecQry handing back a
    ' table through that argument.
    If dt.Rows.Count = 0 Then
      Return Nothing
    Else
      Return dt.Rows(0)
    End If

  End Function


  ''' <summary>
  ''' Lists the distinct telematic contracts in which this tax code appears as a subject, with
  ''' lookups and the variation address. The rent is formatted by inserting a point before the last
  ''' two digits when more than two are stored: "12345" becomes 123.45. Two digits or fewer are
  ''' returned unchanged.
  ''' </summary>
  Public Shared Function SoggettoDettaglioContrattoLocazioneTelematico(cfpiva As Object) As DataTable

    Dim dt As DataTable = Nothing
    Dim MyQry As String
    Dim tbLTDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipoSogg As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSogg As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipoCanone As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbOggetto As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbVariazoni As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSoggVar As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT DISTINCT " & tbLTDati & ".IDDati," & tbTipoSogg & ".DescrizioneTipoSoggetto," & tbLTDati & ".Ufficio, " _
            & tbLTDati & ".Anno, " _
            & tbLTDati & ".Serie, " _
            & tbLTDati & ".Numero, " _
            & tbLTDati & ".DataRegistrazione, " _
            & tbLTDati & ".DataStipula, " _
            & tbOggetto & ".DescrizioneOggetto, " _
            & DB.IIf("LEN(Importocanone)>2", DB.fCnDbl(DB.Concat("Left(ImportoCanone,LEN(ImportoCanone)-2) ", "'.'", "Right(ImportoCanone,2)")), "Importocanone") & " AS ImpCanone, " _
            & tbTipoCanone & ".Descrizione, " _
            & tbLTDati & ".DataInizio, " _
            & tbLTDati & ".DataFine, " _
            & tbComune & ".comune, " _
            & tbComune & ".provincia," _
            & DB.IIf("(SELECT COUNT(*) FROM " & tbImport & " WHERE IDImport=" & tbVariazoni & ".fIDImport)>0", tbVariazoni & ".Indirizzo ", tbLTDati & ".Indirizzo") & " AS Indirizzo" _
            & " FROM (((((( " & tbLTDati _
            & "                 LEFT JOIN " & tbTipoCanone & " ON " & tbLTDati & ".TipoCanone = " & tbTipoCanone & ".CodiceCanone) " _
            & "                 LEFT JOIN " & tbSogg & " ON " & tbLTDati & ".IDDati = " & tbSogg & ".fiddati) " _
            & "                 LEFT JOIN " & tbTipoSogg & " ON " & tbSogg & ".TipoSoggetto = " & tbTipoSogg & ".CodiceSoggetto) " _
            & "                 LEFT JOIN " & tbComune & " ON " & tbLTDati & ".Comune = " & tbComune & ".codice_catastale) " _
            & "                 LEFT JOIN " & tbVariazoni & " ON (" & tbLTDati & ".Anno = " & tbVariazoni & ".Anno) " _
            & "                                                                             AND (" & tbLTDati & ".Serie = " & tbVariazoni & ".Serie) " _
            & "                                                                             AND (" & tbLTDati & ".Numero = " & tbVariazoni & ".Numero) " _
            & "                                                                             AND (" & tbLTDati & ".Comune = " & tbVariazoni & ".Comune)) " _
            & "                 LEFT JOIN " & tbOggetto & " ON " & tbLTDati & ".CodiceOggetto = " & tbOggetto & ".CodiceOggetto) " _
            & "                 LEFT JOIN " & tbImport & " ON " & tbLTDati & ".fidImport=" & tbImport & ".IDImport  " _
            & " WHERE " & tbSogg & ".CodiceFiscale=" & DB.fStr(CStr(cfpiva))
    ' Keeps only rows from the latest import holding the same Anno, Numero, tax code and Comune.
    ' This is the same rule as rimuoviDuplicati in SqlLocazioniTelematiche.
    MyQry &= "  AND  ( SELECT COUNT(*) " _
            & "  FROM ((" & tbLTDati & " da " _
            & "              INNER JOIN " & tbSogg & " so ON da.iddati=so.fiddati ) " _
            & "              INNER JOIN " & tbImport & " li ON da.fIDImport=li.IDImport) WHERE " _
            & "      da.anno=" & tbLTDati & ".Anno " _
            & "  AND da.Numero= " & tbLTDati & ".Numero " _
            & "  AND so.CodiceFiscale=" & tbSogg & ".CodiceFiscale " _
            & "AND da.Comune=" & tbLTDati & ".Comune " _
            & "AND li.DataFile>" & tbImport & ".DataFile ) IN (0)"

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function

  ''' <summary>
  ''' Writes an HTML summary for one tax code to Temp\rieplocazioni.html beside the entry assembly,
  ''' creating the folder when it is missing, and returns that path. File.CreateText replaces the
  ''' file on every call. The page shows the subject's personal data, then one block per contract
  ''' from SoggettoDettaglioContrattoLocazioneTelematico, each followed by that contract's other
  ''' subjects. An unknown tax code gives a page with an empty body.
  ''' </summary>
  Public Shared Function SoggettoStampaDettaglio(cfpiva As String) As String

    'CONTROLLA LA PRESENZA DELLA DIRECTORY DEI TEMPORANEI, CHE SE NON ESISTE VIENE CREATA
    If Not Directory.Exists(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
      Directory.CreateDirectory(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
    End If
    ' The same path expression is rebuilt in the return statement, so both must change together.
    Dim sFile As StreamWriter = File.CreateText(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\rieplocazioni.html")

    'INIZIALIZZO L'HTML
    sFile.WriteLine("<html>")
    sFile.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
    sFile.WriteLine("<style>")
    sFile.WriteLine(".testo{font-size:13px;width:720px;}")
    sFile.WriteLine("</style>")
    sFile.WriteLine("</head>")
    sFile.WriteLine("<body>")

    '----------------------------------------
    '---SEZIONE SOGGETTO

    'DETTAGLIO DEL SOGGETTO
    Dim drSoggeto As DataRow = SoggettoDettaglio(cfpiva)

    ' Nothing from SoggettoDettaglio skips every section, leaving only the html and body tags.
    If drSoggeto IsNot Nothing Then
      sFile.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
      sFile.WriteLine("<tr><td>")
      sFile.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div><br><b>-DATI SOGGETTO:</b>")
      sFile.WriteLine("<table class=""testo"">")
      sFile.WriteLine("<tr>")
      sFile.WriteLine("<td>")
      sFile.WriteLine("<b>Cod. Fisc</b>")
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      sFile.WriteLine("<b>Sesso</b>")
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      sFile.WriteLine("<b>Data Nasc.</b>")
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      sFile.WriteLine("<b>Com. Nasc.</b>")
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      sFile.WriteLine("<b>Prov. Nasc.</b>")
      sFile.WriteLine("</td>")
      sFile.WriteLine("</tr>")
      sFile.WriteLine("<tr>")
      sFile.WriteLine("<td>")
      sFile.WriteLine(drSoggeto("CodiceFiscale").ToString)
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      sFile.WriteLine(drSoggeto("Sesso").ToString)
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      ' The birth date is printed only when its text is longer than ten characters, that is when
      ' the stored value converts to a date followed by a time. Shorter text leaves the cell
      ' empty.
      If drSoggeto("DataNascita").ToString.Length > 10 Then
        sFile.WriteLine(Date.Parse(drSoggeto("DataNascita").ToString).ToShortDateString)
      End If
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      sFile.WriteLine(drSoggeto("CittaNascita").ToString)
      sFile.WriteLine("</td>")
      sFile.WriteLine("<td>")
      sFile.WriteLine(drSoggeto("ProvinciaNascita").ToString)
      sFile.WriteLine("</td>")
      sFile.WriteLine("</tr>")
      sFile.WriteLine("</table>")

      '---VISUALIZZA LLE OCCORRENZE CHE COLLEGANO IL SOGGETTO VIEW AL CONTRATTO DI LOCAZIONE
      Dim dtContrattoLocazioneTelematico As DataTable = SoggettoDettaglioContrattoLocazioneTelematico(cfpiva)

      ' One block per contract row. Rows that DISTINCT did not merge, for example the same
      ' contract under two subject types, produce separate blocks.
      For Each lt As DataRow In dtContrattoLocazioneTelematico.Rows

        sFile.WriteLine("<hr align='center' height='1'>")

        'ALTRE INFORMAZIONI
        sFile.WriteLine("<table width=""100%"" class=""testo"">")
        sFile.WriteLine("<tr>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Tipo soggetto</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Ufficio</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Anno</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Serie</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Numero</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Data registrazione</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Data stipula</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Importo canone</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Tipo canone</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Data inizio</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Data fine</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("</tr>")
        sFile.WriteLine("<tr>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(lt("DescrizioneTipoSoggetto").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(lt("Ufficio").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(lt("Anno").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(lt("Serie").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(lt("Numero").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(Fn.FormattaData(lt("DataRegistrazione").ToString, Fn.FormatoData.Completo))
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(Fn.FormattaData(lt("DataStipula").ToString, Fn.FormatoData.Completo))
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(lt("ImpCanone").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(lt("Descrizione").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(Fn.FormattaData(lt("DataInizio").ToString, Fn.FormatoData.Completo))
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine(Fn.FormattaData(lt("DataFine").ToString, Fn.FormatoData.Completo))
        sFile.WriteLine("</td>")
        sFile.WriteLine("</tr>")
        sFile.WriteLine("<tr>")
        sFile.WriteLine("<td colspan=""10"">")
        sFile.WriteLine("<b>Descrizione oggetto</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("</tr>")
        sFile.WriteLine("<tr>")
        sFile.WriteLine("<td colspan=""10"">")
        sFile.WriteLine(lt("DescrizioneOggetto").ToString)
        sFile.WriteLine("</td>")
        sFile.WriteLine("</tr>")
        sFile.WriteLine("<tr>")
        sFile.WriteLine("<td colspan=""10"">")
        sFile.WriteLine("<b>Località</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("</tr>")
        sFile.WriteLine("<tr>")
        sFile.WriteLine("<td colspan=""10"">")
        ' The province is added in parentheses only when it is not blank. Example: a province "RM"
        ' gives "Indirizzo, Comune(RM)", while a blank province gives just the municipality.
        sFile.WriteLine(lt("Indirizzo").ToString & ", " & IIf(lt("provincia").ToString.Trim <> "", lt("comune").ToString & "(" & lt("provincia").ToString & ")", lt("comune").ToString))
        sFile.WriteLine("</td>")
        sFile.WriteLine("</tr>")
        sFile.WriteLine("</table>")

        '---VISUALIZZA LE OCCORRENZE SOGGETTO RELATIVE AL CONTRATTO DI LOCAZIONE TELEMATICO CORRENTE
        Dim dtSogglt As DataTable = LocazioneTelematicaDettaglioSoggetto(lt("IDDati").ToString)

        '---VISUALIZZO ORA TUTTE GLI ALTRI SOGGETTI ASSOCIATI AL CONTRATTO
        sFile.WriteLine("<table width=""100%"" class=""testo"">")
        sFile.WriteLine("<tr>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Prog. soggetto</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Tipo soggetto</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Cod.Fisc</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Sesso</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Data nascita</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Città nascita</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Indirizzo resid.</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Città resid.</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Data subentro</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("<td>")
        sFile.WriteLine("<b>Data cessione</b>")
        sFile.WriteLine("</td>")
        sFile.WriteLine("</tr>")

        For Each dr As DataRow In dtSogglt.Rows
          ' The subject the page is about is left out of each contract's subject list, compared
          ' without regard to case.
          If dr("CodiceFiscale").ToString.ToLower <> cfpiva.ToLower Then
            sFile.WriteLine("<tr>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("ProgressivoSoggetto").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("DescrizioneTipoSoggetto").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("CodiceFiscale").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("Sesso").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("FDataNascita").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("CittaNascita").ToString & IIf(dr("ProvinciaNascita").ToString <> "", dr("ProvinciaNascita").ToString, ""))
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("IndirizzoResidenza").ToString & " " & dr("Civico").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("CittaResidenza").ToString & IIf(dr("ProvinciaResidenza").ToString <> "", dr("ProvinciaResidenza").ToString, ""))
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("FDataSubentro").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("<td>")
            sFile.WriteLine(dr("FDataCessione").ToString)
            sFile.WriteLine("</td>")
            sFile.WriteLine("</tr>")
          End If
        Next

        sFile.WriteLine("</table>")

      Next

    End If

    'CHIUDE L'HTML
    sFile.WriteLine("</body>")
    sFile.WriteLine("</html>")

    sFile.Close()

    ' Returned so the caller can open the file just written.
    Return Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\rieplocazioni.html"


  End Function

  ''' <summary>
  ''' Subjects of one telematic contract other than the given tax code, with variation residence
  ''' data and formatted dates, built like LocazioneTelematicaDettaglioSoggetto. The exclusion is an
  ''' exact SQL comparison against the quoted tax code.
  ''' </summary>
  Public Shared Function RicercaIncrociataDettaglio(codFiscale As String, iddati As String) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbLTDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipoSogg As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSogg As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbComune As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbTipoCanone As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
    Dim tbOggetto As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbVariazoni As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSoggVar As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
    Dim tbImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT " & tbSogg & ".ProgressivoSoggetto, " & tbTipoSogg & ".DescrizioneTipoSoggetto, " & tbSogg & ".CodiceFiscale, " & tbSogg & ".Sesso, " & tbSogg & ".CittaNascita, " & tbSogg & ".ProvinciaNascita, " & DB.fDateR(tbSogg & ".DataNascita") & " AS FDataNascita," _
            & DB.IIf("(SELECT COUNT(*) FROM " & tbImport & " WHERE IDImport= " & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".CittaResidenza ", tbSogg & ".CittaResidenza") & " AS CittaResidenza," _
            & DB.IIf("(SELECT COUNT(*) FROM  " & tbImport & " WHERE IDImport=" & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".ProvinciaResidenza ", tbSogg & ".ProvinciaResidenza") & " AS ProvinciaResidenza," _
            & DB.IIf("(SELECT COUNT(*) FROM  " & tbImport & " WHERE IDImport=" & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".IndirizzoResidenza ", tbSogg & ".IndirizzoResidenza") & " AS IndirizzoResidenza," _
            & DB.IIf("(SELECT COUNT(*) FROM  " & tbImport & " WHERE IDImport=" & tbSoggVar & ".fIDImport)>0", tbSoggVar & ".Civico ", tbSogg & ".Civico") & " AS Civico," _
            & DB.fDateR(tbSogg & ".DataSubentro") & " AS FDataSubentro, " & DB.fDateR(tbSogg & ".DataCessione") & " AS FDataCessione " _
            & " FROM (" & tbSogg _
            & "                 LEFT JOIN " & tbSoggVar & " ON (" & tbSogg & ".CodiceFiscale = " & tbSoggVar & ".CodiceFiscale) " _
            & "                             AND (" & tbSogg & ".TipoSoggetto = " & tbSoggVar & ".TipoSoggetto) " _
            & "                             AND (" & tbSogg & ".ProgressivoSoggetto =  " & tbSoggVar & ".ProgressivoSoggetto) " _
            & "                             AND (" & tbSogg & ".Numero =  " & tbSoggVar & ".Numero) " _
            & "                             AND (" & tbSogg & ".Serie =  " & tbSoggVar & ".Serie) " _
            & "                             AND (" & tbSogg & ".Anno =  " & tbSoggVar & ".Anno)) " _
            & "                 LEFT JOIN  " & tbTipoSogg & " ON  " & tbSogg & ".TipoSoggetto =  " & tbTipoSogg & ".CodiceSoggetto " _
            & " WHERE  " & tbSogg & ".fIDDati=" & DB.fNum(iddati) _
            & "             AND " & tbSogg & ".CodiceFiscale<> " & DB.fStr(codFiscale)

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function


  ''' <summary>
  ''' Counts telematic contract rows per tax code and address for a cross search. Only
  ''' CodiceFiscale, Indirizzo and the COUNT carry data; the other columns are constant empty
  ''' strings or zeros. Example: a tax code that is a subject of three contracts at the same address
  ''' gives one row with NumeroLocazioni 3.
  ''' </summary>
  Public Function RicercaIncrociata(CFPiva As String, CognDenom As String, indirizzo As String, _
                                    sez As String, fog As String, num As String, denomin As String, subAlt As String) As DataTable

    Dim MyQry As String
    Dim dt As New DataTable
    Dim tbLTDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tbSogg As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)

    'PREPARO LA QUERY
    MyQry = " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno," & tbSogg & ".CodiceFiscale AS CFPIVA,'' AS Denominazione " _
            & "," & tbLTDati & ".Indirizzo AS IndirizzoIncrocio,0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,COUNT(*) AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo " _
            & ",0 AS NumeroAnagrafe,0 AS NumeroCatasto " _
            & " FROM " _
            & " " & tbSogg & "        INNER JOIN " & tbLTDati & " ON " & tbSogg & ".fIDDati =  " & tbLTDati & ".IDDati " _
            & " WHERE 1=1 "

    ' Sezione, foglio, numero, denominatore, subalterno and name filters cannot be matched by
    ' these tables, so any of them makes the query return no rows.
    If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or subAlt.Trim <> "" Or denomin.Trim <> "" Or CognDenom.Trim <> "" Then
      MyQry &= " AND 1=0 "
    End If
    If CFPiva.Trim <> "" Then
      MyQry &= " AND " & tbSogg & ".CodiceFiscale LIKE " & DB.fStr("%" & CFPiva & "%")
    End If
    If indirizzo.Trim <> "" Then
      MyQry &= " AND " & tbLTDati & ".Indirizzo LIKE " & DB.fStr("%" & indirizzo & "%")
    End If

    ' Grouping on tax code and contract address is what turns the join rows into the
    ' NumeroLocazioni count. The same tax code at two addresses gives two rows.
    MyQry &= " GROUP BY " & tbSogg & ".CodiceFiscale," & tbLTDati & ".Indirizzo "

    'ESEGUO LA QUERY
    DB.ExecQry(MyQry, dt)

    Return dt

  End Function

  ''' <summary>
  ''' Signature of NumeroRigaCambiato. numriga is the number of lines already handled, and path is
  ''' the file being imported.
  ''' </summary>
  Public Delegate Sub NumeroRigaCambiatoDelegato(ByVal numriga As Integer, ByVal path As String)

  ''' <summary>
  ''' ImportaDati stores these numbers in locazioniimport.fIDLocazioniTipoImport, and the search
  ''' builders and OttieniTipologicaTipoImport compare against them. Renumbering a member would
  ''' detach it from rows already stored and from their locazionitipoimport descriptions.
  ''' </summary>
  Public Enum TipoImport As Integer
    ContrattiTelematici = 1
    VariazioniContrattiTelematici = 2
    ContrattiLocazioneManuali = 3
    AttiLocazioneManuali = 4
    ContrattiTelematiciConIdentificativi = 5
    ContrattiTelematiciConIdentificativi_PrimaVersione = 6
  End Enum

End Class
