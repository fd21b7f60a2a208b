''' <summary>
''' Import of the L750 roll files (fixed-width records R3A...R3Z) into ENT_Riscossione_R* through
''' RiscossioneRuolo750; a file whose head and tail records are already stored is refused.
''' </summary>
Public Class frmEnterpriseRiscossioneImportFile750
    Inherits frmImportElenco

    Private ReadOnly impFlus As New RiscossioneRuolo750

    Public Sub New()
        Text = "Import dati ruoli L750"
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
