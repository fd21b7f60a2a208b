''' <summary>Window "Import permessi a costruire (ufficio tecnico)" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterprisePermessiCostruireUTImport
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import permessi a costruire (ufficio tecnico)"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
