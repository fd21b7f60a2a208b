''' <summary>Window "Import gestionale TARSU - più tipologie" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseTarsuImporta
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import gestionale TARSU - più tipologie"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
