''' <summary>
''' Import of the Excel files of benefit requests into ENT_AgevolazioniRichieste through
''' Richieste.EseguiImport; the rows it discards are written to the log file chosen at the start.
''' </summary>
Public Class frmEnterpriseAgevolazioniImport
    Inherits frmImportElenco

    Private ReadOnly impFlus As New Enterprise.Agevolazioni.Richieste

    Public Sub New()
        Text = "Import domande di agevolazione"
        ChiediFileLog = True
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile, FileLog)
    End Sub
End Class
