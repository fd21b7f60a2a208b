' Imports fixed-width gas supply files into two tables, utenzegasimport with one header row per
' file and utenzegas with one row per detail line, and serves search, detail, printable HTML and
' cross-search views over them. InizializzaVettoreImport fills three field layouts for the header,
' detail and tail lines according to a reference year. CaricaFile counts the lines, keeps the
' first and checks whether that header is already stored. ImportaDati then reads the file again,
' picks the layout from the first line, turns every slice into a SQL literal through FormattaCampo
' and finishes by shifting utility type codes. CaricaFile must run first, because ImportaDati
' depends on the NomeFile and NumeroRighe it sets.
Imports System.Data.SqlClient
Imports System.Data.Common

''' <summary>
''' An instance holds the state of one import at a time: the three layouts and the results of
''' CaricaFile. The shared members work only on the database, and RicercaIncrociata reads no
''' instance state either.
''' </summary>
Public Class UtenzeGas

    ''' <summary>
    ''' Layout of the first line of a file. Each InfoFieldV1 gives the column the value is stored
    ''' under, the type that FormattaCampo converts it by, and its start offset and length. The
    ''' array is replaced on every call to InizializzaVettoreImport.
    ''' </summary>
    Private VettTestata() As InfoFieldV1
    ''' <summary>
    ''' Layout of the detail lines. Each Nome is used verbatim as a column name in the INSERT into
    ''' utenzegas, so that table needs a column for every name in whichever layout is chosen.
    ''' </summary>
    Private VettDett() As InfoFieldV1
    ''' <summary>
    ''' Layout of the last line of a file. Its fields become SET pairs of an UPDATE on the header
    ''' row that was inserted for the same file.
    ''' </summary>
    Private VettCoda() As InfoFieldV1
    Private mNomeFile As String = ""
    ''' <summary>
    ''' Line count from CaricaFile. ImportaDati treats line index NumeroRighe - 1 as the tail, so
    ''' this value must match the file at import time.
    ''' </summary>
    Private mNumeroRighe As Integer
    Private mFlussoImportato As Boolean
    Private mIDFlussoImportato As String

    ''' <summary>
    ''' Rebuilds all three layouts for a year. Select Case on a nullable that holds Nothing gives
    ''' Nothing for every Case comparison, which counts as no match, so Case Else runs. CaricaFile
    ''' depends on this because it passes no year. Case Else matches the 2005-2010 layout field for
    ''' field and also covers any year outside 2005-2013.
    ''' </summary>
    Public Sub InizializzaVettoreImport(Optional ByVal anno As Integer? = Nothing)

        Select Case anno
            Case 2005, 2006, 2007, 2008, 2009, 2010

                ' The three header fields are identical in every branch. InizioCampo is later
                ' passed straight to String.Substring, which counts from zero.
                ' IdentificativoFornitura at 1 with length 9 therefore reads indexes 1 to 9, and
                ' ProgressivoFornitura starts at 10 = 1 + 9. The whole header needs at least 14 +
                ' 8 = 22 characters, or Substring throws.
                ReDim VettTestata(2)
                VettTestata(0) = New InfoFieldV1
                With VettTestata(0)
                    .Nome = "IdentificativoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 1
                    .Lunghezza = 9
                End With
                VettTestata(1) = New InfoFieldV1
                With VettTestata(1)
                    .Nome = "ProgressivoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 10
                    .Lunghezza = 4
                End With
                VettTestata(2) = New InfoFieldV1
                With VettTestata(2)
                    .Nome = "DataFornitura"
                    .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
                    .InizioCampo = 14
                    .Lunghezza = 8
                End With

                ' =================================================

                ReDim VettDett(15)
                ' The 2005-2010 detail layout has 16 fields, indexes 0 to 15. Offsets mostly chain
                ' start plus length, for example Denominazione 43 + 44 = 87 for Sesso.
                ' CodiceIdentificativo ends at 152 while TipoUtenza starts at 156, and
                ' SpesaConsumo ends at 209 while NumeroMesiFatturazione starts at 220, so those
                ' characters are never read. A detail line needs at least 220 + 2 = 222
                ' characters.
                VettDett(0) = New InfoFieldV1
                With VettDett(0)
                    .Nome = "AnnoRiferimento"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 2
                    .Lunghezza = 4
                End With
                VettDett(1) = New InfoFieldV1
                With VettDett(1)
                    .Nome = "CodiceCatastale"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 6
                    .Lunghezza = 4
                End With
                VettDett(2) = New InfoFieldV1
                With VettDett(2)
                    .Nome = "CodiceFiscaleErogante"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 10
                    .Lunghezza = 16
                End With
                VettDett(3) = New InfoFieldV1
                With VettDett(3)
                    .Nome = "CodiceFiscaleTitolare"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 26
                    .Lunghezza = 16
                End With
                VettDett(4) = New InfoFieldV1
                With VettDett(4)
                    .Nome = "TipoSoggetto"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 42
                    .Lunghezza = 1
                End With
                VettDett(5) = New InfoFieldV1
                With VettDett(5)
                    .Nome = "Denominazione"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 43
                    .Lunghezza = 44
                End With
                VettDett(6) = New InfoFieldV1
                With VettDett(6)
                    .Nome = "Sesso"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 87
                    .Lunghezza = 1
                End With
                VettDett(7) = New InfoFieldV1
                With VettDett(7)
                    .Nome = "DataNascita"
                    ' Typed DataGGMMAAAA, so FormattaCampo hands these ten characters to
                    ' DateTime.Parse unchanged. Only the header date, typed DataAAAAMMGG, is
                    ' rearranged.
                    .TipoDato = InfoFieldV1.Tipo.DataGGMMAAAA
                    .InizioCampo = 88
                    .Lunghezza = 10
                End With
                VettDett(8) = New InfoFieldV1
                With VettDett(8)
                    .Nome = "ComuneNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 98
                    .Lunghezza = 23
                End With
                VettDett(9) = New InfoFieldV1
                With VettDett(9)
                    .Nome = "ProvinciaNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 121
                    .Lunghezza = 2
                End With
                VettDett(10) = New InfoFieldV1
                With VettDett(10)
                    .Nome = "CodiceIdentificativo"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 123
                    .Lunghezza = 30
                End With
                VettDett(11) = New InfoFieldV1
                With VettDett(11)
                    .Nome = "TipoUtenza"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 156
                    .Lunghezza = 1
                End With
                VettDett(12) = New InfoFieldV1
                With VettDett(12)
                    .Nome = "IndirizzoSede"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 157
                    .Lunghezza = 35
                End With
                VettDett(13) = New InfoFieldV1
                With VettDett(13)
                    .Nome = "CapSede"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 192
                    .Lunghezza = 5
                End With
                VettDett(14) = New InfoFieldV1
                With VettDett(14)
                    ' As a Numerico field its leading zeros are stripped before DB.fNum. After the
                    ' loop, ImportaDati sets any NULL spesaconsumo in utenzegas to 0.
                    .Nome = "SpesaConsumo"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 197
                    .Lunghezza = 13
                End With
                VettDett(15) = New InfoFieldV1
                With VettDett(15)
                    .Nome = "NumeroMesiFatturazione"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 220
                    .Lunghezza = 2
                End With

                ' The tail has a single field, the same in every branch. It reads indexes 22 to
                ' 30, so the last line needs at least 31 characters.
                ReDim VettCoda(0)
                VettCoda(0) = New InfoFieldV1
                With VettCoda(0)
                    .Nome = "TotaleRecord"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 22
                    .Lunghezza = 9
                End With

            ' Compared with 2005-2010, the 2011 layout has no CapSede field. SpesaConsumo is
            ' replaced by AmmontareFatturato (197, length 9) and ConsumoFatturato (210, length
            ' 10). The other detail fields keep the same offsets.
            Case 2011

                ReDim VettTestata(2)
                VettTestata(0) = New InfoFieldV1
                With VettTestata(0)
                    .Nome = "IdentificativoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 1
                    .Lunghezza = 9
                End With
                VettTestata(1) = New InfoFieldV1
                With VettTestata(1)
                    .Nome = "ProgressivoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 10
                    .Lunghezza = 4
                End With
                VettTestata(2) = New InfoFieldV1
                With VettTestata(2)
                    .Nome = "DataFornitura"
                    .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
                    .InizioCampo = 14
                    .Lunghezza = 8
                End With

                ' =================================================

                ReDim VettDett(15)
                VettDett(0) = New InfoFieldV1
                With VettDett(0)
                    .Nome = "AnnoRiferimento"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 2
                    .Lunghezza = 4
                End With
                VettDett(1) = New InfoFieldV1
                With VettDett(1)
                    .Nome = "CodiceCatastale"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 6
                    .Lunghezza = 4
                End With
                VettDett(2) = New InfoFieldV1
                With VettDett(2)
                    .Nome = "CodiceFiscaleErogante"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 10
                    .Lunghezza = 16
                End With
                VettDett(3) = New InfoFieldV1
                With VettDett(3)
                    .Nome = "CodiceFiscaleTitolare"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 26
                    .Lunghezza = 16
                End With
                VettDett(4) = New InfoFieldV1
                With VettDett(4)
                    .Nome = "TipoSoggetto"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 42
                    .Lunghezza = 1
                End With
                VettDett(5) = New InfoFieldV1
                With VettDett(5)
                    .Nome = "Denominazione"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 43
                    .Lunghezza = 44
                End With
                VettDett(6) = New InfoFieldV1
                With VettDett(6)
                    .Nome = "Sesso"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 87
                    .Lunghezza = 1
                End With
                VettDett(7) = New InfoFieldV1
                With VettDett(7)
                    .Nome = "DataNascita"
                    .TipoDato = InfoFieldV1.Tipo.DataGGMMAAAA
                    .InizioCampo = 88
                    .Lunghezza = 10
                End With
                VettDett(8) = New InfoFieldV1
                With VettDett(8)
                    .Nome = "ComuneNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 98
                    .Lunghezza = 23
                End With
                VettDett(9) = New InfoFieldV1
                With VettDett(9)
                    .Nome = "ProvinciaNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 121
                    .Lunghezza = 2
                End With
                VettDett(10) = New InfoFieldV1
                With VettDett(10)
                    .Nome = "CodiceIdentificativo"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 123
                    .Lunghezza = 30
                End With
                VettDett(11) = New InfoFieldV1
                With VettDett(11)
                    .Nome = "TipoUtenza"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 156
                    .Lunghezza = 1
                End With
                VettDett(12) = New InfoFieldV1
                With VettDett(12)
                    .Nome = "IndirizzoSede"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 157
                    .Lunghezza = 35
                End With
                VettDett(13) = New InfoFieldV1
                With VettDett(13)
                    ' Typed Alfanumerico in this year only, so the value is trimmed and passed to
                    ' DB.fStr with its leading zeros kept, rather than stripped and passed to
                    ' DB.fNum. Indexes 206 to 209 fall between this field and the next and are not
                    ' read.
                    .Nome = "AmmontareFatturato"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 197
                    .Lunghezza = 9
                End With
                VettDett(14) = New InfoFieldV1
                With VettDett(14)
                    .Nome = "ConsumoFatturato"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 210
                    .Lunghezza = 10
                End With
                VettDett(15) = New InfoFieldV1
                With VettDett(15)
                    .Nome = "NumeroMesiFatturazione"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 220
                    .Lunghezza = 2
                End With

                ReDim VettCoda(0)
                VettCoda(0) = New InfoFieldV1
                With VettCoda(0)
                    .Nome = "TotaleRecord"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 22
                    .Lunghezza = 9
                End With

            ' In the 2012-2013 layout, CapSede returns and both amounts become Numerico with
            ' length 10. ConsumoFatturato and NumeroMesiFatturazione move to 211 and 221. Two
            ' one-character fields are added at 223 and 224.
            Case 2012, 2013

                ReDim VettTestata(2)
                VettTestata(0) = New InfoFieldV1
                With VettTestata(0)
                    .Nome = "IdentificativoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 1
                    .Lunghezza = 9
                End With
                VettTestata(1) = New InfoFieldV1
                With VettTestata(1)
                    .Nome = "ProgressivoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 10
                    .Lunghezza = 4
                End With
                VettTestata(2) = New InfoFieldV1
                With VettTestata(2)
                    .Nome = "DataFornitura"
                    .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
                    .InizioCampo = 14
                    .Lunghezza = 8
                End With

                ' =================================================

                ReDim VettDett(18)
                VettDett(0) = New InfoFieldV1
                With VettDett(0)
                    .Nome = "AnnoRiferimento"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 2
                    .Lunghezza = 4
                End With
                VettDett(1) = New InfoFieldV1
                With VettDett(1)
                    .Nome = "CodiceCatastale"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 6
                    .Lunghezza = 4
                End With
                VettDett(2) = New InfoFieldV1
                With VettDett(2)
                    .Nome = "CodiceFiscaleErogante"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 10
                    .Lunghezza = 16
                End With
                VettDett(3) = New InfoFieldV1
                With VettDett(3)
                    .Nome = "CodiceFiscaleTitolare"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 26
                    .Lunghezza = 16
                End With
                VettDett(4) = New InfoFieldV1
                With VettDett(4)
                    .Nome = "TipoSoggetto"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 42
                    .Lunghezza = 1
                End With
                VettDett(5) = New InfoFieldV1
                With VettDett(5)
                    .Nome = "Denominazione"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 43
                    .Lunghezza = 44
                End With
                VettDett(6) = New InfoFieldV1
                With VettDett(6)
                    .Nome = "Sesso"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 87
                    .Lunghezza = 1
                End With
                VettDett(7) = New InfoFieldV1
                With VettDett(7)
                    .Nome = "DataNascita"
                    .TipoDato = InfoFieldV1.Tipo.DataGGMMAAAA
                    .InizioCampo = 88
                    .Lunghezza = 10
                End With
                VettDett(8) = New InfoFieldV1
                With VettDett(8)
                    .Nome = "ComuneNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 98
                    .Lunghezza = 23
                End With
                VettDett(9) = New InfoFieldV1
                With VettDett(9)
                    .Nome = "ProvinciaNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 121
                    .Lunghezza = 2
                End With
                VettDett(10) = New InfoFieldV1
                With VettDett(10)
                    .Nome = "CodiceIdentificativo"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 123
                    .Lunghezza = 30
                End With
                VettDett(11) = New InfoFieldV1
                With VettDett(11)
                    .Nome = "TipoUtenza"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 156
                    .Lunghezza = 1
                End With
                VettDett(12) = New InfoFieldV1
                With VettDett(12)
                    .Nome = "IndirizzoSede"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 157
                    .Lunghezza = 35
                End With
                VettDett(13) = New InfoFieldV1
                With VettDett(13)
                    .Nome = "CapSede"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 192
                    .Lunghezza = 5
                End With
                VettDett(14) = New InfoFieldV1
                With VettDett(14)
                    .Nome = "AmmontareFatturato"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 197
                    .Lunghezza = 10
                End With
                VettDett(15) = New InfoFieldV1
                With VettDett(15)
                    .Nome = "ConsumoFatturato"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 211
                    .Lunghezza = 10
                End With
                VettDett(16) = New InfoFieldV1
                With VettDett(16)
                    .Nome = "NumeroMesiFatturazione"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 221
                    .Lunghezza = 2
                End With
                ' These two single-digit fields exist only in this branch. Importing such a file
                ' therefore also writes EsitoControlloFormale and EsitoControlloFormaleQualita
                ' columns into utenzegas.
                VettDett(17) = New InfoFieldV1
                With VettDett(17)
                    .Nome = "EsitoControlloFormale"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 223
                    .Lunghezza = 1
                End With
                VettDett(18) = New InfoFieldV1
                With VettDett(18)
                    .Nome = "EsitoControlloFormaleQualita"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 224
                    .Lunghezza = 1
                End With

                ReDim VettCoda(0)
                VettCoda(0) = New InfoFieldV1
                With VettCoda(0)
                    .Nome = "TotaleRecord"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 22
                    .Lunghezza = 9
                End With

            ' Reached for a year of Nothing or any year not listed above. The fields that follow
            ' repeat the 2005-2010 branch exactly.
            Case Else

                ReDim VettTestata(2)
                VettTestata(0) = New InfoFieldV1
                With VettTestata(0)
                    .Nome = "IdentificativoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 1
                    .Lunghezza = 9
                End With
                VettTestata(1) = New InfoFieldV1
                With VettTestata(1)
                    .Nome = "ProgressivoFornitura"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 10
                    .Lunghezza = 4
                End With
                VettTestata(2) = New InfoFieldV1
                With VettTestata(2)
                    .Nome = "DataFornitura"
                    .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
                    .InizioCampo = 14
                    .Lunghezza = 8
                End With

                ' =================================================

                ReDim VettDett(15)
                VettDett(0) = New InfoFieldV1
                With VettDett(0)
                    .Nome = "AnnoRiferimento"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 2
                    .Lunghezza = 4
                End With
                VettDett(1) = New InfoFieldV1
                With VettDett(1)
                    .Nome = "CodiceCatastale"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 6
                    .Lunghezza = 4
                End With
                VettDett(2) = New InfoFieldV1
                With VettDett(2)
                    .Nome = "CodiceFiscaleErogante"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 10
                    .Lunghezza = 16
                End With
                VettDett(3) = New InfoFieldV1
                With VettDett(3)
                    .Nome = "CodiceFiscaleTitolare"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 26
                    .Lunghezza = 16
                End With
                VettDett(4) = New InfoFieldV1
                With VettDett(4)
                    .Nome = "TipoSoggetto"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 42
                    .Lunghezza = 1
                End With
                VettDett(5) = New InfoFieldV1
                With VettDett(5)
                    .Nome = "Denominazione"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 43
                    .Lunghezza = 44
                End With
                VettDett(6) = New InfoFieldV1
                With VettDett(6)
                    .Nome = "Sesso"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 87
                    .Lunghezza = 1
                End With
                VettDett(7) = New InfoFieldV1
                With VettDett(7)
                    .Nome = "DataNascita"
                    .TipoDato = InfoFieldV1.Tipo.DataGGMMAAAA
                    .InizioCampo = 88
                    .Lunghezza = 10
                End With
                VettDett(8) = New InfoFieldV1
                With VettDett(8)
                    .Nome = "ComuneNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 98
                    .Lunghezza = 23
                End With
                VettDett(9) = New InfoFieldV1
                With VettDett(9)
                    .Nome = "ProvinciaNascita"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 121
                    .Lunghezza = 2
                End With
                VettDett(10) = New InfoFieldV1
                With VettDett(10)
                    .Nome = "CodiceIdentificativo"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 123
                    .Lunghezza = 30
                End With
                VettDett(11) = New InfoFieldV1
                With VettDett(11)
                    .Nome = "TipoUtenza"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 156
                    .Lunghezza = 1
                End With
                VettDett(12) = New InfoFieldV1
                With VettDett(12)
                    .Nome = "IndirizzoSede"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 157
                    .Lunghezza = 35
                End With
                VettDett(13) = New InfoFieldV1
                With VettDett(13)
                    .Nome = "CapSede"
                    .TipoDato = InfoFieldV1.Tipo.Alfanumerico
                    .InizioCampo = 192
                    .Lunghezza = 5
                End With
                VettDett(14) = New InfoFieldV1
                With VettDett(14)
                    .Nome = "SpesaConsumo"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 197
                    .Lunghezza = 13
                End With
                VettDett(15) = New InfoFieldV1
                With VettDett(15)
                    .Nome = "NumeroMesiFatturazione"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 220
                    .Lunghezza = 2
                End With

                ReDim VettCoda(0)
                VettCoda(0) = New InfoFieldV1
                With VettCoda(0)
                    .Nome = "TotaleRecord"
                    .TipoDato = InfoFieldV1.Tipo.Numerico
                    .InizioCampo = 22
                    .Lunghezza = 9
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Reads the file once to count its lines and keep the first one. It then looks for an existing
    ''' header row in utenzegasimport with the same three header values and records the outcome in
    ''' FlussoImportato and IDFlussoImportato. It returns True whenever it completes, and I/O or
    ''' database errors propagate as exceptions.
    ''' </summary>
    Public Function CaricaFile(ByVal fileName As String) As Boolean

        ' The reader is opened before the Try, and the Finally below closes it even when reading
        ' fails partway.
        Dim sr As New System.IO.StreamReader(fileName)
        Dim primaRiga As String = String.Empty

        ' Reset first so that a second call on the same instance does not add to the previous
        ' count.
        NumeroRighe = 0
        Try
        Do While Not sr.EndOfStream
            ' Only the first line is kept. Later lines are read and discarded just to count them.
            If (NumeroRighe = 0) Then
                primaRiga = sr.ReadLine()
            Else
                sr.ReadLine()
            End If
            NumeroRighe = NumeroRighe + 1
        Loop
        Finally
            sr.Close()
        End Try

        ' Stored for ImportaDati, which reopens the file under this name.
        NomeFile = fileName

        ' Called without a year, so the Case Else layout is used. The header fields are the same
        ' in every branch, so the duplicate check does not depend on the year. An empty file
        ' leaves primaRiga empty, and the first Substring below then throws.
        InizializzaVettoreImport()

        ' Builds, for example, " AND IdentificativoFornitura=<text> AND
        ' ProgressivoFornitura=<number> AND DataFornitura=<date>", with each value from
        ' FormattaCampo. flagConfronto True sends the date through DB.fDateCmp instead of
        ' DB.fDate. The fixed "WHERE 1=1" in the query lets every clause start with AND.
        Dim where As String = ""
        For i As Integer = 0 To VettTestata.Length - 1
            where = where & " AND " & VettTestata(i).Nome & "=" & FormattaCampo(primaRiga.Substring(VettTestata(i).InizioCampo, _
                    VettTestata(i).Lunghezza), VettTestata(i).TipoDato, True)
        Next

        Dim dt_riep As New DataTable
        DB.ExecQry("SELECT IDImport FROM utenzegasimport WHERE  1=1 " & where, dt_riep, Nothing, Nothing)
        ' Only the first matching row's IDImport is kept, and other matches are ignored. The kept
        ' id is what EliminaFlusso takes to remove an earlier import of the same file.
        If dt_riep.Rows.Count > 0 Then
            FlussoImportato = True
            IDFlussoImportato = dt_riep.Rows(0)("IDImport").ToString()
        Else
            FlussoImportato = False
            IDFlussoImportato = ""
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reads NomeFile a second time, line by line, with index k. Index 0 is the header, index
    ''' NumeroRighe - 1 is the tail, and every other line is a detail. If the file gained or lost
    ''' lines since CaricaFile, a different line is taken as the tail.
    ''' </summary>
    Public Sub ImportaDati()

        Dim sr As New System.IO.StreamReader(NomeFile)
        Dim k As Integer = 0
        Dim q, cmp As String
        ' A String initialised from the integer 2005 by implicit conversion. It is overwritten
        ' from the first line, then converted to Integer? both for InizializzaVettoreImport and
        ' for ControllaAggiornamentoUtenzeGasTipi.
        Dim anno As String = 2005

        ' The header id is reserved up front, so the header insert, every detail's fIDImport and
        ' the tail update all use the same value.
        Dim IDImport As String = DB.ProssimoID("IDImport", "utenzegasimport", Nothing, Nothing)
        Try
        Do While Not sr.EndOfStream
            Dim sContent As String = sr.ReadLine()
            If (k = 0) Then
                ' q gathers column names and cmp the matching literals, each followed by a comma.
                ' The trailing comma of each is removed after the loop.
                q = "IDImport,"
                cmp = IDImport & ","
                ' The year is the four characters at indexes 6 to 9 of the first line. Converting
                ' them to Integer? selects the layout, so non-numeric text there throws before any
                ' row of this file is inserted.
                anno = sContent.Substring(6, 4)
                InizializzaVettoreImport(anno)
                For i As Integer = 0 To VettTestata.Length - 1
                    q = q & VettTestata(i).Nome & ","
                    ' flagConfronto False makes header dates go through DB.fDate for the insert.
                    cmp = cmp & FormattaCampo(sContent.Substring(VettTestata(i).InizioCampo, _
                    VettTestata(i).Lunghezza), VettTestata(i).TipoDato, False) & ","
                Next
                q = q.Remove(q.Length - 1, 1)
                cmp = cmp.Remove(cmp.Length - 1, 1)
                Dim sQuery = "INSERT INTO utenzegasimport(" & q & ") VALUES (" & cmp & ")"
                DB.ExecQry(sQuery)
            ElseIf (k = NumeroRighe - 1) Then

                ' Builds the tail as "TotaleRecord=<number>" pairs joined by commas and sets them
                ' on this file's header row. A one-line file never reaches this branch, because k
                ' = 0 is tested first, so only the header is inserted.
                q = ""
                cmp = ""
                For i As Integer = 0 To VettCoda.Length - 1
                    q = q & VettCoda(i).Nome & "=" & FormattaCampo(sContent.Substring(VettCoda(i).InizioCampo, _
                    VettCoda(i).Lunghezza), VettCoda(i).TipoDato, False) & ","
                Next
                q = q.Remove(q.Length - 1, 1)

                Dim sQuery = "UPDATE utenzegasimport SET " & q & " WHERE IDImport=" & DB.fNum(IDImport)
                DB.ExecQry(sQuery)
            Else
                ' Each detail line gets a fresh IDUtenzaGas from DB.ProssimoID, one database call
                ' per line, and fIDImport links it to the header. A detail line shorter than the
                ' chosen layout makes Substring throw and ends the import. Rows already inserted
                ' stay, because each statement runs on its own.
                q = "IDUtenzaGas,fIDImport,"
                cmp = DB.fNum(DB.ProssimoID("IDUtenzaGas", "utenzegas", Nothing, Nothing)) & "," & DB.fNum(IDImport) & ","
                For i As Integer = 0 To VettDett.Length - 1
                    q = q & VettDett(i).Nome & ","
                    cmp = cmp & FormattaCampo(sContent.Substring(VettDett(i).InizioCampo, _
                    VettDett(i).Lunghezza), VettDett(i).TipoDato, False) & ","
                Next
                q = q.Remove(q.Length - 1, 1)
                cmp = cmp.Remove(cmp.Length - 1, 1)
                Dim sQuery = "INSERT INTO utenzegas(" & q & ") VALUES (" & cmp & ")"
                DB.ExecQry(sQuery)
            End If


            ' k counts finished lines, so the event reports 1 after the header and NumeroRighe
            ' after the last line. Handlers can compare the two to show progress.
            k = k + 1
            RaiseEvent NumeroRigaCambiato(k, NomeFile)
        Loop
        Finally
            ' Closes the reader even when a Substring, conversion or database call throws partway
            ' through the file.
            sr.Close()
        End Try

        ' This update is not limited to the current IDImport. It sets every NULL spesaconsumo in
        ' utenzegas to 0.
        DB.ExecQry("UPDATE utenzegas SET spesaconsumo=0 WHERE spesaconsumo IS NULL")
        ' Called with the year read from the first line. Only 2005-2010 leads to any change.
        ControllaAggiornamentoUtenzeGasTipi(IDImport, anno)
    End Sub

    ''' <summary>
    ''' For one import, shifts TipoUtenza codes up by one (0 to 1, 1 to 2, 2 to 3). This happens
    ''' only for 2005-2010, and only when that import holds a detail row of that year. Every call
    ''' shifts the codes again, so it should run once per import.
    ''' </summary>
    Public Sub ControllaAggiornamentoUtenzeGasTipi(ByVal IDImport As String, Optional ByVal anno As Integer? = Nothing)

        Dim q As String
        Dim Mydt As DataTable = Nothing

        ' MAX over a filtered set returns one row even when nothing matches, and its value is then
        ' NULL. The row count alone therefore cannot tell whether anything matched; the isLong
        ' test on the value's text separates the two cases.
        q = " SELECT MAX(AnnoRiferimento) FROM utenzegas WHERE AnnoRiferimento=" & DB.fNum(anno) & " AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(q, Mydt, Nothing, Nothing)

        ' A year of Nothing or outside 2005-2010 matches no case, and the codes stay as imported.
        Select Case anno
            Case 2005, 2006, 2007, 2008, 2009, 2010

                If Mydt.Rows.Count > 0 AndAlso isLong(Mydt.Rows(0)(0).ToString(), False) Then

                    ' The order matters: 2 to 3 first, then 1 to 2, then 0 to 1. Run in reverse, a
                    ' '0' would become '1', then '2', then '3'. In this order a row holding '1'
                    ' becomes '2' only after the '2' to '3' step has already run, so each row
                    ' moves once. LTRIM(RTRIM()) also matches codes stored with surrounding
                    ' spaces.
                    q = " UPDATE utenzegas SET TipoUtenza='3' WHERE LTRIM(RTRIM(TipoUtenza))='2' AND fIDImport=" & DB.fNum(IDImport)
                    DB.ExecQry(q)

                    q = " UPDATE utenzegas SET TipoUtenza='2' WHERE LTRIM(RTRIM(TipoUtenza))='1' AND fIDImport=" & DB.fNum(IDImport)
                    DB.ExecQry(q)

                    q = " UPDATE utenzegas SET TipoUtenza='1' WHERE LTRIM(RTRIM(TipoUtenza))='0' AND fIDImport=" & DB.fNum(IDImport)
                    DB.ExecQry(q)

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Turns one raw fixed-width slice into text ready to be concatenated into SQL. It returns the
    ''' result of a DB helper, or the text NULL for a blank or unparsable date.
    ''' </summary>
    Public Function FormattaCampo(ByVal val As String, ByVal tipo As InfoFieldV1.Tipo, ByVal flagConfronto As Boolean) As Object

        Select Case tipo

            Case InfoFieldV1.Tipo.Alfanumerico

                ' Trimmed on both sides before DB.fStr, so padding from the fixed-width line is
                ' not stored.
                Return DB.fStr(val.Trim)

            Case InfoFieldV1.Tipo.Numerico

                ' Strips leading zeros but keeps at least one character: "000120" becomes "120"
                ' and "0000" becomes "0". Only '0' characters are removed, so "  120" keeps its
                ' spaces. An empty val makes val(0) throw IndexOutOfRangeException.
                Do While val(0) = "0" And val.Length > 1
                    val = val.Substring(1)
                Loop

                Return DB.fNum(val)

            Case InfoFieldV1.Tipo.DataGGMMAAAA, InfoFieldV1.Tipo.DataAAAAMMGG

                Try
                    If (val.Trim = "") Then
                        Return "NULL"
                    Else
                        ' Rearranges year-month-day into day/month/year: "20110315" becomes
                        ' "15/03/2011". DataGGMMAAAA values go on as they are.
                        If (tipo = InfoFieldV1.Tipo.DataAAAAMMGG) Then
                            val = val.Substring(6, 2) & "/" & val.Substring(4, 2) & "/" & val.Substring(0, 4)
                        ElseIf (tipo = InfoFieldV1.Tipo.DataGGMMAAAA) Then
                            val = val
                        End If

                        Try
                            ' DateTime.Parse uses the current culture, so whether "15/03/2011" is
                            ' accepted depends on the machine's date settings. The parsed result
                            ' is discarded. Only the string continues, and a failure stores NULL
                            ' instead of stopping the import.
                            DateTime.Parse(val)
                        Catch ex As Exception
                            Return "NULL"
                        End Try

                        ' DB.fDateCmp is used when the value goes into a WHERE comparison
                        ' (CaricaFile), and DB.fDate when it goes into an INSERT or UPDATE
                        ' (ImportaDati).
                        If flagConfronto = True Then
                            Return DB.fDateCmp(val)
                        Else
                            Return DB.fDate(val)
                        End If
                    End If
                Catch ex As Exception
                    ' Also catches Substring failing on a DataAAAAMMGG value shorter than eight
                    ' characters, which then yields NULL.
                    Return "NULL"
                End Try

            Case Else
                ' Any other Tipo value throws. The layouts built in this class use only
                ' Alfanumerico, Numerico, DataAAAAMMGG and DataGGMMAAAA.
                Throw New NotImplementedException
        End Select
    End Function

    Public Property NomeFile() As String
        Get
            Return mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property

    ''' <summary>
    ''' CaricaFile sets this. Changing it by hand changes which line ImportaDati treats as the tail.
    ''' </summary>
    Public Property NumeroRighe() As Integer
        Get
            Return mNumeroRighe
        End Get
        Set(ByVal value As Integer)
            mNumeroRighe = value
        End Set
    End Property

    ''' <summary>
    ''' True after CaricaFile found a header row with the same three header values.
    ''' </summary>
    Public Property FlussoImportato() As Boolean
        Get
            Return mFlussoImportato
        End Get
        Set(ByVal value As Boolean)
            mFlussoImportato = value
        End Set
    End Property

    ''' <summary>
    ''' IDImport of that matching header row, or an empty string when there is none.
    ''' </summary>
    Public Property IDFlussoImportato() As String
        Get
            Return mIDFlussoImportato
        End Get
        Set(ByVal value As String)
            mIDFlussoImportato = value
        End Set
    End Property

    'event
    Public Event NumeroRigaCambiato As NumeroRigaCambiatoDelegato

    'shared methods
    Public Shared Sub EliminaFlusso(ByVal idFlusso As String)
        ' Detail rows are deleted before their header, so no utenzegas row is left pointing at a
        ' removed header. If the first statement fails, the header remains and the call can be
        ' repeated.
        DB.ExecQry("DELETE FROM utenzegas WHERE fIDImport=" & DB.fNum(idFlusso))
        DB.ExecQry("DELETE FROM utenzegasimport WHERE IDImport=" & DB.fNum(idFlusso))
    End Sub

    ''' <summary>
    ''' Returns every import header row with all its columns. Like the import and delete paths, it
    ''' uses the literal table name rather than Sincronizzazione.MappaTabella.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim dt As New DataTable
        DB.ExecQry("SELECT * FROM utenzegasimport ", dt, Nothing, Nothing)
        Return dt
    End Function

    Public Shared Function OttieniUtenzeTipi() As DataTable
        Dim dt As New DataTable
        ' The table name is resolved through Sincronizzazione.MappaTabella for the UtenzeGas
        ' database, as in the other read methods below.
        Dim sTableUtenzegastipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)
        DB.ExecQry("SELECT * FROM " & sTableUtenzegastipi, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Builds a filtered search over utenzegas in which each empty filter is skipped. LEFT JOIN
    ''' keeps rows whose TipoUtenza has no matching IDTipo, and their Descrizione comes back null.
    ''' The fixed "WHERE 1=1" lets every added condition start with AND.
    ''' </summary>
    Public Shared Function Ricerca(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String, ByVal filtroCodFiscErogante As String, ByVal filtroCodFlusso As String) As DataTable
        Dim dt As New DataTable

        Dim sTableUtenzegas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableUtenzegastipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        ' DataNascita is returned through DB.fDateR under the alias DatNas.
        Dim q As String = " SELECT " & sTableUtenzegas & ".IDUtenzaGas," & sTableUtenzegas & ".AnnoRiferimento, " & sTableUtenzegas & ".CodiceFiscaleTitolare, " &
        sTableUtenzegas & ".IndirizzoSede, " & sTableUtenzegas & ".NumeroMesiFatturazione, " & sTableUtenzegas & ".SpesaConsumo, " &
        sTableUtenzegastipi & ".Descrizione, " & sTableUtenzegas & ".CodiceIdentificativo, " & sTableUtenzegas & ".CodiceFiscaleErogante, " &
        sTableUtenzegas & ".Denominazione, " & DB.fDateR(sTableUtenzegas & ".DataNascita") & " AS DatNas, " & sTableUtenzegas & ".ComuneNascita, " &
        sTableUtenzegas & ".ProvinciaNascita " &
        " FROM  " & sTableUtenzegas & " LEFT JOIN " & sTableUtenzegastipi & " ON " & sTableUtenzegas & ".TipoUtenza = " & sTableUtenzegastipi & ".IDTipo " &
        " WHERE 1=1 "

        If (codfisc <> "") Then
            ' Substring match, so "RSS" selects every holder code that contains it.
            q = q & " AND " & sTableUtenzegas & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        If (nomecognome <> "") Then
            ' Each space becomes "[ ]%", a bracketed single space followed by any run. "MARIO
            ' ROSSI" gives "%MARIO[ ]%ROSSI%", which matches that name and also names with other
            ' words between the two.
            q = q & " AND " & sTableUtenzegas & ".Denominazione LIKE " & DB.fStr("%" & nomecognome.Replace(" ", "[ ]%") & "%")
        End If

        If (indirizzo <> "") Then
            q = q & " AND " & sTableUtenzegas & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        End If

        If (anno <> "") Then
            q = q & " AND " & sTableUtenzegas & ".AnnoRiferimento = " & DB.fNum(anno)
        End If

        ' Compared as quoted text, the same form in which ControllaAggiornamentoUtenzeGasTipi
        ' writes codes such as '3'.
        If (tipoUtenza <> "") Then
            q = q & " AND " & sTableUtenzegas & ".TipoUtenza = " & DB.fStr(tipoUtenza)
        End If

        ' Trim on Nothing throws NullReferenceException here. filtroCodFlusso below uses
        ' IsNullOrWhiteSpace and accepts Nothing.
        If filtroCodFiscErogante.Trim() <> "" Then
            q = q & " AND " & sTableUtenzegas & ".CodiceFiscaleErogante LIKE " & DB.fStr("%" & filtroCodFiscErogante & "%")
        End If

        If Not String.IsNullOrWhiteSpace(filtroCodFlusso) Then
            ' Limits the result to the details of one import through fIDImport.
            q = q & " AND " & sTableUtenzegas & ".fIDImport=" & DB.fNum(filtroCodFlusso)
        End If

        ' Sorted by newest reference year first, then by name.
        q = q & " ORDER BY " & sTableUtenzegas & ".AnnoRiferimento DESC," & sTableUtenzegas & ".denominazione"

        DB.ExecQry(q, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Returns the same columns as Ricerca, with these differences: DataNascita is returned raw
    ''' instead of through fDateR, and the name is matched literally (spaces are not turned into "[
    ''' ]%").
    ''' </summary>
    Public Shared Function RicercaCsv(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String, ByVal filtroCodFiscErogante As String, ByVal filtroCodFlusso As String) As DataTable
        Dim dt As New DataTable

        Dim sTableUtenzegas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableUtenzegastipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        Dim q As String = " SELECT " & sTableUtenzegas & ".IDUtenzaGas," & sTableUtenzegas & ".AnnoRiferimento, " & sTableUtenzegas & ".CodiceFiscaleTitolare, " &
        sTableUtenzegas & ".IndirizzoSede, " & sTableUtenzegas & ".NumeroMesiFatturazione, " & sTableUtenzegas & ".SpesaConsumo, " &
        sTableUtenzegastipi & ".Descrizione, " & sTableUtenzegas & ".CodiceIdentificativo, " & sTableUtenzegas & ".CodiceFiscaleErogante, " &
        sTableUtenzegas & ".Denominazione, " & sTableUtenzegas & ".DataNascita, " & sTableUtenzegas & ".ComuneNascita, " &
        sTableUtenzegas & ".ProvinciaNascita " &
        " FROM " & sTableUtenzegas & " LEFT JOIN " & sTableUtenzegastipi & " ON " & sTableUtenzegas & ".TipoUtenza = " & sTableUtenzegastipi & ".IDTipo " &
        " WHERE 1=1 "

        If (codfisc <> "") Then
            q = q & " AND " & sTableUtenzegas & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        If (nomecognome <> "") Then
            ' The name is only wrapped in %. "MARIO ROSSI" becomes "%MARIO ROSSI%" and matches
            ' only where the two words sit exactly one space apart.
            q = q & " AND " & sTableUtenzegas & ".Denominazione LIKE " & DB.fStr("%" & nomecognome & "%")
        End If

        If (indirizzo <> "") Then
            q = q & " AND " & sTableUtenzegas & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        End If

        If (anno <> "") Then
            q = q & " AND " & sTableUtenzegas & ".AnnoRiferimento = " & DB.fNum(anno)
        End If

        If (tipoUtenza <> "") Then
            q = q & " AND " & sTableUtenzegas & ".TipoUtenza = " & DB.fStr(tipoUtenza)
        End If

        If filtroCodFiscErogante.Trim() <> "" Then
            q = q & " AND " & sTableUtenzegas & ".CodiceFiscaleErogante LIKE " & DB.fStr("%" & filtroCodFiscErogante & "%")
        End If

        ' Same import filter as in Ricerca. Blank or Nothing is ignored.
        If Not String.IsNullOrWhiteSpace(filtroCodFlusso) Then
            q = q & " AND " & sTableUtenzegas & ".fIDImport=" & DB.fNum(filtroCodFlusso)
        End If

        q = q & " ORDER BY " & sTableUtenzegas & ".AnnoRiferimento DESC," & sTableUtenzegas & ".denominazione"

        DB.ExecQry(q, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Returns gas rows for a holder code and year in a fixed column set, in which columns this
    ''' table lacks are filled with constants.
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal codfisc As String, ByVal anno As String) As DataTable
        Dim dt As New DataTable

        Dim sTableUtenzegas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableUtenzegastipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        ' T is always 'G'; Sez, Foglio, Num, Den and Sub are empty strings, and KWhFatturati is 0.
        ' IDUtenzaGas is exposed as IDUtenza, and DataNascita is passed through DB.fDateR but
        ' keeps its name.
        Dim q As String = " SELECT 'G' AS T," & sTableUtenzegas & ".AnnoRiferimento, " & sTableUtenzegas & ".CodiceFiscaleTitolare," & sTableUtenzegas & ".Denominazione, '' AS Sez,'' AS Foglio,'' AS Num,'' AS Den,'' AS Sub," & sTableUtenzegas & ".IndirizzoSede, " & sTableUtenzegas & ".IDUtenzaGas AS IDUtenza," & sTableUtenzegastipi & ".Descrizione, " & sTableUtenzegas & ".SpesaConsumo, 0 AS KWhFatturati , " & sTableUtenzegas & ".CodiceFiscaleErogante," & sTableUtenzegas & ".CodiceIdentificativo, " & DB.fDateR(sTableUtenzegas & ".DataNascita") & " AS DataNascita, " & sTableUtenzegas & ".ComuneNascita, " & sTableUtenzegas & ".ProvinciaNascita, " & sTableUtenzegas & ".NumeroMesiFatturazione " &
        " FROM " & sTableUtenzegas & " LEFT JOIN " & sTableUtenzegastipi & " ON " & sTableUtenzegas & ".TipoUtenza = " & sTableUtenzegastipi & ".IDTipo " &
        " WHERE 1=1 "

        If codfisc <> "" Then
            ' Partial match with wildcards on both sides, as in Ricerca.
            q = q & " AND " & sTableUtenzegas & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        End If

        If anno <> "" Then
            q = q & " AND " & sTableUtenzegas & ".AnnoRiferimento = " & DB.fNum(anno)
        End If

        ' Sorted newest year first, then by holder code.
        q = q & " ORDER BY " & sTableUtenzegas & ".AnnoRiferimento DESC, " & sTableUtenzegas & ".CodiceFiscaleTitolare"

        DB.ExecQry(q, dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Returns the full detail of one utenza as a DataTable typed Object, so callers must cast it.
    ''' </summary>
    Public Shared Function OttieniDettaglio(ByVal idutenza As String) As Object

        Dim dt As New DataTable

        Dim sTableUtenzegas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableUtenzegastipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableUtenzegastipisoggetti As String = Sincronizzazione.MappaTabella("utenzegastipisoggetti", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeGas)

        ' comuni is joined twice. Matching CodiceCatastale gives the Ubicazione columns, and the
        ' alias comuni_1 matched on CapSede gives the Sede columns. If several comuni rows share
        ' one CAP, the detail comes back once per match. The 2011 import layout writes no CapSede.
        Dim q As String = " SELECT " & sTableUtenzegas & ".AnnoRiferimento, " & sTableComuni & ".comune AS UbicazioneComune, " & sTableComuni & ".provincia AS UbicazioneProvincia, " &
            sTableComuni & ".cap AS UbicazioneCap, " & sTableUtenzegas & ".CodiceFiscaleErogante, " & sTableUtenzegas & ".CodiceFiscaleTitolare, " &
            sTableUtenzegastipi & ".Descrizione AS TipoUtenza, " & sTableUtenzegas & ".Denominazione, " & sTableUtenzegas & ".Sesso, " &
            sTableUtenzegas & ".DataNascita, " & sTableUtenzegas & ".ComuneNascita, " & sTableUtenzegas & ".ProvinciaNascita, " &
            sTableUtenzegas & ".CodiceIdentificativo, " &
            sTableUtenzegastipisoggetti & ".Descrizione  as TipoSoggetto, " & sTableUtenzegas & ".IndirizzoSede, comuni_1.comune AS SedeComune, " &
            "comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP," & sTableUtenzegas & ".SpesaConsumo, " & sTableUtenzegas & ".NumeroMesiFatturazione " &
        " FROM ((( " & sTableUtenzegas & " LEFT JOIN " & sTableComuni & " ON " & sTableUtenzegas & ".CodiceCatastale = " & sTableComuni & ".codice_catastale)  " &
            "LEFT JOIN " & sTableUtenzegastipi & " ON " & sTableUtenzegas & ".TipoUtenza = " & sTableUtenzegastipi & ".IDTipo)  " &
            "LEFT JOIN " & sTableUtenzegastipisoggetti & " ON " & sTableUtenzegas & ".TipoSoggetto = " & sTableUtenzegastipisoggetti & ".IDTipoSoggetto)  " &
            "LEFT JOIN " & sTableComuni & " AS comuni_1 ON " & sTableUtenzegas & ".CapSede = comuni_1.cap " &
        "WHERE " & sTableUtenzegas & ".IDUtenzaGas=" & DB.fNum(idutenza)


        ' An id with no row gives an empty table, not an error.
        DB.ExecQry(q, dt, Nothing, Nothing)
        Return dt

    End Function

    ''' <summary>
    ''' Writes an HTML summary of every gas row whose holder code equals cfpiva exactly and returns
    ''' the file's full path.
    ''' </summary>
    Public Shared Function SoggettoStampaDettaglio(ByVal cfpiva As String) As String

        Dim dt As New DataTable

        ' The Temp folder next to the entry assembly is created on first use.
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\") Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\")
        End If
        ' File.CreateText overwrites an existing file, so each call replaces the previous summary.
        ' Calls made at the same time would write to the same file.
        Dim stream As IO.StreamWriter = IO.File.CreateText(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepugas.html")

        stream.WriteLine("<html>")
        stream.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        stream.WriteLine("<style>")
        stream.WriteLine(".testo{font-size:13px;width:720px;}")
        stream.WriteLine("</style>")
        stream.WriteLine("</head>")
        stream.WriteLine("<body>")

        Dim sTableUtenzegas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableUtenzegastipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableUtenzegastipisoggetti As String = Sincronizzazione.MappaTabella("utenzegastipisoggetti", Sincronizzazione.BancaDati.UtenzeGas)
        Dim sTableComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeGas)

        ' Same joins as OttieniDettaglio, but filtered by exact CodiceFiscaleTitolare with no LIKE
        ' and sorted by AnnoRiferimento, so the blocks appear oldest year first.
        DB.ExecQry(" SELECT " & sTableUtenzegas & ".AnnoRiferimento, " & sTableComuni & ".comune AS UbicazioneComune," & sTableComuni & ".provincia AS UbicazioneProvincia, " & _
        sTableComuni & ".cap AS UbicazioneCap, " & sTableUtenzegas & ".CodiceFiscaleErogante," & sTableUtenzegas & ".CodiceFiscaleTitolare, " & sTableUtenzegastipi & ".Descrizione AS TipoUtenza, " & sTableUtenzegas & ".Denominazione," & _
        sTableUtenzegas & ".Sesso, " & sTableUtenzegas & ".DataNascita, " & sTableUtenzegas & ".ComuneNascita, " & sTableUtenzegas & ".ProvinciaNascita," & sTableUtenzegas & ".CodiceIdentificativo, " & sTableUtenzegastipisoggetti & ".Descrizione  as TipoSoggetto, " & _
        sTableUtenzegas & ".IndirizzoSede, comuni_1.comune AS SedeComune, comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP," & sTableUtenzegas & ".SpesaConsumo, " & sTableUtenzegas & ".NumeroMesiFatturazione  " & _
        " FROM (((" & sTableUtenzegas & " LEFT JOIN " & sTableComuni & " ON " & sTableUtenzegas & ".CodiceCatastale = " & sTableComuni & ".codice_catastale) " & _
        " LEFT JOIN " & sTableUtenzegastipi & " ON " & sTableUtenzegas & ".TipoUtenza = " & sTableUtenzegastipi & ".IDTipo) " & _
        " LEFT JOIN " & sTableUtenzegastipisoggetti & " ON " & sTableUtenzegas & ".TipoSoggetto = " & sTableUtenzegastipisoggetti & ".IDTipoSoggetto) " & _
        " LEFT JOIN " & sTableComuni & " AS comuni_1 ON " & sTableUtenzegas & ".CapSede = comuni_1.cap WHERE  " & _
        sTableUtenzegas & ".CodiceFiscaleTitolare = " & DB.fStr(cfpiva) & " ORDER BY AnnoRiferimento", dt, Nothing, Nothing)

        stream.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
        stream.WriteLine("<tr><td>")
        stream.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div>")
        ' Each row becomes its own inner table preceded by a horizontal rule. A code with no rows
        ' gives a page with only the title.
        For Each Inrow As DataRow In dt.Rows
            stream.WriteLine("<hr align='center' height='1'>")
            stream.WriteLine("<table class=""testo"">")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Anno riferimento:</b></td>")
            stream.WriteLine("<td>" & Inrow("AnnoRiferimento").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Codice identificativo:</b></td>")
            stream.WriteLine("<td>" & Inrow("CodiceIdentificativo").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Ubicazione utenza:</b></td>")
            ' The province is added in parentheses only when it is not empty: town ROMA with
            ' province RM gives "ROMA(RM)", otherwise just the town.
            stream.WriteLine("<td>" & Inrow("UbicazioneComune").ToString() & IIf(Inrow("UbicazioneProvincia").ToString() <> "", "(" & Inrow("UbicazioneProvincia").ToString() & ")", "") & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Cod. fiscale erogante:</b></td>")
            stream.WriteLine("<td>" & Inrow("CodiceFiscaleErogante").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Cod. fiscale titolare:</b></td>")
            stream.WriteLine("<td>" & Inrow("CodiceFiscaleTitolare").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Tipo soggetto:</b></td>")
            stream.WriteLine("<td>" & Inrow("TipoSoggetto").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Denominazione:</b></td>")
            stream.WriteLine("<td>" & Inrow("Denominazione").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Sesso:</b></td>")
            stream.WriteLine("<td>" & Inrow("Sesso").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Data nascita:</b></td>")
            ' The raw column text is passed through TroncaStringa with 10 before being written.
            stream.WriteLine("<td>" & TroncaStringa(Inrow("DataNascita").ToString(), 10) & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Comune nascita:</b></td>")
            stream.WriteLine("<td>" & Inrow("ComuneNascita").ToString() & IIf(Inrow("ProvinciaNascita").ToString() <> "", "(" & Inrow("ProvinciaNascita").ToString() & ")", "") & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Tipo utenza:</b></td>")
            stream.WriteLine("<td>" & Inrow("TipoUtenza").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Indirizzo sede:</b></td>")
            stream.WriteLine("<td>" & Inrow("IndirizzoSede").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Comune sede:</b></td>")
            stream.WriteLine("<td>" & Inrow("SedeComune").ToString() & IIf(Inrow("SedeProvincia").ToString() <> "", "(" & Inrow("SedeProvincia").ToString() & ")", "") & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Spesa consumo:</b></td>")
            stream.WriteLine("<td>" & Inrow("SpesaConsumo").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("<tr>")
            stream.WriteLine("<td><b>Numero mesi fattuati:</b></td>")
            stream.WriteLine("<td>" & Inrow("NumeroMesiFatturazione").ToString() & "</td>")
            stream.WriteLine("</tr>")
            stream.WriteLine("</table>")
        Next

        stream.WriteLine("</tr>")
        stream.WriteLine("</table>")
        stream.WriteLine("</body>")
        stream.WriteLine("</html>")

        ' Closed before returning, so the file is complete when a caller opens the path.
        stream.Close()

        ' The path is rebuilt exactly as when the file was created.
        Return IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepugas.html"


    End Function

    ''' <summary>
    ''' Returns one row per distinct holder code, name and address, with COUNT(*) as NumeroGas. The
    ''' other source counters are fixed at 0 and the cadastral columns are empty strings. No
    ''' instance state is read.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, _
            ByVal sez As String, ByVal fog As String, ByVal num As String, _
            ByVal denomin As String, ByVal subAlt As String) As DataTable

        Dim dt As New DataTable

        Dim sTableUtenzegas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)

        Dim q As String = " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno," & sTableUtenzegas & _
        ".CodiceFiscaleTitolare AS CFPIVA," & sTableUtenzegas & ".Denominazione, " & sTableUtenzegas & _
        ".IndirizzoSede AS IndirizzoIncrocio, 0 AS NumeroTarsu,COUNT(*) AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche," & _
        "0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo," & _
        "0 AS NumeroAnagrafe,0 AS NumeroCatasto " & _
        " FROM " & sTableUtenzegas & " WHERE 1=1 "

        ' The query has no cadastral columns to filter on. Any non-blank cadastral argument
        ' therefore adds "1=0", which returns an empty table with the same columns. Each of these
        ' five arguments is trimmed, so Nothing throws here.
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or subAlt.Trim <> "" Or denomin.Trim <> "" Then
            q = q & " AND 1=0 "
        End If

        ' These three are compared with "" without trimming, so a value of only spaces still adds
        ' a LIKE on those spaces.
        If CFPiva <> "" Then
            q = q & " AND " & sTableUtenzegas & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & CFPiva & "%")
        End If

        If CognDenom <> "" Then
            q = q & " AND " & sTableUtenzegas & ".Denominazione LIKE " & DB.fStr("%" & CognDenom & "%")
        End If

        If indirizzo <> "" Then
            q = q & " AND " & sTableUtenzegas & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        End If

        ' The grouping matches the three non-aggregate columns in the SELECT. Two rows sharing
        ' code, name and address therefore give one result row with NumeroGas 2.
        q = q & " GROUP BY CodiceFiscaleTitolare,Denominazione,IndirizzoSede "

        DB.ExecQry(q, dt, Nothing, Nothing)

        Return dt

    End Function

    ''' <summary>
    ''' numriga is the number of lines already processed and path is the file being imported, as
    ''' raised by ImportaDati after each line.
    ''' </summary>
    Public Delegate Sub NumeroRigaCambiatoDelegato(ByVal numriga As Integer, ByVal path As String)

End Class
