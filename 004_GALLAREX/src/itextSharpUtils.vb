' Builds a PdfPCell holding the text as a Phrase in the requested font, size and style, with the
' horizontal alignment applied.
Imports iTextSharp

Public Class itextSharpUtils

    Public Shared Function NewPdfCell(ByVal text As String, Optional ByVal size As Integer = 8, _
            Optional ByVal fontFamily As Integer = iTextSharp.text.Font.FontFamily.HELVETICA, _
            Optional ByVal fontStyle As Integer = iTextSharp.text.Font.NORMAL, _
            Optional ByVal hAlign As Integer = iTextSharp.text.Element.ALIGN_LEFT, _
            Optional ByVal bgColor As iTextSharp.text.BaseColor = Nothing, _
            Optional ByVal colspan As Integer = -1) As iTextSharp.text.pdf.PdfPCell

        ' fontFamily arrives as an Integer and is cast back to the FontFamily enum for the Font
        ' constructor.
        Dim pdfCell As New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(text, New iTextSharp.text.Font(CType(fontFamily, iTextSharp.text.Font.FontFamily), size, fontStyle)))
        pdfCell.HorizontalAlignment = hAlign
        ' A colour of Nothing and a colspan of -1 both mean the cell keeps its own defaults.
        If bgColor IsNot Nothing Then pdfCell.BackgroundColor = bgColor
        If colspan <> -1 Then pdfCell.Colspan = colspan
        Return pdfCell
    End Function
End Class
