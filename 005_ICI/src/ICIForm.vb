' On load, applies the standard InterfaceChanger interface unless the runtime type is exactly
' frmLogin; any error is ignored.
Imports System.Windows.Forms

Public Class ICIForm

    Private Sub ICIForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not Me.GetType() Is GetType(frmLogin) Then
                InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.Standard)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
