''' <summary>Window "Import gestionale TARSU - tracciato unico Excel" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseTarsuImporta2
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import gestionale TARSU - tracciato unico Excel"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
