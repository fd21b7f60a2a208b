''' <summary>Window "Import partite IVA" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmPartiteIVAImport
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import partite IVA"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
