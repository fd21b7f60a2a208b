''' <summary>Window "Bonifica codici fiscali utenze acqua da anagrafe" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Bonifica codici fiscali utenze acqua da anagrafe"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
