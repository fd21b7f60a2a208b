''' <summary>Window "Riepilogo flussi utenze elettriche" opened from its menu; its controls and work are not written yet.</summary>
Public Class frmUtenzeElettricheRiepilogoFlussi
    Inherits GallarexForm

    Public Sub New()
        Me.Text = "Riepilogo flussi utenze elettriche"
        Me.Icon = My.Resources.gallarexIcona
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
