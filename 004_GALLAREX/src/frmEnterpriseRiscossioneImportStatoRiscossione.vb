''' <summary>
''' Import of the collection status files (fixed-width records FR0...FR9) into ENT_Riscossione_FR*
''' through RiscossioneStato; a file whose head and tail records are already stored is refused.
''' </summary>
Public Class frmEnterpriseRiscossioneImportStatoRiscossione
    Inherits frmImportElenco

    Private ReadOnly impFlus As New RiscossioneStato

    Public Sub New()
        Text = "Import dati stato della riscossione"
        ofdFlussi.Filter = "File di testo (*.txt)|*.txt|Tutti i file (*.*)|*.*"
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile)
    End Sub
End Class
