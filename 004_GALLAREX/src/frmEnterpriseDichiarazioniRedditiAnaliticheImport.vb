''' <summary>
''' Import of the analytical tax return supplies (fixed-width records, layout chosen by the tax
''' year of the head record) into the RDA_ tables through DichiarazioniRedditiAnalitiche; a supply
''' whose head and tail records are already stored is refused.
''' </summary>
Public Class frmEnterpriseDichiarazioniRedditiAnaliticheImport
    Inherits frmImportElenco

    Private ReadOnly impFlus As New DichiarazioniRedditiAnalitiche

    Public Sub New()
        Text = "Import dati dichiarazioni redditi analitiche"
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
