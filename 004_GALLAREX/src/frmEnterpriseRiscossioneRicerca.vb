''' <summary>Window "Ricerca riscossione" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseRiscossioneRicerca
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Ricerca riscossione"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
