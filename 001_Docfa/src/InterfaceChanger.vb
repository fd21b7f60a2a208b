' Sets a form's background colour according to the installed license bundle. SetInterface makes
' the change through form.Invoke, so callers on any thread can use it once the form's window
' handle exists.
Imports LicenseManager.License

Public Class InterfaceChanger

    Enum FormTypes
        Standard
    End Enum

    Private Const AccertaTuBackColor As String = "#ffffff"
    Private Const GallarexEnterpriseBackColor As String = "#daffdb"
    Private Const GallarexBackColor As String = "#fffdda"

    Public Shared Sub SetInterface(ByVal form As System.Windows.Forms.Form, ByVal type As FormTypes)
        Select Case type
            Case FormTypes.Standard
                form.Invoke(Sub() SetStandardInterface(form))
        End Select

    End Sub

    Private Shared Sub SetStandardInterface(ByVal form As System.Windows.Forms.Form)
        ' Two bundles get their own colour; every other license type falls back to the third
        ' constant.
        If GetLicenseType = BundleType.AccertaTu Then
            form.BackColor = ColorTranslator.FromHtml(AccertaTuBackColor)
        ElseIf GetLicenseType = BundleType.GallarexEnterprise Then
            form.BackColor = ColorTranslator.FromHtml(GallarexEnterpriseBackColor)
        Else
            form.BackColor = ColorTranslator.FromHtml(GallarexBackColor)
        End If
    End Sub
End Class
