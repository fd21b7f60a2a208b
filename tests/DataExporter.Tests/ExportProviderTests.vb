' Tests the CSV and Excel export providers on records whose columns are declared with
' ExportDefinition. The first argument of the attribute orders the columns and the second gives
' the header. Columns inherited from RecordBase have negative orders, so they come first. The CSV
' output shows that a header line is written the first time each record type is met and is not
' repeated later.
Imports ClosedXML.Excel
Imports DataExporter.Engine
Imports Xunit

Public Class ExportProviderTests

    ' Shaped like 004_GALLAREX ReportRecord and its records: leading columns with negative orders.
    Public MustInherit Class RecordBase
        ''' <summary>
        ''' The order values -3, -2 and -1 keep these three columns ahead of every column declared
        ''' in a derived class.
        ''' </summary>
        <ExportDefinition(-3, "Prog.", True, True)> Property ProgressivoVerifica As String
        <ExportDefinition(-2, "T", False, False)> Property CampoTestataDati As String = "D"
        <ExportDefinition(-1, "Tipo record", False, True)> Public Overridable Property TipoRecord As String
    End Class

    Public Class RecordA : Inherits RecordBase
        ''' <summary>
        ''' Cognome's order 10 puts it before Nome's 20, whatever order the properties are declared
        ''' in.
        ''' </summary>
        <ExportDefinition(20, "Nome", False, False)> Public Property Nome As String
        <ExportDefinition(10, "Cognome", False, False)> Public Property Cognome As String
        ''' <summary>
        ''' This property has no ExportDefinition, so it never appears in the output.
        ''' </summary>
        Public Property NonEsportato As String = "x"
        ''' <summary>
        ''' The override keeps the attribute declared in the base class ("Tipo record" is still
        ''' exported) but changes the default value to "A".
        ''' </summary>
        Public Overrides Property TipoRecord As String = "A"
    End Class

    Public Class RecordU : Inherits RecordBase
        ''' <summary>
        ''' A Nothing value is written as an empty field, which gives the row "1;D;U;".
        ''' </summary>
        <ExportDefinition(5, "Importo")> Public Property Importo As Long?
    End Class

    <Fact>
    Public Sub CsvConColonneOrdinateEIntestazioni()
        Dim file = IO.Path.GetTempFileName()
        ' The variable is typed as the base ExportProvider, so the single-record, list and generic
        ' WriteRecord overloads are all reached through it.
        Dim sw As ExportProvider = New CsvExportProvider(file)
        sw.WriteRecord(New RecordA With {.ProgressivoVerifica = "1", .Cognome = "ROSSI", .Nome = "MARIO; ""JR"""})
        sw.WriteRecord(New List(Of RecordU) From {New RecordU With {.ProgressivoVerifica = "1", .TipoRecord = "U", .Importo = 120}, New RecordU With {.ProgressivoVerifica = "1", .TipoRecord = "U"}})
        sw.WriteRecord(Of RecordA)(New List(Of RecordA) From {New RecordA With {.ProgressivoVerifica = "2", .Cognome = "BIANCHI"}})
        sw.Close()

        Dim righe = IO.File.ReadAllLines(file, Text.Encoding.UTF8)
        IO.File.Delete(file)
        ' The field containing ';' and quotes is wrapped in quotes, and its inner quotes are
        ' doubled. The second RecordA write adds no new header line.
        Assert.Equal({
            "Prog.;T;Tipo record;Cognome;Nome",
            "1;D;A;ROSSI;""MARIO; """"JR""""""",
            "Prog.;T;Tipo record;Importo",
            "1;D;U;120",
            "1;D;U;",
            "2;D;A;BIANCHI;"}, righe)
    End Sub

    <Fact>
    Public Sub ExcelScriveCelleDiTesto()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        Dim xls As New ExcelExportProvider(file)
        ' "007" keeps its leading zeros only if the cell is written as text, which the DataType
        ' check below confirms.
        xls.WriteRecord(New RecordA With {.ProgressivoVerifica = "007", .Cognome = "ROSSI"})
        xls.Close()

        Using wb As New XLWorkbook(file)
            Dim ws = wb.Worksheet(1)
            Assert.Equal({"Prog.", "T", "Tipo record", "Cognome", "Nome"}, ws.Row(1).Cells(1, 5).Select(Function(c) c.GetString()))
            Assert.Equal({"007", "D", "A", "ROSSI", ""}, ws.Row(2).Cells(1, 5).Select(Function(c) c.GetString()))
            Assert.Equal(XLDataType.Text, ws.Cell(2, 1).DataType)
        End Using
        IO.File.Delete(file)
    End Sub

End Class
