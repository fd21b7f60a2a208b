Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>Typed access to the program's images (Resources.resx).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("LeggiRuolo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property Tarsu() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tarsu", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property leggiRuolo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("leggiRuolo", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property csv() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("csv", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pdf() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pdf", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property erase1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("erase1", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gallarex() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gallarex", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fileimport_64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fileimport_64", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property docs2_1st_important_64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("docs2_1st_important_64", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search_64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search_64", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_export_128x128() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_export_128x128", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ErrorCircle_64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ErrorCircle_64", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property leggiRuoloIcona() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("leggiRuoloIcona", Culture), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
