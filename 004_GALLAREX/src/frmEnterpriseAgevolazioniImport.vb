''' <summary>Window "Import domande di agevolazione" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseAgevolazioniImport
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import domande di agevolazione"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
