''' <summary>
''' Import of the ASL building-permit Excel files into ENT_PermessiCostruire_ASL through
''' PermessiCostruire.EseguiImport (TipoFile.PermessiCostruireAsl).
''' </summary>
Public Class frmEnterprisePermessiCostruireASLImport
    Inherits frmImportElenco

    ''' <summary>
    ''' The model holds the file check, the import and the progress messages.
    ''' </summary>
    Private ReadOnly impFlus As New PermessiCostruire

    Public Sub New()
        Text = "Import dati permessi a costruire (ASL)"
        ' The model's messages are shown through MostraMessaggio of the base screen.
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        ' Only the TipoFile value separates this import from the technical office one, which calls
        ' the same method with PermessiCostruireUT.
        impFlus.EseguiImport(pathFile, PermessiCostruire.TipoFile.PermessiCostruireAsl, String.Empty, String.Empty)
    End Sub
End Class
