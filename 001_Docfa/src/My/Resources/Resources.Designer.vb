Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Typed access to the images in Resources.resx (blank placeholders).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Docfa.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Print_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print_32"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1269336790_Maps() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_1269336790_Maps"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gallarex() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gallarex"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property erase1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("erase1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("search"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property loading1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("loading1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property docfa() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("docfa"), System.Drawing.Icon)
            End Get
        End Property

    End Module
End Namespace
