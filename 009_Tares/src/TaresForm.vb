Imports LicenseManager

''' <summary>
''' Base of the program's windows: when a window loads it takes the background colour of the
''' licensed suite edition. The login form keeps its own look.
''' </summary>
Partial Public Class TaresForm

    Private Sub TaresForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Me.GetType Is GetType(frmLogin) Then Exit Sub
            Select Case License.GetLicenseType()
                Case License.BundleType.AccertaTu
                    Me.BackColor = ColorTranslator.FromHtml("#ffffff")
                Case License.BundleType.GallarexEnterprise
                    Me.BackColor = ColorTranslator.FromHtml("#daffdb")
                Case Else
                    Me.BackColor = ColorTranslator.FromHtml("#fffdda")
            End Select
        Catch
            ' Styling never stops a window from opening.
        End Try
    End Sub

End Class
