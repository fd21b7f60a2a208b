' Imports fixed-width text files of water utility records into the utenzeacquaimport and
' utenzeacqua tables, and provides shared queries and an HTML summary over the imported data. Two
' field layouts exist, each made of a header, a detail and a trailer array of InfoFieldV1 filled
' by the constructor; each field's Nome is also the column it is written to or compared with. The
' caller first runs CaricaFile or CaricaFile2, which counts the lines, stores the path and looks
' for a header row with the same key values. The caller then runs the matching ImportaDati or
' ImportaDati2, which inserts the header, inserts one row per detail line, and updates the header
' from the last line. FormattaCampo turns each sliced value into an SQL literal, and
' NumeroRigaCambiato reports progress once per line.
Imports System.Data.Common

Public Class UtenzeAcqua
    ''' <summary>
    ''' Header fields of the first layout; each entry gives the column name, the value type, a
    ''' zero-based start offset and a length, which are passed to String.Substring on the first line
    ''' of the file.
    ''' </summary>
    Private VettTestata() As InfoFieldV1
    ''' <summary>
    ''' Detail fields of the first layout, applied to every line between the first and the last.
    ''' </summary>
    Private VettDett() As InfoFieldV1
    ''' <summary>
    ''' Trailer fields of the first layout, read from the last line and written as an UPDATE to the
    ''' header row of the same import.
    ''' </summary>
    Private VettCoda() As InfoFieldV1
    '2013
    Private VettTestata2() As InfoFieldV1
    ''' <summary>
    ''' Detail fields of the second layout; besides the first layout's columns it adds Cognome and
    ''' Nome, which ImportaDati2 merges into Denominazione after the rows are written.
    ''' </summary>
    Private VettDett2() As InfoFieldV1
    Private VettCoda2() As InfoFieldV1

    ''' <summary>
    ''' Path stored by CaricaFile or CaricaFile2 and reopened by ImportaDati or ImportaDati2, so a
    ''' load has to come before an import.
    ''' </summary>
    Private mNomeFile As String = ""
    ''' <summary>
    ''' Includes the header and trailer lines; the import methods treat the line at index
    ''' NumeroRighe - 1 as the trailer.
    ''' </summary>
    Private mNumeroRighe As Integer        ' numero delle righe effettive
    Private mFlussoImportato As Boolean    ' Flusso già importato?
    ''' <summary>
    ''' Holds the IDImport of the first matching header row, or an empty string when the last load
    ''' found no match.
    ''' </summary>
    Private mIDFlussoImportato As String   ' Se già importato è valorizzato con il suo identificativo

    ''' <summary>
    ''' Both layouts are built here, so either load and import pair can run on the same instance.
    ''' </summary>
    Public Sub New()
        ' Inizializza i vettori per l'importazione
        Call InizializzaVettoreImport()
        Call InizializzaVettoreImport2()
    End Sub
    ''' <summary>
    ''' Offsets are zero-based, so a field with InizioCampo 10 and Lunghezza 4 reads characters 10
    ''' to 13 of the line.
    ''' </summary>
    Public Sub InizializzaVettoreImport()
        ' FLUSSO 2009 / 2010 / 2011 - VERSIONE 4.6

        ' Import testata
        ReDim VettTestata(2)
        VettTestata(0) = New InfoFieldV1()
        With VettTestata(0)
            .Nome = "IdentificativoFornitura"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 0
            .Lunghezza = 9
        End With
        VettTestata(1) = New InfoFieldV1()
        With VettTestata(1)
            ' IdentificativoFornitura covers characters 0 to 8 and this field starts at 10, so
            ' character 9 is not read.
            .Nome = "ProgressivoFornitura"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 10
            .Lunghezza = 4
        End With
        VettTestata(2) = New InfoFieldV1()
        With VettTestata(2)
            ' A value such as '20110315' is reordered by FormattaCampo into '15/03/2011' before it
            ' is checked.
            .Nome = "DataFornitura"
            .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
            .InizioCampo = 14
            .Lunghezza = 8
        End With
        ' Import dettaglio
        ReDim VettDett(15)
        VettDett(0) = New InfoFieldV1()
        With VettDett(0)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 2
            .Lunghezza = 4
        End With
        VettDett(1) = New InfoFieldV1()
        With VettDett(1)
            .Nome = "CodiceCatastale"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 6
            .Lunghezza = 4
        End With
        VettDett(2) = New InfoFieldV1()
        With VettDett(2)
            .Nome = "CodiceFiscaleErogante"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 10
            .Lunghezza = 16
        End With
        VettDett(3) = New InfoFieldV1()
        With VettDett(3)
            .Nome = "CodiceFiscaleTitolare"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 26
            .Lunghezza = 16
        End With
        VettDett(4) = New InfoFieldV1()
        With VettDett(4)
            .Nome = "TipoSoggetto"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 42
            .Lunghezza = 1
        End With
        VettDett(5) = New InfoFieldV1()
        With VettDett(5)
            .Nome = "Denominazione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 43
            .Lunghezza = 44
        End With
        VettDett(6) = New InfoFieldV1()
        With VettDett(6)
            .Nome = "Sesso"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 87
            .Lunghezza = 1
        End With
        VettDett(7) = New InfoFieldV1()
        With VettDett(7)
            .Nome = "DataNascita"
            ' FormattaCampo uses only the first eight characters of a DataGGMMAAAA value, so the
            ' last two characters of this 10-character slice do not reach the date.
            .TipoDato = InfoFieldV1.Tipo.DataGGMMAAAA
            .InizioCampo = 88
            .Lunghezza = 10
        End With
        VettDett(8) = New InfoFieldV1()
        With VettDett(8)
            .Nome = "ComuneNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 98
            .Lunghezza = 23
        End With
        VettDett(9) = New InfoFieldV1()
        With VettDett(9)
            .Nome = "ProvinciaNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 121
            .Lunghezza = 2
        End With
        VettDett(10) = New InfoFieldV1()
        With VettDett(10)
            .Nome = "CodiceIdentificativo"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 123
            .Lunghezza = 30
        End With
        VettDett(11) = New InfoFieldV1()
        With VettDett(11)
            .Nome = "TipoUtenza"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            ' CodiceIdentificativo ends at character 152, so characters 153 to 155 are skipped
            ' before TipoUtenza.
            .InizioCampo = 156
            .Lunghezza = 1
        End With
        VettDett(12) = New InfoFieldV1()
        With VettDett(12)
            .Nome = "IndirizzoSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 157
            .Lunghezza = 35
        End With
        VettDett(13) = New InfoFieldV1()
        With VettDett(13)
            .Nome = "CapSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 192
            .Lunghezza = 5
        End With
        VettDett(14) = New InfoFieldV1()
        With VettDett(14)
            .Nome = "SpesaConsumo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 197
            .Lunghezza = 13
        End With
        VettDett(15) = New InfoFieldV1()
        With VettDett(15)
            .Nome = "NumeroMesiFatturazione"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            ' SpesaConsumo ends at character 209, so characters 210 to 219 are not read.
            .InizioCampo = 220
            .Lunghezza = 2
        End With

        ' Import coda
        ReDim VettCoda(0)
        ' The trailer contributes only the record total, which the import stores on the header
        ' row.
        VettCoda(0) = New InfoFieldV1()
        With VettCoda(0)
            .Nome = "TotaleRecord"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 22
            .Lunghezza = 9
        End With
    End Sub
    ''' <summary>
    ''' Inizializza il vettore dei campi
    ''' Flusso per anni successivi a 2011 - 5
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InizializzaVettoreImport2()
        ' Import testata
        ReDim VettTestata2(2)
        VettTestata2(0) = New InfoFieldV1()
        With VettTestata2(0)
            .Nome = "IdentificativoFornitura"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 1
            .Lunghezza = 5
        End With
        VettTestata2(1) = New InfoFieldV1()
        With VettTestata2(1)
            .Nome = "ProgressivoFornitura"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 9
            .Lunghezza = 17
        End With
        VettTestata2(2) = New InfoFieldV1()
        With VettTestata2(2)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            ' In this layout the reference year comes from the header line; ImportaDati2 copies it
            ' onto every detail row of the import after the loop.
            .InizioCampo = 239
            .Lunghezza = 4
        End With
        ' Import dettaglio
        ReDim VettDett2(17)
        VettDett2(0) = New InfoFieldV1()
        With VettDett2(0)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            ' The empty slice read here is later overwritten by the header's AnnoRiferimento in
            ' ImportaDati2.
            .InizioCampo = 0
            .Lunghezza = 0
        End With
        VettDett2(1) = New InfoFieldV1()
        With VettDett2(1)
            .Nome = "CodiceCatastale"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 295
            .Lunghezza = 4
        End With
        VettDett2(2) = New InfoFieldV1()
        With VettDett2(2)
            .Nome = "CodiceFiscaleErogante"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 0
            .Lunghezza = 0
        End With
        VettDett2(3) = New InfoFieldV1()
        With VettDett2(3)
            .Nome = "CodiceFiscaleTitolare"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 1
            .Lunghezza = 16
        End With
        VettDett2(4) = New InfoFieldV1()
        With VettDett2(4)
            .Nome = "TipoSoggetto"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 246
            .Lunghezza = 1
        End With
        VettDett2(5) = New InfoFieldV1()
        With VettDett2(5)
            .Nome = "Denominazione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 112
            .Lunghezza = 60
        End With
        VettDett2(6) = New InfoFieldV1()
        With VettDett2(6)
            .Nome = "Sesso"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 61
            .Lunghezza = 1
        End With
        VettDett2(7) = New InfoFieldV1()
        With VettDett2(7)
            .Nome = "DataNascita"
            .TipoDato = InfoFieldV1.Tipo.DataGGMMAAAA
            .InizioCampo = 62
            .Lunghezza = 8
        End With
        VettDett2(8) = New InfoFieldV1()
        With VettDett2(8)
            .Nome = "ComuneNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 70
            .Lunghezza = 40
        End With
        VettDett2(9) = New InfoFieldV1()
        With VettDett2(9)
            .Nome = "ProvinciaNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 110
            .Lunghezza = 2
        End With
        VettDett2(10) = New InfoFieldV1()
        With VettDett2(10)
            .Nome = "CodiceIdentificativo"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 215
            .Lunghezza = 30
        End With
        VettDett2(11) = New InfoFieldV1()
        With VettDett2(11)
            .Nome = "TipoUtenza"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 245
            .Lunghezza = 1
        End With
        VettDett2(12) = New InfoFieldV1()
        With VettDett2(12)
            .Nome = "IndirizzoSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 255
            .Lunghezza = 40
        End With
        VettDett2(13) = New InfoFieldV1()
        With VettDett2(13)
            .Nome = "CapSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 0
            .Lunghezza = 0
        End With
        VettDett2(14) = New InfoFieldV1()
        With VettDett2(14)
            .Nome = "SpesaConsumo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 334
            .Lunghezza = 9
        End With
        VettDett2(15) = New InfoFieldV1()
        With VettDett2(15)
            .Nome = "NumeroMesiFatturazione"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            ' NumeroMesiFatturazione lies before SpesaConsumo in the line, but the INSERT column
            ' order follows array order, not offset order.
            .InizioCampo = 323
            .Lunghezza = 2
        End With
        '
        VettDett2(16) = New InfoFieldV1()
        ' Cognome and Nome are stored as separate columns; when Cognome is not blank, ImportaDati2
        ' concatenates them into Denominazione.
        With VettDett2(16)
            .Nome = "Cognome"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 17
            .Lunghezza = 24
        End With
        VettDett2(17) = New InfoFieldV1()
        With VettDett2(17)
            .Nome = "Nome"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 41
            .Lunghezza = 20
        End With

        ' The trailer slice is the same as in the first layout.
        ReDim VettCoda2(0)
        VettCoda2(0) = New InfoFieldV1()
        With VettCoda2(0)
            .Nome = "TotaleRecord"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 22
            .Lunghezza = 9
        End With
    End Sub

    ''' <summary>
    ''' Reads the whole file to count its lines and keep the first one, stores the path and count
    ''' for ImportaDati, then flags the file as already loaded if a header row with the same key
    ''' values exists. Every path that does not throw returns True. A missing file, or a header line
    ''' shorter than a field's offset plus length, raises an exception.
    ''' </summary>
    Public Function CaricaFile(ByVal fileName As String) As Boolean
        Dim riga As String
        Dim stream As IO.StreamReader
        Dim intestazione As String
        stream = New IO.StreamReader(fileName)
        intestazione = String.Empty

        ' Imposta il numero totale di righe da leggere (per eventuale progress bar ecc.)
        Me.NumeroRighe = 0

        ' Only the first line is kept; later lines are read only to advance the count, so a
        ' header, three detail lines and a trailer give NumeroRighe = 5.
        While Not stream.EndOfStream
            If Me.NumeroRighe = 0 Then
                ' Intestazione
                intestazione = stream.ReadLine()
            Else
                riga = stream.ReadLine()
            End If
            NumeroRighe += 1
        End While
        stream.Close()

        Me.NomeFile = fileName

        '-------------------------------------------
        ' Controllo se flusso già importato
        '-------------------------------------------
        Dim sqlWhere As String = ""

        ' Testata
        For i As Integer = 0 To VettTestata.Length - 1
            ' Each header field becomes an equality test on its same-named column, formatted with
            ' flagConfronto True so that dates go through DB.fDateCmp. An empty file leaves
            ' intestazione empty, and this Substring then raises ArgumentOutOfRangeException.
            sqlWhere &= " AND " & VettTestata(i).Nome & "=" & FormattaCampo(intestazione.Substring(VettTestata(i).InizioCampo, VettTestata(i).Lunghezza), VettTestata(i).TipoDato, True)
        Next

        Dim d As New DataTable
        ' The leading 1=1 lets every condition begin with AND, including the first one.
        DB.ExecQry("SELECT IDImport FROM utenzeacquaimport WHERE  1=1 " & sqlWhere, d)
        If d.Rows.Count > 0 Then
            'Flusso già importato
            mFlussoImportato = True
            ' If several header rows match, only the first row's IDImport is kept.
            mIDFlussoImportato = d.Rows(0)("IDImport").ToString()
        Else
            mFlussoImportato = False
            mIDFlussoImportato = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Runs the same check as CaricaFile with the second layout's header fields, so it has to be
    ''' paired with ImportaDati2.
    ''' </summary>
    Public Function CaricaFile2(ByVal fileName As String) As Boolean
        Dim riga As String
        Dim stream As IO.StreamReader
        Dim intestazione As String
        stream = New IO.StreamReader(fileName)
        intestazione = String.Empty

        ' Imposta il numero totale di righe da leggere (per eventuale progress bar ecc.)
        Me.NumeroRighe = 0

        While Not stream.EndOfStream
            If Me.NumeroRighe = 0 Then
                ' Intestazione
                intestazione = stream.ReadLine()
            Else
                riga = stream.ReadLine()
            End If
            NumeroRighe += 1
        End While
        stream.Close()

        Me.NomeFile = fileName

        '-------------------------------------------
        ' Controllo se flusso già importato
        '-------------------------------------------
        Dim sqlWhere As String = ""

        ' Testata
        For i As Integer = 0 To VettTestata2.Length - 1
            ' In this layout the key is IdentificativoFornitura, ProgressivoFornitura and
            ' AnnoRiferimento from the header line.
            sqlWhere &= " AND " & VettTestata2(i).Nome & "=" & FormattaCampo(intestazione.Substring(VettTestata2(i).InizioCampo, VettTestata2(i).Lunghezza), VettTestata2(i).TipoDato, True)
        Next

        Dim d As New DataTable
        DB.ExecQry("SELECT IDImport FROM utenzeacquaimport WHERE  1=1 " & sqlWhere, d)
        If d.Rows.Count > 0 Then
            'Flusso già importato
            mFlussoImportato = True
            mIDFlussoImportato = d.Rows(0)("IDImport").ToString()
        Else
            mFlussoImportato = False
            mIDFlussoImportato = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Esegue l'aggiornamento dei tipi delle utenze idriche con l'introduzione dei nuovi tipi
    ''' (che ha slittato i codici)
    ''' </summary>
    ''' <param name="IDImport"></param>
    ''' <remarks></remarks>
    Public Sub ControllaAggiornamentoUtenzeIdricheTipi2012(ByVal IDImport As String)
        Dim sql As String
        ' Each code moves down by one, and the order of the three updates matters. Code 1 becomes
        ' 0 before any 2 becomes 1, and 2 becomes 1 before any 3 becomes 2, so a row that starts
        ' at 3 ends at 2 and is not moved again. Running the updates in reverse would cascade 3
        ' down to 0. Trimming lets codes stored with padding match, and only rows of the given
        ' import are changed.
        sql = " UPDATE utenzeacqua SET TipoUtenza='0' WHERE LTRIM(RTRIM(TipoUtenza))='1' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sql)

        sql = " UPDATE utenzeacqua SET TipoUtenza='1' WHERE LTRIM(RTRIM(TipoUtenza))='2' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sql)

        sql = " UPDATE utenzeacqua SET TipoUtenza='2' WHERE LTRIM(RTRIM(TipoUtenza))='3' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sql)
    End Sub

    Public Sub ImportaDati()
        Dim stream As IO.StreamReader
        stream = New IO.StreamReader(Me.NomeFile)

        Dim contaRiga As Integer
        contaRiga = 0
        Dim IDImport As String
        ' The import id is obtained before any row is written and is reused as fIDImport on every
        ' detail row.
        IDImport = DB.ProssimoID("IDImport", "utenzeacquaimport")

        Try
        While Not stream.EndOfStream
            Dim riga As String
            riga = stream.ReadLine()

            Dim Campi As String
            Dim ValoreCampi As String
            Dim sql As String

            ' The header test comes first, so a one-line file is handled only as a header even
            ' though that line is also the last one.
            If contaRiga = 0 Then
                ' Intestazione, campi testata
                Campi = "IDImport,"
                ValoreCampi = IDImport & ","

                For i As Integer = 0 To VettTestata.Length - 1
                    Campi &= VettTestata(i).Nome & ","
                    ValoreCampi &= FormattaCampo(riga.Substring(VettTestata(i).InizioCampo, VettTestata(i).Lunghezza), VettTestata(i).TipoDato, False) & ","
                Next
                ' Removes the trailing comma left by the loop; with three header fields the column
                ' list ends as
                ' IDImport,IdentificativoFornitura,ProgressivoFornitura,DataFornitura.
                Campi = Campi.Remove(Campi.Length - 1, 1)
                ValoreCampi = ValoreCampi.Remove(ValoreCampi.Length - 1, 1)
                sql = "INSERT INTO utenzeacquaimport(" & Campi & ") VALUES (" & ValoreCampi & ")"
                DB.ExecQry(sql)
            ElseIf contaRiga = Me.NumeroRighe - 1 Then
                ' Coda, aggiorna il rec sull'utenzeacquaimport
                Campi = ""
                ValoreCampi = ""
                For i As Integer = 0 To VettCoda.Length - 1
                    Campi &= VettCoda(i).Nome & "=" & FormattaCampo(riga.Substring(VettCoda(i).InizioCampo, VettCoda(i).Lunghezza), VettCoda(i).TipoDato, False) & ","
                Next
                Campi = Campi.Remove(Campi.Length - 1, 1)
                sql = "UPDATE utenzeacquaimport SET " & Campi & " WHERE IDImport=" & DB.fNum(IDImport)
                DB.ExecQry(sql)

            Else
                ' Record dettaglio
                Campi = "IDUtenzaAcqua,fIDImport,"
                ' A new IDUtenzaAcqua is requested from DB.ProssimoID for each detail line, just
                ' before that line's INSERT.
                ValoreCampi = DB.fNum(DB.ProssimoID("IDUtenzaAcqua", "utenzeacqua")) & "," & DB.fNum(IDImport) & ","

                For i As Integer = 0 To VettDett.Length - 1
                    Campi &= VettDett(i).Nome & ","
                    ValoreCampi &= FormattaCampo(riga.Substring(VettDett(i).InizioCampo, VettDett(i).Lunghezza), VettDett(i).TipoDato, False) & ","
                Next
                Campi = Campi.Remove(Campi.Length - 1, 1)
                ValoreCampi = ValoreCampi.Remove(ValoreCampi.Length - 1, 1)
                sql = "INSERT INTO utenzeacqua(" & Campi & ") VALUES (" & ValoreCampi & ")"
                DB.ExecQry(sql)

            End If
            contaRiga += 1
            ' Raised after every line with the 1-based count of lines processed; together with
            ' NumeroRighe this gives the progress of the import.
            RaiseEvent NumeroRigaCambiato(contaRiga, NomeFile)
        End While
        Finally
            ' Closing in Finally releases the file even when a Substring or query throws partway
            ' through the file.
            stream.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same line-by-line import as ImportaDati with the second layout, then applies three
    ''' updates limited to this import. It copies the header's AnnoRiferimento onto the detail rows,
    ''' builds Denominazione from Cognome and Nome, and remaps the TipoUtenza codes. It depends on
    ''' CaricaFile2 for NomeFile and NumeroRighe.
    ''' </summary>
    Public Sub ImportaDati2()
        Dim stream As IO.StreamReader
        stream = New IO.StreamReader(Me.NomeFile)

        Dim contaRiga As Integer
        contaRiga = 0
        Dim IDImport As String
        IDImport = DB.ProssimoID("IDImport", "utenzeacquaimport")
        Dim sql As String

        Try
        While Not stream.EndOfStream
            Dim riga As String
            riga = stream.ReadLine()

            Dim Campi As String
            Dim ValoreCampi As String

            If contaRiga = 0 Then
                ' Intestazione, campi testata
                Campi = "IDImport,"
                ValoreCampi = IDImport & ","

                For i As Integer = 0 To VettTestata2.Length - 1
                    Campi &= VettTestata2(i).Nome & ","
                    ' The header row written here also holds AnnoRiferimento, which is read back
                    ' after the loop.
                    ValoreCampi &= FormattaCampo(riga.Substring(VettTestata2(i).InizioCampo, VettTestata2(i).Lunghezza), VettTestata2(i).TipoDato, False) & ","
                Next
                Campi = Campi.Remove(Campi.Length - 1, 1)
                ValoreCampi = ValoreCampi.Remove(ValoreCampi.Length - 1, 1)
                sql = "INSERT INTO utenzeacquaimport(" & Campi & ") VALUES (" & ValoreCampi & ")"
                DB.ExecQry(sql)
            ElseIf contaRiga = Me.NumeroRighe - 1 Then
                ' Coda, aggiorna il rec sull'utenzeacquaimport
                Campi = ""
                ValoreCampi = ""
                For i As Integer = 0 To VettCoda2.Length - 1
                    Campi &= VettCoda2(i).Nome & "=" & FormattaCampo(riga.Substring(VettCoda2(i).InizioCampo, VettCoda2(i).Lunghezza), VettCoda2(i).TipoDato, False) & ","
                Next
                Campi = Campi.Remove(Campi.Length - 1, 1)
                sql = "UPDATE utenzeacquaimport SET " & Campi & " WHERE IDImport=" & DB.fNum(IDImport)
                DB.ExecQry(sql)

            Else
                ' Record dettaglio
                Campi = "IDUtenzaAcqua,fIDImport,"
                ValoreCampi = DB.fNum(DB.ProssimoID("IDUtenzaAcqua", "utenzeacqua")) & "," & DB.fNum(IDImport) & ","

                For i As Integer = 0 To VettDett2.Length - 1
                    Campi &= VettDett2(i).Nome & ","
                    ' Fields with Lunghezza 0 pass an empty string to FormattaCampo here.
                    ValoreCampi &= FormattaCampo(riga.Substring(VettDett2(i).InizioCampo, VettDett2(i).Lunghezza), VettDett2(i).TipoDato, False) & ","
                Next
                Campi = Campi.Remove(Campi.Length - 1, 1)
                ValoreCampi = ValoreCampi.Remove(ValoreCampi.Length - 1, 1)
                sql = "INSERT INTO utenzeacqua(" & Campi & ") VALUES (" & ValoreCampi & ")"
                DB.ExecQry(sql)

            End If
            contaRiga += 1
            RaiseEvent NumeroRigaCambiato(contaRiga, NomeFile)
        End While
        Finally
            stream.Close()
        End Try

        Dim tb As DataTable = Nothing

        sql = "SELECT AnnoRiferimento FROM utenzeacquaimport WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sql, tb)

        ' The detail lines carry no year in this layout, so each row of the import takes the
        ' header's year.
        sql = "UPDATE utenzeacqua SET AnnoRiferimento=" & DB.fNum(tb.Rows(0)("AnnoRiferimento").ToString()) & " " & _
              " WHERE fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sql)

        ' Rows whose Cognome is blank after trimming keep the Denominazione read from the file.
        sql = "UPDATE utenzeacqua SET Denominazione=Cognome & ' ' & Nome" & _
              " WHERE LTRIM(RTRIM(Cognome))<>'' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sql)

        ' Codes are remapped only after all rows of this IDImport have been written.
        ControllaAggiornamentoUtenzeIdricheTipi2012(IDImport)
    End Sub
    ''' <summary>
    ''' Turns a raw fixed-width slice into the literal used in the INSERT, UPDATE and WHERE texts
    ''' built by the load and import methods. flagConfronto chooses DB.fDateCmp for dates compared
    ''' in a WHERE clause and DB.fDate for dates being written; the other types ignore it.
    ''' </summary>
    Public Function FormattaCampo(ByVal val As String, ByVal tipo As InfoFieldV1.Tipo, ByVal flagConfronto As Boolean) As Object
        Select Case tipo
            Case InfoFieldV1.Tipo.Alfanumerico
                ' The padding spaces of the fixed-width field are removed before the value is
                ' quoted.
                Return DB.fStr(val.Trim())
            Case InfoFieldV1.Tipo.Numerico
                ' Leading zeros are stripped while at least one character is kept: '0042' becomes
                ' '42' and '0000' becomes '0'.
                While val.Length > 1 AndAlso val(0) = "0"
                    val = val.Substring(1)
                End While
                Return DB.fNum(val)
            Case InfoFieldV1.Tipo.DataGGMMAAAA, InfoFieldV1.Tipo.DataAAAAMMGG
                ' This outer Try also turns a slice too short for the Substring calls, such as
                ' '2011', into NULL.
                Try
                    ' A blank date becomes the bare SQL keyword NULL rather than a quoted literal.
                    If val.Trim() = "" Then Return "NULL"

                    If tipo = InfoFieldV1.Tipo.DataAAAAMMGG Then
                        ' AAAAMMGG is reordered to GG/MM/AAAA, so '20110315' becomes '15/03/2011'.
                        val = val.Substring(6, 2) & "/" & val.Substring(4, 2) & "/" & val.Substring(0, 4)
                    ElseIf tipo = InfoFieldV1.Tipo.DataGGMMAAAA Then
                        ' GGMMAAAA uses characters 0 to 7, so '01021980' becomes '01/02/1980'.
                        val = val.Substring(0, 2) & "/" & val.Substring(2, 2) & "/" & val.Substring(4, 4)
                    End If

                    Try
                        Dim d As Date
                        ' Date.Parse only validates the text under the current culture; the parsed
                        ' value is discarded and the reordered string is what gets formatted. Text
                        ' that no culture reads as a date, such as '45/13/2011', gives NULL.
                        d = Date.Parse(val)
                    Catch ex As Exception
                        Return "NULL"
                    End Try

                    If flagConfronto Then
                        Return DB.fDateCmp(val)
                    Else
                        Return DB.fDate(val)
                    End If
                Catch ex As Exception
                    'Data errata...
                    Return "NULL"
                End Try
            Case Else
                ' A Tipo value with no case here raises NotImplementedException.
                Throw New NotImplementedException
        End Select
        Return Nothing
    End Function
    Public Property NomeFile() As String
        Get
            Return mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property
    Public Property NumeroRighe() As Integer
        Get
            Return mNumeroRighe
        End Get
        Set(ByVal value As Integer)
            mNumeroRighe = value
        End Set
    End Property
    ''' <summary>
    ''' True after a load finds a header row with the same key values; IDFlussoImportato then holds
    ''' that row's id, which EliminaFlusso accepts.
    ''' </summary>
    Public Property FlussoImportato() As Boolean
        Get
            Return mFlussoImportato
        End Get
        Set(ByVal value As Boolean)
            mFlussoImportato = value
        End Set
    End Property
    Public Property IDFlussoImportato() As String
        Get
            Return mIDFlussoImportato
        End Get
        Set(ByVal value As String)
            mIDFlussoImportato = value
        End Set
    End Property


    ' Eventi
    Public Delegate Sub NumeroRigaCambiatoDelegato(ByVal numriga As Integer, ByVal path As String)
    ''' <summary>
    ''' Raised by both import methods once per line read, with the running count and NomeFile.
    ''' </summary>
    Public Event NumeroRigaCambiato As NumeroRigaCambiatoDelegato

#Region " Ricerca utenze idriche "

    ''' <summary>
    ''' Ricerca le utenze idriche secondo i filtri indicati
    ''' </summary>
    Public Shared Function Ricerca(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String, ByVal filtroCodFiscErogante As String) As DataTable
        Dim sql As String
        Dim ret As New DataTable
        ' Table names here are resolved through MappaTabella, while the import methods write to
        ' utenzeacqua and utenzeacquaimport by their literal names.
        Dim _ua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim _uat As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)

        sql = " SELECT " & _ua & ".IDUtenzaAcqua," & _ua & ".AnnoRiferimento, " & _ua & ".CodiceFiscaleTitolare, " & _
              _ua & ".IndirizzoSede, " & _ua & ".NumeroMesiFatturazione, " & _ua & ".SpesaConsumo, " & _
              _uat & ".Descrizione, " & _ua & ".CodiceIdentificativo, " & _ua & ".CodiceFiscaleErogante, " & _
              _ua & ".Denominazione, " & _ua & ".DataNascita, " & _ua & ".ComuneNascita, " & _
              _ua & ".ProvinciaNascita  FROM " & _ua & " LEFT JOIN " & _uat & " ON " & _
              _ua & ".TipoUtenza = " & _uat & ".IDTipo  WHERE 1=1 "

        If codfisc <> "" Then
            sql = sql & " AND " & _ua & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        End If
        If nomecognome <> "" Then
            ' Each space becomes '[ ]%', so 'alfa beta' gives '%alfa[ ]%beta%': the words have to
            ' appear in that order, with a space after the first and any text between them.
            sql = sql & " AND " & _ua & ".Denominazione LIKE " & DB.fStr("%" & nomecognome.Replace(" ", "[ ]%") & "%")
        End If
        If indirizzo <> "" Then
            sql = sql & " AND " & _ua & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        End If
        If anno <> "" Then
            sql = sql & " AND " & _ua & ".AnnoRiferimento = " & DB.fNum(anno)
        End If
        If tipoUtenza <> "" Then
            sql = sql & " AND " & _ua & ".TipoUtenza = " & DB.fStr(tipoUtenza)
        End If
        ' Only this filter is trimmed, so a value made of spaces is ignored here, while in the
        ' other filters it would add a LIKE test.
        If filtroCodFiscErogante.Trim() <> "" Then
            sql = sql & " AND " & _ua & ".CodiceFiscaleErogante LIKE " & DB.fStr("%" & filtroCodFiscErogante & "%")
        End If

        ' Orders by newest reference year first, then by Denominazione.
        sql = sql & " ORDER BY " & _ua & ".AnnoRiferimento DESC," & _ua & ".denominazione"
        DB.ExecQry(sql, ret)
        Return ret
    End Function

    ''' <summary>
    ''' Ricerca le utenze idriche per l'esportazione in csv
    ''' </summary>
    Public Shared Function RicercaCsv(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String) As DataTable
        Dim sql As String
        Dim ret As New DataTable
        Dim _ua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim _uat As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)

        sql = " SELECT " & _ua & ".IDUtenzaAcqua," & _ua & ".AnnoRiferimento, " & _ua & ".CodiceFiscaleTitolare, " & _
              _ua & ".IndirizzoSede, " & _ua & ".NumeroMesiFatturazione, " & _ua & ".SpesaConsumo, " & _
              _uat & ".Descrizione, " & _ua & ".CodiceIdentificativo, " & _ua & ".CodiceFiscaleErogante, " & _
              _ua & ".Denominazione, " & _ua & ".DataNascita, " & _ua & ".ComuneNascita, " & _
              _ua & ".ProvinciaNascita  FROM " & _ua & " LEFT JOIN " & _uat & " ON " & _
              _ua & ".TipoUtenza = " & _uat & ".IDTipo  WHERE 1=1 "

        If codfisc <> "" Then
            sql = sql & " AND " & _ua & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        End If
        If nomecognome <> "" Then
            sql = sql & " AND " & _ua & ".Denominazione LIKE " & DB.fStr("%" & nomecognome & "%")
        End If
        If indirizzo <> "" Then
            sql = sql & " AND " & _ua & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        End If
        If anno <> "" Then
            sql = sql & " AND " & _ua & ".AnnoRiferimento = " & DB.fNum(anno)
        End If
        If tipoUtenza <> "" Then
            sql = sql & " AND " & _ua & ".TipoUtenza = " & DB.fStr(tipoUtenza)
        End If

        sql = sql & " ORDER BY " & _ua & ".AnnoRiferimento DESC," & _ua & ".denominazione"
        DB.ExecQry(sql, ret)
        Return ret
    End Function

    ''' <summary>
    ''' Ricerca le utenze idriche di un codice fiscale
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal codfisc As String, ByVal anno As String) As DataTable
        Dim sql As String
        Dim ret As New DataTable
        Dim _ua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim _uat As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)

        sql = " SELECT 'I' AS T," & _ua & ".AnnoRiferimento, " & _ua & ".CodiceFiscaleTitolare," & _
              _ua & ".Denominazione, '' AS Sez,'' AS Foglio,'' AS Num,'' AS Den,'' AS Sub," & _
              _ua & ".IndirizzoSede, " & _ua & ".IDUtenzaAcqua AS IDUtenza," & _uat & ".Descrizione, " & _
              _ua & ".SpesaConsumo,0 AS KWhFatturati , " & _ua & ".CodiceFiscaleErogante," & _
              _ua & ".CodiceIdentificativo, " & DB.fDateR(_ua & ".DataNascita") & " AS DataNascita, " & _
              _ua & ".ComuneNascita, " & _ua & ".ProvinciaNascita, " & _ua & ".NumeroMesiFatturazione  FROM " & _
              _ua & " LEFT JOIN " & _uat & " ON " & _ua & ".TipoUtenza = " & _uat & ".IDTipo  WHERE 1=1 "

        If codfisc <> "" Then
            sql = sql & " AND " & _ua & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        End If
        If anno <> "" Then
            sql = sql & " AND " & _ua & ".AnnoRiferimento = " & DB.fNum(anno)
        End If

        sql = sql & " ORDER BY " & _ua & ".AnnoRiferimento DESC, " & _ua & ".CodiceFiscaleTitolare"
        DB.ExecQry(sql, ret)
        Return ret
    End Function

    ''' <summary>
    ''' Restituisce il dettaglio di una utenza idrica
    ''' </summary>
    Public Shared Function OttieniDettaglio(ByVal idutenza As String) As Object
        Dim sql As String
        Dim _com As String
        Dim ret As New DataTable
        Dim _ua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim _uat As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim _uas As String = Sincronizzazione.MappaTabella("utenzeacquatipisoggetti", Sincronizzazione.BancaDati.UtenzeIdriche)
        _com = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeIdriche)

        sql = " SELECT " & _ua & ".AnnoRiferimento, " & _com & ".comune AS UbicazioneComune, " & _
              _com & ".provincia AS UbicazioneProvincia, " & _com & ".cap AS UbicazioneCap, " & _
              _ua & ".CodiceFiscaleErogante, " & _ua & ".CodiceFiscaleTitolare, " & _uat & ".Descrizione AS TipoUtenza, " & _
              _ua & ".Denominazione, " & _ua & ".Sesso, " & _ua & ".DataNascita, " & _ua & ".ComuneNascita, " & _
              _ua & ".ProvinciaNascita, " & _ua & ".CodiceIdentificativo, " & _uas & ".Descrizione  as TipoSoggetto, " & _
              _ua & ".IndirizzoSede, comuni_1.comune AS SedeComune, comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP," & _
              _ua & ".SpesaConsumo, " & _ua & ".NumeroMesiFatturazione  FROM (((" & _
              _ua & " LEFT JOIN " & _com & " ON " & _ua & ".CodiceCatastale = " & _com & ".codice_catastale)  LEFT JOIN " & _
              _uat & " ON " & _ua & ".TipoUtenza = " & _uat & ".IDTipo)  LEFT JOIN " & _
              _uas & " ON " & _ua & ".TipoSoggetto = " & _uas & ".IDTipoSoggetto)  LEFT JOIN " & _
              _com & " AS comuni_1 ON " & _ua & ".CapSede = comuni_1.cap WHERE " & _
              _ua & ".IDUtenzaAcqua=" & DB.fNum(idutenza)

        DB.ExecQry(sql, ret)
        Return ret
    End Function

    ''' <summary>
    ''' Crea la pagina html di riepilogo delle utenze idriche di un soggetto
    ''' e ne restituisce il percorso
    ''' </summary>
    Public Shared Function SoggettoStampaDettaglio(ByVal cfpiva As String) As String
        Dim sw As IO.StreamWriter
        Dim _com As String
        Dim tb As New DataTable

        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\") Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\")
        End If

        sw = IO.File.CreateText(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepuacqua.html")
        sw.WriteLine("<html>")
        sw.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        sw.WriteLine("<style>")
        sw.WriteLine(".testo{font-size:13px;width:720px;}")
        sw.WriteLine("</style>")
        sw.WriteLine("</head>")
        sw.WriteLine("<body>")

        Dim _ua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim _uat As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim _uas As String = Sincronizzazione.MappaTabella("utenzeacquatipisoggetti", Sincronizzazione.BancaDati.UtenzeIdriche)
        _com = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeIdriche)

        Dim r As DataRow
        DB.ExecQry(" SELECT " & _ua & ".AnnoRiferimento, " & _com & ".comune AS UbicazioneComune, " & _
              _com & ".provincia AS UbicazioneProvincia, " & _com & ".cap AS UbicazioneCap, " & _
              _ua & ".CodiceFiscaleErogante, " & _ua & ".CodiceFiscaleTitolare, " & _uat & ".Descrizione AS TipoUtenza, " & _
              _ua & ".Denominazione, " & _ua & ".Sesso, " & _ua & ".DataNascita, " & _ua & ".ComuneNascita, " & _
              _ua & ".ProvinciaNascita, " & _ua & ".CodiceIdentificativo, " & _uas & ".Descrizione  as TipoSoggetto, " & _
              _ua & ".IndirizzoSede, comuni_1.comune AS SedeComune, comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP, " & _
              _ua & ".SpesaConsumo, " & _ua & ".NumeroMesiFatturazione   FROM (((" & _
              _ua & " LEFT JOIN " & _com & " ON " & _ua & ".CodiceCatastale = " & _com & ".codice_catastale)  LEFT JOIN " & _
              _uat & " ON " & _ua & ".TipoUtenza = " & _uat & ".IDTipo)  LEFT JOIN " & _
              _uas & " ON " & _ua & ".TipoSoggetto = " & _uas & ".IDTipoSoggetto)  LEFT JOIN " & _
              _com & " AS comuni_1 ON " & _ua & ".CapSede = comuni_1.cap WHERE  " & _
              _ua & ".CodiceFiscaleTitolare = " & DB.fStr(cfpiva) & " ORDER BY AnnoRiferimento", tb)

        sw.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
        sw.WriteLine("<tr><td>")
        sw.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div>")

        For Each r In tb.Rows
            sw.WriteLine("<hr align='center' height='1'>")
            sw.WriteLine("<table class=""testo"">")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Anno riferimento:</b></td>")
            sw.WriteLine("<td>" & r("AnnoRiferimento").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Codice identificativo:</b></td>")
            sw.WriteLine("<td>" & r("CodiceIdentificativo").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Ubicazione utenza:</b></td>")
            ' The province is added in brackets only when it is not empty; IIf evaluates both
            ' branches, and both are plain strings here.
            sw.WriteLine("<td>" & r("UbicazioneComune").ToString() & IIf(r("UbicazioneProvincia").ToString() <> "", "(" & r("UbicazioneProvincia").ToString() & ")", "") & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Cod. fiscale erogante:</b></td>")
            sw.WriteLine("<td>" & r("CodiceFiscaleErogante").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Cod. fiscale titolare:</b></td>")
            sw.WriteLine("<td>" & r("CodiceFiscaleTitolare").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Tipo soggetto:</b></td>")
            sw.WriteLine("<td>" & r("TipoSoggetto").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Denominazione:</b></td>")
            sw.WriteLine("<td>" & r("Denominazione").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Sesso:</b></td>")
            sw.WriteLine("<td>" & r("Sesso").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Data nascita:</b></td>")
            sw.WriteLine("<td>" & Fn.TroncaStringa(r("DataNascita").ToString(), 10) & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Comune nascita:</b></td>")
            sw.WriteLine("<td>" & r("ComuneNascita").ToString() & IIf(r("ProvinciaNascita").ToString() <> "", "(" & r("ProvinciaNascita").ToString() & ")", "") & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Tipo utenza:</b></td>")
            sw.WriteLine("<td>" & r("TipoUtenza").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Indirizzo sede:</b></td>")
            sw.WriteLine("<td>" & r("IndirizzoSede").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Comune sede:</b></td>")
            sw.WriteLine("<td>" & r("SedeComune").ToString() & IIf(r("SedeProvincia").ToString() <> "", "(" & r("SedeProvincia").ToString() & ")", "") & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Spesa consumo:</b></td>")
            sw.WriteLine("<td>" & r("SpesaConsumo").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Numero mesi fattuati:</b></td>")
            sw.WriteLine("<td>" & r("NumeroMesiFatturazione").ToString() & "</td>")
            sw.WriteLine("</tr>")
            sw.WriteLine("</table>")
        Next

        sw.WriteLine("</tr>")
        sw.WriteLine("</table>")
        sw.WriteLine("</body>")
        sw.WriteLine("</html>")
        sw.Close()

        Return IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepuacqua.html"
    End Function

    ''' <summary>
    ''' Ricerca incrociata sulle utenze idriche
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        Dim sql As String
        Dim ret As New DataTable
        Dim _ua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)

        sql = " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno," & _
              _ua & ".CodiceFiscaleTitolare AS CFPIVA," & _ua & ".Denominazione, " & _
              _ua & ".IndirizzoSede AS IndirizzoIncrocio,        0 AS NumeroTarsu,0 AS NumeroGas,COUNT(*) AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto  FROM  " & _
              _ua & " WHERE 1=1 "

        ' I dati catastali non sono presenti nelle utenze idriche
        If sez.Trim() <> "" Or fog.Trim() <> "" Or num.Trim() <> "" Or subAlt.Trim() <> "" Or denomin.Trim() <> "" Then
            ' Appending 1=0 makes the result empty whenever any cadastral filter is filled in, so
            ' such a search finds no water rows instead of ignoring the filter.
            sql &= " AND 1=0 "
        End If

        If CFPiva <> "" Then
            sql = sql & " AND " & _ua & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & CFPiva & "%")
        End If
        If CognDenom <> "" Then
            sql = sql & " AND " & _ua & ".Denominazione LIKE " & DB.fStr("%" & CognDenom & "%")
        End If
        If indirizzo <> "" Then
            sql = sql & " AND " & _ua & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        End If

        sql &= " GROUP BY CodiceFiscaleTitolare,Denominazione,IndirizzoSede "
        DB.ExecQry(sql, ret)
        Return ret
    End Function

#End Region

    ''' <summary>
    ''' Lists every import header row with the values written from its header and trailer, reading
    ''' utenzeacquaimport by its literal name.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim ret As New DataTable
        DB.ExecQry("SELECT * FROM utenzeacquaimport ", ret)
        Return ret
    End Function

    ''' <summary>
    ''' Reads the whole utenze types table, whose name is resolved through MappaTabella.
    ''' </summary>
    Public Shared Function OttieniUtenzeTipi() As DataTable
        Dim ret As New DataTable
        Dim _idf As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        DB.ExecQry("SELECT * FROM " & _idf, ret)
        Return ret
    End Function

    ''' <summary>
    ''' Deletes the detail rows of an import first and then its header row; if only the first
    ''' statement succeeds, the header row remains and a new call with the same id removes it.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idFlusso As String)
        Dim sql As String
        sql = "DELETE FROM utenzeacqua WHERE fIDImport=" & DB.fNum(idFlusso)
        DB.ExecQry(sql)

        sql = "DELETE FROM utenzeacquaimport WHERE IDImport=" & DB.fNum(idFlusso)
        DB.ExecQry(sql)
    End Sub

End Class
