' Typed access to the program's resources (My/Resources.resx); missing art is a blank placeholder.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("GALLAREX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Private Function Bitmap(nome As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(nome, Culture), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property Anagrafe() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Anagrafe")
            End Get
        End Property

        Friend ReadOnly Property Camembert_64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Camembert_64")
            End Get
        End Property

        Friend ReadOnly Property Cancel() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Cancel")
            End Get
        End Property

        Friend ReadOnly Property ChiediAllEsperto() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("ChiediAllEsperto")
            End Get
        End Property

        Friend ReadOnly Property ChiediAllEspertoLogo() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("ChiediAllEspertoLogo")
            End Get
        End Property

        Friend ReadOnly Property Database_1_64x64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Database_1_64x64")
            End Get
        End Property

        Friend ReadOnly Property Delete() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Delete")
            End Get
        End Property

        Friend ReadOnly Property Edit() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Edit")
            End Get
        End Property

        Friend ReadOnly Property ErrorCircle_64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("ErrorCircle_64")
            End Get
        End Property

        Friend ReadOnly Property Help_32() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Help_32")
            End Get
        End Property

        Friend ReadOnly Property LeggiICI() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("LeggiICI")
            End Get
        End Property

        Friend ReadOnly Property MisanorIcona() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("MisanorIcona")
            End Get
        End Property

        Friend ReadOnly Property ModificaSmall() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("ModificaSmall")
            End Get
        End Property

        Friend ReadOnly Property NoRisposteDellEsperto() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("NoRisposteDellEsperto")
            End Get
        End Property

        Friend ReadOnly Property Padlocks_32() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Padlocks_32")
            End Get
        End Property

        Friend ReadOnly Property Print_32() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Print_32")
            End Get
        End Property

        Friend ReadOnly Property Print_321() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Print_321")
            End Get
        End Property

        Friend ReadOnly Property RisposteDellEsperto() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("RisposteDellEsperto")
            End Get
        End Property

        Friend ReadOnly Property Save() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Save")
            End Get
        End Property

        Friend ReadOnly Property SketchbookPlain_64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("SketchbookPlain_64")
            End Get
        End Property

        Friend ReadOnly Property Software_update_64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Software_update_64")
            End Get
        End Property

        Friend ReadOnly Property StoricoEsperto() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("StoricoEsperto")
            End Get
        End Property

        Friend ReadOnly Property Tarsu() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Tarsu")
            End Get
        End Property

        Friend ReadOnly Property Test_Tubes_128x128() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("Test_Tubes_128x128")
            End Get
        End Property

        Friend ReadOnly Property _1254730910_Users() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("_1254730910_Users")
            End Get
        End Property

        Friend ReadOnly Property _1269336790_Maps() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("_1269336790_Maps")
            End Get
        End Property

        Friend ReadOnly Property _1341929073_editcopy() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("_1341929073_editcopy")
            End Get
        End Property

        Friend ReadOnly Property _New() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("_New")
            End Get
        End Property

        Friend ReadOnly Property ajax_loader_blue_64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("ajax_loader_blue_64")
            End Get
        End Property

        Friend ReadOnly Property anutelmain() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("anutelmain")
            End Get
        End Property

        Friend ReadOnly Property bonifici() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("bonifici")
            End Get
        End Property

        Friend ReadOnly Property chiediEsperto() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("chiediEsperto")
            End Get
        End Property

        Friend ReadOnly Property connessionePersa() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("connessionePersa")
            End Get
        End Property

        Friend ReadOnly Property docfa() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("docfa")
            End Get
        End Property

        Friend ReadOnly Property docs2_1st_important_64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("docs2_1st_important_64")
            End Get
        End Property

        Friend ReadOnly Property enc64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("enc64")
            End Get
        End Property

        Friend ReadOnly Property erase1() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("erase1")
            End Get
        End Property

        Friend ReadOnly Property file_export_128x128() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("file_export_128x128")
            End Get
        End Property

        Friend ReadOnly Property fileimport_64() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("fileimport_64")
            End Get
        End Property

        Friend ReadOnly Property gallarex() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("gallarex")
            End Get
        End Property

        Friend ReadOnly Property gallarexEnterpriseIcona() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("gallarexEnterpriseIcona", Culture), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property gallarexIcona() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("gallarexIcona", Culture), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property leggiRuoloIcona() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("leggiRuoloIcona")
            End Get
        End Property

        Friend ReadOnly Property locazioni() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("locazioni")
            End Get
        End Property

        Friend ReadOnly Property logout() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("logout")
            End Get
        End Property

        Friend ReadOnly Property modello() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("modello")
            End Get
        End Property

        Friend ReadOnly Property partIVA() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("partIVA")
            End Get
        End Property

        Friend ReadOnly Property pdf() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("pdf")
            End Get
        End Property

        Friend ReadOnly Property prodottianutel() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("prodottianutel")
            End Get
        End Property

        Friend ReadOnly Property ricercaincrociata() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("ricercaincrociata")
            End Get
        End Property

        Friend ReadOnly Property ricercaincrociatapiccola() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("ricercaincrociatapiccola")
            End Get
        End Property

        Friend ReadOnly Property shortleggicatasto() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("shortleggicatasto")
            End Get
        End Property

        Friend ReadOnly Property shortleggidatitares() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("shortleggidatitares")
            End Get
        End Property

        Friend ReadOnly Property shortleggiredditi() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("shortleggiredditi")
            End Get
        End Property

        Friend ReadOnly Property shortleggiruolo() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("shortleggiruolo")
            End Get
        End Property

        Friend ReadOnly Property shortleggitarsu() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("shortleggitarsu")
            End Get
        End Property

        Friend ReadOnly Property user_32() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("user_32")
            End Get
        End Property

        Friend ReadOnly Property utenzeelettriche() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("utenzeelettriche")
            End Get
        End Property

        Friend ReadOnly Property warning() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("warning")
            End Get
        End Property

        Friend ReadOnly Property water() As Global.System.Drawing.Bitmap
            Get
                Return Bitmap("water")
            End Get
        End Property
    End Module
End Namespace
