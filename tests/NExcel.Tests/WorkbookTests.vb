Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports Xunit

' The imports read the first sheet of the user's workbook: a header row of column names, then one
' record per row, looked up by name (findCell / getCell(column, row)).
Public Class WorkbookTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "NExcelTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    <Fact>
    Public Sub Xlsx_HeaderAndRecord_ReadByColumnName()
        Dim file As String = Path.Combine(_folder, "anagrafe.xlsx")
        WriteXlsx(file)

        Dim w As NExcel.Workbook = NExcel.Workbook.getWorkbook(file)
        Dim sheet As NExcel.Sheet = w.Sheets(0)

        Assert.Equal(2, sheet.Rows)
        Assert.Equal(4, sheet.Columns)
        Assert.Equal(2, sheet.findCell("DataNascita").Column)
        Assert.Null(sheet.findCell("Assente"))
        Assert.Equal("RSSMRA80A01H501U", sheet.getCell(0, 1).Contents)
        Assert.Equal(12.5, sheet.getCell(1, 1).Value)
        Assert.Equal(12.5.ToString(CultureInfo.CurrentCulture), sheet.getCell(1, 1).Contents)
        Assert.IsType(Of Date)(sheet.getCell(2, 1).Value)
        Assert.Equal(New Date(1980, 1, 1), sheet.getCell(2, 1).Value)
        ' A blank cell inside the sheet reads as empty text, both ways.
        Assert.Equal("", sheet.getCell(3, 1).Contents)
        Assert.Equal("", sheet.getCell(3, 1).Value)
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() sheet.getCell(0, 2))
    End Sub

    <Fact>
    Public Sub Xls_LabelsInCodePage1252AndNumbers()
        Dim file As String = Path.Combine(_folder, "ruolo.xls")
        WriteBiff2Xls(file)

        Dim sheet As NExcel.Sheet = NExcel.Workbook.getWorkbook(file).Sheets(0)

        Assert.Equal(2, sheet.Rows)
        Assert.Equal(2, sheet.Columns)
        Assert.Equal("Comune", sheet.getCell(0, 0).Contents)
        Assert.Equal("Forlì", sheet.getCell(0, 1).Contents)
        Assert.Equal(42.0, sheet.getCell(1, 1).Value)
        Assert.Equal("42", sheet.getCell(1, 1).Contents)
    End Sub

    ''' <summary>A one-sheet .xlsx: a header row, then a text, a number, a date (style 1, format 14) and a blank.</summary>
    Private Shared Sub WriteXlsx(file As String)
        Const main As String = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
        Const rels As String = "http://schemas.openxmlformats.org/package/2006/relationships"
        Const officeRels As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Dim parts As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types"">" &
                "<Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/>" &
                "<Default Extension=""xml"" ContentType=""application/xml""/>" &
                "<Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/>" &
                "<Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/>" &
                "<Override PartName=""/xl/styles.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.styles+xml""/></Types>"},
            {"_rels/.rels", "<Relationships xmlns=""" & rels & """><Relationship Id=""rId1"" Type=""" & officeRels & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<workbook xmlns=""" & main & """ xmlns:r=""" & officeRels & """><sheets><sheet name=""Foglio1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""" & rels & """>" &
                "<Relationship Id=""rId1"" Type=""" & officeRels & "/worksheet"" Target=""worksheets/sheet1.xml""/>" &
                "<Relationship Id=""rId2"" Type=""" & officeRels & "/styles"" Target=""styles.xml""/></Relationships>"},
            {"xl/styles.xml", "<styleSheet xmlns=""" & main & """><cellXfs count=""2""><xf numFmtId=""0""/><xf numFmtId=""14"" applyNumberFormat=""1""/></cellXfs></styleSheet>"},
            {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""" & main & """><sheetData>" &
                "<row r=""1""><c r=""A1"" t=""inlineStr""><is><t>CodiceFiscale</t></is></c><c r=""B1"" t=""inlineStr""><is><t>Importo</t></is></c>" &
                "<c r=""C1"" t=""inlineStr""><is><t>DataNascita</t></is></c><c r=""D1"" t=""inlineStr""><is><t>Note</t></is></c></row>" &
                "<row r=""2""><c r=""A2"" t=""inlineStr""><is><t>RSSMRA80A01H501U</t></is></c><c r=""B2""><v>12.5</v></c><c r=""C2"" s=""1""><v>29221</v></c></row>" &
                "</sheetData></worksheet>"}
        }
        Using zip As ZipArchive = ZipFile.Open(file, ZipArchiveMode.Create)
            For Each part In parts
                Using writer As New StreamWriter(zip.CreateEntry(part.Key).Open(), New UTF8Encoding(False))
                    writer.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & part.Value)
                End Using
            Next
        End Using
    End Sub

    ''' <summary>An Excel 2.x worksheet (.xls): labels in code page 1252 in column A, a number in B2.</summary>
    Private Shared Sub WriteBiff2Xls(file As String)
        Dim cp1252 As Encoding = Encoding.GetEncoding(1252)
        Using out As New BinaryWriter(System.IO.File.Create(file))
            Dim record = Sub(id As UShort, data As Byte())
                             out.Write(id)
                             out.Write(CUShort(data.Length))
                             out.Write(data)
                         End Sub
            Dim cellHead = Function(row As UShort, col As UShort) As Byte()
                               Return BitConverter.GetBytes(row).Concat(BitConverter.GetBytes(col)).Concat(New Byte() {0, 0, 0}).ToArray()
                           End Function
            Dim label = Function(row As UShort, col As UShort, text As String) As Byte()
                            Dim chars As Byte() = cp1252.GetBytes(text)
                            Return cellHead(row, col).Concat({CByte(chars.Length)}).Concat(chars).ToArray()
                        End Function
            record(&H9US, {2, 0, &H10, 0})                      ' BOF: worksheet
            record(&H42US, BitConverter.GetBytes(1252US))        ' CODEPAGE
            record(&H0US, {0, 0, 2, 0, 0, 0, 2, 0})              ' DIMENSIONS: rows 0-1, columns 0-1
            record(&H4US, label(0, 0, "Comune"))
            record(&H4US, label(0, 1, "Importo"))
            record(&H4US, label(1, 0, "Forlì"))
            record(&H3US, cellHead(1, 1).Concat(BitConverter.GetBytes(42.0)).ToArray())
            record(&HAUS, New Byte() {})                          ' EOF
        End Using
    End Sub
End Class
