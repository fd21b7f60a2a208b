Imports SharedUtils.Utils

Namespace SharedUtils.Contracts

    ''' <summary>
    ''' An import of files that the import forms drive: CheckFile before, ExecuteImport for each file,
    ''' ImportResume/DeleteImport for the imports already stored.
    ''' </summary>
    Public Interface IImport
        ''' <summary>Set by the form to stop the running import; the implementer polls it.</summary>
        Property Canceled As Boolean
        ''' <summary>Rows that failed, added up across the files imported by the same instance.</summary>
        Property ErrorsNumber As Integer
        ''' <summary>Key column of the ImportResume table, whose value DeleteImport receives.</summary>
        ReadOnly Property IDColumn As String
        ''' <summary>Progress message and the name of the file being imported.</summary>
        Property ImportMessage As Action(Of String, String)
        ReadOnly Property ImportResumeDisplayColumns As List(Of ImportResumeColum)
        Sub DeleteImport(ID As String)
        Sub ExecuteImport(fileName As String)
        Function CheckFile(fileName As String, IDImport As String, msgErrore As String) As ImportState
        Function ImportResume() As DataTable
    End Interface

    ''' <summary>
    ''' A long operation run by a progress form: Start runs it, Cancel asks it to stop.
    ''' </summary>
    Public Interface IProgressOperation
        Property ProgressCurrentValue As Double
        Property ProgressMaxValue As Double
        ''' <summary>Message, current value and maximum value.</summary>
        Property ProgressMessage As Action(Of String, Double, Double)
        Property OperationCanceled As Boolean
        Property OperationAbortedByException As Boolean
        Property OperationException As Exception
        Sub Start()
        Sub Cancel()
    End Interface

    ''' <summary>
    ''' An export of the rows of DataToExport to a file.
    ''' </summary>
    Public Interface IExport
        ''' <summary>Message, current value and maximum value.</summary>
        Property ExportMessage As Action(Of String, Double, Double)
        Property ProgressCurrentValue As Double
        Property ProgressMaxValue As Double
        Property DataToExport As DataTable
        Sub ExecuteExport(fileName As String)
        Sub Cancel()
    End Interface

End Namespace
