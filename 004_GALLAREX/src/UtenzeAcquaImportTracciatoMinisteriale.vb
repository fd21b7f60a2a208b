' Imports a fixed-width water-utility supply file into the utenzeacquaimport and utenzeacqua
' tables, and serves searches, details and an HTML summary over the imported data. Two column
' layouts are held as InfoFieldV1 arrays built by the constructor: the first is read by CaricaFile
' and ImportaDati, the second by CaricaFile2 and ImportaDati2. A load method must run first: it
' counts the lines into NumeroRighe, keeps the path in NomeFile and flags whether a header with
' the same values is already stored. The import method then reads the same file again, treating
' the first line as the header, the last as the trailer and every other line as a detail row.
' FormattaCampo turns each sliced field into the value text spliced into the SQL. The shared read
' functions use table names mapped by Sincronizzazione.MappaTabella, while EliminaFlusso and
' OttieniRiepilogoFlussi use the plain names.
Imports System.IO
Imports System.Reflection

Public Class UtenzeAcquaImportTracciatoMinisteriale

    ''' <summary>
    ''' Field layout of the first file format, split into header, detail and trailer arrays; each
    ''' entry holds a column name, a type, and an offset and length passed unchanged to
    ''' String.Substring, so offsets are zero-based.
    ''' </summary>
    Dim VettTestata() As InfoFieldV1
    Dim VettDett() As InfoFieldV1
    Dim VettCoda() As InfoFieldV1

    ''' <summary>
    ''' Same three roles for the second file format, used only by CaricaFile2 and ImportaDati2; its
    ''' detail entries are not in file order and some have length zero.
    ''' </summary>
    Dim VettTestata2() As InfoFieldV1
    Dim VettDett2() As InfoFieldV1
    Dim VettCoda2() As InfoFieldV1

    ''' <summary>
    ''' Path of the file last checked by CaricaFile or CaricaFile2; ImportaDati and ImportaDati2
    ''' reopen the file from this path, so it must be set before importing.
    ''' </summary>
    Dim mNomeFile As String = ""
    Property NomeFile() As String
        Get
            Return mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property

    ''' <summary>
    ''' Line count written by the load methods. The import loops treat index NumeroRighe - 1 as the
    ''' trailer, so this must be the count of the very file being imported; with 0 or a stale count
    ''' the last line goes through the detail branch instead.
    ''' </summary>
    Dim mNumeroRighe As Integer
    Property NumeroRighe() As Integer
        Get
            Return mNumeroRighe
        End Get
        Set(ByVal value As Integer)
            mNumeroRighe = value
        End Set
    End Property

    ''' <summary>
    ''' True when the load found an utenzeacquaimport row whose header columns equal the file's
    ''' header, with IDFlussoImportato then holding that row's IDImport, otherwise an empty string;
    ''' the class only records this and nothing here blocks a second import.
    ''' </summary>
    Dim mFlussoImportato As Boolean
    Property FlussoImportato() As Boolean
        Get
            Return mFlussoImportato
        End Get
        Set(ByVal value As Boolean)
            mFlussoImportato = value
        End Set
    End Property

    Dim mIDFlussoImportato As String
    Property IDFlussoImportato() As String
        Get
            Return mIDFlussoImportato
        End Get
        Set(ByVal value As String)
            mIDFlussoImportato = value
        End Set
    End Property

    ''' <summary>
    ''' Both layouts are built up front, so either load/import pair can be used on the same
    ''' instance.
    ''' </summary>
    Sub New()
        InizializzaVettoreImport()
        InizializzaVettoreImport2()
    End Sub

    Sub InizializzaVettoreImport()

        ' Header fields lie back to back from offset 1: 1+9 = 10, 10+4 = 14, 14+8 = 22, so the
        ' first line needs at least 22 characters or Substring throws.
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

        ' Detail offsets start at 2 and are mostly contiguous (2+4 = 6, 6+4 = 10 ... 98+23 = 121),
        ' with two skipped spans: CodiceIdentificativo ends at 153 while TipoUtenza starts at 156,
        ' and SpesaConsumo ends at 207 while ConsumoFatturato starts at 211. The last field ends
        ' at 221+2 = 223, the minimum length of a detail line.
        ReDim VettDett(16)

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

        ' FormattaCampo reads only the first eight characters of a DataGGMMAAAA value, so the last
        ' two characters of this ten-character slice never reach the date.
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

        ' The trailer holds one field, characters 22 to 30; the import writes it as an UPDATE of
        ' the header row rather than as a record of its own.
        ReDim VettCoda(0)
        VettCoda(0) = New InfoFieldV1
        With VettCoda(0)
            .Nome = "TotaleRecord"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 22
            .Lunghezza = 9
        End With

    End Sub

    Sub InizializzaVettoreImport2()

        ' The second header spreads its three fields far apart; AnnoRiferimento at 239+4 = 243
        ' means the first line must have at least 243 characters.
        ReDim VettTestata2(2)

        VettTestata2(0) = New InfoFieldV1
        With VettTestata2(0)
            .Nome = "IdentificativoFornitura"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 1
            .Lunghezza = 5
        End With

        VettTestata2(1) = New InfoFieldV1
        With VettTestata2(1)
            .Nome = "ProgressivoFornitura"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 9
            .Lunghezza = 17
        End With

        VettTestata2(2) = New InfoFieldV1
        With VettTestata2(2)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 239
            .Lunghezza = 4
        End With

        ReDim VettDett2(17)

        ' An entry with start 0 and length 0 slices an empty string, so its column is always
        ' filled from an empty value; AnnoRiferimento is later overwritten by ImportaDati2 from
        ' the header, while CodiceFiscaleErogante and CapSede keep what the empty value gives.
        VettDett2(0) = New InfoFieldV1
        With VettDett2(0)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 0
            .Lunghezza = 0
        End With

        VettDett2(1) = New InfoFieldV1
        With VettDett2(1)
            .Nome = "CodiceCatastale"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 295
            .Lunghezza = 4
        End With

        VettDett2(2) = New InfoFieldV1
        With VettDett2(2)
            .Nome = "CodiceFiscaleErogante"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 0
            .Lunghezza = 0
        End With

        VettDett2(3) = New InfoFieldV1
        With VettDett2(3)
            .Nome = "CodiceFiscaleTitolare"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 1
            .Lunghezza = 16
        End With

        VettDett2(4) = New InfoFieldV1
        With VettDett2(4)
            .Nome = "TipoSoggetto"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 246
            .Lunghezza = 1
        End With

        VettDett2(5) = New InfoFieldV1
        With VettDett2(5)
            .Nome = "Denominazione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 112
            .Lunghezza = 60
        End With

        VettDett2(6) = New InfoFieldV1
        With VettDett2(6)
            .Nome = "Sesso"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 61
            .Lunghezza = 1
        End With

        ' Here DataNascita is exactly eight characters, GGMMAAAA with no separators, so
        ' FormattaCampo uses all of it.
        VettDett2(7) = New InfoFieldV1
        With VettDett2(7)
            .Nome = "DataNascita"
            .TipoDato = InfoFieldV1.Tipo.DataGGMMAAAA
            .InizioCampo = 62
            .Lunghezza = 8
        End With

        VettDett2(8) = New InfoFieldV1
        With VettDett2(8)
            .Nome = "ComuneNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 70
            .Lunghezza = 40
        End With

        VettDett2(9) = New InfoFieldV1
        With VettDett2(9)
            .Nome = "ProvinciaNascita"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 110
            .Lunghezza = 2
        End With

        VettDett2(10) = New InfoFieldV1
        With VettDett2(10)
            .Nome = "CodiceIdentificativo"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 215
            .Lunghezza = 30
        End With

        VettDett2(11) = New InfoFieldV1
        With VettDett2(11)
            .Nome = "TipoUtenza"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 245
            .Lunghezza = 1
        End With

        VettDett2(12) = New InfoFieldV1
        With VettDett2(12)
            .Nome = "IndirizzoSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 255
            .Lunghezza = 40
        End With

        VettDett2(13) = New InfoFieldV1
        With VettDett2(13)
            .Nome = "CapSede"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 0
            .Lunghezza = 0
        End With

        ' SpesaConsumo ends at 334+9 = 343, the furthest-reaching detail field, so shorter detail
        ' lines throw in Substring; this layout has no ConsumoFatturato entry.
        VettDett2(14) = New InfoFieldV1
        With VettDett2(14)
            .Nome = "SpesaConsumo"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 334
            .Lunghezza = 9
        End With

        VettDett2(15) = New InfoFieldV1
        With VettDett2(15)
            .Nome = "NumeroMesiFatturazione"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 323
            .Lunghezza = 2
        End With

        ' Cognome and Nome exist only in this layout; ImportaDati2 later builds Denominazione from
        ' them.
        VettDett2(16) = New InfoFieldV1
        With VettDett2(16)
            .Nome = "Cognome"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 17
            .Lunghezza = 24
        End With

        VettDett2(17) = New InfoFieldV1
        With VettDett2(17)
            .Nome = "Nome"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 41
            .Lunghezza = 20
        End With

        ReDim VettCoda2(0)
        VettCoda2(0) = New InfoFieldV1
        With VettCoda2(0)
            .Nome = "TotaleRecord"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 22
            .Lunghezza = 9
        End With

    End Sub

    Function CaricaFile(ByVal fileName As String) As Boolean

        ' The first pass reads the whole file only to count lines, keeping the first line for the
        ' duplicate check and discarding the rest.
        Dim sr As StreamReader = New StreamReader(fileName)
        Dim row1 As String = String.Empty

        NumeroRighe = 0
        While Not sr.EndOfStream
            If NumeroRighe = 0 Then
                row1 = sr.ReadLine()
            Else
                sr.ReadLine()
            End If
            NumeroRighe += 1
        End While
        sr.Close()


        ' Test di precaricamento
        ' Controllo se il flusso è già stato importato

        NomeFile = fileName

        ' Ricerca primo record
        Dim cerca As String = ""
        ' Builds one " AND column=value" pair per header field, formatted with flagConfronto True
        ' so dates take the comparison form; the pairs follow WHERE 1=1, so the first one needs no
        ' special case. An empty file leaves row1 empty and Substring throws here.
        For i As Integer = 0 To VettTestata.Length - 1
            cerca &= " AND " & VettTestata(i).Nome & "=" & FormattaCampo(row1.Substring(VettTestata(i).InizioCampo, VettTestata(i).Lunghezza), VettTestata(i).TipoDato, True)
        Next

        ' Eseguo controllo
        Dim dtControllo As New DataTable
        ' Any matching row marks the flow as already imported; with several matches, the first
        ' returned row supplies IDFlussoImportato.
        DB.ExecQry("SELECT IDImport FROM utenzeacquaimport WHERE  1=1 " & cerca, dtControllo)
        If dtControllo.Rows.Count > 0 Then
            ' Il flusso è già stato caricato
            FlussoImportato = True
            IDFlussoImportato = dtControllo.Rows(0)("IDImport").ToString()
        Else
            FlussoImportato = False
            IDFlussoImportato = ""
        End If

        ' The function returns True whenever it ends normally; failures surface only as
        ' exceptions.
        Return True

    End Function

    ''' <summary>
    ''' Same steps as CaricaFile with the second header layout, so the duplicate check compares
    ''' IdentificativoFornitura, ProgressivoFornitura and AnnoRiferimento as sliced by VettTestata2.
    ''' </summary>
    Function CaricaFile2(ByVal fileName As String) As Boolean

        Dim sr As StreamReader = New StreamReader(fileName)
        Dim row1 As String = String.Empty

        NumeroRighe = 0
        While Not sr.EndOfStream
            If NumeroRighe = 0 Then
                row1 = sr.ReadLine()
            Else
                sr.ReadLine()
            End If
            NumeroRighe += 1
        End While
        sr.Close()


        ' Test di precaricamento
        ' Controllo se il flusso è già stato importato

        NomeFile = fileName

        ' Ricerca primo record
        Dim cerca As String = ""
        For i As Integer = 0 To VettTestata2.Length - 1
            cerca &= " AND " & VettTestata2(i).Nome & "=" & FormattaCampo(row1.Substring(VettTestata2(i).InizioCampo, VettTestata2(i).Lunghezza), VettTestata2(i).TipoDato, True)
        Next

        ' Eseguo controllo
        Dim dtControllo As New DataTable
        DB.ExecQry("SELECT IDImport FROM utenzeacquaimport WHERE  1=1 " & cerca, dtControllo)
        If dtControllo.Rows.Count > 0 Then
            ' Il flusso è già stato caricato
            FlussoImportato = True
            IDFlussoImportato = dtControllo.Rows(0)("IDImport").ToString()
        Else
            FlussoImportato = False
            IDFlussoImportato = ""
        End If

        Return True

    End Function

    ''' <summary>
    ''' This shifts TipoUtenza codes down by one: 1 to 0, 2 to 1, 3 to 2. The WHERE clauses also
    ''' filter on fIDImport, so only rows of utenzeacqua that belong to IDImport are changed.
    ''' </summary>
    Sub ControllaAggiornamentoUtenzeIdricheTipi2012(ByVal IDImport As String)

        Dim qry As String = ""
        ' The order of the three updates matters: 1 becomes 0 before 2 becomes 1, and 2 becomes 1
        ' before 3 becomes 2, so each row moves exactly once. In reverse order a 3 would become 2,
        ' then 1, then 0. Codes are compared after trimming, but the new values are written
        ' unpadded.
        qry = " UPDATE utenzeacqua SET TipoUtenza='0' WHERE LTRIM(RTRIM(TipoUtenza))='1' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(qry)
        qry = " UPDATE utenzeacqua SET TipoUtenza='1' WHERE LTRIM(RTRIM(TipoUtenza))='2' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(qry)
        qry = " UPDATE utenzeacqua SET TipoUtenza='2' WHERE LTRIM(RTRIM(TipoUtenza))='3' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(qry)

    End Sub

    ''' <summary>
    ''' Raised after every line of an import, carrying the number of lines handled so far and the
    ''' file path, so a caller can show progress.
    ''' </summary>
    Event NumeroRigaCambiato As NumeroRigaCambiatoDelegato
    Sub ImportaDati()

        Dim sr As StreamReader = New StreamReader(NomeFile)
        Dim i As Integer = 0
        ' One IDImport is taken before any reading and reused as the header key, as fIDImport on
        ' every detail row and in the trailer UPDATE.
        Dim IDImport As String = DB.ProssimoID("IDImport", "utenzeacquaimport")
        Dim campi As String
        Dim valori As String
        Dim row As String
        Try
        While Not sr.EndOfStream
            row = sr.ReadLine()
            ' Index 0 is tested before the trailer test, so a one-line file is treated only as a
            ' header and gets no trailer update.
            If i = 0 Then
                ' Testata
                campi = "IDImport,"
                valori = IDImport & ","
                For j As Integer = 0 To VettTestata.Length - 1
                    campi &= VettTestata(j).Nome & ","
                    valori &= FormattaCampo(row.Substring(VettTestata(j).InizioCampo, VettTestata(j).Lunghezza), VettTestata(j).TipoDato, False) & ","
                Next
                ' Drops the comma left by the loop; neither list is ever empty, because IDImport
                ' is always added first.
                campi = campi.Remove(campi.Length - 1, 1)
                valori = valori.Remove(valori.Length - 1, 1)

                ' Column names come straight from the layout's Nome values, so each one must be an
                ' existing utenzeacquaimport column.
                Dim qry As String = "INSERT INTO utenzeacquaimport(" & campi & ") VALUES (" & valori & ")"
                DB.ExecQry(qry)
            ElseIf i = NumeroRighe - 1 Then
                ' Coda
                campi = ""
                valori = ""
                ' On the last line, the trailer fields become "column=value" pairs for an UPDATE
                ' of the header row inserted at index 0; in a two-line file this branch follows
                ' the header directly and no detail rows are written.
                For j As Integer = 0 To VettCoda.Length - 1
                    campi &= VettCoda(j).Nome & "=" & FormattaCampo(row.Substring(VettCoda(j).InizioCampo, VettCoda(j).Lunghezza), VettCoda(j).TipoDato, False) & ","
                Next
                campi = campi.Remove(campi.Length - 1, 1)

                Dim qry2 As String = "UPDATE utenzeacquaimport SET " & campi & " WHERE IDImport=" & DB.fNum(IDImport)
                DB.ExecQry(qry2)
            Else
                campi = "IDUtenzaAcqua,fIDImport,"
                ' Each detail row takes a fresh IDUtenzaAcqua from DB.ProssimoID, one call per
                ' line before its INSERT, and carries the run's IDImport as fIDImport.
                valori = DB.fNum(DB.ProssimoID("IDUtenzaAcqua", "utenzeacqua")) & "," & DB.fNum(IDImport) & ","
                For j As Integer = 0 To VettDett.Length - 1
                    campi &= VettDett(j).Nome & ","
                    valori &= FormattaCampo(row.Substring(VettDett(j).InizioCampo, VettDett(j).Lunghezza), VettDett(j).TipoDato, False) & ","
                Next
                campi = campi.Remove(campi.Length - 1, 1)
                valori = valori.Remove(valori.Length - 1, 1)

                Dim qry As String = "INSERT INTO utenzeacqua(" & campi & ") VALUES (" & valori & ")"
                DB.ExecQry(qry)

            End If
            i += 1
            ' i is incremented before the event, so the first notification carries 1 and the last
            ' carries the number of lines read.
            RaiseEvent NumeroRigaCambiato(i, NomeFile)
        End While
        Finally
            ' The reader is closed even when a slice or a query throws; rows already inserted stay
            ' in the database.
            sr.Close()
        End Try

    End Sub

    Sub ImportaDati2()

        ' Same header, trailer and detail loop as ImportaDati, using the second layout, followed
        ' by three fix-up statements limited to this IDImport.
        Dim sr As StreamReader = New StreamReader(NomeFile)
        Dim i As Integer = 0
        Dim IDImport As String = DB.ProssimoID("IDImport", "utenzeacquaimport")
        Dim campi As String
        Dim valori As String
        Dim row As String
        Try
        While Not sr.EndOfStream
            row = sr.ReadLine()
            If i = 0 Then
                ' Testata
                campi = "IDImport,"
                valori = IDImport & ","
                For j As Integer = 0 To VettTestata2.Length - 1
                    campi &= VettTestata2(j).Nome & ","
                    valori &= FormattaCampo(row.Substring(VettTestata2(j).InizioCampo, VettTestata2(j).Lunghezza), VettTestata2(j).TipoDato, False) & ","
                Next
                campi = campi.Remove(campi.Length - 1, 1)
                valori = valori.Remove(valori.Length - 1, 1)

                Dim qry As String = "INSERT INTO utenzeacquaimport(" & campi & ") VALUES (" & valori & ")"
                DB.ExecQry(qry)
            ElseIf i = NumeroRighe - 1 Then
                ' Coda
                campi = ""
                valori = ""
                ' The second trailer uses the same slice as the first, characters 22 to 30.
                For j As Integer = 0 To VettCoda2.Length - 1
                    campi &= VettCoda2(j).Nome & "=" & FormattaCampo(row.Substring(VettCoda2(j).InizioCampo, VettCoda2(j).Lunghezza), VettCoda2(j).TipoDato, False) & ","
                Next
                campi = campi.Remove(campi.Length - 1, 1)

                Dim qry2 As String = "UPDATE utenzeacquaimport SET " & campi & " WHERE IDImport=" & DB.fNum(IDImport)
                DB.ExecQry(qry2)
            Else
                campi = "IDUtenzaAcqua,fIDImport,"
                valori = DB.fNum(DB.ProssimoID("IDUtenzaAcqua", "utenzeacqua")) & "," & DB.fNum(IDImport) & ","
                For j As Integer = 0 To VettDett2.Length - 1
                    campi &= VettDett2(j).Nome & ","
                    valori &= FormattaCampo(row.Substring(VettDett2(j).InizioCampo, VettDett2(j).Lunghezza), VettDett2(j).TipoDato, False) & ","
                Next
                campi = campi.Remove(campi.Length - 1, 1)
                valori = valori.Remove(valori.Length - 1, 1)

                ' Column names include Cognome and Nome here, so utenzeacqua must have those
                ' columns for this import.
                Dim qry As String = "INSERT INTO utenzeacqua(" & campi & ") VALUES (" & valori & ")"
                DB.ExecQry(qry)

            End If
            i += 1
            RaiseEvent NumeroRigaCambiato(i, NomeFile)
        End While
        Finally
            sr.Close()
        End Try

        'Aggiornamento anno fornitura
        Dim qry3 As String = "SELECT AnnoRiferimento FROM utenzeacquaimport WHERE IDImport=" & DB.fNum(IDImport)
        ' Runs only if the loop finished without an exception. The year stored in the header row,
        ' taken from offset 239 of the first line, is copied to every detail row of this import,
        ' because VettDett2 slices AnnoRiferimento with length zero.
        Dim dt As DataTable = Nothing
        DB.ExecQry(qry3, dt)
        qry3 = "UPDATE utenzeacqua SET AnnoRiferimento=" & DB.fNum(dt.Rows(0)("AnnoRiferimento").ToString()) & "  WHERE fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(qry3)

        ' Sets Denominazione to Cognome, a space and Nome, but only where the trimmed Cognome is
        ' non-empty; other rows keep the Denominazione sliced at offset 112.
        qry3 = "UPDATE utenzeacqua SET Denominazione=Cognome & ' ' & Nome WHERE LTRIM(RTRIM(Cognome))<>'' AND fIDImport=" & DB.fNum(IDImport)
        DB.ExecQry(qry3)

        ' Code remapping runs last, and only on the rows of this import.
        ControllaAggiornamentoUtenzeIdricheTipi2012(IDImport)

    End Sub

    ''' <summary>
    ''' Returns the text spliced into the SQL for one sliced field; flagConfronto matters only for
    ''' dates, choosing DB.fDateCmp for the duplicate check and DB.fDate for inserts.
    ''' </summary>
    Function FormattaCampo(ByVal val As String, ByVal tipo As InfoFieldV1.Tipo, ByVal flagConfronto As Boolean) As Object

        Select Case tipo
            ' Text fields are trimmed on both sides before being passed to DB.fstr, so fixed-width
            ' padding is removed first.
            Case InfoFieldV1.Tipo.Alfanumerico
                ' Formatto una stringa alfanumerica
                Return DB.fstr(val.Trim())
            Case InfoFieldV1.Tipo.DataAAAAMMGG, InfoFieldV1.Tipo.DataGGMMAAAA
                Try
                    ' A blank date gives the literal NULL without any parsing.
                    If val.Trim() = "" Then Return "NULL"
                    If tipo = InfoFieldV1.Tipo.DataAAAAMMGG Then
                        ' Both formats are rebuilt as GG/MM/AAAA: under DataAAAAMMGG, 20120315
                        ' becomes 15/03/2012 from substrings (6,2), (4,2), (0,4); under
                        ' DataGGMMAAAA, 15032012 becomes 15/03/2012 from (0,2), (2,2), (4,4). A
                        ' value shorter than eight characters throws in Substring, and the outer
                        ' Catch turns it into NULL.
                        val = val.Substring(6, 2) & "/" & val.Substring(4, 2) & "/" & val.Substring(0, 4)
                    ElseIf tipo = InfoFieldV1.Tipo.DataGGMMAAAA Then
                        val = val.Substring(0, 2) & "/" & val.Substring(2, 2) & "/" & val.Substring(4, 4)
                    End If
                    Try
                        ' Date.Parse follows the current culture, so the day/month order must
                        ' agree with it; text that does not parse is stored as NULL instead of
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
                Catch ex As Exception
                    Return "NULL"
                End Try
            Case InfoFieldV1.Tipo.Numerico
                ' Strips leading zeros but always keeps at least one character: 0004 becomes 4 and
                ' 0000 becomes 0. Spaces are not trimmed here.
                While val.Length > 1 AndAlso val(0) = "0"
                    val = val.Substring(1)
                End While
                Return DB.fNum(val)
            Case Else
                ' A type other than the three handled ones throws, so a new InfoFieldV1.Tipo value
                ' needs a case here before any layout uses it.
                Throw New NotImplementedException()
        End Select

    End Function

    Shared Sub EliminaFlusso(ByVal idFlusso As String)

        ' Detail rows are deleted first, then the header; the two statements run separately, so a
        ' failure in the second leaves the header without its details.
        DB.ExecQry("DELETE FROM utenzeacqua WHERE fIDImport=" & DB.fNum(idFlusso))
        DB.ExecQry("DELETE FROM utenzeacquaimport WHERE IDImport=" & DB.fNum(idFlusso))

    End Sub

    ''' <summary>
    ''' Reads the plain utenzeacquaimport name, not a name mapped through
    ''' Sincronizzazione.MappaTabella as the searches use.
    ''' </summary>
    Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim dt As New DataTable()
        DB.ExecQry("SELECT * FROM utenzeacquaimport ", dt)
        Return dt
    End Function

    Shared Function OttieniUtenzeTipi() As DataTable

        Dim dt As New DataTable()
        ' The table name comes from Sincronizzazione.MappaTabella for the UtenzeIdriche data bank,
        ' as in the searches below.
        Dim tbl As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        DB.ExecQry("SELECT * FROM " & tbl, dt)
        Return dt

    End Function

    Shared Function Ricerca(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String, ByVal filtroCodFiscErogante As String) As DataTable

        Dim dt As New DataTable
        Dim tableau As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim tableautollipi As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        ' The query starts from WHERE 1=1, so each optional filter can be appended as " AND ...";
        ' the LEFT JOIN keeps utilities whose TipoUtenza has no match in the types table, leaving
        ' Descrizione empty.
        Dim qry As String = " SELECT " & tableau & ".IDUtenzaAcqua," & tableau & ".AnnoRiferimento, " & tableau & ".CodiceFiscaleTitolare, " & tableau & ".IndirizzoSede, " & tableau & ".ConsumoFatturato ," & tableau & ".NumeroMesiFatturazione, " & tableau & ".SpesaConsumo, " & tableautollipi & ".Descrizione, " & tableau & ".CodiceIdentificativo, " & tableau & ".CodiceFiscaleErogante, " & tableau & ".Denominazione, " & tableau & ".DataNascita, " & tableau & ".ComuneNascita, " & tableau & ".ProvinciaNascita " & " FROM " & tableau & " LEFT JOIN " & tableautollipi & " ON " & tableau & ".TipoUtenza = " & tableautollipi & ".IDTipo " & " WHERE 1=1 "

        ' An empty argument adds no filter; codfisc, indirizzo and filtroCodFiscErogante are
        ' substring matches wrapped in % on both sides.
        If codfisc <> "" Then
            qry &= " AND " & tableau & ".CodiceFiscaleTitolare LIKE " & DB.fstr("%" & codfisc & "%")
        End If
        If nomecognome <> "" Then
            ' Each space becomes [ ]% so that other text may sit between words: ROSSI MARIO gives
            ' %ROSSI[ ]%MARIO%, which matches both ROSSI MARIO and ROSSI ANNA MARIO but keeps the
            ' word order.
            qry &= " AND " & tableau & ".Denominazione LIKE " & DB.fstr("%" & nomecognome.Replace(" ", "[ ]%") & "%")
        End If
        If indirizzo <> "" Then
            qry &= " AND " & tableau & ".IndirizzoSede LIKE " & DB.fstr("%" & indirizzo & "%")
        End If
        If anno <> "" Then
            ' anno and tipoUtenza are exact matches, not LIKE.
            qry &= " AND " & tableau & ".AnnoRiferimento = " & DB.fNum(anno)
        End If
        If tipoUtenza <> "" Then
            qry &= " AND " & tableau & ".TipoUtenza = " & DB.fstr(tipoUtenza)
        End If
        ' Only this argument is trimmed before the emptiness test, so a string of spaces adds no
        ' filter.
        If filtroCodFiscErogante.Trim() <> "" Then
            qry &= " AND " & tableau & ".CodiceFiscaleErogante LIKE " & DB.fStr("%" & filtroCodFiscErogante & "%")
        End If

        ' Newest year first, then by name within a year.
        qry &= " ORDER BY " & tableau & ".AnnoRiferimento DESC," & tableau & ".denominazione"

        DB.ExecQry(qry, dt)

        Return dt

    End Function

    ''' <summary>
    ''' This is like Ricerca, but without ConsumoFatturato or the space expansion. A multi-word
    ''' name must therefore match as typed.
    ''' </summary>
    Shared Function RicercaCsv(ByVal codfisc As String, ByVal nomecognome As String, ByVal indirizzo As String, ByVal anno As String, ByVal tipoUtenza As String, ByVal filtroCodFiscErogante As String) As DataTable

        Dim dt As New DataTable
        Dim tableau As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim tableautollipi As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim qry As String = " SELECT " & tableau & ".IDUtenzaAcqua," & tableau & ".AnnoRiferimento, " & tableau & ".CodiceFiscaleTitolare, " & tableau & ".IndirizzoSede, " & tableau & ".NumeroMesiFatturazione, " & tableau & ".SpesaConsumo, " & tableautollipi & ".Descrizione, " & tableau & ".CodiceIdentificativo, " & tableau & ".CodiceFiscaleErogante, " & tableau & ".Denominazione, " & tableau & ".DataNascita, " & tableau & ".ComuneNascita, " & tableau & ".ProvinciaNascita " & " FROM " & tableau & " LEFT JOIN " & tableautollipi & " ON " & tableau & ".TipoUtenza = " & tableautollipi & ".IDTipo " & " WHERE 1=1 "

        If codfisc <> "" Then
            qry &= " AND " & tableau & ".CodiceFiscaleTitolare LIKE " & DB.fstr("%" & codfisc & "%")
        End If
        If nomecognome <> "" Then
            qry &= " AND " & tableau & ".Denominazione LIKE " & DB.fstr("%" & nomecognome & "%")
        End If
        If indirizzo <> "" Then
            qry &= " AND " & tableau & ".IndirizzoSede LIKE " & DB.fstr("%" & indirizzo & "%")
        End If
        If anno <> "" Then
            qry &= " AND " & tableau & ".AnnoRiferimento = " & DB.fNum(anno)
        End If
        If tipoUtenza <> "" Then
            qry &= " AND " & tableau & ".TipoUtenza = " & DB.fstr(tipoUtenza)
        End If
        If filtroCodFiscErogante.Trim() <> "" Then
            qry &= " AND " & tableau & ".CodiceFiscaleErogante LIKE " & DB.fStr("%" & filtroCodFiscErogante & "%")
        End If

        qry &= " ORDER BY " & tableau & ".AnnoRiferimento DESC," & tableau & ".denominazione"

        DB.ExecQry(qry, dt)

        Return dt

    End Function

    Shared Function RicercaCodiceFiscale(ByVal codfisc As String, ByVal anno As String) As DataTable

        Dim dt As New DataTable
        Dim tableau As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim tableautollipi As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        ' Constant columns (T = 'I', empty Sez, Foglio, Num, Den and Sub, and KWhFatturati = 0)
        ' give the result fixed placeholder columns beside the water data; DataNascita goes
        ' through DB.fDateR and is aliased back to its own name.
        Dim qry As String = " SELECT 'I' AS T," & tableau & ".AnnoRiferimento, " & tableau & ".CodiceFiscaleTitolare," & tableau & ".Denominazione, '' AS Sez,'' AS Foglio,'' AS Num,'' AS Den,'' AS Sub," & tableau & ".IndirizzoSede, " & tableau & ".IDUtenzaAcqua AS IDUtenza," & tableautollipi & ".Descrizione, " & tableau & ".SpesaConsumo,0 AS KWhFatturati , " & tableau & ".CodiceFiscaleErogante," & tableau & ".CodiceIdentificativo, " & DB.fDateR(tableau & ".DataNascita") & " AS DataNascita, " & tableau & ".ComuneNascita, " & tableau & ".ProvinciaNascita, " & tableau & ".NumeroMesiFatturazione " & " FROM " & tableau & " LEFT JOIN " & tableautollipi & " ON " & tableau & ".TipoUtenza = " & tableautollipi & ".IDTipo " & " WHERE 1=1 "

        If codfisc <> "" Then
            qry &= " AND " & tableau & ".CodiceFiscaleTitolare LIKE " & DB.fstr("%" & codfisc & "%")
        End If
        If anno <> "" Then
            qry &= " AND " & tableau & ".AnnoRiferimento = " & DB.fNum(anno)
        End If

        ' Ordered by year, newest first, then by tax code.
        qry &= " ORDER BY " & tableau & ".AnnoRiferimento DESC, " & tableau & ".CodiceFiscaleTitolare"

        DB.ExecQry(qry, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Declared without a return type, so the DataTable is returned as Object and callers must cast
    ''' it.
    ''' </summary>
    Shared Function OttieniDettaglio(ByVal idutenza As String)

        Dim dt As New DataTable
        Dim utenzeacqua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim utenzeacquatipi As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim utenzeacquatipisoggetti As String = Sincronizzazione.MappaTabella("utenzeacquatipisoggetti", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim elencocomuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeIdriche)
        ' Joins comuni twice: by CodiceCatastale for where the utility is, and as comuni_1 by
        ' CapSede for the seat. The nested parentheses chain the LEFT JOINs. A CAP shared by
        ' several comuni yields one row per match, so the result can hold more than one row for a
        ' single IDUtenzaAcqua.
        Dim qry As String = " SELECT " & utenzeacqua & ".AnnoRiferimento, " & elencocomuni & ".comune AS UbicazioneComune, " & elencocomuni & ".provincia AS UbicazioneProvincia, " & elencocomuni & ".cap AS UbicazioneCap, " & utenzeacqua & ".CodiceFiscaleErogante, " & utenzeacqua & ".CodiceFiscaleTitolare, " & utenzeacquatipi & ".Descrizione AS TipoUtenza, " & utenzeacqua & ".Denominazione, " & utenzeacqua & ".Sesso, " & utenzeacqua & ".DataNascita, " & utenzeacqua & ".ComuneNascita, " & utenzeacqua & ".ProvinciaNascita, " & utenzeacqua & ".CodiceIdentificativo, " & utenzeacquatipisoggetti & ".Descrizione  as TipoSoggetto, " & utenzeacqua & ".IndirizzoSede, comuni_1.comune AS SedeComune, comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP," & utenzeacqua & ".SpesaConsumo, " & utenzeacqua & ".ConsumoFatturato, " & utenzeacqua & ".NumeroMesiFatturazione " & " FROM (((" & utenzeacqua & " LEFT JOIN " & elencocomuni & " ON " & utenzeacqua & ".CodiceCatastale = " & elencocomuni & ".codice_catastale) " & " LEFT JOIN " & utenzeacquatipi & " ON " & utenzeacqua & ".TipoUtenza = " & utenzeacquatipi & ".IDTipo) " & " LEFT JOIN " & utenzeacquatipisoggetti & " ON " & utenzeacqua & ".TipoSoggetto = " & utenzeacquatipisoggetti & ".IDTipoSoggetto) " & " LEFT JOIN " & elencocomuni & " AS comuni_1 ON " & utenzeacqua & ".CapSede = comuni_1.cap WHERE " & utenzeacqua & ".IDUtenzaAcqua=" & DB.fNum(idutenza)
        DB.ExecQry(qry, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Writes an HTML summary of every utility whose CodiceFiscaleTitolare equals cfpiva exactly,
    ''' then returns the file path; Temp\riepuacqua.html beside the entry assembly is recreated on
    ''' each call, so any previous summary is replaced.
    ''' </summary>
    Shared Function SoggettoStampaDettaglio(ByVal cfpiva As String) As String

        Dim dt As New DataTable
        ' The Temp folder is created on demand before the file is opened for writing.
        If Not Directory.Exists(Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp\") Then
            Directory.CreateDirectory(Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp\")
        End If
        Dim w As StreamWriter = File.CreateText(Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp\riepuacqua.html")

        w.WriteLine("<html>")
        w.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        w.WriteLine("<style>")
        w.WriteLine(".testo{font-size:13px;width:720px;}")
        w.WriteLine("</style>")
        w.WriteLine("</head>")
        w.WriteLine("<body>")

        Dim utenzeacqua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim utenzeacquatipi As String = Sincronizzazione.MappaTabella("utenzeacquatipi", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim utenzeacquatipisoggetti As String = Sincronizzazione.MappaTabella("utenzeacquatipisoggetti", Sincronizzazione.BancaDati.UtenzeIdriche)
        Dim elencocomuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.UtenzeIdriche)

        ' Same joins as OttieniDettaglio without ConsumoFatturato, filtered by exact tax code
        ' rather than LIKE and ordered by AnnoRiferimento, so the blocks appear oldest year first.
        DB.ExecQry(" SELECT " & utenzeacqua & ".AnnoRiferimento, " & elencocomuni & ".comune AS UbicazioneComune, " & elencocomuni & ".provincia AS UbicazioneProvincia, " & elencocomuni & ".cap AS UbicazioneCap, " & utenzeacqua & ".CodiceFiscaleErogante, " & utenzeacqua & ".CodiceFiscaleTitolare, " & utenzeacquatipi & ".Descrizione AS TipoUtenza, " & utenzeacqua & ".Denominazione, " & utenzeacqua & ".Sesso, " & utenzeacqua & ".DataNascita, " & utenzeacqua & ".ComuneNascita, " & utenzeacqua & ".ProvinciaNascita, " & utenzeacqua & ".CodiceIdentificativo, " & utenzeacquatipisoggetti & ".Descrizione  as TipoSoggetto, " & utenzeacqua & ".IndirizzoSede, comuni_1.comune AS SedeComune, comuni_1.provincia AS SedeProvincia, comuni_1.cap AS SedeCAP, " & utenzeacqua & ".SpesaConsumo, " & utenzeacqua & ".NumeroMesiFatturazione  " & " FROM (((" & utenzeacqua & " LEFT JOIN " & elencocomuni & " ON " & utenzeacqua & ".CodiceCatastale = " & elencocomuni & ".codice_catastale) " & " LEFT JOIN " & utenzeacquatipi & " ON " & utenzeacqua & ".TipoUtenza = " & utenzeacquatipi & ".IDTipo) " & " LEFT JOIN " & utenzeacquatipisoggetti & " ON " & utenzeacqua & ".TipoSoggetto = " & utenzeacquatipisoggetti & ".IDTipoSoggetto) " & " LEFT JOIN " & elencocomuni & " AS comuni_1 ON " & utenzeacqua & ".CapSede = comuni_1.cap WHERE " & " " & utenzeacqua & ".CodiceFiscaleTitolare = " & DB.fstr(cfpiva) & " ORDER BY AnnoRiferimento" _
            , dt)

        w.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
        w.WriteLine("<tr><td>")

        w.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div>")

        ' Each row gets a horizontal rule and its own inner table; with no rows, the page holds
        ' only the title.
        For Each dr As DataRow In dt.Rows

            w.WriteLine("<hr align='center' height='1'>")
            w.WriteLine("<table class=""testo"">")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Anno riferimento:</b></td>")
            w.WriteLine("<td>" & dr("AnnoRiferimento").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Codice identificativo:</b></td>")
            w.WriteLine("<td>" & dr("CodiceIdentificativo").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Ubicazione utenza:</b></td>")
            ' The province is added in parentheses only when it is non-empty, so a missing join
            ' result prints nothing extra.
            w.WriteLine("<td>" & dr("UbicazioneComune").ToString() & IIf(dr("UbicazioneProvincia").ToString() <> "", "(" & dr("UbicazioneProvincia").ToString() & ")", "") & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Cod. fiscale erogante:</b></td>")
            w.WriteLine("<td>" & dr("CodiceFiscaleErogante").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Cod. fiscale titolare:</b></td>")
            w.WriteLine("<td>" & dr("CodiceFiscaleTitolare").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Tipo soggetto:</b></td>")
            w.WriteLine("<td>" & dr("TipoSoggetto").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Denominazione:</b></td>")
            w.WriteLine("<td>" & dr("Denominazione").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Sesso:</b></td>")
            w.WriteLine("<td>" & dr("Sesso").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Data nascita:</b></td>")
            w.WriteLine("<td>" & Fn.TroncaStringa(dr("DataNascita").ToString(), 10) & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Comune nascita:</b></td>")
            w.WriteLine("<td>" & dr("ComuneNascita").ToString() & IIf(dr("ProvinciaNascita").ToString() <> "", "(" & dr("ProvinciaNascita").ToString() & ")", "") & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Tipo utenza:</b></td>")
            w.WriteLine("<td>" & dr("TipoUtenza").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Indirizzo sede:</b></td>")
            w.WriteLine("<td>" & dr("IndirizzoSede").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Comune sede:</b></td>")
            w.WriteLine("<td>" & dr("SedeComune").ToString() & IIf(dr("SedeProvincia").ToString() <> "", "(" & dr("SedeProvincia").ToString() & ")", "") & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Spesa consumo:</b></td>")
            w.WriteLine("<td>" & dr("SpesaConsumo").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("<tr>")
            w.WriteLine("<td><b>Numero mesi fattuati:</b></td>")
            w.WriteLine("<td>" & dr("NumeroMesiFatturazione").ToString() & "</td>")
            w.WriteLine("</tr>")

            w.WriteLine("</table>")

        Next


        w.WriteLine("</tr>")
        w.WriteLine("</table>")
        w.WriteLine("</body>")
        w.WriteLine("</html>")
        w.Close()

        ' The path returned is the same one built for the writer, for the caller to open.
        Return Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp\riepuacqua.html"

    End Function

    ''' <summary>
    ''' Returns one row per distinct tax code, name and address, with NumeroAcqua counting the water
    ''' utilities; the other Numero columns are fixed at 0 and the cadastral columns are empty.
    ''' </summary>
    Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, ByVal indirizzo As String, ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal denomin As String, ByVal subAlt As String) As DataTable

        Dim dt As New DataTable
        Dim utenzeacqua As String = Sincronizzazione.MappaTabella("utenzeacqua", Sincronizzazione.BancaDati.UtenzeIdriche)

        Dim qry As String = " SELECT '' AS Sezione,'' AS Foglio,'' AS Numero,'' AS Denominatore,'' AS Subalterno," & utenzeacqua & ".CodiceFiscaleTitolare AS CFPIVA," & utenzeacqua & ".Denominazione, " & utenzeacqua & ".IndirizzoSede AS IndirizzoIncrocio, " & "       0 AS NumeroTarsu,0 AS NumeroGas,COUNT(*) AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo " & ",0 AS NumeroAnagrafe,0 AS NumeroCatasto " & " FROM  " & utenzeacqua & " WHERE 1=1 "

        ' Water records carry no cadastral data, so any cadastral filter adds AND 1=0 and the
        ' query returns no rows.
        If sez.Trim() <> "" Or fog.Trim() <> "" Or num.Trim() <> "" Or subAlt.Trim() <> "" Or denomin.Trim() <> "" Then
            qry = qry & " AND 1=0 "
        End If
        ' Tax code, name and address filters are substring LIKE matches; when all are empty, every
        ' utility is grouped.
        If CFPiva <> "" Then
            qry &= " AND " & utenzeacqua & ".CodiceFiscaleTitolare LIKE " & DB.fstr("%" & CFPiva & "%")
        End If
        If CognDenom <> "" Then
            qry &= " AND " & utenzeacqua & ".Denominazione LIKE " & DB.fstr("%" & CognDenom & "%")
        End If
        If indirizzo <> "" Then
            qry &= " AND " & utenzeacqua & ".IndirizzoSede LIKE " & DB.fstr("%" & indirizzo & "%")
        End If


        ' GROUP BY lists the three non-constant selected columns, which lets COUNT(*) total the
        ' utilities for each combination.
        qry = qry & " GROUP BY CodiceFiscaleTitolare,Denominazione,IndirizzoSede "
        DB.ExecQry(qry, dt)
        Return dt

    End Function

    ''' <summary>
    ''' Signature of NumeroRigaCambiato: numriga is the 1-based count of lines handled so far, and
    ''' path is the file being imported.
    ''' </summary>
    Delegate Sub NumeroRigaCambiatoDelegato(ByVal numriga As Integer, ByVal path As String)

End Class
