' Stand-in for iTextSharp (iTextSharp.text.pdf): the writer, direct content, fonts and the 5.x PdfPTable,
' handing on to iTextSharp.LGPLv2.Core.
Imports System.IO
Imports iTextSharp.text

Namespace iTextSharp.text.pdf

    Public Class PdfWriter
        Private ReadOnly _native As Object

        Private Sub New(native As Object)
            _native = native
        End Sub

        ''' <summary>Writes what is added to document, from Open to Close, as a PDF into os.</summary>
        Public Shared Function GetInstance(document As Document, os As Stream) As PdfWriter
            Return New PdfWriter(Lgpl.CallShared("pdf.PdfWriter", "GetInstance", Lgpl.NativeOf(document), os))
        End Function

        ''' <summary>Drawing on the current page above the flowing content.</summary>
        Public ReadOnly Property DirectContent As PdfContentByte
            Get
                Return New PdfContentByte(_native.DirectContent)
            End Get
        End Property
    End Class

    Public Class BaseFont
        Friend ReadOnly Native As Object

        Private Sub New(native As Object)
            Me.Native = native
        End Sub

        ''' <summary>A font by name (a standard PDF font such as "Courier") in the given encoding ("Cp1252").</summary>
        Public Shared Function CreateFont(name As String, encoding As String, embedded As Boolean) As BaseFont
            Return New BaseFont(Lgpl.CallShared("pdf.BaseFont", "CreateFont", name, encoding, embedded))
        End Function
    End Class

    Public Class PdfContentByte
        Private ReadOnly _native As Object

        Friend Sub New(native As Object)
            _native = native
        End Sub

        Public Sub BeginText()
            _native.BeginText()
        End Sub

        Public Sub EndText()
            _native.EndText()
        End Sub

        Public Sub SetFontAndSize(bf As BaseFont, size As Single)
            _native.SetFontAndSize(bf.Native, size)
        End Sub

        ''' <summary>Moves the text position to (x, y), in points from the page's lower left corner.</summary>
        Public Sub SetTextMatrix(x As Single, y As Single)
            _native.SetTextMatrix(x, y)
        End Sub

        Public Sub SetCharacterSpacing(charSpace As Single)
            _native.SetCharacterSpacing(charSpace)
        End Sub

        Public Sub ShowText(text As String)
            _native.ShowText(text)
        End Sub
    End Class

    ''' <summary>A cell of a PdfPTable (5.x API).</summary>
    Public Class PdfPCell
        Implements INative

        Private ReadOnly _native As Object

        Public Sub New(phrase As Phrase)
            _native = Lgpl.Create("pdf.PdfPCell", Lgpl.NativeOf(phrase))
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property

        Public Property HorizontalAlignment As Integer
            Get
                Return _native.HorizontalAlignment
            End Get
            Set(value As Integer)
                _native.HorizontalAlignment = value
            End Set
        End Property

        Public Property Colspan As Integer
            Get
                Return _native.Colspan
            End Get
            Set(value As Integer)
                _native.Colspan = value
            End Set
        End Property

        Public WriteOnly Property BackgroundColor As BaseColor
            Set(value As BaseColor)
                _native.BackgroundColor = Lgpl.NativeOf(value)
            End Set
        End Property
    End Class

    ''' <summary>A table of PdfPCells filled left to right, row by row (5.x API).</summary>
    Public Class PdfPTable
        Implements IElement, INative

        Private ReadOnly _native As Object

        Public Sub New(numColumns As Integer)
            _native = Lgpl.Create("pdf.PdfPTable", numColumns)
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property

        Public Sub AddCell(cell As PdfPCell)
            _native.AddCell(cell.Native)
        End Sub

        ''' <summary>Relative column widths; as many as the table has columns.</summary>
        Public Sub SetWidths(relativeWidths As Integer())
            _native.SetWidths(relativeWidths)
        End Sub

        Public Property WidthPercentage As Single
            Get
                Return _native.WidthPercentage
            End Get
            Set(value As Single)
                _native.WidthPercentage = value
            End Set
        End Property
    End Class

End Namespace
