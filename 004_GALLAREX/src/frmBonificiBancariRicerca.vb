''' <summary>Window "Ricerca bonifici bancari" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmBonificiBancariRicerca
    Inherits GallarexForm

    Friend txtFiltroCodiceFiscaleBeneficiario As New TextBox
    Friend txtFiltroCodiceFiscaleOrdinante As New TextBox
    Friend txtFiltroCodiceFiscaleAmministratore As New TextBox

    Public Sub New()
        Me.Text = "Ricerca bonifici bancari"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
