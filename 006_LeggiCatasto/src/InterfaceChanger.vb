' Picks a form's background colour from the license bundle type and applies it on the form's UI
' thread through Invoke; only the Standard form type triggers any change.
Imports System.Drawing
Imports LicenseManager.License

Public Class InterfaceChanger

    ''' <summary>
    ''' Colours are HTML hex strings, turned into Color values by ColorTranslator.FromHtml.
    ''' </summary>
    Private Const AccertaTuBackColor As String = "#ffffff"
    Private Const GallarexEnterpriseBackColor As String = "#daffdb"
    Private Const GallarexBackColor As String = "#fffdda"

    Public Shared Sub SetInterface(ByVal form As Form, ByVal type As FormTypes)

        Select Case type
            Case FormTypes.Standard
                ' Invoke needs the form's window handle to exist already.
                form.Invoke(Sub() SetStandardInterface(form))
        End Select

    End Sub

    'set interface style for forms
    Private Shared Sub SetStandardInterface(form As Form)

        If GetLicenseType = LicenseManager.License.BundleType.AccertaTu Then
            form.BackColor = ColorTranslator.FromHtml(AccertaTuBackColor)
        ElseIf GetLicenseType = LicenseManager.License.BundleType.GallaRexEnterprise Then
            form.BackColor = ColorTranslator.FromHtml(GallarexEnterpriseBackColor)
        Else
            ' Any bundle other than AccertaTu or GallaRexEnterprise gets this colour.
            form.BackColor = ColorTranslator.FromHtml(GallarexBackColor)
        End If
    End Sub

    'select standard interface for all bundles
    Public Enum FormTypes
        Standard
    End Enum
End Class
