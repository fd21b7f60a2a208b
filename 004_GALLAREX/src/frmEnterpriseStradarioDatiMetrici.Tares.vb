' The street register screens of the measurement data are 009_Tares' own files, compiled here too
' (GALLAREX.vbproj): their designers name Tares' base form and icon, which here are GALLAREX's.
Partial Class Tares
    Public Class TaresForm
        Inherits GallarexForm
    End Class
End Class

Namespace My.Resources
    Partial Friend Module Resources
        Friend ReadOnly Property TaresIcona As Icon
            Get
                Return gallarexIcona
            End Get
        End Property
    End Module
End Namespace

Namespace Global.Tares.My.Resources
    Friend Module Resources
        Friend ReadOnly Property TaresIcona As Icon
            Get
                Return GALLAREX.My.Resources.gallarexIcona
            End Get
        End Property
    End Module
End Namespace
