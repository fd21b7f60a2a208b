' Imports a fixed-width succession declaration file into five database tables, and provides the
' queries that read those tables back. InizializzaVettoreImport builds one InfoFieldV1 layout per
' record kind (header, A, B, C with two cadastral variants, D, trailer), and the constructor runs
' it. CaricaFile counts the lines, stores NomeFile and NumeroRighe, and checks whether identical
' header and trailer values already sit in successioniimport. ImportaDati depends on those two
' values: it rereads the file, spots the trailer by NumeroRighe, and passes every field through
' FormattaCampo. The Shared search and detail functions build SQL by concatenation over table
' names from Sincronizzazione.MappaTabella.
Imports UIElement

Public Class Successioni
    ''' <summary>
    ''' Header (first line) layout: Intestazione takes indexes 1–140 and DataFile takes 141–150.
    ''' CaricaFile and ImportaDati therefore need a first line of at least 151 characters, or
    ''' Substring throws ArgumentOutOfRangeException. Each Nome is also the successioniimport column
    ''' the value is written to and compared against.
    ''' </summary>
    Private VettTestata() As InfoFieldV1
    ''' <summary>
    ''' Layout of A (deceased) records, ending at index 211. Each Nome is a successionidefunti
    ''' column, so renaming an entry renames the column used in the INSERT. Index 0 holds the letter
    ''' ImportaDati switches on and belongs to no field.
    ''' </summary>
    Private VettDettA() As InfoFieldV1
    ''' <summary>
    ''' Layout of B (heir) records for successionieredi, ending at Indirizzo (175 + 30), so B lines
    ''' must be at least 205 characters long. The shared prefix Ufficio…Progressivo has the same
    ''' offsets in A, B, C and D.
    ''' </summary>
    Private VettDettB() As InfoFieldV1
    ''' <summary>
    ''' Layout of C (property) records for successioniimmobili. Indexes 60–74 are not listed here
    ''' because their meaning depends on fIDTipoDatiCatastali. ImportaDati fills them from
    ''' VettDettCDatiCatast0 or VettDettCDatiCatast1. The last field, IndirizzoImmobile, ends at
    ''' index 135.
    ''' </summary>
    Private VettDettC() As InfoFieldV1
    ''' <summary>
    ''' Cadastral block for C records whose fIDTipoDatiCatastali is "0": a foglio, two particella
    ''' parts and two subalterno parts.
    ''' </summary>
    Private VettDettCDatiCatast0() As InfoFieldV1
    ''' <summary>
    ''' Cadastral block for C records whose fIDTipoDatiCatastali is "1": three denuncia fields over
    ''' indexes 60–71. Indexes 72–74 are not read in this case.
    ''' </summary>
    Private VettDettCDatiCatast1() As InfoFieldV1
    ''' <summary>
    ''' Layout of D (devolution) records for successionidevoluzioni, ending at index 50.
    ''' ProgressivoErede and ProgressivoImmobile point to the B and C records of the same
    ''' declaration.
    ''' </summary>
    Private VettDettD() As InfoFieldV1
    ''' <summary>
    ''' Trailer (last line) layout. Only indexes 151–172 are read, so the last line must be at least
    ''' 173 characters long.
    ''' </summary>
    Private VettCoda() As InfoFieldV1

    ''' <summary>
    ''' Path of the flow file. CaricaFile sets it and ImportaDati opens it, so calling ImportaDati
    ''' on a fresh instance passes an empty path to StreamReader, which rejects it. The property can
    ''' also be set directly.
    ''' </summary>
    Private mNomeFile As String = ""
    Public Property NomeFile() As String
        Get
            Return mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property

    ''' <summary>
    ''' Line count from the last CaricaFile. ImportaDati treats zero-based line NumeroRighe - 1 as
    ''' the trailer, so the count must still describe the file being imported.
    ''' </summary>
    Private mNumeroRighe As Integer
    Public Property NumeroRighe() As Integer
        Get
            Return mNumeroRighe
        End Get
        Set(ByVal value As Integer)
            mNumeroRighe = value
        End Set
    End Property

    ''' <summary>
    ''' Set by CaricaFile. It is True when a successioniimport row has header and trailer fields
    ''' equal to this file's; in that case IDFlussoImportato holds that row's IDSuccessione.
    ''' </summary>
    Private mFlussoImportato As Boolean
    Public Property FlussoImportato() As Boolean
        Get
            Return mFlussoImportato
        End Get
        Set(ByVal value As Boolean)
            mFlussoImportato = value
        End Set
    End Property

    ''' <summary>
    ''' CaricaFile resets this to "" when no match exists. When it is filled, it is an ID that
    ''' EliminaFlusso accepts to remove that earlier import.
    ''' </summary>
    Private mIDFlussoImportato As String
    Public Property IDFlussoImportato() As String
        Get
            Return mIDFlussoImportato
        End Get
        Set(ByVal value As String)
            mIDFlussoImportato = value
        End Set
    End Property

    ''' <summary>
    ''' Progress callback raised by ImportaDati after every line, including the header, the trailer
    ''' and lines of no known kind. numriga is the number of lines handled so far (1 after the
    ''' header), and path is NomeFile. RaiseEvent calls handlers synchronously, before the next line
    ''' is read.
    ''' </summary>
    Public Delegate Sub NumeroRigaCambiatoDelegato(ByVal numriga As Integer, ByVal path As String)
    Public Event NumeroRigaCambiato As NumeroRigaCambiatoDelegato

    ''' <summary>
    ''' Builds the layouts here, so CaricaFile and ImportaDati can be called on any new instance
    ''' without a separate setup call.
    ''' </summary>
    Public Sub New()
        InizializzaVettoreImport()
    End Sub

    ''' <summary>
    ''' Rebuilds all eight layout arrays from scratch. ReDim n allocates slots 0..n, and every slot
    ''' is filled below; an unfilled slot would be Nothing and fail at .Nome in the import loops.
    ''' InizioCampo is passed straight to String.Substring, so it is a zero-based index: a field
    ''' declared at 1 with length 3 reads the second to fourth characters of the line.
    ''' </summary>
    Public Sub InizializzaVettoreImport()
        ' Two header fields. DataFile is read as ten characters, for example "2019-03-07", and
        ' FormattaCampo rebuilds it as "07/03/2019".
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

        ' Nineteen deceased fields. Volume and Numero are Alfanumerico here, so they are stored
        ' trimmed with their leading zeros. B, C and D declare the same positions Numerico and
        ' strip the zeros.
        ReDim VettDettA(18)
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
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 4
            .Lunghezza = 2
        End With
        VettDettA(2) = New InfoFieldV1
        With VettDettA(2)
            .Nome = "Volume"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 6
            .Lunghezza = 5
        End With
        VettDettA(3) = New InfoFieldV1
        With VettDettA(3)
            .Nome = "Numero"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 11
            .Lunghezza = 6
        End With

        ' Sottonumero is Numerico in every detail layout, so a raw "001" becomes "1" before it
        ' reaches DB.fNum.
        VettDettA(4) = New InfoFieldV1
        With VettDettA(4)
            .Nome = "Sottonumero"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 17
            .Lunghezza = 3
        End With
        VettDettA(5) = New InfoFieldV1
        With VettDettA(5)
            .Nome = "Comune"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 20
            .Lunghezza = 4
        End With
        ' In every detail layout Comune covers indexes 20–23 and Progressivo starts at 25, so the
        ' character at index 24 is never read.
        VettDettA(6) = New InfoFieldV1
        With VettDettA(6)
            .Nome = "Progressivo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 25
            .Lunghezza = 5
        End With

        VettDettA(7) = New InfoFieldV1
        With VettDettA(7)
            .Nome = "TipoDichiarazione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 30
            .Lunghezza = 1
        End With

        ' DataApertura and the other DataAAAAMMGG fields span ten characters with separators at
        ' indexes 4 and 7. FormattaCampo cuts year, month and day at offsets 0, 5 and 8 of the
        ' field, so the separator characters themselves are ignored.
        VettDettA(8) = New InfoFieldV1
        With VettDettA(8)
            .Nome = "DataApertura"
            .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
            .InizioCampo = 31
            .Lunghezza = 10
        End With

        VettDettA(9) = New InfoFieldV1
        With VettDettA(9)
            .Nome = "CFDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 41
            .Lunghezza = 16
        End With

        VettDettA(10) = New InfoFieldV1
        With VettDettA(10)
            .Nome = "CognomeDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 57
            .Lunghezza = 25
        End With

        VettDettA(11) = New InfoFieldV1
        With VettDettA(11)
            .Nome = "NomeDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 82
            .Lunghezza = 25
        End With

        VettDettA(12) = New InfoFieldV1
        With VettDettA(12)
            .Nome = "SessoDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 107
            .Lunghezza = 1
        End With

        VettDettA(13) = New InfoFieldV1
        With VettDettA(13)
            .Nome = "LuogoNascitaDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 108
            .Lunghezza = 30
        End With

        VettDettA(14) = New InfoFieldV1
        With VettDettA(14)
            .Nome = "ProvinciaNascitaDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 138
            .Lunghezza = 2
        End With

        VettDettA(15) = New InfoFieldV1
        With VettDettA(15)
            .Nome = "DataNascitaDefunto"
            .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
            .InizioCampo = 140
            .Lunghezza = 10
        End With

        VettDettA(16) = New InfoFieldV1
        With VettDettA(16)
            .Nome = "CittaResidenzaDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 150
            .Lunghezza = 30
        End With

        VettDettA(17) = New InfoFieldV1
        With VettDettA(17)
            .Nome = "ProvinciaResidenzaDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 180
            .Lunghezza = 2
        End With

        VettDettA(18) = New InfoFieldV1
        With VettDettA(18)
            .Nome = "IndirizzoResidenzaDefunto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 182
            .Lunghezza = 30
        End With


        ' Eighteen heir fields. CFErede (indexes 34–49) is what EredeDettaglio and the searches
        ' match. fIDSuccessioneCategoria is the one-character code the read queries join to
        ' IDCategoria.
        ReDim VettDettB(17)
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
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 4
            .Lunghezza = 2
        End With

        VettDettB(2) = New InfoFieldV1
        With VettDettB(2)
            .Nome = "Volume"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 6
            .Lunghezza = 5
        End With

        VettDettB(3) = New InfoFieldV1
        With VettDettB(3)
            .Nome = "Numero"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 11
            .Lunghezza = 6
        End With

        VettDettB(4) = New InfoFieldV1
        With VettDettB(4)
            .Nome = "Sottonumero"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 17
            .Lunghezza = 3
        End With

        VettDettB(5) = New InfoFieldV1
        With VettDettB(5)
            .Nome = "Comune"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 20
            .Lunghezza = 4
        End With

        VettDettB(6) = New InfoFieldV1
        With VettDettB(6)
            .Nome = "Progressivo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 25
            .Lunghezza = 5
        End With

        ' ProgressivoErede numbers the heir within the declaration. D records carry the same
        ' number, and the read queries join heirs to devolutions on it together with fIDDefunto
        ' and fIDSuccessione.
        VettDettB(7) = New InfoFieldV1
        With VettDettB(7)
            .Nome = "ProgressivoErede"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 30
            .Lunghezza = 3
        End With
        VettDettB(8) = New InfoFieldV1
        With VettDettB(8)
            .Nome = "fIDSuccessioneCategoria"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 33
            .Lunghezza = 1
        End With
        VettDettB(9) = New InfoFieldV1
        With VettDettB(9)
            .Nome = "CFErede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 34
            .Lunghezza = 16
        End With
        VettDettB(10) = New InfoFieldV1
        With VettDettB(10)
            .Nome = "Denominazione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 50
            .Lunghezza = 50
        End With
        VettDettB(11) = New InfoFieldV1
        With VettDettB(11)
            .Nome = "Sesso"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 100
            .Lunghezza = 1
        End With
        VettDettB(12) = New InfoFieldV1
        With VettDettB(12)
            .Nome = "CittaNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 101
            .Lunghezza = 30
        End With
        VettDettB(13) = New InfoFieldV1
        With VettDettB(13)
            .Nome = "ProvinciaNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 131
            .Lunghezza = 2
        End With
        VettDettB(14) = New InfoFieldV1
        With VettDettB(14)
            .Nome = "DataNascita"
            .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
            .InizioCampo = 133
            .Lunghezza = 10
        End With
        VettDettB(15) = New InfoFieldV1
        With VettDettB(15)
            .Nome = "CittaResidenza"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 143
            .Lunghezza = 30
        End With
        VettDettB(16) = New InfoFieldV1
        With VettDettB(16)
            .Nome = "ProvinciaResidenza"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 173
            .Lunghezza = 2
        End With
        VettDettB(17) = New InfoFieldV1
        With VettDettB(17)
            .Nome = "Indirizzo"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 175
            .Lunghezza = 30
        End With

        ' Twenty property fields. QuotaDefuntoNumeratore (11 digits) and QuotaDefuntoDenominatore
        ' (6 digits) are stored separately and divided only at query time inside DB.fPercR.
        ReDim VettDettC(19)
        VettDettC(0) = New InfoFieldV1
        With VettDettC(0)
            .Nome = "Ufficio"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 1
            .Lunghezza = 3
        End With
        VettDettC(1) = New InfoFieldV1
        With VettDettC(1)
            .Nome = "Anno"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 4
            .Lunghezza = 2
        End With
        VettDettC(2) = New InfoFieldV1
        With VettDettC(2)
            .Nome = "Volume"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 6
            .Lunghezza = 5
        End With

        VettDettC(3) = New InfoFieldV1
        With VettDettC(3)
            .Nome = "Numero"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 11
            .Lunghezza = 6
        End With
        VettDettC(4) = New InfoFieldV1
        With VettDettC(4)
            .Nome = "Sottonumero"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 17
            .Lunghezza = 3
        End With
        VettDettC(5) = New InfoFieldV1
        With VettDettC(5)
            .Nome = "Comune"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 20
            .Lunghezza = 4
        End With
        VettDettC(6) = New InfoFieldV1
        With VettDettC(6)
            .Nome = "Progressivo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 25
            .Lunghezza = 5
        End With
        VettDettC(7) = New InfoFieldV1
        With VettDettC(7)
            .Nome = "ProgressivoImmobile"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 30
            .Lunghezza = 3
        End With

        VettDettC(8) = New InfoFieldV1
        With VettDettC(8)
            .Nome = "QuotaDefuntoNumeratore"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 33
            .Lunghezza = 11
        End With
        VettDettC(9) = New InfoFieldV1
        With VettDettC(9)
            .Nome = "QuotaDefuntoDenominatore"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 44
            .Lunghezza = 6
        End With
        ' Two-character right code. The read queries join it to IDDiritto, and the diritto
        ' argument of Ricerca, RicercaIDDefunto and the lookup from OttieniDiritti compare against
        ' it.
        VettDettC(10) = New InfoFieldV1
        With VettDettC(10)
            .Nome = "fIDCodiceDirittoTrasferito"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 50
            .Lunghezza = 2
        End With
        VettDettC(11) = New InfoFieldV1
        With VettDettC(11)
            .Nome = "ProgressivoParticella"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 52
            .Lunghezza = 3
        End With
        VettDettC(12) = New InfoFieldV1
        With VettDettC(12)
            .Nome = "Catasto"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 55
            .Lunghezza = 2
        End With
        VettDettC(13) = New InfoFieldV1
        With VettDettC(13)
            .Nome = "Sezione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 57
            .Lunghezza = 2
        End With
        ' One-character selector at index 59. ImportaDati compares its raw text with "0" and "1"
        ' to choose which cadastral block supplies indexes 60–74. Any other value adds no
        ' cadastral columns.
        VettDettC(14) = New InfoFieldV1
        With VettDettC(14)
            .Nome = "fIDTipoDatiCatastali"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 59
            .Lunghezza = 1
        End With

        ' fIDTipoNatura starts at 75, right after the 15-character cadastral block (60–74) that
        ' this array leaves out.
        VettDettC(15) = New InfoFieldV1
        With VettDettC(15)
            .Nome = "fIDTipoNatura"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 75
            .Lunghezza = 3
        End With
        VettDettC(16) = New InfoFieldV1
        With VettDettC(16)
            .Nome = "SuperficieEttari"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 78
            .Lunghezza = 5
        End With
        VettDettC(17) = New InfoFieldV1
        With VettDettC(17)
            .Nome = "SuperficieMq"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 83
            .Lunghezza = 8
        End With
        VettDettC(18) = New InfoFieldV1
        With VettDettC(18)
            .Nome = "Vani"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 91
            .Lunghezza = 5
        End With
        VettDettC(19) = New InfoFieldV1
        With VettDettC(19)
            .Nome = "IndirizzoImmobile"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 96
            .Lunghezza = 40
        End With

        ' Block for selector "0": Foglio 60–63, Particella1 64–68, Particella2 69–70, Subalterno1
        ' 71–73, Subalterno2 74. That is 4+5+2+3+1 = 15 characters, ending just before
        ' fIDTipoNatura. AlfanumericoSenzaZeri strips leading zeros but still goes through
        ' DB.fStr, so "0012" is kept as the text "12". This matches how the searches compare
        ' Foglio and Particella1 through DB.fStr.
        ReDim VettDettCDatiCatast0(4)
        VettDettCDatiCatast0(0) = New InfoFieldV1
        With VettDettCDatiCatast0(0)
            .Nome = "Foglio"
            .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
            .InizioCampo = 60
            .Lunghezza = 4
        End With
        VettDettCDatiCatast0(1) = New InfoFieldV1
        With VettDettCDatiCatast0(1)
            .Nome = "Particella1"
            .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
            .InizioCampo = 64
            .Lunghezza = 5
        End With
        VettDettCDatiCatast0(2) = New InfoFieldV1
        With VettDettCDatiCatast0(2)
            .Nome = "Particella2"
            .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
            .InizioCampo = 69
            .Lunghezza = 2
        End With
        ' Subalterno1 is the one Numerico field of the block, which is why the searches compare it
        ' through DB.fNum instead of DB.fStr.
        VettDettCDatiCatast0(3) = New InfoFieldV1
        With VettDettCDatiCatast0(3)
            .Nome = "Subalterno1"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 71
            .Lunghezza = 3
        End With
        VettDettCDatiCatast0(4) = New InfoFieldV1
        With VettDettCDatiCatast0(4)
            .Nome = "Subalterno2"
            .TipoDato = InfoFieldV1.Tipo.AlfanumericoSenzaZeri
            .InizioCampo = 74
            .Lunghezza = 1
        End With

        ' Block for selector "1": Denuncia1 at 60–66, Denuncia2 at 67–69 and AnnoDenuncia at
        ' 70–71.
        ReDim VettDettCDatiCatast1(2)
        VettDettCDatiCatast1(0) = New InfoFieldV1
        With VettDettCDatiCatast1(0)
            .Nome = "Denuncia1"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 60
            .Lunghezza = 7
        End With
        VettDettCDatiCatast1(1) = New InfoFieldV1
        With VettDettCDatiCatast1(1)
            .Nome = "Denuncia2"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 67
            .Lunghezza = 3
        End With
        VettDettCDatiCatast1(2) = New InfoFieldV1
        With VettDettCDatiCatast1(2)
            .Nome = "AnnoDenuncia"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 70
            .Lunghezza = 2
        End With


        ' Twelve devolution fields. ProgressivoImmobile and ProgressivoErede (indexes 30–35) are
        ' the keys the read queries use, with fIDDefunto and fIDSuccessione, to reach the property
        ' and the heir.
        ReDim VettDettD(11)
        VettDettD(0) = New InfoFieldV1
        With VettDettD(0)
            .Nome = "Ufficio"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 1
            .Lunghezza = 3
        End With
        VettDettD(1) = New InfoFieldV1
        With VettDettD(1)
            .Nome = "Anno"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 4
            .Lunghezza = 2
        End With
        VettDettD(2) = New InfoFieldV1
        With VettDettD(2)
            .Nome = "Volume"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 6
            .Lunghezza = 5
        End With
        VettDettD(3) = New InfoFieldV1
        With VettDettD(3)
            .Nome = "Numero"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 11
            .Lunghezza = 6
        End With
        VettDettD(4) = New InfoFieldV1
        With VettDettD(4)
            .Nome = "Sottonumero"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 17
            .Lunghezza = 3
        End With
        VettDettD(5) = New InfoFieldV1
        With VettDettD(5)
            .Nome = "Comune"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 20
            .Lunghezza = 4
        End With
        VettDettD(6) = New InfoFieldV1
        With VettDettD(6)
            .Nome = "Progressivo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 25
            .Lunghezza = 5
        End With
        VettDettD(7) = New InfoFieldV1
        With VettDettD(7)
            .Nome = "ProgressivoImmobile"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 30
            .Lunghezza = 3
        End With
        VettDettD(8) = New InfoFieldV1
        With VettDettD(8)
            .Nome = "ProgressivoErede"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 33
            .Lunghezza = 3
        End With

        ' Share stored as two seven-digit integers. DettaglioDevoluzioni passes both through
        ' DB.fCnDbl before dividing, while ImmobiliDettaglio divides them directly.
        VettDettD(9) = New InfoFieldV1
        With VettDettD(9)
            .Nome = "QuotaDevoluzioneNumeratore"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 36
            .Lunghezza = 7
        End With

        VettDettD(10) = New InfoFieldV1
        With VettDettD(10)
            .Nome = "QuotaDevoluzioneDenominatore"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 43
            .Lunghezza = 7
        End With

        VettDettD(11) = New InfoFieldV1
        With VettDettD(11)
            ' Stored as its raw character. DettaglioDevoluzioni shows 'No' only for '0' and 'Si'
            ' for every other value.
            .Nome = "AgevolazionePrimaCasa"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 50
            .Lunghezza = 1
        End With

        ' Trailer fields. Together with the header fields they form the fingerprint CaricaFile
        ' uses to recognise a file already imported.
        ReDim VettCoda(1)
        VettCoda(0) = New InfoFieldV1
        With VettCoda(0)
            .Nome = "DicituraRecordTotali"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 151
            .Lunghezza = 16
        End With
        VettCoda(1) = New InfoFieldV1
        With VettCoda(1)
            .Nome = "TotaleRecord"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 167
            .Lunghezza = 6
        End With

    End Sub

    ''' <summary>
    ''' Scans the file once to count its lines and keep the first and last, then looks in
    ''' successioniimport for a row with identical header and trailer values. Every path that does
    ''' not throw returns True; whether the file is a duplicate is reported only through
    ''' FlussoImportato and IDFlussoImportato. No row is written.
    ''' </summary>
    Public Function CaricaFile(ByVal fileName As String) As Boolean
        Dim sr As New System.IO.StreamReader(fileName)
        Dim rCoda As String = String.Empty
        Dim rTest As String = String.Empty
        Dim Condizione As String = ""

        ' Each line after the first overwrites rCoda, so after the loop rCoda is the last line. In
        ' a one-line file rCoda stays empty and the trailer Substring below throws; in an empty
        ' file rTest stays empty and the header Substring throws.
        Me.NumeroRighe = 0
        Do While Not sr.EndOfStream
            If Me.NumeroRighe = 0 Then
                rTest = sr.ReadLine
            Else
                rCoda = sr.ReadLine
            End If
            Me.NumeroRighe += 1
        Loop
        sr.Close()
        NomeFile = fileName


        ' flagConfronto True sends date fields through DB.fDateCmp rather than the DB.fDate used
        ' for inserts. Each field appends " AND Nome=value" after the "1=1" seed. For example, a
        ' raw TotaleRecord "000123" is stripped to "123" and appended as " AND TotaleRecord=" plus
        ' DB.fNum("123").
        For k = 0 To VettTestata.Length - 1
            Condizione &= " AND " & VettTestata(k).Nome & "=" & FormattaCampo(rTest.Substring(VettTestata(k).InizioCampo, VettTestata(k).Lunghezza), VettTestata(k).TipoDato, True)
        Next
        For k = 0 To VettCoda.Length - 1
            Condizione &= " AND " & VettCoda(k).Nome & "=" & FormattaCampo(rCoda.Substring(VettCoda(k).InizioCampo, VettCoda(k).Lunghezza), VettCoda(k).TipoDato, True)
        Next
        ' Any matching row marks the file as imported. When several rows match, the first one
        ' returned supplies IDFlussoImportato.
        Dim tbl As New DataTable
        DB.ExecQry("SELECT IDSuccessione FROM successioniimport WHERE  1=1 " & Condizione, tbl)
        If tbl.Rows.Count > 0 Then
            FlussoImportato = True
            IDFlussoImportato = tbl.Rows(0)("IDSuccessione").ToString
        Else
            FlussoImportato = False
            IDFlussoImportato = ""
        End If

        Return True
    End Function

    ''' <summary>
    ''' Imports NomeFile in one pass. The first line becomes a new successioniimport row, and line
    ''' NumeroRighe - 1 updates that same row with the trailer fields. Every other line is routed by
    ''' its first letter to one of four detail tables, each row tagged with the new IDSuccessione.
    ''' If an exception stops the loop, rows written by earlier lines are not removed here;
    ''' EliminaFlusso deletes everything tagged with one IDSuccessione.
    ''' </summary>
    Public Sub ImportaDati()
        Dim sr As New System.IO.StreamReader(NomeFile)
        Dim NumRiga As Integer = 0
        Dim campi As String
        Dim valori As String
        Dim IDSuccessione As String
        Dim tt As String
        Dim riga As String
        Dim IDDefunto As String = String.Empty
        ' One ID for the whole file, drawn from DB.ProssimoID before any line is read. The header,
        ' the trailer UPDATE and all detail rows share it as IDSuccessione or fIDSuccessione.
        IDSuccessione = DB.ProssimoID("IDSuccessione", "successioniimport")

        Try
        ' The Try/Finally only guarantees that the reader is closed. Exceptions from Substring,
        ' FormattaCampo or the database still reach the caller.
        Do While Not sr.EndOfStream
            riga = sr.ReadLine
            ' Header INSERT. The columns are IDSuccessione followed by each VettTestata Nome, and
            ' the values follow in the same order. The two lists stay aligned because each pass
            ' appends exactly one name and one value.
            If NumRiga = 0 Then
                'Records di Testa
                campi = "IDSuccessione,"
                valori = IDSuccessione & ","
                For k = 0 To VettTestata.Length - 1
                    campi &= VettTestata(k).Nome & ","
                    valori &= FormattaCampo(riga.Substring(VettTestata(k).InizioCampo, VettTestata(k).Lunghezza), VettTestata(k).TipoDato, False) & ","
                Next
                ' After the loop both lists end with a comma, and Remove drops that last
                ' character. For example, "IDSuccessione,Intestazione,DataFile," becomes
                ' "IDSuccessione,Intestazione,DataFile".
                campi = campi.Remove(campi.Length - 1, 1)
                valori = valori.Remove(valori.Length - 1, 1)
                tt = "INSERT INTO successioniimport(" & campi & ") VALUES (" & valori & ")"
                DB.ExecQry(tt)
            Else
                ' Only the zero-based index NumeroRighe - 1 is the trailer. For a 10-line file,
                ' index 9 updates the header row and indexes 1–8 are detail records.
                If NumRiga = NumeroRighe - 1 Then
                    'Records di Coda
                    campi = ""
                    valori = ""
                    For k = 0 To VettCoda.Length - 1
                        ' Builds "Nome=value" pairs joined by commas for the SET clause. The
                        ' trailer only updates the existing row, so valori stays empty in this
                        ' branch.
                        campi &= VettCoda(k).Nome & "=" & FormattaCampo(riga.Substring(VettCoda(k).InizioCampo, VettCoda(k).Lunghezza), VettCoda(k).TipoDato, False) & ","
                    Next
                    campi = campi.Remove(campi.Length - 1, 1)
                    tt = "UPDATE successioniimport SET " & campi & " WHERE IDSuccessione=" & DB.fNum(IDSuccessione)
                    DB.ExecQry(tt)
                Else
                    ' The record kind is the first character, upper-cased, so "a" and "A" are
                    ' handled alike. A line starting with any other character matches no Case and
                    ' writes nothing, but it still counts toward NumRiga and raises the progress
                    ' event. An empty detail line makes Chars(0) throw.
                    Select Case riga.Chars(0).ToString.ToUpper
                        Case "A"
                            'records Defunti
                            IDDefunto = DB.ProssimoID("IDDefunto", "successionidefunti")
                            campi = "IDDefunto,fIDSuccessione,"
                            valori = DB.fNum(IDDefunto) & "," & DB.fNum(IDSuccessione) & ","
                            For k = 0 To VettDettA.Length - 1
                                campi &= VettDettA(k).Nome & ","
                                valori &= FormattaCampo(riga.Substring(VettDettA(k).InizioCampo, VettDettA(k).Lunghezza), VettDettA(k).TipoDato, False) & ","
                            Next
                            campi = campi.Remove(campi.Length - 1, 1)
                            valori = valori.Remove(valori.Length - 1, 1)
                            tt = "INSERT INTO successionidefunti(" & campi & ") VALUES (" & valori & ")"
                            DB.ExecQry(tt)
                        Case "B"
                            'Records Eredi       
                            campi = "IDErede,fIDSuccessione,fIDDefunto,"
                            ' Draws a fresh IDErede for each heir line. The key columns come
                            ' first, then the eighteen VettDettB fields in layout order.
                            valori = DB.fNum(DB.ProssimoID("IDErede", "successionieredi")) & "," & DB.fNum(IDSuccessione) & "," & DB.fNum(IDDefunto) & ","
                            For k = 0 To VettDettB.Length - 1
                                campi &= VettDettB(k).Nome & ","
                                valori &= FormattaCampo(riga.Substring(VettDettB(k).InizioCampo, VettDettB(k).Lunghezza), VettDettB(k).TipoDato, False) & ","
                            Next
                            campi = campi.Remove(campi.Length - 1, 1)
                            valori = valori.Remove(valori.Length - 1, 1)
                            tt = "INSERT INTO successionieredi(" & campi & ") VALUES (" & valori & ")"
                            DB.ExecQry(tt)
                        Case "C"
                            'Records Immobili
                            campi = "IDImmobile,fIDSuccessione,fIDDefunto,"
                            ' Draws a fresh IDImmobile for each property line, linked to this
                            ' file's IDSuccessione and to the latest IDDefunto.
                            valori = DB.fNum(DB.ProssimoID("IDImmobile", "successioniimmobili")) & "," & DB.fNum(IDSuccessione) & "," & DB.fNum(IDDefunto) & ","
                            For k = 0 To VettDettC.Length - 1
                                campi &= VettDettC(k).Nome & ","
                                valori &= FormattaCampo(riga.Substring(VettDettC(k).InizioCampo, VettDettC(k).Lunghezza), VettDettC(k).TipoDato, False) & ","
                                ' The cadastral columns are spliced in right after
                                ' fIDTipoDatiCatastali, inside the same loop, so the column list
                                ' and the value list keep the same order. The selector is compared
                                ' untrimmed: a blank at index 59 matches neither case, and the row
                                ' is inserted without foglio, particella or denuncia columns.
                                If VettDettC(k).Nome = "fIDTipoDatiCatastali" Then
                                    Select Case riga.Substring(VettDettC(k).InizioCampo, VettDettC(k).Lunghezza)
                                        Case "0"
                                            For j = 0 To VettDettCDatiCatast0.Length - 1
                                                campi &= VettDettCDatiCatast0(j).Nome & ","
                                                valori &= FormattaCampo(riga.Substring(VettDettCDatiCatast0(j).InizioCampo, VettDettCDatiCatast0(j).Lunghezza), VettDettCDatiCatast0(j).TipoDato, False) & ","
                                            Next
                                        Case "1"
                                            For j = 0 To VettDettCDatiCatast1.Length - 1
                                                campi &= VettDettCDatiCatast1(j).Nome & ","
                                                valori &= FormattaCampo(riga.Substring(VettDettCDatiCatast1(j).InizioCampo, VettDettCDatiCatast1(j).Lunghezza), VettDettCDatiCatast1(j).TipoDato, False) & ","
                                            Next
                                    End Select
                                End If
                            Next
                            campi = campi.Remove(campi.Length - 1, 1)
                            valori = valori.Remove(valori.Length - 1, 1)
                            tt = "INSERT INTO successioniimmobili(" & campi & ") VALUES (" & valori & ")"
                            DB.ExecQry(tt)
                        ' Devolution rows store only the progressive numbers of the heir and the
                        ' property, not their IDErede or IDImmobile. This is why the read queries
                        ' join on those progressives plus fIDDefunto and fIDSuccessione.
                        Case "D"
                            'Records Devoluzioni
                            campi = "IDDevoluzione,fIDSuccessione,fIDDefunto,"
                            valori = DB.fNum(DB.ProssimoID("IDDevoluzione", "successionidevoluzioni")) & "," & DB.fNum(IDSuccessione) & "," & DB.fNum(IDDefunto) & ","
                            For k = 0 To VettDettD.Length - 1
                                campi &= VettDettD(k).Nome & ","
                                valori &= FormattaCampo(riga.Substring(VettDettD(k).InizioCampo, VettDettD(k).Lunghezza), VettDettD(k).TipoDato, False) & ","
                            Next
                            campi = campi.Remove(campi.Length - 1, 1)
                            valori = valori.Remove(valori.Length - 1, 1)
                            tt = "INSERT INTO successionidevoluzioni(" & campi & ") VALUES (" & valori & ")"
                            DB.ExecQry(tt)
                    End Select
                End If
            End If
            ' Incremented before raising, so handlers receive 1 after the header and NumeroRighe
            ' after the trailer.
            NumRiga += 1
            RaiseEvent NumeroRigaCambiato(NumRiga, Me.NomeFile)
        Loop
        Finally
            ' Closes the reader whether the loop finishes or throws.
            sr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Turns one raw fixed-width slice into a SQL literal through the DB helpers. Alfanumerico is
    ''' trimmed. AlfanumericoSenzaZeri and Numerico drop leading zeros and turn a decimal comma into
    ''' a dot. Dates are rebuilt as day/month/year and validated. flagConfronto only matters for
    ''' dates. A Tipo not listed in the Select returns Nothing, which the callers' concatenation
    ''' turns into an empty string.
    ''' </summary>
    Function FormattaCampo(ByVal val As String, ByVal tipo As InfoFieldV1.Tipo, ByVal flagConfronto As Boolean) As Object
        Select Case tipo
            ' Only this case trims; the zero-stripping cases below pass blanks through unchanged.
            Case InfoFieldV1.Tipo.Alfanumerico
                Return DB.fStr(val.Trim)
            Case InfoFieldV1.Tipo.AlfanumericoSenzaZeri
                ' Strips one zero at a time while the value is longer than one character and its
                ' second character is not a separator. For example, "00120" becomes "120", "000"
                ' becomes "0", and "0,50" stays "0,50" so a fraction keeps its leading zero. val
                ' is never empty here because every layout length is at least 1, which keeps
                ' Chars(0) in range; the length test runs before AndAlso reaches Chars(1).
                While CStr(val.Chars(0)) = "0" And val.Length > 1 AndAlso CStr(val.Chars(1)) <> "," AndAlso CStr(val.Chars(1)) <> "."
                    val = val.Substring(1)
                End While
                ' The comma becomes a dot after stripping, so "0,50" becomes "0.50", and the value
                ' goes to DB.fStr as text.
                Return DB.fStr(val.Replace(",", "."))
            Case InfoFieldV1.Tipo.Numerico
                While CStr(val.Chars(0)) = "0" And val.Length > 1 AndAlso CStr(val.Chars(1)) <> "," AndAlso CStr(val.Chars(1)) <> "."
                    val = val.Substring(1)
                End While
                ' Same stripping, then DB.fNum. A blank field such as "   " reaches DB.fNum
                ' unchanged because its first character is not "0".
                Return DB.fNum(val.Replace(",", "."))
            ' Both date types end as a day/month/year string. A blank field returns the literal
            ' "NULL" without calling the DB helpers.
            Case InfoFieldV1.Tipo.DataGGMMAAAA, InfoFieldV1.Tipo.DataAAAAMMGG
                Try
                    If val.Trim = "" Then Return "NULL"
                    If tipo = InfoFieldV1.Tipo.DataAAAAMMGG Then
                        ' Ten-character year-first form: "2019-03-07" becomes "07/03/2019", and
                        ' the characters at indexes 4 and 7 are skipped. The GGMMAAAA branch takes
                        ' eight packed digits: "07032019" becomes "07/03/2019".
                        val = val.Substring(8, 2) & "/" & val.Substring(5, 2) & "/" & val.Substring(0, 4)
                    ElseIf tipo = InfoFieldV1.Tipo.DataGGMMAAAA Then
                        val = val.Substring(0, 2) & "/" & val.Substring(2, 2) & "/" & val.Substring(4, 4)
                    End If
                    Try
                        ' Validity is judged by Date.Parse under the current culture, and the
                        ' parsed value is discarded. A string it rejects, such as "31/02/2019",
                        ' returns "NULL", so the column gets NULL and the import continues.
                        Dim dtprova = Date.Parse(val)
                    Catch ex As Exception
                        Return "NULL"
                    End Try
                    If flagConfronto Then
                        Return DB.fDateCmp(val)
                    Else
                        Return DB.fDate(val)
                    End If
                Catch ex As Exception
                    ' The outer Catch handles Substring failures on fields shorter than the
                    ' offsets expect, and any exception from the DB date helpers; both also become
                    ' "NULL".
                    Return "NULL"
                End Try
        End Select
    End Function

    ''' <summary>
    ''' Removes one imported flow: first the four detail tables by fIDSuccessione, then the
    ''' successioniimport row. It uses the plain table names that ImportaDati writes to, not
    ''' Sincronizzazione.MappaTabella names. An ID with no rows leaves every table unchanged.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idFlusso As String)
        DB.ExecQry("DELETE FROM successionidefunti WHERE fIDSuccessione=" & DB.fNum(idFlusso))
        DB.ExecQry("DELETE FROM successionieredi WHERE fIDSuccessione=" & DB.fNum(idFlusso))
        DB.ExecQry("DELETE FROM successioniimmobili WHERE fIDSuccessione=" & DB.fNum(idFlusso))
        DB.ExecQry("DELETE FROM successionidevoluzioni WHERE fIDSuccessione=" & DB.fNum(idFlusso))
        DB.ExecQry("DELETE FROM successioniimport WHERE IDSuccessione=" & DB.fNum(idFlusso))
    End Sub

    ''' <summary>
    ''' Lookup of transfer-right codes sorted by description. IDDiritto is the value that the
    ''' diritto filters and the fIDCodiceDirittoTrasferito joins compare with.
    ''' </summary>
    Public Shared Function OttieniDiritti() As DataTable
        Dim tblDiritti As New DataTable
        Dim tab As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)
        DB.ExecQry("SELECT IDDiritto,DescrizioneDiritto FROM " & tab & " ORDER BY DescrizioneDiritto", tblDiritti)
        Return tblDiritti
    End Function

    ''' <summary>
    ''' Lookup of cadastral data types. IDTipoDatiCatastali is what the tipoDat filters compare with
    ''' fIDTipoDatiCatastali, the selector that chose the cadastral block at import.
    ''' </summary>
    Public Shared Function OttieniTipiDati() As DataTable
        Dim tblDati As New DataTable
        Dim tab As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        DB.ExecQry("SELECT IDTipoDatiCatastali,DescrizioneTipoDatiCatastali FROM " & tab & " ORDER BY DescrizioneTipoDatiCatastali", tblDati)
        Return tblDati
    End Function

    ''' <summary>
    ''' Lists every imported flow, one row per import with all header and trailer columns. It reads
    ''' successioniimport by its plain name.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim tbl As New DataTable
        DB.ExecQry("SELECT * FROM successioniimport ", tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Each non-empty argument adds one AND condition, so the filters combine; an empty string
    ''' disables its filter, and all empty arguments return every deceased. Text filters are
    ''' substring matches, while anno must equal the stored two-character Anno exactly, for example
    ''' "19" rather than "2019". Results come newest year first, then by surname and name.
    ''' </summary>
    Public Shared Function RicercaDefunto(ByVal codfisc As String, ByVal cognome As String, ByVal nome As String, ByVal indirizzo As String, ByVal anno As String) As DataTable
        Dim tbl As New DataTable
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim cmd As String = " SELECT " & tabDefunti & ".IDDefunto," & _
                            tabDefunti & ".Anno, " & _
                            tabDefunti & ".CFDefunto,  " & _
                            tabDefunti & ".CognomeDefunto,  " & _
                            tabDefunti & ".NomeDefunto,  " & _
                            tabDefunti & ".SessoDefunto,  " & _
                            tabDefunti & ".LuogoNascitaDefunto,  " & _
                            tabDefunti & ".ProvinciaNascitaDefunto,  " & _
                            tabDefunti & ".DataNascitaDefunto,  " & _
                            tabDefunti & ".IndirizzoResidenzaDefunto,  " & _
                            tabDefunti & ".CittaResidenzaDefunto,  " & _
                            tabDefunti & ".ProvinciaResidenzaDefunto  FROM " & _
                            tabDefunti & " WHERE 1=1 "

        ' The search text is placed inside the % pattern before DB.fStr, so a % or _ in the
        ' argument acts as a LIKE wildcard.
        If codfisc <> "" Then
            cmd &= " AND CFDefunto LIKE " & DB.fStr("%" & codfisc & "%")
        End If
        If cognome <> "" Then
            cmd &= " AND CognomeDefunto LIKE " & DB.fStr("%" & cognome & "%")
        End If
        If nome <> "" Then
            cmd &= " AND NomeDefunto LIKE " & DB.fStr("%" & nome & "%")
        End If
        If indirizzo <> "" Then
            cmd &= " AND IndirizzoResidenzaDefunto LIKE " & DB.fStr("%" & indirizzo & "%")
        End If
        If anno <> "" Then
            cmd &= " AND Anno = " & DB.fStr(anno)
        End If
        cmd &= " ORDER BY Anno DESC,CognomeDefunto,NomeDefunto"
        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns heirs filtered the same way as RicercaDefunto. Each row carries its category
    ''' description and the deceased's fiscal code and "surname name" built by DB.Concat. The LEFT
    ''' JOINs keep heirs whose deceased or category has no match, with NULLs in those columns.
    ''' </summary>
    Public Shared Function RicercaEredi(ByVal codfisc As String, ByVal denominazione As String, ByVal indirizzo As String, ByVal anno As String) As DataTable
        Dim tbl As New DataTable
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabCategorie As String = Sincronizzazione.MappaTabella("successionieredicategorie", Sincronizzazione.BancaDati.Successioni)
        Dim cmd As String = " SELECT " & tabEredi & ".fIDDefunto," & _
                            tabEredi & ".IDErede," & tabEredi & ".Anno, " & _
                            tabCategorie & ".Descrizione, " & _
                            tabEredi & ".CFErede, " & _
                            tabEredi & ".Denominazione, " & _
                            tabEredi & ".Sesso, " & _
                            tabEredi & ".CittaNascita, " & _
                            tabEredi & ".ProvinciaNascita, " & _
                            tabEredi & ".DataNascita, " & _
                            tabEredi & ".Indirizzo, " & _
                            tabEredi & ".CittaResidenza, " & _
                            tabEredi & ".ProvinciaResidenza, " & _
                            tabDefunti & ".CFDefunto, " & _
                            DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " AS DenominazioneDefunto " & _
                            " FROM (" & _
                            tabEredi & "             LEFT JOIN " & tabDefunti & " ON " & tabEredi & ".fIDDefunto =  " & tabDefunti & ".IDDefunto) " & _
                            "             LEFT JOIN " & tabCategorie & " ON " & tabEredi & ".fIDSuccessioneCategoria = " & tabCategorie & ".IDCategoria " & _
                             " WHERE 1=1 "

        If codfisc <> "" Then
            cmd &= " AND CFErede LIKE " & DB.fStr("%" & codfisc & "%")
        End If
        If denominazione <> "" Then
            cmd &= " AND Denominazione LIKE " & DB.fStr("%" & denominazione & "%")
        End If
        If indirizzo <> "" Then
            cmd &= " AND Indirizzo LIKE " & DB.fStr("%" & indirizzo & "%")
        End If

        If anno <> "" Then
            ' Anno is qualified here because the deceased table joined above also has an Anno
            ' column.
            cmd &= " AND " & tabEredi & ".Anno = " & DB.fStr(anno)
        End If

        cmd &= " ORDER BY " & tabEredi & ".Anno DESC,Denominazione "

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns properties with their municipality name and province (via Comune =
    ''' codice_catastale), their right and cadastral type descriptions, and the deceased's identity.
    ''' All four joins are LEFT, so a property is listed even when a code has no match. Filters
    ''' combine with AND and are skipped when blank.
    ''' </summary>
    Public Shared Function RicercaImmobili(ByVal indirizzo As String, ByVal anno As String, ByVal CFDefunto As String, ByVal denominazionedefunto As String) As DataTable
        Dim tbl As New DataTable
        Dim tabImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipoDati As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)
        ' QuotaDefunto divides the numerator by the denominator inside SQL and wraps the result in
        ' DB.fPercR; for example, 1 and 2 give the ratio 0.5 before DB.fPercR.
        Dim cmd As String = " SELECT " & tabImmobili & ".fIDDefunto, " & _
                            tabImmobili & ".IDImmobile, " & _
                            tabImmobili & ".Anno," & _
                            tabImmobili & ".IndirizzoImmobile, " & _
                            tabComuni & ".comune, " & _
                            tabComuni & ".provincia, " & _
                            " " & tabDiritti & ".DescrizioneDiritto," & _
                            tabImmobili & ".ProgressivoParticella, " & _
                            tabImmobili & ".Catasto, " & _
                            tabImmobili & ".Sezione," & _
                             tabTipoDati & ".DescrizioneTipoDatiCatastali, " & _
                             tabImmobili & ".Foglio, " & _
                             tabImmobili & ".Particella1, " & _
                             tabImmobili & ".Particella2, " & _
                             tabImmobili & ".Subalterno1, " & _
                             tabImmobili & ".Subalterno2, " & _
                             tabImmobili & ".Denuncia1," & _
                             tabImmobili & ".Denuncia2, " & _
                             tabImmobili & ".AnnoDenuncia, " & _
                             tabImmobili & ".fIDTipoNatura, " & _
                             tabImmobili & ".SuperficieEttari, " & _
                             tabImmobili & ".SuperficieMq, " & _
                             tabImmobili & ".Vani," & _
                             DB.fPercR("" & tabImmobili & ".QuotaDefuntoNumeratore/" & tabImmobili & ".QuotaDefuntoDenominatore") & " AS QuotaDefunto," & _
                             tabDefunti & ".CFDefunto, " & _
                             DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " AS DenominazioneDefunto " & _
                             " FROM ((( " & _
                             tabImmobili & "         LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali = " & tabTipoDati & ".IDTipoDatiCatastali)  " & _
                             "        LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito = " & tabDiritti & ".IDDiritto) " & _
                             "         LEFT JOIN " & tabComuni & " ON " & tabImmobili & ".Comune = " & tabComuni & ".codice_catastale) " & _
                             "         LEFT JOIN " & tabDefunti & " ON " & tabImmobili & ".fIDDefunto = " & tabDefunti & ".IDDefunto " & _
                             " WHERE 1=1 "

        If CFDefunto <> "" Then
            cmd &= " AND CFDefunto LIKE " & DB.fStr("%" & CFDefunto & "%")
        End If
        If denominazionedefunto <> "" Then
            ' The name filter matches the concatenated "surname name" expression. A search text
            ' therefore matches across the two parts only if it is written surname first.
            cmd &= " AND  " & DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " LIKE " & DB.fStr("%" & denominazionedefunto & "%")
        End If
        If indirizzo <> "" Then
            cmd &= " AND IndirizzoImmobile LIKE " & DB.fStr("%" & indirizzo & "%")
        End If

        If anno <> "" Then
            cmd &= " AND  " & tabImmobili & ".Anno = " & DB.fStr(anno)
        End If

        cmd &= " ORDER BY " & tabImmobili & ".Anno DESC"

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns all heirs of one deceased, selected by fIDDefunto, with their category and the
    ''' deceased's identity. ProgressivoErede is included so rows can be paired with
    ''' DettaglioDevoluzioni. No As clause is declared, so the return type is Object, although a
    ''' DataTable is returned.
    ''' </summary>
    Public Shared Function DettaglioEredi(ByVal iddefunto As String)
        Dim tbl As New DataTable
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabCategorie As String = Sincronizzazione.MappaTabella("successionieredicategorie", Sincronizzazione.BancaDati.Successioni)
        Dim cmd As String = " SELECT " & tabEredi & ".fIDDefunto," & _
                           tabEredi & ".IDErede," & tabEredi & ".ProgressivoErede, " & _
                           tabCategorie & ".Descrizione, " & _
                           tabEredi & ".CFErede, " & _
                           tabEredi & ".Denominazione, " & _
                           tabEredi & ".Sesso, " & _
                           tabEredi & ".CittaNascita, " & _
                           tabEredi & ".ProvinciaNascita, " & _
                           tabEredi & ".DataNascita, " & _
                           tabEredi & ".Indirizzo, " & _
                           tabEredi & ".CittaResidenza, " & _
                           tabEredi & ".ProvinciaResidenza, " & _
                           tabDefunti & ".CFDefunto, " & _
                           DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " AS DenominazioneDefunto " & _
                           " FROM (" & _
                           tabEredi & "             LEFT JOIN " & tabDefunti & " ON " & tabEredi & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                           "             LEFT JOIN " & tabCategorie & " ON " & tabEredi & ".fIDSuccessioneCategoria = " & tabCategorie & ".IDCategoria " & _
                            " WHERE fIDDefunto=" & DB.fNum(iddefunto)
        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns the properties of one deceased with the same joins as RicercaImmobili.
    ''' ProgressivoImmobile replaces Anno so rows can be paired with DettaglioDevoluzioni. An
    ''' unknown ID gives an empty table.
    ''' </summary>
    Public Shared Function DettaglioImmobili(ByVal iddefunto As String) As DataTable
        Dim tbl As New DataTable
        Dim tabImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipoDati As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim cmd As String = " SELECT " & tabImmobili & ".fIDDefunto, " & _
                                tabImmobili & ".IDImmobile, " & _
                                tabImmobili & ".ProgressivoImmobile," & _
                                tabImmobili & ".IndirizzoImmobile, " & _
                                tabComuni & ".comune, " & _
                                tabComuni & ".provincia, " & _
                                " " & tabDiritti & ".DescrizioneDiritto," & _
                                tabImmobili & ".ProgressivoParticella, " & _
                                tabImmobili & ".Catasto, " & _
                                tabImmobili & ".Sezione," & _
                                tabTipoDati & ".DescrizioneTipoDatiCatastali, " & _
                                tabImmobili & ".Foglio, " & _
                                tabImmobili & ".Particella1, " & _
                                tabImmobili & ".Particella2, " & _
                                tabImmobili & ".Subalterno1, " & _
                                tabImmobili & ".Subalterno2, " & _
                                tabImmobili & ".Denuncia1," & _
                                tabImmobili & ".Denuncia2, " & _
                                tabImmobili & ".AnnoDenuncia, " & _
                                tabImmobili & ".fIDTipoNatura, " & _
                                tabImmobili & ".SuperficieEttari, " & _
                                tabImmobili & ".SuperficieMq, " & _
                                tabImmobili & ".Vani," & _
                                DB.fPercR("" & tabImmobili & ".QuotaDefuntoNumeratore/" & tabImmobili & ".QuotaDefuntoDenominatore") & " AS QuotaDefunto," & _
                                tabDefunti & ".CFDefunto, " & _
                                DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " AS DenominazioneDefunto " & _
                                " FROM ((( " & _
                                tabImmobili & "         LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali = " & tabTipoDati & ".IDTipoDatiCatastali)  " & _
                                "        LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito = " & tabDiritti & ".IDDiritto) " & _
                                "         LEFT JOIN " & tabComuni & " ON " & tabImmobili & ".Comune = " & tabComuni & ".codice_catastale) " & _
                                "         LEFT JOIN " & tabDefunti & " ON " & tabImmobili & ".fIDDefunto = " & tabDefunti & ".IDDefunto " & _
                                " WHERE " & tabImmobili & ".fIDDefunto=" & DB.fNum(iddefunto)

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns the devolutions of one deceased, ordered by heir progressive and then property
    ''' progressive; these are the numbers that match DettaglioEredi and DettaglioImmobili rows.
    ''' Both share parts pass through DB.fCnDbl before the division that DB.fPercR wraps.
    ''' </summary>
    Public Shared Function DettaglioDevoluzioni(ByVal iddefunto As String) As DataTable
        Dim tbl As New DataTable
        Dim tabDevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)

        Dim cmd As String = " SELECT " & tabDevoluzioni & ".ProgressivoErede, " & _
                                tabDevoluzioni & ".ProgressivoImmobile, " & _
                                DB.fPercR(DB.fCnDbl(tabDevoluzioni & ".QuotaDevoluzioneNumeratore") & "/ " & DB.fCnDbl(tabDevoluzioni & ".QuotaDevoluzioneDenominatore")) & " AS QuotaDevoluta, " & _
                                DB.IIf(tabDevoluzioni & ".AgevolazionePrimaCasa='0'", "'No'", "'Si'") & " AS AgevolazionePrimaCasa " & _
                                " FROM  " & tabDevoluzioni & _
                                " WHERE fIDDefunto=" & DB.fNum(iddefunto) & _
                                " ORDER BY " & tabDevoluzioni & ".ProgressivoErede," & tabDevoluzioni & ".ProgressivoImmobile"
        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns one deceased by IDDefunto with the municipality and province descriptions (aliased
    ''' ComuneDesc and ProvDesc) and the declaration type description. Both joins are LEFT, so the
    ''' row is returned even when Comune or TipoDichiarazione has no match. An unknown ID gives an
    ''' empty table.
    ''' </summary>
    Public Shared Function DettaglioDefunto(ByVal iddefunto As String) As DataTable
        Dim tbl As New DataTable
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipoDati As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipiDich As String = Sincronizzazione.MappaTabella("successionitipidichiarazioni", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        Dim cmd As String = " SELECT " & tabComuni & ".comune as ComuneDesc ," & tabComuni & ".provincia AS ProvDesc, " & _
                            tabTipiDich & ".DescrizioneTipoDichiarazione," & _
                            "DataApertura,Ufficio,Volume,Numero,Sottonumero," & _
                            tabDefunti & ".IDDefunto," & _
                            tabDefunti & ".Anno, " & _
                            tabDefunti & ".CFDefunto, " & _
                            tabDefunti & ".CognomeDefunto, " & _
                            tabDefunti & ".NomeDefunto, " & _
                            tabDefunti & ".SessoDefunto, " & _
                            tabDefunti & ".LuogoNascitaDefunto, " & _
                            tabDefunti & ".ProvinciaNascitaDefunto, " & _
                            tabDefunti & ".DataNascitaDefunto, " & _
                            tabDefunti & ".IndirizzoResidenzaDefunto, " & _
                            tabDefunti & ".CittaResidenzaDefunto, " & _
                            tabDefunti & ".ProvinciaResidenzaDefunto " & _
                            " FROM (( " & _
                            tabDefunti & "         LEFT JOIN " & tabComuni & " ON " & tabDefunti & ".Comune = " & tabComuni & ".codice_catastale)  " & _
                            "         LEFT JOIN " & tabTipiDich & " ON " & tabTipiDich & ".IDTipoDichiarazione = " & tabDefunti & ".TipoDichiarazione) " & _
                             " WHERE IDDefunto=" & DB.fNum(iddefunto)
        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    'Ricerca sui codici fiscali
    Public Shared Function RicercaCodiceFiscale(ByVal codfisc As String, ByVal anno As String) As DataTable
        ' Searches heirs and deceased by fiscal code through the heir–devolution–property chain
        ' and merges both lists, tagging rows 'Erede' or 'Defunto'. Every join in the chain up to
        ' the municipalities is INNER, so a person appears only when linked to a devolved property
        ' whose Comune exists there. anno is expected as a four-digit year: Substring(2) keeps its
        ' last two characters, and a value shorter than two characters makes Substring throw.
        Dim tbl As New DataTable
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabDevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim tabImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipoDati As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        ' Column T and the '' placeholders give both UNION branches the same width. The heir
        ' branch prefixes '20' to the devolution's Anno, so "19" is shown as "2019", while the
        ' deceased branch returns Anno as stored.
        Dim cmd As String = " SELECT DISTINCT '' as T," & _
                             tabEredi & ".fiddefunto," & _
                             DB.Concat("'20'", tabDevoluzioni & ".Anno") & " AS Anno," & _
                             tabEredi & ".CFErede as CF," & _
                             tabEredi & ".denominazione," & _
                             tabImmobili & ".Sezione, " & _
                             tabImmobili & ".Foglio," & _
                             tabImmobili & ".Particella1 as Particella," & _
                             "'' as Den," & _
                             tabImmobili & ".Subalterno1,'' as Indirizzo," & _
                             "'Erede' AS TipoSoggetto," & _
                             tabDefunti & ".Numero," & _
                             DB.fDateR(tabDefunti & ".DataApertura") & " AS DataApertura," & _
                             tabImmobili & ".ProgressivoImmobile, DescrizioneTipoDatiCatastali,DescrizioneDiritto " & _
                             " FROM (((((" & _
                             tabEredi & "  INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale) " & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto " & _
                             " WHERE 1=1 "

        ' For example, anno "2019" becomes "19" here and is compared with the heir's own Anno
        ' column.
        If anno.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Anno =" & DB.fStr(anno.Substring(2))
        End If

        If codfisc.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".CFErede LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        ' UNION removes rows that are identical across the whole select list.
        cmd &= " UNION "

        cmd &= " SELECT DISTINCT '' as T," & _
                             tabDefunti & ".iddefunto as fiddefunto," & _
                             tabDevoluzioni & ".Anno," & _
                             tabDefunti & ".CFDefunto AS CF," & _
                             DB.Concat(tabDefunti & ".CognomeDefunto ", "' '", tabDefunti & ".NomeDefunto") & " AS Denominazione," & _
                             tabImmobili & ".Sezione, " & _
                             tabImmobili & ".Foglio," & _
                             tabImmobili & ".Particella1 as Particella, " & _
                             "'' as Den," & tabImmobili & ".Subalterno1,'' as Indirizzo," & _
                             "'Defunto' AS TipoSoggetto," & _
                             tabDefunti & ".Numero," & _
                             tabDefunti & ".DataApertura," & tabImmobili & _
                             ".ProgressivoImmobile, DescrizioneTipoDatiCatastali,DescrizioneDiritto " & _
                             " FROM (((((" & tabEredi & "  INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale)" & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto " & _
                             " WHERE 1=1 "

        If anno.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".Anno =" & DB.fStr(anno.Substring(2))
        End If

        If codfisc.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".CFDefunto LIKE " & DB.fStr("%" & codfisc & "%")
        End If


        ' Ordinal sort: column 1 is the constant T, so column 2 is fiddefunto (descending) and
        ' column 4 is CF.
        cmd &= " ORDER BY 2 DESC,4 "

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Searches devolved properties by subject and parcel, returning heir rows and deceased rows
    ''' merged with UNION. tipoSoggetto "1" adds 1=2 to the deceased branch so only heirs return,
    ''' and "2" does the same to the heir branch; any other value keeps both. Every other argument
    ''' is skipped when it is blank after Trim. Unlike RicercaCodiceFiscale, anno is compared
    ''' unchanged, and municipalities are LEFT JOINed, so rows survive an unmatched Comune.
    ''' </summary>
    Public Shared Function Ricerca(ByVal anno As String, _
                          ByVal tipoSoggetto As String, _
                          ByVal codfisc As String, _
                          ByVal cognome As String, _
                          ByVal nome As String, _
                          ByVal numeroSuccessione As String, _
                          ByVal dataApertura As String, _
                          ByVal progImmobile As String, _
                          ByVal sez As String, _
                          ByVal foglio As String, _
                          ByVal numero As String, _
                          ByVal subalt As String, _
                          ByVal tipoDat As String, _
                          ByVal diritto As String) As DataTable
        Dim tbl As New DataTable
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabDevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim tabImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipoDati As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        ' Heir branch. Heirs join devolutions on ProgressivoErede, fIDDefunto and fIDSuccessione,
        ' then properties on ProgressivoImmobile with the same two IDs. Only heir–property pairs
        ' listed in a D record remain.
        Dim cmd As String = " SELECT DISTINCT " & tabEredi & ".fiddefunto," & _
                             tabDevoluzioni & ".Anno," & _
                             "'Erede' AS TipoSoggetto," & _
                             tabDefunti & ".Numero," & _
                             tabDefunti & ".DataApertura," & _
                             tabEredi & ".CFErede as CF," & _
                             tabEredi & ".Denominazione, " & _
                             tabImmobili & ".Sezione, " & _
                             tabImmobili & ".Foglio, " & _
                             tabImmobili & ".Particella1 as Particella," & _
                             tabImmobili & ".Subalterno1,DescrizioneTipoDatiCatastali,DescrizioneDiritto " & _
                             " FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " LEFT JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale) " & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto " & _
                             " WHERE 1=1 "

        If anno.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Anno =" & DB.fStr(anno)
        End If

        If tipoSoggetto = "2" Then
            cmd &= " AND 1=2 "
        End If

        If codfisc.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".CFErede LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        ' cognome and nome both test the heir's single Denominazione column, so when both are
        ' filled an heir must contain both strings, in any position.
        If cognome.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Denominazione LIKE " & DB.fStr("%" & cognome & "%")
        End If

        If nome.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Denominazione LIKE " & DB.fStr("%" & nome & "%")
        End If

        ' numeroSuccessione is compared with the heir's own Numero in this branch and with the
        ' deceased's Numero in the other branch.
        If numeroSuccessione.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Numero = " & DB.fNum(numeroSuccessione)
        End If

        ' Removing slashes first means a date made only of separators and blanks, such as "  /  /
        ' ", counts as empty. Any other value goes to DB.fDateCmp and must equal DataApertura
        ' exactly.
        If dataApertura.Replace("/", "").Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".DataApertura = " & DB.fDateCmp(dataApertura)
        End If


        If progImmobile.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".ProgressivoImmobile = " & DB.fNum(progImmobile)

        End If


        If sez.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Sezione = " & DB.fStr(sez)

        End If

        If foglio.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Foglio = " & DB.fStr(foglio)

        End If
        If diritto.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDCodiceDirittoTrasferito = " & DB.fStr(diritto)

        End If
        If numero.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Particella1 = " & DB.fStr(numero)

        End If

        If subalt.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Subalterno1 = " & DB.fNum(subalt)

        End If
        If tipoDat.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDTipoDatiCatastali = " & DB.fStr(tipoDat)
        End If

        ' Deceased branch. It uses the same joins, but the subject columns come from the deceased,
        ' who appears with each property devolved to any heir; DISTINCT collapses the repeats
        ' across heirs.
        cmd &= " UNION "

        cmd &= " SELECT DISTINCT " & tabEredi & ".fiddefunto," & _
                              tabDevoluzioni & ".Anno," & _
                              "'Defunto' AS TipoSoggetto," & _
                              tabDefunti & ".Numero," & _
                              tabDefunti & ".DataApertura," & _
                              tabDefunti & ".CFDefunto AS CF," & _
                              DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " AS Denominazione, " & _
                             tabImmobili & ".Sezione, " & _
                             tabImmobili & ".Foglio, " & _
                             tabImmobili & ".Particella1 as Particella, " & _
                             tabImmobili & ".Subalterno1,DescrizioneTipoDatiCatastali,DescrizioneDiritto  " & _
                              " FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " LEFT JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale)" & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto  " & _
                             " WHERE 1=1 "

        If anno.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".Anno =" & DB.fStr(anno)
        End If

        If tipoSoggetto = "1" Then
            cmd &= " AND 1=2 "
        End If

        If codfisc.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".CFDefunto LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        If cognome.Trim <> "" Then
            ' In this branch cognome and nome each test their own column.
            cmd &= " AND " & tabDefunti & ".CognomeDefunto LIKE " & DB.fStr("%" & cognome & "%")
        End If

        If nome.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".NomeDefunto LIKE " & DB.fStr("%" & nome & "%")
        End If

        If numeroSuccessione.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".Numero = " & DB.fNum(numeroSuccessione)
        End If

        If dataApertura.Replace("/", "").Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".DataApertura = " & DB.fDateCmp(dataApertura)
        End If


        If progImmobile.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".ProgressivoImmobile = " & DB.fNum(progImmobile)

        End If

        If sez.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Sezione = " & DB.fStr(sez)

        End If

        If foglio.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Foglio = " & DB.fStr(foglio)

        End If

        If diritto.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDCodiceDirittoTrasferito = " & DB.fStr(diritto)

        End If
        If numero.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Particella1 = " & DB.fStr(numero)
        End If
        If subalt.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Subalterno1 = " & DB.fNum(subalt)

        End If
        If tipoDat.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDTipoDatiCatastali = " & DB.fStr(tipoDat)
        End If

        ' Ordinal sort: column 2 (Anno) descending, then column 4 (Numero).
        cmd &= " ORDER BY 2 DESC,4 "

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    'Ricerca sullle devoluzioni per individuare l'ID del defunto
    'a partire dall'anno, tipologia soggetto o la sua denominazione o codfisc e immobile (che non siamo sicuri ci sia tra codice comune foglio part e sub).
    Public Shared Function RicercaIDDefunto(ByVal anno As String, _
                        ByVal tipoSoggetto As String, _
                        ByVal codfisc As String, _
                        ByVal cognome As String, _
                        ByVal nome As String, _
                        ByVal numero As String, _
                        ByVal dataApertura As String, _
                        ByVal progImmobile As String, _
                        ByVal sez As String, _
                        ByVal foglio As String, _
                        ByVal particella As String, _
                        ByVal subalt As String, _
                        ByVal tipoDat As String, _
                        ByVal diritto As String) As DataTable
        ' Returns only distinct deceased IDs with year and name, using the same joins as Ricerca.
        ' tipoSoggetto decides which branch may contribute, as in Ricerca. particella filters
        ' Particella1, as Ricerca's numero does; numero here filters the declaration number.
        Dim tbl As New DataTable
        ' Unlike Ricerca, municipalities are INNER JOINed here, so devolutions whose Comune has no
        ' match never contribute. Both branches select the same four deceased columns, so UNION
        ' leaves one row per deceased whichever branch matched.
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabDevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim tabImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipoDati As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        Dim cmd As String = " SELECT DISTINCT " & tabDefunti & ".iddefunto," & _
                             tabDefunti & ".Anno," & _
                             tabDefunti & ".CognomeDefunto," & _
                             tabDefunti & ".NomeDefunto " & _
                             "  FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale) " & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto " & _
                             " WHERE 1=1 "

        ' In this branch the anno and name filters test the heir's columns, yet the row returned
        ' is the deceased's. Searching an heir's name therefore returns the deceased that heir
        ' inherited from.
        If anno.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Anno =" & DB.fStr(anno)
        End If

        If tipoSoggetto = "2" Then
            cmd &= " AND 1=2 "
        End If

        If codfisc.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".CFErede LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        If cognome.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Denominazione LIKE " & DB.fStr("%" & cognome & "%")
        End If

        If nome.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Denominazione LIKE " & DB.fStr("%" & nome & "%")
        End If
        If numero.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".Numero = " & DB.fNum(numero)
        End If

        If dataApertura.Replace("/", "").Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".DataApertura = " & DB.fDateCmp(dataApertura)
        End If

        If progImmobile.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".ProgressivoImmobile = " & DB.fNum(progImmobile)

        End If

        If sez.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Sezione = " & DB.fStr(sez)

        End If

        If foglio.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Foglio = " & DB.fStr(foglio)

        End If
        If diritto.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDCodiceDirittoTrasferito = " & DB.fStr(diritto)

        End If
        If particella.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Particella1 = " & DB.fStr(particella)
        End If
        If subalt.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Subalterno1 = " & DB.fNum(subalt)

        End If
        If tipoDat.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDTipoDatiCatastali = " & DB.fStr(tipoDat)
        End If

        cmd &= " UNION "

        cmd &= " SELECT DISTINCT " & tabDefunti & ".iddefunto," & _
                             tabDefunti & ".Anno," & _
                             tabDefunti & ".CognomeDefunto," & _
                             tabDefunti & ".NomeDefunto " & _
                              "  FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale)" & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " LEFT JOIN " & tabDiritti & " ON " & tabImmobili & ".fIDCodiceDirittoTrasferito=" & tabDiritti & ".IDDiritto " & _
                              " WHERE 1=1 "

        If anno.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".Anno =" & DB.fStr(anno)
        End If

        If tipoSoggetto = "1" Then
            cmd &= " AND 1=2 "
        End If

        If codfisc.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".CFDefunto LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        If cognome.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".CognomeDefunto LIKE " & DB.fStr("%" & cognome & "%")
        End If

        If nome.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".NomeDefunto LIKE " & DB.fStr("%" & nome & "%")
        End If

        If numero.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".Numero = " & DB.fNum(numero)
        End If

        If dataApertura.Replace("/", "").Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".DataApertura = " & DB.fDateCmp(dataApertura)
        End If


        If progImmobile.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".ProgressivoImmobile = " & DB.fNum(progImmobile)

        End If

        If sez.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Sezione = " & DB.fStr(sez)

        End If

        If foglio.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Foglio = " & DB.fStr(foglio)

        End If
        If diritto.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDCodiceDirittoTrasferito = " & DB.fStr(diritto)

        End If
        If particella.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Particella1 = " & DB.fStr(particella)
        End If
        If subalt.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Subalterno1 = " & DB.fNum(subalt)

        End If
        If tipoDat.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".fIDTipoDatiCatastali = " & DB.fStr(tipoDat)
        End If

        ' Ascending by year, surname and name, qualified with the deceased table name.
        cmd &= " ORDER BY " & tabDefunti & ".Anno," & tabDefunti & ".CognomeDefunto," & tabDefunti & ".NomeDefunto "

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns the first deceased row whose CFDefunto equals cf exactly, or Nothing when none
    ''' matches. Columns are renamed to the CF, Denominazione, Sesso, DataNascita, CittaNascita,
    ''' ProvinciaNascita set that EredeDettaglio also returns, so SoggettoStampaDettaglio reads
    ''' either row the same way. tbl starts as Nothing and is read after the call, so the code
    ''' depends on DB.ExecQry assigning the table.
    ''' </summary>
    Public Shared Function DefuntoDettaglio(ByVal cf As String) As DataRow
        Dim tbl As DataTable = Nothing
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        DB.ExecQry(" SELECT CFDefunto AS CF," & _
                   DB.Concat("CognomeDefunto", "' '", "NomeDefunto") & " AS Denominazione," & _
                   "SessoDefunto AS Sesso," & _
                   "DataNascitaDefunto AS DataNascita," & _
                   "LuogoNascitaDefunto AS CittaNascita," & _
                   "ProvinciaNascitaDefunto AS ProvinciaNascita " & _
                   " FROM " & tabDefunti & " WHERE " & _
                   "CFDefunto=" & DB.fStr(cf), tbl)
        ' When the same fiscal code appears in several imports, only the first row returned is
        ' used.
        If tbl.Rows.Count = 0 Then
            Return Nothing
        Else
            Return tbl.Rows(0)
        End If
    End Function

    ''' <summary>
    ''' Same shape and rules as DefuntoDettaglio, but on heirs, matching CFErede exactly.
    ''' </summary>
    Public Shared Function EredeDettaglio(ByVal cf As String) As DataRow
        Dim tbl As DataTable = Nothing
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        DB.ExecQry(" SELECT CFErede AS CF," & _
                   "Denominazione," & _
                   "Sesso," & _
                   "DataNascita," & _
                   "CittaNascita," & _
                   "ProvinciaNascita " & _
                   " FROM  " & tabEredi & " WHERE " & _
                   "CFerede=" & DB.fStr(cf), tbl)
        If tbl.Rows.Count = 0 Then
            Return Nothing
        Else
            Return tbl.Rows(0)
        End If
    End Function

    ''' <summary>
    ''' Returns the properties linked to one fiscal code. The heir branch keeps those devolved to
    ''' that heir, matched on ProgressivoErede and ProgressivoImmobile. The deceased branch pairs
    ''' every property of that deceased with each of its devolutions. DISTINCT collapses rows only
    ''' when every column agrees.
    ''' </summary>
    Public Shared Function ImmobiliDettaglio(ByVal cf As String) As DataTable
        Dim tbl As DataTable = Nothing
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabDevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim tabImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipiDatiCatastali As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        ' The ON clauses match only fIDSuccessione. The narrowing to the same deceased, heir
        ' progressive and property progressive happens in the WHERE conditions below, which has
        ' the same effect for these INNER JOINs.
        Dim cmd As String = " SELECT DISTINCT " & tabImmobili & ".ProgressivoImmobile," & _
                                    tabImmobili & ".Anno," & _
                                    "'Erede' AS TipoSoggetto," & _
                                    DB.fPercR("" & tabImmobili & ".QuotaDefuntoNumeratore/" & tabImmobili & ".QuotaDefuntoDenominatore") & " AS QuotaDefunto, " & _
                                    DB.fPercR("" & tabDevoluzioni & ".QuotaDevoluzioneNumeratore/" & tabDevoluzioni & ".QuotaDevoluzioneDenominatore") & " AS QuotaDevoluta, " & _
                                  tabImmobili & ".ProgressivoParticella, " & _
                                  tabImmobili & ".Catasto, " & _
                                  tabImmobili & ".Sezione, " & _
                                  tabImmobili & ".Foglio, " & _
                                  tabImmobili & ".Particella1, " & _
                                  tabImmobili & ".Particella2, " & _
                                  tabImmobili & ".Subalterno1, " & _
                                  tabImmobili & ".Subalterno2, " & _
                                  tabImmobili & ".fIDTipoNatura, " & _
                                  tabImmobili & ".SuperficieEttari, " & _
                                  tabImmobili & ".SuperficieMq, " & _
                                  tabImmobili & ".Vani " & _
                                  " FROM (" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON " & tabEredi & ".fIDSuccessione= " & tabDevoluzioni & ".fIDSuccessione) " & _
                                  " INNER JOIN " & tabImmobili & " ON " & tabDevoluzioni & ".fIDSuccessione= " & tabImmobili & ".fIDSuccessione " & _
                                  " WHERE " & tabEredi & ".CFErede=" & DB.fStr(cf) & _
                                  "       AND " & tabImmobili & ".fIDSuccessione=" & tabEredi & ".fIDSuccessione " & _
                                  "       AND " & tabImmobili & ".fIDSuccessione=" & tabDevoluzioni & ".fIDSuccessione " & _
                                  "       AND " & tabEredi & ".fIDDefunto=" & tabImmobili & ".fIDDefunto " & _
                                  "       AND " & tabEredi & ".ProgressivoErede=" & tabDevoluzioni & ".ProgressivoErede " & _
                                  "       AND " & tabImmobili & ".ProgressivoImmobile=" & tabDevoluzioni & ".ProgressivoImmobile " & _
                                  "       AND " & tabImmobili & ".fIDDefunto=" & tabDevoluzioni & ".fIDDefunto "

        cmd &= " UNION "

        ' This branch has no heir table, so ProgressivoErede is not matched, and each devolution
        ' of a property yields its own QuotaDevoluta.
        cmd &= " SELECT DISTINCT " & tabImmobili & ".ProgressivoImmobile," & _
                                  tabImmobili & ".Anno," & _
                                  "'Defunto' AS TipoSoggetto," & _
                                  DB.fPercR("" & tabImmobili & ".QuotaDefuntoNumeratore/" & tabImmobili & ".QuotaDefuntoDenominatore") & " AS QuotaDefunto," & _
                                  DB.fPercR("" & tabDevoluzioni & ".QuotaDevoluzioneNumeratore/" & tabDevoluzioni & ".QuotaDevoluzioneDenominatore") & " AS QuotaDevoluta, " & _
                                  tabImmobili & ".ProgressivoParticella, " & _
                                  tabImmobili & ".Catasto, " & _
                                  tabImmobili & ".Sezione, " & _
                                  tabImmobili & ".Foglio, " & _
                                  tabImmobili & ".Particella1, " & _
                                  tabImmobili & ".Particella2, " & _
                                  tabImmobili & ".Subalterno1, " & _
                                  tabImmobili & ".Subalterno2, " & _
                                  tabImmobili & ".fIDTipoNatura, " & _
                                  tabImmobili & ".SuperficieEttari, " & _
                                  tabImmobili & ".SuperficieMq, " & _
                                  tabImmobili & ".Vani " & _
                                  " FROM (" & tabDefunti & " INNER JOIN " & tabDevoluzioni & " ON " & tabDefunti & ".fIDSuccessione= " & tabDevoluzioni & ".fIDSuccessione) " & _
                                  " INNER JOIN " & tabImmobili & " ON " & tabDevoluzioni & ".fIDSuccessione= " & tabImmobili & ".fIDSuccessione " & _
                                  " WHERE " & tabDefunti & ".CFDefunto=" & DB.fStr(cf) & _
                                  "       AND " & tabImmobili & ".fIDSuccessione=" & tabDefunti & ".fIDSuccessione " & _
                                  "       AND " & tabImmobili & ".fIDSuccessione=" & tabDevoluzioni & ".fIDSuccessione " & _
                                  "       AND " & tabDefunti & ".IDDefunto=" & tabImmobili & ".fIDDefunto " & _
                                  "       AND " & tabImmobili & ".fIDDefunto=" & tabDevoluzioni & ".fIDDefunto "


        ' Ordinal sort: Anno (column 2), then ProgressivoImmobile (column 1).
        cmd &= " ORDER BY 2,1"

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Writes an HTML summary for one fiscal code into a Temp folder beside the entry assembly and
    ''' returns that file's path. The heir record is tried first and the deceased record second, so
    ''' a code present as both is headed with heir data. When neither exists, the file holds only an
    ''' empty body. Every call uses the same file name, so each call overwrites the previous
    ''' summary.
    ''' </summary>
    Public Shared Function SoggettoStampaDettaglio(ByVal cfpiva As String) As String
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName((Reflection.Assembly.GetEntryAssembly().Location)) & "\Temp\") Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName((Reflection.Assembly.GetEntryAssembly().Location)) & "\Temp\")
        End If

        ' File.CreateText writes UTF-8, which matches the charset declared in the meta tag, and
        ' replaces any existing file.
        Dim file As IO.StreamWriter =
           IO.File.CreateText(IO.Path.GetDirectoryName((Reflection.Assembly.GetEntryAssembly().Location)) & "\Temp\riepsoggsucc.html")
        file.WriteLine("<html>")
        file.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        file.WriteLine("<style>")
        file.WriteLine(".testo{font-size:13px;width:720px;}")
        file.WriteLine("</style>")
        file.WriteLine("</head>")
        file.WriteLine("<body>")

        ' Both lookups match the code exactly. ImmobiliDettaglio below is called with the same
        ' code and searches heirs and deceased together, whichever lookup succeeded here.
        Dim r As DataRow = EredeDettaglio(cfpiva)
        If r Is Nothing Then
            r = DefuntoDettaglio(cfpiva)
        End If

        ' Subject table: one header row and one data row from the DataRow, with DataNascita passed
        ' through Fn.FormattaData.
        If Not r Is Nothing Then
            file.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")

            file.WriteLine("<tr><td>")
            file.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div><br>" & _
                            "<b>-DATI SOGGETTO:</b>")

            file.WriteLine("<table class=""testo"">")

            file.WriteLine("<tr>")
            file.WriteLine("<td>")
            file.WriteLine("<b>Cod. Fisc</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Denominazione</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Sesso</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Data Nasc.</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Com. Nasc.</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Prov. Nasc.</b>")
            file.WriteLine("</td>")
            file.WriteLine("</tr>")


            file.WriteLine("<tr>")
            file.WriteLine("<td>")
            file.WriteLine(r("CF").ToString())
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine(r("Denominazione").ToString())
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine(r("Sesso").ToString)
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine(Fn.FormattaData(r("DataNascita").ToString(), Fn.FormatoData.Completo))
            file.WriteLine("</td>")


            file.WriteLine("<td>")
            file.WriteLine(r("CittaNascita").ToString)
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine(r("ProvinciaNascita").ToString)
            file.WriteLine("</td>")
            file.WriteLine("</tr>")


            file.WriteLine("</table>")

            file.WriteLine("<hr align='center' height='1'>")

            ' Property table from ImmobiliDettaglio, in its Anno then ProgressivoImmobile order.
            Dim tblDettaglio As DataTable = ImmobiliDettaglio(cfpiva)

            file.WriteLine("<table width=""100%"" class=""testo"">")

            file.WriteLine("<tr>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Anno</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Tipo sogg.</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Quota defunto</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Quota devoluta</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Prog.Immobile</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Sezione</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Foglio</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Particella</b>")
            file.WriteLine("</td>")

            file.WriteLine("<td>")
            file.WriteLine("<b>Subalterno</b>")
            file.WriteLine("</td>")

            file.WriteLine("</tr>")

            ' One HTML row per result row; Particella1 and Subalterno1 are shown, while the second
            ' particella and subalterno parts are not printed.
            For Each riga As DataRow In tblDettaglio.Rows

                file.WriteLine("<tr>")

                file.WriteLine("<td>")
                file.WriteLine(riga("Anno").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("TipoSoggetto").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("QuotaDefunto").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("QuotaDevoluta").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("ProgressivoImmobile").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("Sezione").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("Foglio").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("Particella1").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga("Subalterno1").ToString)
                file.WriteLine("</td>")

                file.WriteLine("</tr>")

            Next
            file.WriteLine("</table>")
        End If


        file.WriteLine("</body>")
        file.WriteLine("</html>")

        ' Close flushes buffered output, so the file is complete before its path is returned.
        file.Close()
        SoggettoStampaDettaglio = IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepsoggsucc.html"
    End Function

    ''' <summary>
    ''' Cross-search by subject or parcel that returns rows with one Numero… column per data source.
    ''' Here only NumeroSuccessioni is computed, by COUNT(*), and the other counts are constant 0.
    ''' Denominatore is always '' here, so a non-empty denomin adds 1=0 and empties both branches.
    ''' Unlike the other searches, this is an instance method.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        Dim tbl As New DataTable
        Dim tabEredi As String = Sincronizzazione.MappaTabella("successionieredi", Sincronizzazione.BancaDati.Successioni)
        Dim tabDevoluzioni As String = Sincronizzazione.MappaTabella("successionidevoluzioni", Sincronizzazione.BancaDati.Successioni)
        Dim tabImmobili As String = Sincronizzazione.MappaTabella("successioniimmobili", Sincronizzazione.BancaDati.Successioni)
        Dim tabDefunti As String = Sincronizzazione.MappaTabella("successionidefunti", Sincronizzazione.BancaDati.Successioni)
        Dim tabComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Successioni)
        Dim tabTipoDati As String = Sincronizzazione.MappaTabella("successionitipodaticatastali", Sincronizzazione.BancaDati.Successioni)
        Dim tabDiritti As String = Sincronizzazione.MappaTabella("successionidiritti", Sincronizzazione.BancaDati.Successioni)

        ' Subalterno1 passes through DB.ValueIfNull and DB.fCnStr, so a missing subalterno is
        ' shown as ''. The same expression is repeated in the filter and in GROUP BY, so all three
        ' treat it the same way.
        Dim cmd As String = " SELECT DISTINCT " & tabImmobili & ".Sezione, " & _
                                 tabImmobili & ".Foglio," & _
                                 tabImmobili & ".Particella1 as Numero," & _
                                 "'' AS Denominatore," & _
                                 DB.fCnStr(DB.ValueIfNull(tabImmobili & ".Subalterno1", "''", False)) & " AS Subalterno," & _
                                 tabEredi & ".CFErede AS CFPIVA," & _
                                 tabEredi & ".denominazione, " & _
                                  tabImmobili & ".IndirizzoImmobile AS IndirizzoIncrocio, " & _
                                 " 0 AS NumeroTarsu," & _
                                "0 AS NumeroGas," & _
                                "0 AS NumeroAcqua," & _
                                "0 AS NumeroElettriche," & _
                                "0 AS NumeroLocazioni," & _
                                "COUNT(*) AS NumeroSuccessioni," & _
                                 "0 AS NumeroRedditi," & _
                                 "0 AS NumeroICI," & _
                                "0 AS NumeroDocfa," & _
                                "0 AS NumeroRuolo," & _
                                "0 AS NumeroAnagrafe," & _
                                "0 AS NumeroCatasto  " & _
                                 " FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale) " & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " WHERE 1=1 "
        If denomin.Trim <> "" Then
            cmd &= " AND 1=0 "
        End If
        If CFPiva.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".CFErede LIKE " & DB.fStr("%" & CFPiva & "%")
        End If


        If CognDenom.Trim <> "" Then
            cmd &= " AND " & tabEredi & ".denominazione LIKE " & DB.fStr("%" & CognDenom & "%")
        End If
        If indirizzo.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".IndirizzoImmobile LIKE " & DB.fStr("%" & indirizzo & "%")
        End If
        If sez.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Sezione = " & DB.fStr(sez)
        End If
        If fog.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Foglio= " & DB.fStr(fog)
        End If
        If num.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Particella1 =" & DB.fStr(num)
        End If
        If subAlt.Trim <> "" Then
            cmd &= " AND " & DB.fCnStr(DB.ValueIfNull(tabImmobili & ".Subalterno1", "''", False)) & " = " & DB.fStr(subAlt)
        End If

        ' Grouping by subject, parcel and address makes COUNT(*) the number of joined
        ' heir–devolution rows for that subject on that parcel. For example, the same heir
        ' receiving the same parcel in two declarations gets NumeroSuccessioni 2.
        cmd &= " GROUP BY " & tabEredi & ".CFErede," & tabEredi & ".Denominazione," & tabImmobili & _
                       ".Sezione," & tabImmobili & ".Foglio," & tabImmobili & ".Particella1 ," & DB.fCnStr(DB.ValueIfNull(tabImmobili & ".Subalterno1", "''", False)) & " , " & tabImmobili & ".IndirizzoImmobile"

        ' UNION merges heir rows and deceased rows; a grouped row repeated identically in both
        ' branches appears once.
        cmd &= " UNION "

        cmd &= " SELECT DISTINCT  " & tabImmobili & ".Sezione, " & _
                      tabImmobili & ".Foglio," & _
                      tabImmobili & ".Particella1 as Numero," & _
                      "'' AS Denominatore, " & DB.fCnStr(DB.ValueIfNull(tabImmobili & ".Subalterno1", "''", False)) & " AS Subalterno ," & _
                      tabDefunti & ".CFDefunto AS CFPIVA," & _
                      DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " AS Denominazione," & _
                      tabImmobili & ".IndirizzoImmobile AS IndirizzoIncrocio,  " & _
                      "0 AS NumeroTarsu," & _
                      "0 AS NumeroGas," & _
                      "0 AS NumeroAcqua," & _
                      "0 AS NumeroElettriche," & _
                      "0 AS NumeroLocazioni," & _
                      "COUNT(*) AS NumeroSuccessioni," & _
                      "0 AS NumeroRedditi," & _
                      "0 AS NumeroICI," & _
                      "0 AS NumeroDocfa," & _
                      "0 AS NumeroRuolo ," & _
                      "0 AS NumeroAnagrafe," & _
                      "0 AS NumeroCatasto  " & _
                       " FROM (((((" & tabEredi & " INNER JOIN " & tabDevoluzioni & " ON (" & tabEredi & ".ProgressivoErede = " & tabDevoluzioni & ".ProgressivoErede) " & _
                             " AND (" & tabEredi & ".fIDDefunto = " & tabDevoluzioni & ".fIDDefunto) " & _
                             " AND (" & tabEredi & ".fIDSuccessione = " & tabDevoluzioni & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabImmobili & " ON (" & tabDevoluzioni & ".ProgressivoImmobile = " & tabImmobili & ".ProgressivoImmobile) " & _
                             " AND (" & tabDevoluzioni & ".fIDDefunto = " & tabImmobili & ".fIDDefunto) " & _
                             " AND (" & tabDevoluzioni & ".fIDSuccessione = " & tabImmobili & ".fIDSuccessione)) " & _
                             " INNER JOIN " & tabDefunti & " ON " & tabDevoluzioni & ".fIDDefunto = " & tabDefunti & ".IDDefunto) " & _
                             " INNER JOIN " & tabComuni & " ON " & tabDevoluzioni & ".Comune = " & tabComuni & ".codice_catastale)" & _
                             " LEFT JOIN " & tabTipoDati & " ON " & tabImmobili & ".fIDTipoDatiCatastali=" & tabTipoDati & ".IDTipoDatiCatastali) " & _
                             " WHERE 1=1 "

        If denomin.Trim <> "" Then
            cmd &= " AND 1=0 "
        End If

        If CFPiva.Trim <> "" Then
            cmd &= " AND " & tabDefunti & ".CFDefunto LIKE " & DB.fStr("%" & CFPiva & "%")
        End If

        If CognDenom.Trim <> "" Then
            ' The deceased name filter uses the same concatenated surname-and-name expression that
            ' is grouped and returned as Denominazione.
            cmd &= " AND " & DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & " LIKE " & DB.fStr("%" & CognDenom & "%")
        End If

        If indirizzo.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".IndirizzoImmobile LIKE " & DB.fStr("%" & indirizzo & "%")

        End If

        If sez.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Sezione=" & DB.fStr(sez)

        End If

        If fog.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Foglio= " & DB.fStr(fog)

        End If

        If num.Trim <> "" Then
            cmd &= " AND " & tabImmobili & ".Particella1 =" & DB.fStr(num)

        End If

        If subAlt.Trim <> "" Then
            cmd &= " AND " & DB.fCnStr(DB.ValueIfNull(tabImmobili & ".Subalterno1", "''", False)) & " = " & DB.fStr(subAlt)

        End If

        ' The deceased branch counts, per deceased and parcel, every heir–devolution row joined to
        ' it. A parcel devolved to three heirs therefore gives NumeroSuccessioni 3.
        cmd &= " GROUP BY " & tabDefunti & ".CFDefunto," & _
                       DB.Concat(tabDefunti & ".CognomeDefunto", "' '", tabDefunti & ".NomeDefunto") & "," & _
                       tabImmobili & ".Sezione," & tabImmobili & _
                       ".Foglio," & tabImmobili & ".Particella1," & DB.fCnStr(DB.ValueIfNull(tabImmobili & ".Subalterno1", "''", False)) & ", " & tabImmobili & ".IndirizzoImmobile"

        DB.ExecQry(cmd, tbl)
        Return tbl
    End Function

End Class
