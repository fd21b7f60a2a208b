' Stand-in for the Crystal Reports runtime (CrystalDecisions.CrystalReports.Engine). No layout is
' rendered: a report keeps its data source and parameter values, which the viewer shows, Export writes
' to a PDF and PrintToPrinter prints, as a list of parameters followed by the data tables.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class Section
        Private ReadOnly _name As String

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
    End Class

    ''' <summary>The report's sections by position. With no layout loaded, any position gives a plain section.</summary>
    Public Class Sections
        Private ReadOnly _sections As New Dictionary(Of Integer, Section)

        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                If index < 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                If Not _sections.ContainsKey(index) Then _sections(index) = New Section("Section" & (index + 1).ToString())
                Return _sections(index)
            End Get
        End Property
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections()
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Private ReadOnly _name As String
        Friend CurrentValue As Object

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String Implements IParameterField.Name
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Value As Object Implements IParameterField.Value
            Get
                Return CurrentValue
            End Get
        End Property
    End Class

    ''' <summary>The parameters in the order they were first set, by position or by name.</summary>
    Public Class ParameterFieldDefinitions
        Implements IEnumerable(Of ParameterFieldDefinition)

        Private ReadOnly _fields As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(index As Integer) As ParameterFieldDefinition
            Get
                Return _fields(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As ParameterFieldDefinition
            Get
                Return _fields.FirstOrDefault(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _fields.Count
            End Get
        End Property

        Friend Function GetOrAdd(name As String) As ParameterFieldDefinition
            Dim field As ParameterFieldDefinition = Item(name)
            If field Is Nothing Then
                field = New ParameterFieldDefinition(name)
                _fields.Add(field)
            End If
            Return field
        End Function

        Public Function GetEnumerator() As IEnumerator(Of ParameterFieldDefinition) Implements IEnumerable(Of ParameterFieldDefinition).GetEnumerator
            Return _fields.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions()
    End Class

    Public Class PrintOptions
        ''' <summary>The printer PrintToPrinter uses; empty for the default printer.</summary>
        Public Property PrinterName As String = ""
    End Class

    Public Class ReportDocument
        Inherits Component

        Private ReadOnly _tables As New List(Of DataTable)

        Public ReadOnly Property ReportDefinition As New ReportDefinition()
        Public ReadOnly Property DataDefinition As New DataDefinition()
        Public ReadOnly Property PrintOptions As New PrintOptions()

        ''' <summary>The data the report shows: every table of a DataSet, or one DataTable.</summary>
        Public Sub SetDataSource(dataSet As DataSet)
            _tables.Clear()
            _tables.AddRange(dataSet.Tables.Cast(Of DataTable)())
        End Sub

        Public Sub SetDataSource(dataTable As DataTable)
            _tables.Clear()
            _tables.Add(dataTable)
        End Sub

        ''' <summary>
        ''' Crystal Reports throws when the name matches no parameter of the loaded layout. This
        ''' stub instead adds a parameter under that name, so a misspelled name goes unnoticed.
        ''' </summary>
        Public Sub SetParameterValue(name As String, val As Object)
            DataDefinition.ParameterFields.GetOrAdd(name).CurrentValue = val
        End Sub

        ''' <summary>The data tables set by SetDataSource.</summary>
        Public ReadOnly Property Tables As IList(Of DataTable)
            Get
                Return _tables.AsReadOnly()
            End Get
        End Property

        ''' <summary>The report's title: the name of its class (rptContitolari, ...).</summary>
        Friend ReadOnly Property Title As String
            Get
                Return Me.GetType().Name
            End Get
        End Property

        ''' <summary>Writes the report (title, parameters, data tables) as a PDF to the disk file the options name.</summary>
        Public Sub Export(options As ExportOptions)
            ' The Crystal runtime also exports to other formats and destinations and renders the
            ' layout. This stub accepts only a PDF disk file and writes a plain listing of title,
            ' parameters and tables.
            If options.ExportDestinationType <> ExportDestinationType.DiskFile Then Throw New NotSupportedException("Only disk files are written")
            If options.ExportFormatType <> ExportFormatType.PortableDocFormat Then Throw New NotSupportedException("Only PDF is written")
            Dim fileName As String = CType(options.ExportDestinationOptions, DiskFileDestinationOptions).DiskFileName
            Using stream As New FileStream(fileName, FileMode.Create)
                WritePdf(stream)
            End Using
        End Sub

        Private Sub WritePdf(stream As Stream)
            Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4.Rotate(), 20, 20, 20, 20)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, stream)
            doc.Open()
            Dim titleFont As New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 12, iTextSharp.text.Font.BOLD)
            Dim headFont As New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD)
            Dim textFont As New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.NORMAL)
            Dim p As New iTextSharp.text.Paragraph(Title, titleFont)
            p.SpacingAfter = 8
            doc.Add(p)
            For Each field In DataDefinition.ParameterFields
                doc.Add(New iTextSharp.text.Paragraph(field.Name & ": " & Convert.ToString(field.Value), textFont))
            Next
            For Each table In _tables
                p = New iTextSharp.text.Paragraph(table.TableName, headFont)
                p.SpacingBefore = 10
                p.SpacingAfter = 4
                doc.Add(p)
                If table.Columns.Count = 0 Then Continue For
                Dim grid As New iTextSharp.text.pdf.PdfPTable(table.Columns.Count)
                grid.WidthPercentage = 100
                For Each column As DataColumn In table.Columns
                    grid.AddCell(New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(column.ColumnName, headFont)))
                Next
                For Each row As DataRow In table.Rows
                    For Each value In row.ItemArray
                        grid.AddCell(New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(Convert.ToString(value), textFont)))
                    Next
                Next
                doc.Add(grid)
            Next
            doc.Close()
        End Sub

        ''' <summary>The report as lines of text: title, "name: value" per parameter, each table's rows tab-separated.</summary>
        Friend Function TextLines() As List(Of String)
            Dim lines As New List(Of String) From {Title, ""}
            For Each field In DataDefinition.ParameterFields
                lines.Add(field.Name & ": " & Convert.ToString(field.Value))
            Next
            For Each table In _tables
                lines.Add("")
                lines.Add(String.Join(vbTab, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
                For Each row As DataRow In table.Rows
                    lines.Add(String.Join(vbTab, row.ItemArray.Select(Function(v) Convert.ToString(v))))
                Next
            Next
            Return lines
        End Function

        ''' <summary>Prints the report's text lines on PrintOptions.PrinterName, pages startPage to endPage.</summary>
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            Dim lines As List(Of String) = TextLines()
            Dim nextLine As Integer = 0
            Dim page As Integer = 0
            Using font As New System.Drawing.Font("Courier New", 8)
                Using printDoc As New PrintDocument()
                    If PrintOptions.PrinterName <> "" Then printDoc.PrinterSettings.PrinterName = PrintOptions.PrinterName
                    If Not printDoc.PrinterSettings.IsValid Then Throw New InvalidPrinterException(printDoc.PrinterSettings)
                    printDoc.PrinterSettings.Copies = CShort(Math.Max(1, nCopies))
                    printDoc.PrinterSettings.Collate = collated
                    printDoc.DocumentName = Title
                    AddHandler printDoc.BeginPrint,
                        Sub()
                            nextLine = 0
                            page = 0
                        End Sub
                    AddHandler printDoc.PrintPage,
                        Sub(sender As Object, e As PrintPageEventArgs)
                            Dim lineHeight As Single = font.GetHeight(e.Graphics)
                            Dim perPage As Integer = Math.Max(1, CInt(Math.Floor(e.MarginBounds.Height / lineHeight)))
                            Do
                                page += 1
                                Dim first As Integer = nextLine
                                nextLine = Math.Min(lines.Count, nextLine + perPage)
                                If page >= startPageN Then
                                    For i As Integer = first To nextLine - 1
                                        e.Graphics.DrawString(lines(i), font, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + (i - first) * lineHeight)
                                    Next
                                    Exit Do
                                End If
                            Loop While nextLine < lines.Count
                            ' In Crystal Reports a start and end page of 0 print every page. Here
                            ' an endPageN of 0 makes HasMorePages false after page 1, so only the
                            ' first page prints.
                            e.HasMorePages = nextLine < lines.Count AndAlso page < endPageN
                        End Sub
                    printDoc.Print()
                End Using
            End Using
        End Sub
    End Class

    ''' <summary>Base of the typed report classes generated for a .rpt layout.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        ''' <summary>
        ''' These resource properties are ignored by this stub: no .rpt layout is loaded from them,
        ''' unlike the Crystal report classes, which load their embedded layout through them.
        ''' </summary>
        Public Overridable Property ResourceName As String
        Public Overridable Property FullResourceName As String
        Public Overridable Property NewGenerator As Boolean
    End Class

End Namespace
