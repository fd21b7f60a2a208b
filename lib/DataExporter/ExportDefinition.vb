Namespace DataExporter.Engine

    ''' <summary>
    ''' Marks a property as an exported column: Order sorts the columns (lowest first, negative
    ''' orders lead), Header is the column's title.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class ExportDefinitionAttribute
        Inherits Attribute

        Public Sub New(order As Integer, header As String)
            Me.Order = order
            Me.Header = header
        End Sub

        ''' <summary>
        ''' The two flags are kept as given (Flag1, Flag2); the column is written the same way
        ''' whatever they say.
        ''' </summary>
        Public Sub New(order As Integer, header As String, flag1 As Boolean, flag2 As Boolean)
            Me.New(order, header)
            Me.Flag1 = flag1
            Me.Flag2 = flag2
        End Sub

        Public ReadOnly Property Order As Integer
        Public ReadOnly Property Header As String
        Public ReadOnly Property Flag1 As Boolean
        Public ReadOnly Property Flag2 As Boolean
    End Class

End Namespace
