''' <summary>Window "Import morosi" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmMorosiImport
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import morosi"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
