''' <summary>Window "Import TARSU - tracciato L290 modificato" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseTarsuImporta3
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import TARSU - tracciato L290 modificato"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
