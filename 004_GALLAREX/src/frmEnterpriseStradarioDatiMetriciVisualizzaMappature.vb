''' <summary>Window "Stradario dati metrici - Mappature" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseStradarioDatiMetriciVisualizzaMappature
    Inherits GallarexForm

    Public Property IDStrada As String
    Public Property Specifica As String
    Public Property Denominazione As String

    Public Sub New()
        Me.Text = "Stradario dati metrici - Mappature"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
