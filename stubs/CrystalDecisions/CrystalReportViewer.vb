' Stand-in for the Crystal Reports viewer control (CrystalDecisions.Windows.Forms). It shows the
' report's title and parameter values above one grid per data table.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _header As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Top, .ScrollBars = ScrollBars.Vertical, .Height = 80}
        Private ReadOnly _pages As New TabControl With {.Dock = DockStyle.Fill}
        Private _reportSource As Object

        Public Sub New()
            Controls.Add(_pages)
            Controls.Add(_header)
        End Sub

        Public Property ActiveViewIndex As Integer = -1
        ''' <summary>
        ''' This is ignored by this stub, whereas the Crystal viewer uses it to filter the records
        ''' it shows.
        ''' </summary>
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""

        ''' <summary>A ReportDocument (or an ICachedReport that makes one) to show; read back as it was set.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(value As Object)
                _reportSource = value
                ' A string holding a report file path, which the Crystal viewer loads, shows
                ' nothing here.
                Display(If(TryCast(value, ReportDocument), TryCast(value, ICachedReport)?.CreateReport()))
            End Set
        End Property

        Private Sub Display(report As ReportDocument)
            _pages.TabPages.Clear()
            _header.Clear()
            If report Is Nothing Then Return
            _header.Lines = report.TextLines().TakeWhile(Function(l, i) i < 2 + report.DataDefinition.ParameterFields.Count).ToArray()
            For Each table In report.Tables
                Dim page As New TabPage(table.TableName)
                page.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = table})
                _pages.TabPages.Add(page)
            Next
        End Sub
    End Class

End Namespace
