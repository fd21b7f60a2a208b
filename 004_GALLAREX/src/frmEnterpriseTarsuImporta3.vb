''' <summary>
''' Import of the TARSU rolls in the modified L290 fixed-width layout through
''' TARSUGestionaleImportImportL290Modificato, which replaces the TARSU management tables.
''' </summary>
Public Class frmEnterpriseTarsuImporta3
    Inherits frmImportElenco

    Private ReadOnly impFlus As New TARSUGestionaleImportImportL290Modificato

    Public Sub New()
        Text = "Importa dati gestionale TARSU - Tracciato L290 modificato"
        ofdFlussi.Filter = "File di testo (*.txt)|*.txt|Tutti i file (*.*)|*.*"
        DomandaConferma = "I dati del gestionale TARSU già presenti saranno sostituiti. Avviare l'import dei dati?"
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile)
    End Sub
End Class
