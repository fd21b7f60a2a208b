' Builds small .xlsx workbooks with ClosedXML, imports them through ExcelXlsxETL into the Utenza
' model, and records each RecordReadyMethod call as (current, max, record, exception). The first
' test shows that columns are matched to NameField properties by header text, ignoring case and a
' trailing space. It also shows that unknown columns are skipped and that a blank row is neither
' reported nor counted in max. The second test shows that each row failing validation is reported
' with a ValidationException naming the field and a Nothing record, while later rows still import.
Imports ClosedXML.Excel
Imports SmartETL.Attributes
Imports SmartETL.ETLProvider
Imports SmartETL.Exceptions
Imports Xunit

Public Class ExcelETLTests

    ' Shaped like 004_GALLAREX UtenzaAcqua: columns matched by header name.
    Public Class Utenza
        <NameField()> <Validate(4, True, ValidateAttribute.ValidationType.Integer)> Public Property AnnoRiferimento As Integer?
        ''' <summary>
        ''' The second test shows how these arguments behave: a 17-character value is rejected
        ''' against 16, and True rejects an empty cell.
        ''' </summary>
        <NameField()> <Validate(16, True, ValidateAttribute.ValidationType.Alphanumeric)> Public Property CodiceFiscaleTitolare As String
        <NameField()> <Validate(10, False, ValidateAttribute.ValidationType.Date)> Public Property DataNascita As Date?
        <NameField()> <Validate(10, False, ValidateAttribute.ValidationType.Real)> Public Property SpesaConsumo As Double?
        <NameField()> Public Property CapSede As String
        ''' <summary>
        ''' Without NameField this property is never mapped.
        ''' </summary>
        Public Property NonLetto As String
    End Class

    Private Shared Function Importa(righe As Object()()) As List(Of Tuple(Of Integer, Integer, Object, Exception))
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        Using wb As New XLWorkbook()
            Dim ws = wb.Worksheets.Add("Dati")
            For r = 0 To righe.Length - 1
                For c = 0 To righe(r).Length - 1
                    ' Nothing entries leave the cell unset, so it stays truly empty. ClosedXML
                    ' cells are 1-based, hence the +1 on both indexes.
                    If righe(r)(c) IsNot Nothing Then ws.Cell(r + 1, c + 1).SetValue(righe(r)(c))
                Next
            Next
            wb.SaveAs(file)
        End Using
        Dim calls As New List(Of Tuple(Of Integer, Integer, Object, Exception))
        Dim etl As ISingleModelProviderETL = New ExcelXlsxETL()
        etl.Model = GetType(Utenza)
        ' The record is boxed with CObj so the tuple list stays independent of the model type.
        etl.RecordReadyMethod = Sub(curr As Integer, max As Integer, rec As Utenza, ex As Exception) calls.Add(Tuple.Create(curr, max, CObj(rec), ex))
        Try
            etl.Import(file)
        Finally
            ' The temporary workbook is deleted even when Import throws.
            IO.File.Delete(file)
        End Try
        Return calls
    End Function

    <Fact>
    Public Sub LeggeColonnePerNomeIntestazione()
        ' The last row holds text values: "3,75" and "02/02/1970" must come back as 3.75 and 2
        ' February 1970, so the decimal comma and the day-first date are accepted. The all-Nothing
        ' row is the blank one.
        Dim calls = Importa({
            New Object() {"CapSede", "codicefiscaletitolare ", "Altro", "SpesaConsumo", "DataNascita", "AnnoRiferimento"},
            New Object() {"00184", "RSSMRA80A01H501U", "x", 12.5, New Date(1980, 1, 1), 2019},
            New Object() {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing},
            New Object() {Nothing, "VRDLGU70B02F205X", Nothing, "3,75", "02/02/1970", "2020"}})

        Assert.Equal(2, calls.Count)
        Assert.True(calls.All(Function(c) c.Item2 = 2 AndAlso c.Item4 Is Nothing))
        Dim u1 = CType(calls(0).Item3, Utenza)
        Assert.Equal(2019, u1.AnnoRiferimento)
        Assert.Equal("RSSMRA80A01H501U", u1.CodiceFiscaleTitolare)
        Assert.Equal(New Date(1980, 1, 1), u1.DataNascita.Value)
        Assert.Equal(12.5, u1.SpesaConsumo.Value)
        Assert.Equal("00184", u1.CapSede)
        Dim u2 = CType(calls(1).Item3, Utenza)
        Assert.Equal(2020, u2.AnnoRiferimento)
        Assert.Equal(New Date(1970, 2, 2), u2.DataNascita.Value)
        Assert.Equal(3.75, u2.SpesaConsumo.Value)
        ' CapSede is Nothing because its cell was never set.
        Assert.Null(u2.CapSede)
    End Sub

    <Fact>
    Public Sub ValidazioneFallitaSegnalataPerRiga()
        ' Each of the first three data rows breaks one rule: "20X9" is not an integer, the code is
        ' missing while required, and the code is 17 characters against 16.
        Dim calls = Importa({
            New Object() {"AnnoRiferimento", "CodiceFiscaleTitolare", "CapSede"},
            New Object() {"20X9", "RSSMRA80A01H501U", "1"},
            New Object() {2019, Nothing, "2"},
            New Object() {2019, "RSSMRA80A01H501U0", "3"},
            New Object() {2019, "RSSMRA80A01H501U", "4"}})

        Assert.Equal(4, calls.Count)
        ' Assert.IsType returns the typed exception, so FieldName can be read from each one.
        Dim errori = calls.Take(3).Select(Function(c) Assert.IsType(Of ValidationException)(c.Item4)).ToList()
        Assert.Equal({"AnnoRiferimento", "CodiceFiscaleTitolare", "CodiceFiscaleTitolare"}, errori.Select(Function(e) e.FieldName))
        Assert.True(calls.Take(3).All(Function(c) c.Item3 Is Nothing))
        Assert.Null(calls(3).Item4)
        Assert.Equal("4", CType(calls(3).Item3, Utenza).CapSede)
    End Sub

End Class
