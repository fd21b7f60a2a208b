''' <summary>Window "Import partite IVA stato fallimentare" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterprisePartiteIVAStatoFallimentareImport
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import partite IVA stato fallimentare"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
