''' <summary>Window "Import contributo alloggiativo" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseContributoAlloggiativoImportaDati
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Import contributo alloggiativo"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
