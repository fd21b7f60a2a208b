''' <summary>Window "Import stato della riscossione" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseRiscossioneImportStatoRiscossione
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import stato della riscossione"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
