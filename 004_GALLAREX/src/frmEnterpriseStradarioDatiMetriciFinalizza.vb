''' <summary>Window "Stradario dati metrici - Finalizza" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseStradarioDatiMetriciFinalizza
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Stradario dati metrici - Finalizza"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
