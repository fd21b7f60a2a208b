Namespace SharedUtils.Utils

    ''' <summary>
    ''' Outcome of IImport.CheckFile. Valid, Success and Importabile are one value (the file can be
    ''' imported); ErroreFatale means the file must not be imported.
    ''' </summary>
    Public Enum ImportState
        Valid = 0
        Success = 0
        Importabile = 0
        ErroreFatale = 1
    End Enum

    ''' <summary>
    ''' How one column of the IImport.ImportResume table is shown.
    ''' </summary>
    Public Class ImportResumeColum
        Public Property Name As String
        Public Property DisplayName As String
        Public Property Width As Integer
        Public Property Visible As Boolean
    End Class

End Namespace
