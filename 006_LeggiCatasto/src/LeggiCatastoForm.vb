''' <summary>
''' Base of the program's windows: when a window loads it takes the look of the licensed suite
''' edition through InterfaceChanger. The login form keeps its own look.
''' </summary>
Partial Public Class LeggiCatastoForm

    Private Sub LeggiCatastoForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Me.GetType Is GetType(frmLogin) Then Exit Sub
            ' Styling never stops a window from opening.
            InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.Standard)
        Catch
        End Try
    End Sub

End Class
