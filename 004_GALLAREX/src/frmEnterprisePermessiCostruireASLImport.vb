''' <summary>Window "Import permessi a costruire (ASL)" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterprisePermessiCostruireASLImport
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import permessi a costruire (ASL)"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
