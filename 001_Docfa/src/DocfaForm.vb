' On load, applies the standard interface to these forms, skipping instances whose runtime type is
' frmLogin, and ignores any exception thrown.
Public Partial Class DocfaForm

    Private Sub DocfaForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If Me.GetType Is GetType(frmLogin) Then
                Exit Sub
            End If
            Call InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.Standard)
        Catch
        End Try
    End Sub
End Class
