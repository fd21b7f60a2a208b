''' <summary>Window "Import ruoli L750" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseRiscossioneImportFile750
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import ruoli L750"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
