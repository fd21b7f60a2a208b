' Imports fixed-width text files of electricity-supply records into the database and offers the
' searches and reports that read them back. A file has one header line, detail lines and a trailer
' line; the position tables built by InizializzaVettoreImport or InizializzaVettoreImportV2 say
' where each field sits in a line. CaricaFile must run before ImportaDati, because it sets
' NomeFile and NumeroRighe, and ImportaDati relies on both. ImportaDati writes one
' utenzeelettricheimport row per file and one utenzeelettriche row per kept detail line, then
' renumbers TipoUtenza for files of 2011 or later. The shared methods only query or delete rows,
' mostly through table names resolved by Sincronizzazione.MappaTabella.
Imports System.IO
Imports System.Net

''' <summary>
''' Each instance handles one file at a time, keeping its layout arrays and the results of
''' CaricaFile in fields for the later ImportaDati call.
''' </summary>
Public Class UtenzeElettriche
    ''' <summary>
    ''' VettTestata, VettDett and VettCoda describe the header, detail and trailer lines.
    ''' InizioCampo is used as a zero-based Substring start, so offset 0, the record-type character,
    ''' is never read as a field.
    ''' </summary>
    Private VettTestata() As InfoFieldV1
    Private VettDett() As InfoFieldV1
    Private VettCoda() As InfoFieldV1
    ''' <summary>
    ''' mNomeFile and mNumeroRighe are set by CaricaFile and read by ImportaDati, which opens the
    ''' file again and finds the trailer by line count.
    ''' </summary>
    Private mNomeFile As String = ""
    Private mNumeroRighe As Integer
    ''' <summary>
    ''' mFlussoImportato and mIDFlussoImportato report whether a header row with the same
    ''' identifier, progressive number and date is already stored, and the ID of that row.
    ''' </summary>
    Private mFlussoImportato As Boolean
    Private mIDFlussoImportato As String
    ''' <summary>
    ''' The values 0, 1 and 2 match the TipoUtenza codes that
    ''' ControllaAggiornamentoUtenzeElettricheTipi2011 writes when it shifts a 2011-or-later import
    ''' down by one.
    ''' </summary>
    Public Enum TipoUtenza
        UtenzaDomesticaResidenzaLuogoFornitura = 0
        UtenzaDomesticaResidenzaDiversaLuogoFornitura = 1
        UtenzaNonDomestica = 2
    End Enum
    Enum TipoTracciato
        Fino2011 = 0
        Da2012 = 1
    End Enum

    ''' <summary>
    ''' Handlers get the number of lines read so far and the path of the file being imported.
    ''' </summary>
    Public Delegate Sub NumeroRigaCambiatoDelegato(ByVal numriga As Integer, ByVal path As String)

    ''' <summary>
    ''' Every new instance starts with the first layout, where SpesaConsumo is 13 characters wide;
    ''' callers wanting the other layout must call InizializzaVettoreImportV2 before CaricaFile.
    ''' </summary>
    Public Sub New()
        InizializzaVettoreImport()
    End Sub

    ''' <summary>
    ''' Builds the first layout. The detail fields run without gaps from offset 2 to offset 205, so
    ''' each detail line must be at least 206 characters long, or Substring throws and the import
    ''' fails.
    ''' </summary>
    Public Sub InizializzaVettoreImport()
        ' ReDim with upper bounds gives 3 header fields, 18 detail fields and 1 trailer field, the
        ' counts the loops in CaricaFile and ImportaDati walk through with Length - 1.
        ReDim VettTestata(2)
        ReDim VettDett(17)
        ReDim VettCoda(0)

        VettTestata(0) = New InfoFieldV1
        With VettTestata(0)
            .Nome = "IdentificativoFornitura"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            ' Header fields sit one after another: 1 to 9, 10 to 13 and 14 to 21, since each
            ' InizioCampo is the previous start plus its length.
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

        VettDett(0) = New InfoFieldV1
        With VettDett(0)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            ' Detail data starts at offset 2, so offset 1 of a detail line is skipped as well as
            ' the record-type character.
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
            .Lunghezza = 8
        End With
        VettDett(8) = New InfoFieldV1
        With VettDett(8)
            .Nome = "ComuneNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 96
            .Lunghezza = 25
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
            .Lunghezza = 14
        End With
        VettDett(11) = New InfoFieldV1
        With VettDett(11)
            .Nome = "CodiceMerceologico"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 137
            .Lunghezza = 3
        End With
        VettDett(12) = New InfoFieldV1
        With VettDett(12)
            .Nome = "TipoUtenza"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 140
            .Lunghezza = 1
        End With
        VettDett(13) = New InfoFieldV1
        With VettDett(13)
            .Nome = "IndirizzoSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 141
            .Lunghezza = 35
        End With
        VettDett(14) = New InfoFieldV1
        With VettDett(14)
            .Nome = "CapSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 176
            .Lunghezza = 5
        End With
        VettDett(15) = New InfoFieldV1
        With VettDett(15)
            .Nome = "SpesaConsumo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            ' In this layout SpesaConsumo covers offsets 181 to 193, which fixes KWhFatturati at
            ' 194 and NumeroMesiFatturazione at 204.
            .InizioCampo = 181
            .Lunghezza = 13
        End With
        VettDett(16) = New InfoFieldV1
        With VettDett(16)
            .Nome = "KWhFatturati"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 194
            .Lunghezza = 10
        End With
        VettDett(17) = New InfoFieldV1
        With VettDett(17)
            .Nome = "NumeroMesiFatturazione"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 204
            .Lunghezza = 2
        End With

        VettCoda(0) = New InfoFieldV1
        With VettCoda(0)
            .Nome = "TotaleRecord"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            ' The trailer count is read from offsets 22 to 30, right after the span the header
            ' fields use.
            .InizioCampo = 22
            .Lunghezza = 9
        End With
    End Sub

    ''' <summary>
    ''' Builds the second layout, which differs from the first only in SpesaConsumo. Every later
    ''' detail field moves one place right, so lines must be at least 207 characters long.
    ''' </summary>
    Public Sub InizializzaVettoreImportV2()
        ReDim VettTestata(2)
        ReDim VettDett(17)
        ReDim VettCoda(0)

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
            .Lunghezza = 8
        End With
        VettDett(8) = New InfoFieldV1
        With VettDett(8)
            .Nome = "ComuneNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 96
            .Lunghezza = 25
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
            .Lunghezza = 14
        End With
        VettDett(11) = New InfoFieldV1
        With VettDett(11)
            .Nome = "CodiceMerceologico"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 137
            .Lunghezza = 3
        End With
        VettDett(12) = New InfoFieldV1
        With VettDett(12)
            .Nome = "TipoUtenza"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 140
            .Lunghezza = 1
        End With
        VettDett(13) = New InfoFieldV1
        With VettDett(13)
            .Nome = "IndirizzoSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 141
            .Lunghezza = 35
        End With
        VettDett(14) = New InfoFieldV1
        With VettDett(14)
            .Nome = "CapSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 176
            .Lunghezza = 5
        End With
        VettDett(15) = New InfoFieldV1
        With VettDett(15)
            .Nome = "SpesaConsumo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 181
            ' The one extra character moves KWhFatturati from 194 to 195 and
            ' NumeroMesiFatturazione from 204 to 205, ending at offset 206.
            .Lunghezza = 14
        End With
        VettDett(16) = New InfoFieldV1
        With VettDett(16)
            .Nome = "KWhFatturati"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 195
            .Lunghezza = 10
        End With
        VettDett(17) = New InfoFieldV1
        With VettDett(17)
            .Nome = "NumeroMesiFatturazione"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 205
            .Lunghezza = 2
        End With

        VettCoda(0) = New InfoFieldV1
        With VettCoda(0)
            .Nome = "TotaleRecord"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 22
            .Lunghezza = 9
        End With
    End Sub

    ''' <summary>
    ''' Counts the lines, keeps only the first one, and checks whether that header is already
    ''' stored. Always returns True; errors such as a missing file surface as exceptions.
    ''' </summary>
    Public Function CaricaFile(ByVal fileName As String) As Boolean
        Dim objReader As New StreamReader(fileName)
        Dim RecordTestata As String = String.Empty
        ' NumeroRighe also counts the header and trailer, so a file with a header, 3 details and a
        ' trailer gives 5; ImportaDati then takes line index 4 as the trailer.
        NumeroRighe = 0
        While Not objReader.EndOfStream
            ' Only the first line is kept; the rest are read just to be counted. On an empty file
            ' RecordTestata stays empty and the Substring calls below throw.
            If NumeroRighe = 0 Then
                RecordTestata = objReader.ReadLine
            Else
                objReader.ReadLine()
            End If
            NumeroRighe = NumeroRighe + 1
        End While
        objReader.Close()

        NomeFile = fileName
        Dim strWhere As String = ""
        For nCampo As Integer = 0 To VettTestata.Length - 1
            ' flagConfronto is True here, so a date field goes through DB.fDateCmp rather than
            ' DB.fDate. For a header "X12345678" + "0007" + "20120315" this adds three AND terms:
            ' the trimmed identifier, ProgressivoFornitura=7 and the date.
            strWhere = strWhere & " AND " & VettTestata(nCampo).Nome & "=" & FormattaCampo(RecordTestata.Substring(VettTestata(nCampo).InizioCampo, VettTestata(nCampo).Lunghezza), VettTestata(nCampo).TipoDato, True)
        Next
        Dim dt As New DataTable
        ' The leading 1=1 lets every header field be added with the same " AND " prefix.
        DB.ExecQry("SELECT IDUtenzaElettricaImport FROM utenzeelettricheimport WHERE  1=1 " & strWhere, dt)
        ' Only the first matching row's ID is kept, even if several stored imports share the same
        ' header.
        If dt.Rows.Count > 0 Then
            FlussoImportato = True
            IDFlussoImportato = dt.Rows(0).Item("IDUtenzaElettricaImport").ToString
        Else
            FlussoImportato = False
            IDFlussoImportato = ""
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reads NomeFile line by line and writes the header, the kept detail lines and the trailer
    ''' count. Record kind is chosen by position, not by the type character. CodFiscDaEscludere
    ''' lists titolare tax codes whose detail lines are skipped; annulla is checked before each
    ''' line.
    ''' </summary>
    Public Sub ImportaDati(ByVal CodFiscDaEscludere() As String, ByRef annulla As Boolean)
        Dim objReader As New StreamReader(NomeFile)
        Dim nRec As Integer = 0
        Dim FieldsTestata As String
        Dim ValuesTestata As String
        Dim FieldsDett As String
        Dim ValuesDett As String
        Dim FieldsCoda As String
        Dim ValuesCoda As String
        Dim sql As String
        Dim ricRec As String
        Dim tipoRecord As Char
        Dim IDUtenzaElettricaImport As String
        Dim IDUtenzaElettrica As String

        Dim exc As Exception = Nothing
        Dim Connessione As Common.DbConnection = Nothing
        Dim Trans As Common.DbTransaction = Nothing
        ' The name reads the other way round: True means the current line's titolare code is in
        ' the exclusion list, and the line is not inserted.
        Dim CodFiscValido As Boolean = False
        Try
            ' A separate connection and transaction are used so the ID reservations and inserts
            ' commit in batches, apart from other DB.ExecQry calls.
            Connessione = DB.GetNewConnection
            Trans = Connessione.BeginTransaction
            ' The import ID is taken inside the transaction before any line is read, and is used
            ' both for the header insert and as fIDUtenzaElettricaImport on every detail row.
            IDUtenzaElettricaImport = DB.ProssimoID("IDUtenzaElettricaImport", "utenzeelettricheimport", Connessione, Trans)
            ' When annulla is True at the check, reading stops; lines already processed remain and
            ' are committed after the loop, so a stopped import leaves a header with only part of
            ' its details and no trailer update.
            While Not objReader.EndOfStream And Not annulla
                ricRec = objReader.ReadLine
                ' Substring(0, 1) throws on an empty line, and that exception rolls back the open
                ' batch.
                tipoRecord = ricRec.Substring(0, 1)
                ' Record Testata (== 0)
                If nRec = 0 Then
                    ' The header insert lists the ID column first, then each VettTestata field
                    ' name in order, so the field and value lists stay aligned.
                    FieldsTestata = "IDUtenzaElettricaImport,"
                    ValuesTestata = IDUtenzaElettricaImport & ","
                    For nCampo As Integer = 0 To VettTestata.Length - 1
                        FieldsTestata = FieldsTestata & VettTestata(nCampo).Nome & ","
                        ValuesTestata = ValuesTestata & FormattaCampo(ricRec.Substring(VettTestata(nCampo).InizioCampo, VettTestata(nCampo).Lunghezza), VettTestata(nCampo).TipoDato, False) & ","
                    Next
                    ' Each loop leaves a trailing comma; Remove cuts the last character so the
                    ' lists are valid SQL.
                    FieldsTestata = FieldsTestata.Remove(FieldsTestata.Length - 1, 1)
                    ValuesTestata = ValuesTestata.Remove(ValuesTestata.Length - 1, 1)
                    sql = "INSERT INTO utenzeelettricheimport(" & FieldsTestata & ") VALUES (" & ValuesTestata & ")"
                    DB.ExecQry(sql, Connessione, Trans)
                Else
                    ' Record Di Coda (== NumeroRighe - 1)
                    If nRec = NumeroRighe - 1 Then
                        ' The trailer does not add a row. It updates the header row just inserted,
                        ' setting TotaleRecord from offsets 22 to 30.
                        FieldsCoda = ""
                        ValuesCoda = ""
                        For nCampo As Integer = 0 To VettCoda.Length - 1
                            ' Builds "Name=value" pairs joined by commas, ready for the SET
                            ' clause.
                            FieldsCoda = FieldsCoda & VettCoda(nCampo).Nome & "=" & FormattaCampo(ricRec.Substring(VettCoda(nCampo).InizioCampo, VettCoda(nCampo).Lunghezza), VettCoda(nCampo).TipoDato, False) & ","
                        Next
                        FieldsCoda = FieldsCoda.Remove(FieldsCoda.Length - 1, 1)
                        sql = "UPDATE utenzeelettricheimport SET " & FieldsCoda & " WHERE IDUtenzaElettricaImport=" & DB.fNum(IDUtenzaElettricaImport)
                        DB.ExecQry(sql, Connessione, Trans)
                    Else
                        ' Record Di Dettaglio 
                        FieldsDett = "IDUtenzaElettrica,fIDUtenzaElettricaImport,"
                        ' Each detail line reserves a new ID before the exclusion check, so
                        ' excluded lines still use up an ID.
                        IDUtenzaElettrica = DB.ProssimoID("IDUtenzaElettrica", "utenzeelettriche", Connessione, Trans)
                        ValuesDett = DB.fNum(IDUtenzaElettrica) & "," & DB.fNum(IDUtenzaElettricaImport) & ","
                        ' Reset for every line so an excluded code on one line does not carry over
                        ' to the next.
                        CodFiscValido = False
                        For nCampo As Integer = 0 To VettDett.Length - 1
                            FieldsDett = FieldsDett & VettDett(nCampo).Nome & ","
                            ValuesDett = ValuesDett & FormattaCampo(ricRec.Substring(VettDett(nCampo).InizioCampo, VettDett(nCampo).Lunghezza), VettDett(nCampo).TipoDato, False) & ","
                            ' The test runs on the raw slice, not on the formatted value added to
                            ' ValuesDett.
                            If VettDett(nCampo).Nome = "CodiceFiscaleTitolare" Then
                                If CodFiscDaEscludere IsNot Nothing AndAlso CodFiscDaEscludere.Length > 0 Then
                                    ' Contains needs an exact, case-sensitive match, so
                                    ' "RSSMRA80A01H501U" with trailing spaces in the file still
                                    ' matches the trimmed entry.
                                    CodFiscValido = CodFiscDaEscludere.Contains(ricRec.Substring(VettDett(nCampo).InizioCampo, VettDett(nCampo).Lunghezza).Trim)    'fa la trim qua così non modifica il tracciato originale
                                End If
                            End If
                        Next
                        FieldsDett = FieldsDett.Remove(FieldsDett.Length - 1, 1)
                        ValuesDett = ValuesDett.Remove(ValuesDett.Length - 1, 1)
                        ' Only lines whose code is not listed are inserted; with a Nothing or
                        ' empty list every detail line is kept.
                        If Not CodFiscValido Then
                            sql = "INSERT INTO utenzeelettriche(" & FieldsDett & ") VALUES (" & ValuesDett & ")"
                            DB.ExecQry(sql, Connessione, Trans)
                        End If
                    End If
                End If
                ' nRec counts every line read, headers, trailers and excluded lines included, so
                ' it drives both the batch size and the progress event.
                nRec = nRec + 1

                ' Commits every 100 lines and opens a new transaction. With 250 lines commits
                ' happen at 100 and 200, and the last 50 are committed after the loop.
                If nRec Mod 100 = 0 Then
                    Trans.Commit()
                    Trans = Connessione.BeginTransaction
                End If

                'evento cambio numero di riga
                RaiseEvent NumeroRigaCambiato(nRec, NomeFile)
            End While

            ' With exactly 300 lines the loop already committed at 300 and opened an empty
            ' transaction, so 300 Mod 100 = 0 skips this commit and Close ends that empty
            ' transaction.
            If nRec Mod 100 > 0 Then
                Trans.Commit()
            End If
            Connessione.Close()

        Catch ex As Exception
            ' The message is logged before rollback so it is kept even if cleanup fails.
            LogWriter.ScriviLog("ImportUtenzeElettriche", ex.Message, "")
            If Trans IsNot Nothing Then
                ' Only the current batch is rolled back; batches committed every 100 lines stay in
                ' the database.
                Trans.Rollback()
            End If
            If Connessione IsNot Nothing Then
                Connessione.Close()
            End If
            ' The exception is rethrown after cleanup, so nothing after End Try runs on failure.
            Throw ex
        Finally
            ' Closes the reader on both success and failure, since it was opened before the Try.
            objReader.Close()
        End Try

        'Ripulisce gli eventuali spese consumo NULL
        DB.ExecQry("UPDATE utenzeelettriche SET spesaconsumo=0 WHERE spesaconsumo IS NULL")

        'gestisce casistica che per colpa dell'agenzia delle entrate viene modificato il significato del codice 1 e 2 dei tipi utenza (3 è rimasto inalterato)
        'Dopo l'import vengono rispettivamente traslati all'indietro così da mantenere integro il significato gestionale
        ControllaAggiornamentoUtenzeElettricheTipi2011(IDUtenzaElettricaImport)
    End Sub

    ''' <summary>
    ''' Shifts the TipoUtenza codes of one import down by one (1 to 0, 2 to 1, 3 to 2), but only
    ''' when that import's highest AnnoRiferimento is 2011 or later. All rows of that import are
    ''' shifted, including older years in the same file. Running it twice on the same import shifts
    ''' the codes again.
    ''' </summary>
    Public Sub ControllaAggiornamentoUtenzeElettricheTipi2011(ByVal IDImport As String)
        'viene effettuato il ripristino del significato originale (anno 2009 e 2010 valido sempre ma se c'è anche il 2011 va invertito la 1 e la 2)
        Dim Qry As String
        Dim dt As DataTable = Nothing
        ' MAX gives one row even when the import has no detail rows, so the value must also pass
        ' Fn.isLong before Fn.cnInt converts it.
        Qry = " SELECT MAX(AnnoRiferimento) FROM utenzeelettriche WHERE fIDUtenzaElettricaImport=" & DB.fNum(IDImport)
        DB.ExecQry(Qry, dt)
        If dt.Rows.Count > 0 AndAlso Fn.isLong(dt.Rows(0).Item(0).ToString, False) AndAlso Fn.cnInt(dt.Rows(0).Item(0).ToString) >= 2011 Then
            ' The updates run from the lowest code up: 1 to 0 first frees 1 before 2 becomes 1,
            ' and 2 to 1 frees 2 before 3 becomes 2. In reverse order, rows moved from 3 to 2
            ' would then move again to 1.
            Qry = " UPDATE utenzeelettriche SET TipoUtenza='0' WHERE LTRIM(RTRIM(TipoUtenza))='1' AND fIDUtenzaElettricaImport=" & DB.fNum(IDImport)
            DB.ExecQry(Qry)
            Qry = " UPDATE utenzeelettriche SET TipoUtenza='1' WHERE LTRIM(RTRIM(TipoUtenza))='2' AND fIDUtenzaElettricaImport=" & DB.fNum(IDImport)
            DB.ExecQry(Qry)
            Qry = " UPDATE utenzeelettriche SET TipoUtenza='2' WHERE LTRIM(RTRIM(TipoUtenza))='3' AND fIDUtenzaElettricaImport=" & DB.fNum(IDImport)
            DB.ExecQry(Qry)
        End If
    End Sub

    ''' <summary>
    ''' Turns a fixed-width slice into an SQL literal for its type; the result is a String, but the
    ''' function has no declared return type. flagConfronto only matters for dates, where it picks
    ''' DB.fDateCmp over DB.fDate.
    ''' </summary>
    Public Function FormattaCampo(ByVal val As String, ByVal tipo As InfoFieldV1.Tipo, ByVal flagConfronto As Boolean)
        Select Case tipo
            Case InfoFieldV1.Tipo.Alfanumerico
                ' Padding is trimmed on both sides before quoting, so "ROSSI   " is stored as
                ' ROSSI.
                Return DB.fStr(val.Trim)
            Case InfoFieldV1.Tipo.Numerico
                ' Strips leading zeros but keeps at least one character: "0001234" becomes "1234"
                ' and "0000" becomes "0". Leading spaces are not removed. An empty string would
                ' throw, because And evaluates val(0) before checking the length.
                While val(0) = "0" And val.Length > 1
                    val = val.Substring(1)
                End While
                Return DB.fNum(val)
            Case InfoFieldV1.Tipo.DataGGMMAAAA, InfoFieldV1.Tipo.DataAAAAMMGG
                Try
                    ' A blank date field becomes the SQL NULL keyword instead of a date literal.
                    If val.Trim = "" Then
                        Return "NULL"
                    Else
                        If tipo = InfoFieldV1.Tipo.DataAAAAMMGG Then
                            ' Year-month-day is reordered to day/month/year: "20120315" becomes
                            ' "15/03/2012".
                            val = val.Substring(6, 2) & "/" & val.Substring(4, 2) & "/" & val.Substring(0, 4)
                        ElseIf tipo = InfoFieldV1.Tipo.DataGGMMAAAA Then
                            ' Day-month-year only gets slashes added: "15032012" becomes
                            ' "15/03/2012".
                            val = val.Substring(0, 2) & "/" & val.Substring(2, 2) & "/" & val.Substring(4, 4)
                        End If
                        'Controllo e formattazione della data
                        Try
                            ' Date.Parse checks the rebuilt string with the current culture; a
                            ' value it rejects, such as "32/13/2012", is stored as NULL instead of
                            ' stopping the import.
                            Date.Parse(val)
                        Catch ex As Exception
                            Return "NULL"
                        End Try
                        If flagConfronto Then
                            Return DB.fDateCmp(val)
                        Else
                            Return DB.fDate(val)
                        End If
                    End If
                Catch ex As Exception
                    Return "NULL"
                End Try
            ' Any Tipo value not handled above throws, which inside ImportaDati aborts the current
            ' batch.
            Case Else
                Throw New NotImplementedException
        End Select
    End Function

    ''' <summary>
    ''' Set by CaricaFile; ImportaDati opens this path a second time, so the file must still be
    ''' there between the two calls.
    ''' </summary>
    Public Property NomeFile() As String
        Get
            Return mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property
    ''' <summary>
    ''' Also written by CaricaFile; ImportaDati compares it with its line index to find the trailer.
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
    ''' FlussoImportato and IDFlussoImportato only report what CaricaFile found; ImportaDati does
    ''' not read them and imports again even when True.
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

    ''' <summary>
    ''' Raised once per line read, after the counter has been incremented.
    ''' </summary>
    Public Event NumeroRigaCambiato As NumeroRigaCambiatoDelegato

    ''' <summary>
    ''' Deletes the header row and then the detail rows of one import with two separate calls
    ''' outside any transaction, so a failure between them leaves details without a header.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idFlusso As String)
        DB.ExecQry("DELETE FROM utenzeelettricheimport WHERE IDUtenzaElettricaImport=" & DB.fNum(idFlusso))
        DB.ExecQry("DELETE FROM utenzeelettriche WHERE fIDUtenzaElettricaImport=" & DB.fNum(idFlusso))
    End Sub
    ''' <summary>
    ''' Returns every header row, one per imported file, with no filter or ordering.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim dt As New DataTable
        DB.ExecQry("SELECT * FROM utenzeelettricheimport ", dt)
        Return dt
    End Function
    ''' <summary>
    ''' Reads the type descriptions from the table name given by Sincronizzazione.MappaTabella, the
    ''' same table the searches join on TipoUtenza = IDTipo.
    ''' </summary>
    Public Shared Function OttieniUtenzeTipi() As DataTable
        Dim dt As New DataTable
        Dim tbltipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        DB.ExecQry("SELECT * FROM " & tbltipi, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Builds a filtered search over detail rows. Every filter is optional and is left out when
    ''' empty. codFiscErog must not be Nothing because .Trim is called on it, while the other string
    ''' filters treat Nothing the same as an empty string.
    ''' </summary>
    Public Shared Function Ricerca(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String, ByVal codFiscErog As String, ByVal filtroCodFlusso As String) As DataTable
        Dim dt As New DataTable
        ' The searches use the table name resolved by MappaTabella, while ImportaDati and
        ' EliminaFlusso write to the plain utenzeelettriche name.
        Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)

        Dim Qry As String = " SELECT " & tblUtenzeElettriche & ".IDUtenzaElettrica," & tblUtenzeElettriche & ".AnnoRiferimento," & tblUtenzeElettriche & ".CodiceFiscaleTitolare, " & tblUtenzeElettriche & ".IndirizzoSede, " & tblUtenzeElettriche & ".KWhFatturati, " & tblUtenzeElettriche & ".NumeroMesiFatturazione, " & tblUtenzeElettriche & ".SpesaConsumo, " & tblUtenzeElettricheTipi & ".Descrizione, " & tblUtenzeElettriche & ".CodiceMerceologico, " & tblUtenzeElettriche & ".CodiceFiscaleErogante,  " & tblUtenzeElettriche & ".Denominazione, " & DB.fDateR(tblUtenzeElettriche & ".DataNascita") & " AS DatNas, " & tblUtenzeElettriche & ".ComuneNascita, " & tblUtenzeElettriche & ".ProvinciaNascita " & _
        " FROM " & tblUtenzeElettriche & " LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo  WHERE 1=1 "
        ' Partial match: the value is wrapped in % on both sides and quoted by DB.fStr.
        If codfisc <> "" Then Qry += " AND " & tblUtenzeElettriche & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        ' Each space becomes "[ ]%", so "MARIO ROSSI" becomes "%MARIO[ ]%ROSSI%" and matches the
        ' two words in that order with anything after the space between them.
        If nomecognome <> "" Then Qry += " AND " & tblUtenzeElettriche & ".Denominazione LIKE " & DB.fStr("%" & nomecognome.Replace(" ", "[ ]%") & "%")
        If indirizzo <> "" Then Qry += " AND " & tblUtenzeElettriche & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        If anno <> "" Then Qry += " AND " & tblUtenzeElettriche & ".AnnoRiferimento = " & DB.fNum(anno)
        If tipoUtenza <> "" Then Qry += " AND " & tblUtenzeElettriche & ".TipoUtenza = " & DB.fStr(tipoUtenza)
        ' The erogante filter is checked after trimming, so a value of only spaces adds no
        ' condition, but the untrimmed value is what goes into the LIKE pattern.
        If codFiscErog.Trim <> "" Then Qry += " AND " & tblUtenzeElettriche & ".CodiceFiscaleErogante LIKE " & DB.fStr("%" & codFiscErog & "%")
        ' The import filter compares a number, so it matches only detail rows of that one import.
        If Not String.IsNullOrWhiteSpace(filtroCodFlusso) Then Qry += " AND " & tblUtenzeElettriche & ".fIDUtenzaElettricaImport=" & DB.fNum(filtroCodFlusso)
        ' Newest reference year first, then by name within each year.
        Qry += " ORDER BY " & tblUtenzeElettriche & ".AnnoRiferimento DESC," & tblUtenzeElettriche & ".denominazione"

        DB.ExecQry(Qry, dt)
        Return dt
    End Function
    ''' <summary>
    ''' Same filters as Ricerca, but the name is matched as one literal substring, without the
    ''' space handling, and DataNascita is returned unformatted.
    ''' </summary>
    Public Shared Function RicercaCsv(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String, ByVal codFiscErog As String, ByVal filtroCodFlusso As String) As DataTable
        Dim dt As New DataTable
        Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)

        Dim Qry As String = " SELECT " & tblUtenzeElettriche & ".IDUtenzaElettrica," & tblUtenzeElettriche & ".AnnoRiferimento," & tblUtenzeElettriche & ".CodiceFiscaleTitolare, " & tblUtenzeElettriche & ".IndirizzoSede, " & tblUtenzeElettriche & ".KWhFatturati, " & tblUtenzeElettriche & ".NumeroMesiFatturazione, " & tblUtenzeElettriche & ".SpesaConsumo, " & tblUtenzeElettricheTipi & ".Descrizione, " & tblUtenzeElettriche & ".CodiceMerceologico, " & tblUtenzeElettriche & ".CodiceFiscaleErogante,  " & tblUtenzeElettriche & ".Denominazione, " & tblUtenzeElettriche & ".DataNascita, " & tblUtenzeElettriche & ".ComuneNascita, " & tblUtenzeElettriche & ".ProvinciaNascita " & _
        " FROM " & tblUtenzeElettriche & " LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo  WHERE 1=1 "
        If codfisc <> "" Then Qry += " AND " & tblUtenzeElettriche & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        If nomecognome <> "" Then Qry += " AND " & tblUtenzeElettriche & ".Denominazione LIKE " & DB.fStr("%" & nomecognome & "%")
        If indirizzo <> "" Then Qry += " AND " & tblUtenzeElettriche & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        If anno <> "" Then Qry += " AND " & tblUtenzeElettriche & ".AnnoRiferimento = " & DB.fNum(anno)
        If tipoUtenza <> "" Then Qry += " AND " & tblUtenzeElettriche & ".TipoUtenza = " & DB.fStr(tipoUtenza)
        If codFiscErog.Trim <> "" Then Qry += " AND " & tblUtenzeElettriche & ".CodiceFiscaleErogante LIKE " & DB.fStr("%" & codFiscErog & "%")
        If Not String.IsNullOrWhiteSpace(filtroCodFlusso) Then Qry += " AND " & tblUtenzeElettriche & ".fIDUtenzaElettricaImport=" & DB.fNum(filtroCodFlusso)
        Qry += " ORDER BY " & tblUtenzeElettriche & ".AnnoRiferimento DESC," & tblUtenzeElettriche & ".denominazione"

        DB.ExecQry(Qry, dt)
        Return dt
    End Function
    ''' <summary>
    ''' Searches by partial tax code and optional year, returning a fixed column set in which T is
    ''' always 'E' and Sez, Foglio, Num, Den and Sub are always empty strings.
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal codfisc As String, ByVal anno As String) As DataTable
        Dim dt As New DataTable
        Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)

        Dim Qry As String = " SELECT 'E' AS T," & tblUtenzeElettriche & ".AnnoRiferimento, " & tblUtenzeElettriche & ".CodiceFiscaleTitolare," & tblUtenzeElettriche & ".Denominazione,  '' AS Sez,'' AS Foglio,'' AS Num,'' AS Den,'' AS Sub," & tblUtenzeElettriche & ".IndirizzoSede, " & tblUtenzeElettriche & ".IDUtenzaElettrica AS IDUtenza," & tblUtenzeElettricheTipi & ".Descrizione, " & tblUtenzeElettriche & ".SpesaConsumo," & tblUtenzeElettriche & ".KWhFatturati,  " & tblUtenzeElettriche & ".CodiceFiscaleErogante," & tblUtenzeElettriche & ".CodiceMerceologico, " & DB.fDateR(tblUtenzeElettriche & ".DataNascita") & " AS DataNascita, " & tblUtenzeElettriche & ".ComuneNascita, " & tblUtenzeElettriche & ".ProvinciaNascita, " & tblUtenzeElettriche & ".NumeroMesiFatturazione " & _
        " FROM " & tblUtenzeElettriche & " LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo  WHERE 1=1 "
        If codfisc <> "" Then Qry += " AND " & tblUtenzeElettriche & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & codfisc & "%")
        If anno <> "" Then Qry += " AND " & tblUtenzeElettriche & ".AnnoRiferimento = " & DB.fNum(anno)
        Qry += " ORDER BY " & tblUtenzeElettriche & ".AnnoRiferimento DESC," & tblUtenzeElettriche & ".denominazione"
        DB.ExecQry(Qry, dt)
        Return dt
    End Function


    ''' <summary>
    ''' Returns all fields of one detail row by ID, with a place and province for both the supply
    ''' and the seat; the function has no declared return type but returns a DataTable.
    ''' </summary>
    Public Shared Function OttieniDettaglio(ByVal idutenza As String)
        Dim dt As New DataTable
        Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipisoggetti As String = Sincronizzazione.MappaTabella("utenzeelettrichetipisoggetti", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeElettriche)

        ' comuni is joined twice: once by CodiceCatastale for the supply location, and once as
        ' comuni_1 by CapSede for the seat. When several comuni rows share one cap, the single row
        ' comes back once per match.
        Dim Qry As String = " SELECT " & tblUtenzeElettriche & ".AnnoRiferimento, " & tblComuni & ".comune AS UbicazioneComune, " & tblComuni & ".provincia AS UbicazioneProvincia, " & tblComuni & ".cap AS UbicazioneCap, " & tblUtenzeElettriche & ".CodiceFiscaleErogante, " & tblUtenzeElettriche & ".CodiceFiscaleTitolare, " & tblUtenzeElettricheTipi & ".Descrizione AS TipoUtenza, " & tblUtenzeElettriche & ".Denominazione, " & tblUtenzeElettriche & ".Sesso, " & tblUtenzeElettriche & ".DataNascita, " & tblUtenzeElettriche & ".ComuneNascita, " & tblUtenzeElettriche & ".ProvinciaNascita, " & tblUtenzeElettriche & ".CodiceIdentificativo, " & tblUtenzeElettriche & ".CodiceMerceologico, " & tblUtenzeElettricheTipisoggetti & ".Descrizione  as TipoSoggetto, " & tblUtenzeElettriche & ".IndirizzoSede, comuni_1.comune AS SedeComune, comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP," & tblUtenzeElettriche & ".SpesaConsumo, " & _
                         tblUtenzeElettriche & ".KWhFatturati, " & tblUtenzeElettriche & ".NumeroMesiFatturazione " & _
        " FROM (((" & tblUtenzeElettriche & " " & _
        " LEFT JOIN " & tblComuni & " ON " & tblUtenzeElettriche & ".CodiceCatastale = " & tblComuni & ".codice_catastale) " & _
        " LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo) " & _
        " LEFT JOIN " & tblUtenzeElettricheTipisoggetti & " ON " & tblUtenzeElettriche & ".TipoSoggetto = " & tblUtenzeElettricheTipisoggetti & ".IDTipoSoggetto) " & _
        " LEFT JOIN " & tblComuni & " AS comuni_1 ON " & tblUtenzeElettriche & ".CapSede = comuni_1.cap WHERE " & tblUtenzeElettriche & ".IDUtenzaElettrica=" & DB.fNum(idutenza)
        DB.ExecQry(Qry, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Writes an HTML summary of every detail row whose titolare code equals cfpiva exactly, and
    ''' returns the path of the file. Each call overwrites the same rieputele.html in a Temp folder
    ''' beside the entry assembly.
    ''' </summary>
    Public Shared Function SoggettoStampaDettaglio(ByVal cfpiva As String) As String
        Dim dt As New DataTable
        Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipisoggetti As String = Sincronizzazione.MappaTabella("utenzeelettrichetipisoggetti", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeElettriche)

        'prepara e scrive il file
        If Not Directory.Exists(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
            ' The Temp folder is created on first use, so the StreamWriter below never gets a
            ' missing directory.
            Directory.CreateDirectory(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If
        ' False overwrites the file, and Encoding.Default writes with the system's ANSI code page;
        ' the meta tag below declares iso-8859-1.
        Dim sw As New StreamWriter(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\rieputele.html", False, System.Text.Encoding.Default)
        sw.WriteLine("<html>")
        sw.WriteLine("<head>")
        sw.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; iso-8859-1"" />")
        sw.WriteLine("<meta http-equiv=""Content-Language"" content=""it"" />")
        sw.WriteLine("<style>")
        sw.WriteLine(".testo{font-size:13px;width:720px;}")
        sw.WriteLine("</style>")
        sw.WriteLine("</head>")
        sw.WriteLine("<body>")

        ' Same joins as OttieniDettaglio, but filtered by an exact titolare code and sorted by
        ' year, so one section is written per supply and year.
        Dim qry As String = " SELECT " & tblUtenzeElettriche & ".AnnoRiferimento, " & tblComuni & ".comune AS UbicazioneComune," & tblComuni & ".provincia AS UbicazioneProvincia, " & tblComuni & ".cap AS UbicazioneCap, " & tblUtenzeElettriche & ".CodiceFiscaleErogante," & tblUtenzeElettriche & ".CodiceFiscaleTitolare, " & tblUtenzeElettricheTipi & ".Descrizione AS TipoUtenza, " & tblUtenzeElettriche & ".Denominazione," & tblUtenzeElettriche & ".Sesso, " & tblUtenzeElettriche & ".DataNascita, " & tblUtenzeElettriche & ".ComuneNascita, " & tblUtenzeElettriche & ".ProvinciaNascita," & tblUtenzeElettriche & ".CodiceIdentificativo, " & tblUtenzeElettricheTipisoggetti & ".Descrizione  as TipoSoggetto, " & tblUtenzeElettriche & ".IndirizzoSede, comuni_1.comune AS SedeComune, comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP," & tblUtenzeElettriche & ".SpesaConsumo, " & _
                         tblUtenzeElettriche & ".NumeroMesiFatturazione," & tblUtenzeElettriche & ".CodiceMerceologico," & _
                         tblUtenzeElettriche & ".KWhFatturati " & _
                         " FROM (((" & tblUtenzeElettriche & _
                         " LEFT JOIN " & tblComuni & " ON " & tblUtenzeElettriche & ".CodiceCatastale = " & tblComuni & ".codice_catastale) " & _
                         " LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo) " & _
                         " LEFT JOIN " & tblUtenzeElettricheTipisoggetti & " ON " & tblUtenzeElettriche & ".TipoSoggetto = " & tblUtenzeElettricheTipisoggetti & ".IDTipoSoggetto) " & _
                         " LEFT JOIN " & tblComuni & " AS comuni_1 ON " & tblUtenzeElettriche & ".CapSede = comuni_1.cap" & _
                         " WHERE " & _
                         " " & tblUtenzeElettriche & ".CodiceFiscaleTitolare = " & DB.fStr(cfpiva) & _
                         " ORDER BY AnnoRiferimento"

        ' With no matching rows the page still holds the title and an empty outer table.
        DB.ExecQry(qry, dt)
        sw.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
        sw.WriteLine("<tr><td>")
        sw.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div>")
        ' Each row gets its own inner table, separated from the previous one by a horizontal rule.
        For Each row As DataRow In dt.Rows
            sw.WriteLine("<hr align='center' height='1'>")
            sw.WriteLine("<table class=""testo"">")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Anno riferimento:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("AnnoRiferimento").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Ubicazione utenza:</b></td>")
            ' The province is added in parentheses only when it is not empty, and every database
            ' value goes through HtmlEncode before it is written.
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("UbicazioneComune").ToString) & IIf(row("UbicazioneProvincia").ToString <> "", "(" & WebUtility.HtmlEncode(row("UbicazioneProvincia").ToString) & ")", "") & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Codice merceologico:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("CodiceMerceologico").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Cod. fiscale erogante:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("CodiceFiscaleErogante").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Cod. fiscale titolare:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("CodiceFiscaleTitolare").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Tipo soggetto:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("TipoSoggetto").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Denominazione:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("Denominazione").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Sesso:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("Sesso").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Data nascita:</b></td>")
            ' The date's text form is cut to 10 characters, keeping the date part and dropping any
            ' time part ToString adds.
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(Fn.TroncaStringa(row("DataNascita").ToString, 10)) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Comune nascita:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("ComuneNascita").ToString) & IIf(row("ProvinciaNascita").ToString <> "", "(" & WebUtility.HtmlEncode(row("ProvinciaNascita").ToString) & ")", "") & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Tipo utenza:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("TipoUtenza").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Indirizzo sede:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("IndirizzoSede").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Comune sede:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("SedeComune").ToString) & IIf(row("SedeProvincia").ToString <> "", "(" & WebUtility.HtmlEncode(row("SedeProvincia").ToString) & ")", "") & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>KWh Fatturati:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("KWhFatturati").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Spesa consumo:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("SpesaConsumo").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("<tr>")
            sw.WriteLine("<td><b>Numero mesi fattuati:</b></td>")
            sw.WriteLine("<td>" & WebUtility.HtmlEncode(row("NumeroMesiFatturazione").ToString) & "</td>")
            sw.WriteLine("</tr>")

            sw.WriteLine("</table>")
        Next
        sw.WriteLine("</tr>")
        sw.WriteLine("</table>")
        sw.WriteLine("</body>")
        sw.WriteLine("</html>")
        ' Closing the writer flushes it, so the file is complete before its path is returned.
        sw.Close()

        ' The returned path is built the same way as the one written to, so callers can open it
        ' directly.
        Return Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\rieputele.html"
    End Function

    ''' <summary>
    ''' Returns one row per titolare code, name and address with the number of detail rows in
    ''' NumeroElettriche. The other counters are always 0 and the cadastral columns always empty.
    ''' sez, fog, num, denomin and subAlt must not be Nothing because .Trim is called on each.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable
        Dim dt As New DataTable
        Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)

        ' COUNT(*) combined with the GROUP BY below counts the detail rows that share code, name
        ' and address.
        Dim Qry As String = " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno," & tblUtenzeElettriche & ".CodiceFiscaleTitolare AS CFPIVA," & tblUtenzeElettriche & ".Denominazione," & tblUtenzeElettriche & ".IndirizzoSede AS IndirizzoIncrocio, " & _
         " 0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,COUNT(*) AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto " & _
         " FROM  " & tblUtenzeElettriche & _
         "                 LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo  WHERE 1=1 "
        If sez.Trim <> "" Or fog.Trim <> "" Or num.Trim <> "" Or subAlt.Trim <> "" Or denomin.Trim <> "" Then Qry += " AND 1=0 " 'non è valido nessuno dei precedenti, ma non deve uscire lo stesso nessuno 
        ' These filters use a plain partial match; CognDenom is not split at spaces, unlike in
        ' Ricerca.
        If CFPiva <> "" Then Qry += " AND " & tblUtenzeElettriche & ".CodiceFiscaleTitolare LIKE " & DB.fStr("%" & CFPiva & "%")
        If CognDenom <> "" Then Qry += " AND " & tblUtenzeElettriche & ".Denominazione LIKE " & DB.fStr("%" & CognDenom & "%")
        If indirizzo <> "" Then Qry += " AND " & tblUtenzeElettriche & ".IndirizzoSede LIKE " & DB.fStr("%" & indirizzo & "%")
        ' The GROUP BY columns are not qualified with the table name, since only the detail table
        ' has them.
        Qry += " GROUP BY CodiceFiscaleTitolare,Denominazione,IndirizzoSede "
        DB.ExecQry(Qry, dt)
        Return dt
    End Function


End Class
