' Imports fixed-width text lines through TextETL, where each model's RecordType attribute selects
' the lines it reads by their leading character. Importa writes the lines to a temporary file and
' records every RecordReadyMethod call as (line number, total lines, records built, exception).
' The tests cover header and trailer records, a line no model takes, and a line carrying three
' inline records. They also cover a conversion failure that is reported while the next line still
' imports, and an exception thrown by the callback, which ends Import.
Imports SmartETL.Attributes
Imports SmartETL.ETLProvider
Imports SmartETL.Exceptions
Imports SmartETL.Formatters
Imports Xunit

Public Class TextETLTests

    ' Header and trailer records of an ENC file (layout of 003_EncModel Testa and Coda).
    <FixedLengthRecord()>
    <RecordType(0, 1, "0", 1898)>
    Public Class Testa
        ''' <summary>
        ''' Without FieldFixedLength this property is never read, so it stays Nothing.
        ''' </summary>
        Public Property IDTesta As Integer?
        <FieldFixedLength(0, 1, True)> Public Property TipoRecord As String
        <FieldFixedLength(15, 5, True)> Public Property CodiceFornitura As String
        ''' <summary>
        ''' "0001" read here becomes 1L, so leading zeros are accepted in numeric fields.
        ''' </summary>
        <FieldFixedLength(521, 4, True)> Public Property ProgressivoInvioTelematico As Long?
        <FieldFixedLength(525, 4, True)> Public Property NumeroTotaleInviiTelematici As Long?
        <FieldFixedLength(1697, 200, True)> Public Property SpazioRiservatoServizioTelematico As String
    End Class

    <FixedLengthRecord()>
    <RecordType(0, 1, "9", 1898)>
    Public Class Coda
        ' no parameterless constructor: the reader uses the one with optional parameters
        Public Sub New(Optional tag As String = Nothing)
        End Sub
        <FieldFixedLength(0, 1)> Public Property TipoRecord As String
        <FieldFixedLength(1, 9)> Public Property NumeroRecordB As Long?
        ''' <summary>
        ''' As a String, this field keeps its leading zeros ("000000004").
        ''' </summary>
        <FieldFixedLength(19, 9)> Public Property NumeroRecordD As String
        ''' <summary>
        ''' A field of nine spaces gives Nothing for this Long?.
        ''' </summary>
        <FieldFixedLength(28, 9)> Public Property NumeroRecordE As Long?
    End Class

    ' Three properties per line at offsets 0, 100 and 200 (like QuadroA); the rest read once.
    <FixedLengthRecord()>
    <MultipleInlineRecord(New Integer() {0, 100, 200})>
    <RecordType(0, 1, "C", 400)>
    Public Class Immobile
        ''' <summary>
        ''' This field is read once at offset 1 and shared by all three records. NumeroOrdine and
        ''' DataInizio are read at their offsets plus 0, 100 and 200, that is at 20/120/220 and
        ''' 24/124/224.
        ''' </summary>
        <FieldFixedLength(1, 16, False)> Public Property CodiceFiscale As String
        <FieldFixedLength(20, 4, True)> Public Property NumeroOrdine As Long?
        ''' <summary>
        ''' With this formatter, "31/12/2015" becomes 31 December 2015, while blanks and
        ''' "00/00/0000" become Nothing.
        ''' </summary>
        <FieldFixedLength(24, 10, GetType(DateDD_MM_YYYYFormatter), True)> Public Property DataInizio As Date?
    End Class

    ''' <summary>
    ''' Builds a line of len spaces and, for each (offset, text) pair in campi, overwrites the
    ''' characters at that offset. For example, Riga(10, 0, "9", 1, "12") gives "912" followed by
    ''' seven spaces. Each offset plus its text length must fit within len, or StringBuilder.Remove
    ''' throws.
    ''' </summary>
    Private Shared Function Riga(len As Integer, ParamArray campi() As Object) As String
        Dim sb As New Text.StringBuilder(New String(" "c, len))
        For i = 0 To campi.Length - 1 Step 2
            Dim s = CStr(campi(i + 1))
            ' Remove followed by Insert of the same length keeps the line at exactly len
            ' characters.
            sb.Remove(CInt(campi(i)), s.Length).Insert(CInt(campi(i)), s)
        Next
        Return sb.ToString()
    End Function

    Private Shared Function Importa(etl As TextETL, ParamArray righe() As String) As List(Of Tuple(Of Integer, Integer, List(Of Object), Exception))
        ' GetTempFileName creates an empty file, and WriteAllLines then overwrites it.
        Dim file = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(file, righe)
        Dim calls As New List(Of Tuple(Of Integer, Integer, List(Of Object), Exception))
        etl.RecordReadyMethod = Sub(curr, num, rec, ex) calls.Add(Tuple.Create(curr, num, rec, ex))
        Try
            etl.Import(file)
        Finally
            IO.File.Delete(file)
        End Try
        Return calls
    End Function

    <Fact>
    Public Sub ImportaTestaECodaDaFileAdAmpiezzaFissa()
        Dim etl As New TextETL()
        etl.AddModel(GetType(Testa))
        etl.AddModel(GetType(Coda))

        ' Each line is 1898 characters wide, the length given in both RecordType attributes.
        Dim calls = Importa(etl,
            Riga(1898, 0, "0", 15, "ENC00", 521, "0001", 525, "0003", 1697, "RISERVATO"),
            Riga(1898, 0, "B", 1, "CCCCCC"),
            Riga(1898, 0, "9", 1, "000000012", 19, "000000004", 28, "         "))

        ' Line numbers start at 1, and every call reports the total of 3 lines.
        Assert.Equal({1, 2, 3}, calls.Select(Function(c) c.Item1))
        Assert.True(calls.All(Function(c) c.Item2 = 3 AndAlso c.Item4 Is Nothing))
        Dim t = Assert.IsType(Of Testa)(Assert.Single(calls(0).Item3))
        Assert.Equal("0", t.TipoRecord)
        Assert.Equal("ENC00", t.CodiceFornitura)
        Assert.Equal(1L, t.ProgressivoInvioTelematico)
        Assert.Equal(3L, t.NumeroTotaleInviiTelematici)
        Assert.Equal("RISERVATO", t.SpazioRiservatoServizioTelematico)
        Assert.Null(t.IDTesta)
        Assert.Empty(calls(1).Item3)   ' no model takes a "B" line
        Dim c9 = Assert.IsType(Of Coda)(Assert.Single(calls(2).Item3))
        Assert.Equal(12L, c9.NumeroRecordB)
        Assert.Equal("000000004", c9.NumeroRecordD)
        Assert.Null(c9.NumeroRecordE)
    End Sub

    <Fact>
    Public Sub RigaConPiuRecordInLinea()
        Dim etl As New TextETL()
        etl.AddModel(GetType(Immobile))

        Dim calls = Importa(etl, Riga(400, 0, "C", 1, "RSSMRA80A01H501U", 20, "0001", 24, "31/12/2015", 120, "0002", 124, "          ", 220, "0000", 224, "00/00/0000"))

        Dim imm = calls.Single().Item3.Cast(Of Immobile)().ToList()
        ' "0000" gives 0 rather than Nothing, whereas the blank and all-zero dates give Nothing.
        Assert.Equal({1L, 2L, 0L}, imm.Select(Function(i) i.NumeroOrdine.Value))
        Assert.True(imm.All(Function(i) i.CodiceFiscale = "RSSMRA80A01H501U"))
        Assert.Equal({New Date(2015, 12, 31), Nothing, Nothing}, imm.Select(Function(i) i.DataInizio))
    End Sub

    <Fact>
    Public Sub CampoNonConvertibileSegnalatoEImportProsegue()
        Dim etl As New TextETL()
        etl.AddModel(GetType(Coda))

        ' "00000001X" cannot become a Long: that line reports a FieldConversionException and no
        ' records, and the next line still yields 7.
        Dim calls = Importa(etl, Riga(40, 0, "9", 1, "00000001X"), Riga(40, 0, "9", 1, "000000007"))

        Dim err = Assert.IsType(Of FieldConversionException)(calls(0).Item4)
        Assert.Equal("NumeroRecordB", err.FieldName)
        Assert.Empty(calls(0).Item3)
        Assert.Equal(7L, CType(calls(1).Item3.Single(), Coda).NumeroRecordB)
    End Sub

    <Fact>
    Public Sub EccezioneNelCallbackFermaImport()
        Dim etl As New TextETL()
        etl.AddModel(GetType(Coda))
        Dim file = IO.Path.GetTempFileName()
        ' The lines are only "9", far shorter than the record width, yet each still reaches the
        ' callback.
        IO.File.WriteAllLines(file, {"9", "9", "9"})
        Dim righe = 0
        etl.RecordReadyMethod = Sub(curr, num, rec, ex)
                                    righe += 1
                                    If curr = 2 Then Throw New Exception("Import annullato")
                                End Sub
        Try
            ' The callback's own exception comes out of Import with its message intact. A count of
            ' 2 shows that the third line was never delivered.
            Assert.Equal("Import annullato", Assert.Throws(Of Exception)(Sub() etl.Import(file)).Message)
            Assert.Equal(2, righe)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
