' On load, picks an interface layout from the exact runtime type: frmLogin, frmMain and
' frmRicercaIncrociata get their own FormTypes, and any other form gets Standard. Any exception
' from SetInterface is swallowed, so the form still loads.
Public Partial Class GallarexForm

    Private Sub GallarexForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Select Case Me.GetType
                Case GetType(frmLogin)
                    InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.Login)
                Case GetType(frmMain)
                    InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.Main)
                Case GetType(frmRicercaIncrociata)
                    InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.RicercaIncrociata)
                Case Else
                    InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.Standard)
            End Select
        Catch ex As Exception

        End Try
    End Sub
End Class
