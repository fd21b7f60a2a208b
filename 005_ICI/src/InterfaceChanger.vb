' Sets a form's background colour according to the license bundle type that LicenseManager
' reports. SetInterface runs the change through Control.Invoke so that it happens on the form's UI
' thread, which means the form needs a window handle before the call.
Option Strict Off
Public Class InterfaceChanger
    Private Const AccertaTuBackColor As String = "#ffffff"
    Private Const GallarexEnterpriseBackColor As String = "#daffdb"
    Private Const GallarexBackColor As String = "#fffdda"
    Public Enum FormTypes
        Standard
    End Enum

    Public Shared Sub SetInterface(ByVal form As Form, ByVal type As FormTypes)
        ' Standard is the only FormTypes value, so every valid call goes through
        ' SetStandardInterface.
        Select Case type
            Case FormTypes.Standard
                form.Invoke(New MethodInvoker(Sub() SetStandardInterface(form)))
        End Select
    End Sub

    Private Shared Sub SetStandardInterface(ByVal form As Form)
        ' One bundle type gets white, a second gets its own tint, and every other bundle type gets
        ' the third constant.
        If LicenseManager.License.GetLicenseType() = LicenseManager.License.BundleType.AccertaTu Then
            form.BackColor = System.Drawing.ColorTranslator.FromHtml(AccertaTuBackColor)
        Else
            If LicenseManager.License.GetLicenseType() = LicenseManager.License.BundleType.GallarexEnterprise Then
                form.BackColor = System.Drawing.ColorTranslator.FromHtml(GallarexEnterpriseBackColor)
            Else
                form.BackColor = System.Drawing.ColorTranslator.FromHtml(GallarexBackColor)
            End If
        End If
    End Sub
End Class
