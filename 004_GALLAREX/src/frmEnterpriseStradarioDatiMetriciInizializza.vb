''' <summary>Window "Stradario dati metrici - Inizializza" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseStradarioDatiMetriciInizializza
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Stradario dati metrici - Inizializza"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
