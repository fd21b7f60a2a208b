''' <summary>
''' Import of the Excel files of the partite IVA in bankruptcy into
''' GDT_partite_iva_statofallimentare_import / _dati through PartiteIVAStatoFallimentare.EseguiImport.
''' </summary>
Public Class frmEnterprisePartiteIVAStatoFallimentareImport
    Inherits frmImportElenco

    Private ReadOnly impFlus As New PartiteIVAStatoFallimentare

    Public Sub New()
        Text = "Import dati partite IVA stato fallimentare"
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile, String.Empty, String.Empty)
    End Sub
End Class
