''' <summary>Window "Import dichiarazioni redditi analitiche" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseDichiarazioniRedditiAnaliticheImport
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import dichiarazioni redditi analitiche"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
