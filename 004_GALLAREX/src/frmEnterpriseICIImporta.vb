''' <summary>Window "Import gestionale ICI - più tipologie" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseICIImporta
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import gestionale ICI - più tipologie"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
