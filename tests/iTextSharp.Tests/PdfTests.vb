Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Xunit

' PDFs written with the calls the parts make: the request summary of GALLAREX (5.x API), the roll
' comparison report of LeggiRuolo (4.x API) and the ENC form print of EncModel (text over a page image).
Public Class PdfTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "iTextSharpTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    <Fact>
    Public Sub RequestSummary_TitleAndTableCellsWritten()
        Dim filePDF As String = Path.Combine(_folder, "riepilogo.pdf")
        Dim doc As New iTextSharp.text.Document()
        iTextSharp.text.pdf.PdfWriter.GetInstance(doc, New IO.FileStream(filePDF, IO.FileMode.CreateNew))
        doc.SetMargins(10, 10, 12, 12)
        doc.Open()
        Dim p As New iTextSharp.text.Paragraph("RIEPILOGO DOMANDA", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 8, iTextSharp.text.Font.BOLD))
        p.Alignment = iTextSharp.text.Element.ALIGN_CENTER
        p.SpacingBefore = 12
        p.SpacingAfter = 8
        doc.Add(p)
        Dim tbl As New iTextSharp.text.pdf.PdfPTable(3)
        tbl.WidthPercentage = 100
        tbl.SetWidths(New Integer() {20, 40, 40})
        tbl.AddCell(NewPdfCell("Anno", 5, 1, 1))
        tbl.AddCell(NewPdfCell("Cognome", 5, 1, 1, bgColor:=New BaseColor(220, 220, 220), colspan:=2))
        tbl.AddCell(NewPdfCell("2024", 7, 1, 0))
        tbl.AddCell(NewPdfCell("Rossi", 7, 1, 0, hAlign:=Element.ALIGN_CENTER, colspan:=2))
        doc.Add(tbl)
        doc.Close()

        Dim text As String = PdfText(filePDF)
        Assert.StartsWith("%PDF-", text)
        Assert.Contains("(RIEPILOGO DOMANDA)", text)
        Assert.Contains("(Anno)", text)
        Assert.Contains("(Rossi)", text)
    End Sub

    <Fact>
    Public Sub RollComparison_LandscapeTableWritten()
        Dim nomeFile As String = Path.Combine(_folder, "confronto.pdf")
        Dim myDocument As New Document()
        myDocument.SetMargins(10, 10, 10, 10)
        myDocument.SetPageSize(PageSize.A4.Rotate)
        PdfWriter.GetInstance(myDocument, New FileStream(nomeFile, FileMode.Create))
        myDocument.Open()
        Dim grigio As New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        Dim tabella As New Table(2)
        tabella.WidthPercentage = 100
        tabella.Cellspacing = 0
        tabella.Cellpadding = 2
        tabella.BorderWidth = 0.5
        tabella.SetWidths(New Integer() {30, 70})
        Dim intestazione As New Cell(New Phrase("DENOMINAZIONE", FontFactory.GetFont("Helvetica", 7, 1)))
        intestazione.BackgroundColor = grigio
        intestazione.Colspan = 2
        intestazione.VerticalAlignment = 4
        intestazione.BorderWidthBottom = 1
        intestazione.BorderColorTop = New iTextSharp.text.Color(System.Drawing.Color.Red)
        tabella.AddCell(intestazione)
        tabella.AddCell(New Cell(New Phrase("VRDGPP", FontFactory.GetFont("Helvetica", 7, 0))))
        tabella.AddCell(New Cell(New Phrase("Verdi Giuseppe", FontFactory.GetFont("Helvetica", 7, 2))))
        myDocument.Add(tabella)
        myDocument.Close()

        Dim text As String = PdfText(nomeFile)
        Assert.Matches("/MediaBox\s*\[\s*0\s+0\s+842\s+595\s*\]", text)
        Assert.Contains("(DENOMINAZIONE)", text)
        Assert.Contains("(Verdi Giuseppe)", text)
    End Sub

    <Fact>
    Public Sub FormPrint_TextOverPageImage()
        Dim background As String = Path.Combine(_folder, "1.jpg")
        Using bmp As New System.Drawing.Bitmap(20, 30)
            bmp.Save(background, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim buffer As New MemoryStream()
        Dim doc As New Document(PageSize.A4, 0F, 0F, 0F, 0F)
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, buffer)
        doc.Open()
        Dim cb As PdfContentByte = writer.DirectContent
        doc.NewPage()
        Dim img As Image = Image.GetInstance(background)
        img.SetAbsolutePosition(0, 0)
        img.ScaleAbsolute(PageSize.A4)
        doc.Add(img)
        cb.BeginText()
        cb.SetFontAndSize(BaseFont.CreateFont("Courier", "Cp1252", False), 10.0F)
        cb.SetTextMatrix(100.0F, 700.0F)
        cb.SetCharacterSpacing(1.5F)
        cb.ShowText("BNCLRA75")
        cb.EndText()
        doc.Close()

        Dim encPdf As String = Path.Combine(_folder, "enc.pdf")
        File.WriteAllBytes(encPdf, buffer.ToArray())
        Dim text As String = PdfText(encPdf)
        Assert.Contains("/Subtype/Image", text.Replace(" ", ""))
        Assert.Contains("/Courier", text)
        Assert.Contains("(BNCLRA75)", text)
    End Sub

    ''' <summary>GALLAREX's itextSharpUtils.NewPdfCell, as the request summary calls it.</summary>
    Private Shared Function NewPdfCell(ByVal text As String, Optional ByVal size As Integer = 8,
            Optional ByVal fontFamily As Integer = iTextSharp.text.Font.FontFamily.HELVETICA,
            Optional ByVal fontStyle As Integer = iTextSharp.text.Font.NORMAL,
            Optional ByVal hAlign As Integer = iTextSharp.text.Element.ALIGN_LEFT,
            Optional ByVal bgColor As iTextSharp.text.BaseColor = Nothing,
            Optional ByVal colspan As Integer = -1) As iTextSharp.text.pdf.PdfPCell
        Dim pdfCell As New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(text, New iTextSharp.text.Font(CType(fontFamily, iTextSharp.text.Font.FontFamily), size, fontStyle)))
        pdfCell.HorizontalAlignment = hAlign
        If bgColor IsNot Nothing Then pdfCell.BackgroundColor = bgColor
        If colspan <> -1 Then pdfCell.Colspan = colspan
        Return pdfCell
    End Function

    ''' <summary>The file as Latin-1 text with every FlateDecode stream inflated after it.</summary>
    Private Shared Function PdfText(file As String) As String
        Dim bytes As Byte() = IO.File.ReadAllBytes(file)
        Dim latin1 As Encoding = Encoding.GetEncoding(28591)
        Dim raw As String = latin1.GetString(bytes)
        Dim result As New StringBuilder(raw)
        Dim at As Integer = raw.IndexOf("stream", StringComparison.Ordinal)
        While at >= 0
            Dim start As Integer = at + "stream".Length
            If raw(start) = vbCr Then start += 1
            If raw(start) = vbLf Then start += 1
            Dim finish As Integer = raw.IndexOf("endstream", start, StringComparison.Ordinal)
            If finish < 0 Then Exit While
            Dim dictionary As Integer = raw.LastIndexOf(" obj", at, StringComparison.Ordinal)
            If raw.Substring(dictionary, at - dictionary).Contains("/FlateDecode") Then
                Using inflater As New DeflateStream(New MemoryStream(bytes, start + 2, finish - start - 2), CompressionMode.Decompress)
                    Using reader As New StreamReader(inflater, latin1)
                        result.Append(reader.ReadToEnd())
                    End Using
                End Using
            End If
            at = raw.IndexOf("stream", finish + "endstream".Length, StringComparison.Ordinal)
        End While
        Return result.ToString()
    End Function
End Class
