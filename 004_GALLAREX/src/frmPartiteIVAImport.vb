''' <summary>
''' Import of the Partite IVA Excel files (first sheet, header row of column names) into
''' partite_iva_import / partite_iva_dati through PartiteIVA.EseguiImport.
''' </summary>
Public Class frmPartiteIVAImport
    Inherits frmImportElenco

    Private ReadOnly impFlus As New PartiteIVA

    Public Sub New()
        Text = "Import dati partite IVA"
        ' GALLAREX's own database, which Sincronizza banche dati copies into the Enterprise tables
        ' that the search reads.
        Connessione = TipoConnessioneDatabase.Prodotto
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile, String.Empty, String.Empty)
    End Sub

    Private Sub frmPartiteIVAImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub
End Class
