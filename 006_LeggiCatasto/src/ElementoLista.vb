''' <summary>
''' Combo item that pairs displayed text with a stored value. ToString returns Testo, so the list
''' shows the text. The constructors never set Valore2.
''' </summary>
Public Class ElementoLista

    Public Property Testo As String
    Public Property Valore As String
    Public Property Valore2 As String

    Sub New()

    End Sub

    Sub New(ByVal testo As String, ByVal valore As String)
        Me.Testo = testo
        Me.Valore = valore
    End Sub

    Public Overrides Function ToString() As String
        Return Testo
    End Function

End Class
