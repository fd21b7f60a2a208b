''' <summary>
''' Import of the TARSU morosi Excel files into ENT_TARSU_MorosiImport / ENT_TARSU_MorosiDettagli
''' through TARSUMorosi.EseguiImport.
''' </summary>
Public Class frmMorosiImport
    Inherits frmImportElenco

    Private ReadOnly impFlus As New TARSUMorosi

    Public Sub New()
        Text = "Import dati morosi"
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile, String.Empty, String.Empty)
    End Sub
End Class
