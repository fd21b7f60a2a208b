''' <summary>Window "Stradario dati metrici - Mappa con" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseStradarioDatiMetriciMappaCon
    Inherits GallarexForm

    Public Property IDStrada As String
    Public Property Specifica As String
    Public Property Denominazione As String
    Public Property CodStrada As String

    Public Sub New()
        Me.Text = "Stradario dati metrici - Mappa con"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
