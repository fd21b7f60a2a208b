''' <summary>Window "Import gestionale ICI - dovuto/versato" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseICIImportaDovuto
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import gestionale ICI - dovuto/versato"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
