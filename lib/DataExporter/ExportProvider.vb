Imports System.Reflection

Namespace DataExporter.Engine

    ''' <summary>
    ''' Writes records (objects whose properties carry ExportDefinition) as lines, in the order the
    ''' records are written: one cell per such property, sorted by Order. Before the first record of
    ''' each class comes a line of that class's headers.
    ''' </summary>
    Public MustInherit Class ExportProvider

        Private ReadOnly classesWritten As New HashSet(Of Type)

        ''' <summary>Writes one record, or each record of a list.</summary>
        Public Sub WriteRecord(record As Object)
            If record Is Nothing Then Return
            If TypeOf record Is IEnumerable AndAlso Not TypeOf record Is String Then
                For Each r In CType(record, IEnumerable)
                    WriteRecord(r)
                Next
                Return
            End If
            Dim cols = Columns(record.GetType())
            If classesWritten.Add(record.GetType()) Then WriteLine(cols.Select(Function(c) c.Value.Header).ToList())
            WriteLine(cols.Select(Function(c) Convert.ToString(c.Key.GetValue(record, Nothing))).ToList())
        End Sub

        ''' <summary>Writes each record of the list.</summary>
        Public Sub WriteRecord(Of T)(records As List(Of T))
            For Each r In records
                WriteRecord(CObj(r))
            Next
        End Sub

        ''' <summary>Finishes and closes the file.</summary>
        Public MustOverride Sub Close()

        ''' <summary>Writes one line of cells.</summary>
        Protected MustOverride Sub WriteLine(cells As IList(Of String))

        ''' <summary>
        ''' The exported properties of the class sorted by Order (equal orders keep the order of the
        ''' class), each with its ExportDefinition; a property redeclared in a derived class counts once.
        ''' </summary>
        Private Shared Function Columns(t As Type) As List(Of KeyValuePair(Of PropertyInfo, ExportDefinitionAttribute))
            Dim seen As New HashSet(Of String)
            Dim cols As New List(Of KeyValuePair(Of PropertyInfo, ExportDefinitionAttribute))
            For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                Dim def = CType(Attribute.GetCustomAttribute(p, GetType(ExportDefinitionAttribute), True), ExportDefinitionAttribute)
                If def IsNot Nothing AndAlso seen.Add(p.Name) Then cols.Add(New KeyValuePair(Of PropertyInfo, ExportDefinitionAttribute)(p, def))
            Next
            Return cols.OrderBy(Function(c) c.Value.Order).ToList()
        End Function

    End Class

End Namespace
