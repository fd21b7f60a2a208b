''' <summary>
''' Applies a product-specific look and feature visibility to WinForms forms, based on the flags on
''' LicenseManager.ProductConfiguration.Current. SetInterface is the single public entry point; it
''' runs the chosen setter through form.Invoke, so the work happens on the form's UI thread while
''' the caller waits. The main and cross-search setters first call SetStandardInterface for the
''' background colour, then cast the form to its concrete type and toggle its controls. Each setter
''' tests AccertaTu before GALLAREXEnterpise, so AccertaTu wins when both flags are set.
''' </summary>
Public Class InterfaceChanger
    ''' <summary>
    ''' HTML hex colours parsed by ColorTranslator.FromHtml, one per product, chosen in
    ''' SetStandardInterface.
    ''' </summary>
    Private Const AccertaTuBackColor As String = "#ffffff"
    Private Const GallarexEnterpriseBackColor As String = "#daffdb"
    Private Const GallarexBackColor As String = "#fffdda"
    Enum FormTypes
        Main
        Login
        Standard
        RicercaIncrociata
    End Enum
    ''' <summary>
    ''' Control.Invoke needs the form's handle to exist, so call this only after the handle is
    ''' created; a type value not listed falls through and changes nothing.
    ''' </summary>
    Public Shared Sub SetInterface(ByVal form As Form, ByVal type As FormTypes)
        Select Case type
            Case FormTypes.Main
                form.Invoke(Sub() SetMainInterface(form))
            Case FormTypes.Login
                form.Invoke(Sub() SetLoginInterface(form))
            Case FormTypes.Standard
                form.Invoke(Sub() SetStandardInterface(form))
            Case FormTypes.RicercaIncrociata
                form.Invoke(Sub() SetCrossSearchInterface(form))
        End Select
    End Sub
    ''' <summary>
    ''' Expects a frmMain, otherwise CType throws; the title is concatenated from literals, giving
    ''' for example "AccertaTU  v. 7.5 Build 178" with two spaces before v.
    ''' </summary>
    Private Shared Sub SetMainInterface(ByVal form As Form)
        SetStandardInterface(form)
        If LicenseManager.ProductConfiguration.Current.AccertaTu Then
            form.Text = "AccertaTU  v. " & 7 & "." & 5 & " Build " & 178
            CType(form, frmMain).SplitContainer1.Panel2Collapsed = False
            CType(form, frmMain).mnuAzioniAnagrafeResidenti.Visible = True
            CType(form, frmMain).mnuAccertamenti.Visible = True
            CType(form, frmMain).mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Visible = True
        ElseIf LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then
            form.Text = "GE.DA.T Plus  v. " & 7 & "." & 5 & " Build " & 178
            CType(form, frmMain).SplitContainer1.Panel2Collapsed = False
            CType(form, frmMain).mnuAzioniAnagrafeResidenti.Visible = True
            CType(form, frmMain).mnuAccertamenti.Visible = True
            CType(form, frmMain).mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Visible = True
        Else
            form.Text = "GE.DA.T  v. " & 7 & "." & 5 & " Build " & 178
            CType(form, frmMain).SplitContainer1.Panel2Collapsed = True
            CType(form, frmMain).mnuAzioniAnagrafeResidenti.Visible = False
            CType(form, frmMain).mnuAccertamenti.Visible = False
            CType(form, frmMain).mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Expects a frmLogin; only the product label text changes here, and no colour is applied.
    ''' </summary>
    Private Shared Sub SetLoginInterface(ByVal form As Form)
        If LicenseManager.ProductConfiguration.Current.AccertaTu Then
            CType(form, frmLogin).lblProductName.Text = "AccertaTU"
        ElseIf LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then
            CType(form, frmLogin).lblProductName.Text = "GE.DA.T Plus"
        Else
            CType(form, frmLogin).lblProductName.Text = "GE.DA.T"
        End If
    End Sub

    Private Shared Sub SetStandardInterface(ByVal form As Form)
        If LicenseManager.ProductConfiguration.Current.AccertaTu Then
            form.BackColor = ColorTranslator.FromHtml(AccertaTuBackColor)
        ElseIf LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then
            form.BackColor = ColorTranslator.FromHtml(GallarexEnterpriseBackColor)
        Else
            form.BackColor = ColorTranslator.FromHtml(GallarexBackColor)
        End If
    End Sub

    ''' <summary>
    ''' Expects a frmRicercaIncrociata; the two filter controls stay hidden only for the base
    ''' product.
    ''' </summary>
    Private Shared Sub SetCrossSearchInterface(ByVal form As Form)
        SetStandardInterface(form)

        If LicenseManager.ProductConfiguration.Current.AccertaTu Then
            CType(form, frmRicercaIncrociata).chkRCFIncludiMembriNucleoFamiliare.Visible = True
            CType(form, frmRicercaIncrociata).txtRCFFiltroAnnoAnagrafe.Visible = True
        ElseIf LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then
            CType(form, frmRicercaIncrociata).chkRCFIncludiMembriNucleoFamiliare.Visible = True
            CType(form, frmRicercaIncrociata).txtRCFFiltroAnnoAnagrafe.Visible = True
        Else
            CType(form, frmRicercaIncrociata).chkRCFIncludiMembriNucleoFamiliare.Visible = False
            CType(form, frmRicercaIncrociata).txtRCFFiltroAnnoAnagrafe.Visible = False
        End If
    End Sub
End Class
