' Stand-in for the Crystal Reports runtime (CrystalDecisions.Shared): export options and the
' parameter and request types the report classes name. The runtime is a renderer that can't be had.
Namespace CrystalDecisions.Shared

    ''' <summary>A report parameter: its name and the value last set.</summary>
    Public Interface IParameterField
        ReadOnly Property Name As String
        ReadOnly Property Value As Object
    End Interface

    ''' <summary>The request a cached report is asked for (only named by the report classes).</summary>
    Public Class RequestContext
    End Class

    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum

    Public Enum ExportDestinationType
        DiskFile = 1
    End Enum

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class ExportOptions
        Public Property ExportFormatType As ExportFormatType
        Public Property ExportDestinationType As ExportDestinationType
        ''' <summary>For DiskFile: a DiskFileDestinationOptions naming the file.</summary>
        Public Property ExportDestinationOptions As Object
    End Class

End Namespace
