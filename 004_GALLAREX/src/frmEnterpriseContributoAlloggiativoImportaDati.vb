''' <summary>
''' Import of the contributo alloggiativo Excel files (domande and liquidazioni columns by header
''' name) through ContributoAlloggiativo.EseguiImport.
''' </summary>
Public Class frmEnterpriseContributoAlloggiativoImportaDati
    Inherits frmImportElenco

    Private ReadOnly impFlus As New ContributoAlloggiativo

    Public Sub New()
        Text = "Import dati contributo alloggiativo"
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile, String.Empty, String.Empty)
    End Sub
End Class
