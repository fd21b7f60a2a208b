' Stand-in for iTextSharp (iTextSharp.text): document, text and layout elements of the 4.x and 5.x APIs,
' each handing on to the same element of iTextSharp.LGPLv2.Core.
Namespace iTextSharp.text

    ''' <summary>Anything Document.Add takes.</summary>
    Public Interface IElement
    End Interface

    Public NotInheritable Class Element
        Private Sub New()
        End Sub
        Public Const ALIGN_LEFT As Integer = 0
        Public Const ALIGN_CENTER As Integer = 1
    End Class

    Public Class Rectangle
        Implements INative

        Private ReadOnly _width As Single
        Private ReadOnly _height As Single

        Public Sub New(width As Single, height As Single)
            _width = width
            _height = height
        End Sub

        Public ReadOnly Property Width As Single
            Get
                Return _width
            End Get
        End Property

        Public ReadOnly Property Height As Single
            Get
                Return _height
            End Get
        End Property

        ''' <summary>The same page turned by 90 degrees (A4 landscape from A4).</summary>
        Public Function Rotate() As Rectangle
            ' Only the width and height are swapped here, and the rectangle keeps no rotation,
            ' unlike iTextSharp, whose Rotate also adds 90 degrees to the rectangle's rotation;
            ' Native then builds the library's rectangle from the two sizes alone.
            Return New Rectangle(_height, _width)
        End Function

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return Lgpl.Create("Rectangle", _width, _height)
            End Get
        End Property
    End Class

    Public NotInheritable Class PageSize
        Private Sub New()
        End Sub
        Public Shared ReadOnly A4 As New Rectangle(595, 842)
    End Class

    ''' <summary>An RGB colour (5.x name).</summary>
    Public Class BaseColor
        Implements INative

        Private ReadOnly _native As Object

        Public Sub New(red As Integer, green As Integer, blue As Integer)
            _native = Lgpl.Create("BaseColor", red, green, blue)
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property
    End Class

    ''' <summary>An RGB colour made from a System.Drawing colour (4.x name).</summary>
    Public Class Color
        Inherits BaseColor

        Public Sub New(color As System.Drawing.Color)
            MyBase.New(color.R, color.G, color.B)
        End Sub
    End Class

    Public Class Font
        Implements INative

        Public Enum FontFamily
            COURIER = 0
            HELVETICA = 1
            TIMES_ROMAN = 2
        End Enum

        Public Const NORMAL As Integer = 0
        Public Const BOLD As Integer = 1

        Private ReadOnly _native As Object

        Public Sub New(family As FontFamily, size As Single, style As Integer)
            _native = Lgpl.Create("Font", CInt(family), size, style)
        End Sub

        Friend Sub New(native As Object)
            _native = native
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property
    End Class

    Public NotInheritable Class FontFactory
        Private Sub New()
        End Sub

        ''' <summary>One of the standard PDF fonts by name ("Helvetica", "Courier", ...), style 0 normal, 1 bold, 2 italic, 3 both.</summary>
        Public Shared Function GetFont(fontname As String, size As Single, style As Integer) As Font
            Return New Font(Lgpl.CallShared("FontFactory", "GetFont", fontname, size, style))
        End Function
    End Class

    Public Class Phrase
        Implements IElement, INative

        Private ReadOnly _native As Object

        Public Sub New(text As String, font As Font)
            Me.New(Lgpl.Create("Phrase", text, font.Native))
        End Sub

        Friend Sub New(native As Object)
            _native = native
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property
    End Class

    Public Class Paragraph
        Inherits Phrase

        Public Sub New(text As String, font As Font)
            MyBase.New(Lgpl.Create("Paragraph", text, font.Native))
        End Sub

        Public Property Alignment As Integer
            Get
                Return Native.Alignment
            End Get
            Set(value As Integer)
                Native.Alignment = value
            End Set
        End Property

        Public Property SpacingBefore As Single
            Get
                Return Native.SpacingBefore
            End Get
            Set(value As Single)
                Native.SpacingBefore = value
            End Set
        End Property

        Public Property SpacingAfter As Single
            Get
                Return Native.SpacingAfter
            End Get
            Set(value As Single)
                Native.SpacingAfter = value
            End Set
        End Property
    End Class

    ''' <summary>A cell of a Table (4.x API).</summary>
    Public Class Cell
        Implements INative

        Private ReadOnly _native As Object

        Public Sub New(content As Phrase)
            _native = Lgpl.Create("Cell", content.Native)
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

        Public Property VerticalAlignment As Integer
            Get
                Return _native.VerticalAlignment
            End Get
            Set(value As Integer)
                _native.VerticalAlignment = value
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

        Public Property Rowspan As Integer
            Get
                Return _native.Rowspan
            End Get
            Set(value As Integer)
                _native.Rowspan = value
            End Set
        End Property

        Public WriteOnly Property BackgroundColor As BaseColor
            Set(value As BaseColor)
                _native.BackgroundColor = Lgpl.NativeOf(value)
            End Set
        End Property

        Public WriteOnly Property BorderColorTop As BaseColor
            Set(value As BaseColor)
                _native.BorderColorTop = Lgpl.NativeOf(value)
            End Set
        End Property

        Public Property BorderWidth As Single
            Get
                Return _native.BorderWidth
            End Get
            Set(value As Single)
                _native.BorderWidth = value
            End Set
        End Property

        Public Property BorderWidthTop As Single
            Get
                Return _native.BorderWidthTop
            End Get
            Set(value As Single)
                _native.BorderWidthTop = value
            End Set
        End Property

        Public Property BorderWidthLeft As Single
            Get
                Return _native.BorderWidthLeft
            End Get
            Set(value As Single)
                _native.BorderWidthLeft = value
            End Set
        End Property

        Public Property BorderWidthRight As Single
            Get
                Return _native.BorderWidthRight
            End Get
            Set(value As Single)
                _native.BorderWidthRight = value
            End Set
        End Property

        Public Property BorderWidthBottom As Single
            Get
                Return _native.BorderWidthBottom
            End Get
            Set(value As Single)
                _native.BorderWidthBottom = value
            End Set
        End Property
    End Class

    ''' <summary>A table of Cells filled left to right, row by row (4.x API).</summary>
    Public Class Table
        Implements IElement, INative

        Private ReadOnly _native As Object

        Public Sub New(columns As Integer)
            _native = Lgpl.Create("Table", columns)
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property

        Public Sub AddCell(aCell As Cell)
            _native.AddCell(aCell.Native)
        End Sub

        ''' <summary>Relative column widths; as many as the table has columns.</summary>
        Public Sub SetWidths(widths As Integer())
            _native.SetWidths(widths)
        End Sub

        ''' <summary>Width of the table in percent of the space between the margins.</summary>
        Public Property WidthPercentage As Single
            Get
                Return _native.Width
            End Get
            Set(value As Single)
                _native.Width = value
            End Set
        End Property

        Public Property Cellpadding As Single
            Get
                Return _native.Cellpadding
            End Get
            Set(value As Single)
                _native.Cellpadding = value
            End Set
        End Property

        Public Property Cellspacing As Single
            Get
                Return _native.Cellspacing
            End Get
            Set(value As Single)
                _native.Cellspacing = value
            End Set
        End Property

        Public Property BorderWidth As Single
            Get
                Return _native.BorderWidth
            End Get
            Set(value As Single)
                _native.BorderWidth = value
            End Set
        End Property
    End Class

    Public Class Image
        Implements IElement, INative

        Private ReadOnly _native As Object

        Private Sub New(native As Object)
            _native = native
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property

        ''' <summary>The picture (JPEG, PNG, GIF, ...) in the file filename.</summary>
        Public Shared Function GetInstance(filename As String) As Image
            Return New Image(Lgpl.CallShared("Image", "GetInstance", filename))
        End Function

        Public Sub SetAbsolutePosition(absoluteX As Single, absoluteY As Single)
            _native.SetAbsolutePosition(absoluteX, absoluteY)
        End Sub

        Public Sub ScaleAbsolute(newWidth As Single, newHeight As Single)
            _native.ScaleAbsolute(newWidth, newHeight)
        End Sub

        ''' <summary>Scales the picture to the size of rectangle (e.g. a whole page).</summary>
        Public Sub ScaleAbsolute(rectangle As Rectangle)
            ScaleAbsolute(rectangle.Width, rectangle.Height)
        End Sub
    End Class

    Public Class Document
        Implements INative

        Private ReadOnly _native As Object

        Public Sub New()
            _native = Lgpl.Create("Document")
        End Sub

        Public Sub New(pageSize As Rectangle, marginLeft As Single, marginRight As Single, marginTop As Single, marginBottom As Single)
            _native = Lgpl.Create("Document", pageSize.Native, marginLeft, marginRight, marginTop, marginBottom)
        End Sub

        Friend ReadOnly Property Native As Object Implements INative.Native
            Get
                Return _native
            End Get
        End Property

        Public Sub Open()
            _native.Open()
        End Sub

        ''' <summary>Ends the document: the writer finishes the PDF and closes its stream.</summary>
        Public Sub Close()
            _native.Close()
        End Sub

        Public Function Add(element As IElement) As Boolean
            Return _native.Add(Lgpl.NativeOf(element))
        End Function

        Public Function NewPage() As Boolean
            Return _native.NewPage()
        End Function

        Public Function SetMargins(marginLeft As Single, marginRight As Single, marginTop As Single, marginBottom As Single) As Boolean
            Return _native.SetMargins(marginLeft, marginRight, marginTop, marginBottom)
        End Function

        Public Function SetPageSize(pageSize As Rectangle) As Boolean
            Return _native.SetPageSize(pageSize.Native)
        End Function
    End Class

End Namespace
