''' <summary>
''' Pairs a display text with a value and a second value; ToString returns Testo, so anything that
''' formats an item as a string shows its text.
''' </summary>
Public Class ElementoLista

    Public Sub New()

    End Sub

    Public Sub New(ByVal testo As String, ByVal valore As String)

        Me.Testo = testo
        Me.Valore = valore

    End Sub

    Public Property Testo() As String
    Public Property Valore() As String
    Public Property Valore2() As String

    Public Overrides Function ToString() As String
        Return Testo
    End Function

End Class
