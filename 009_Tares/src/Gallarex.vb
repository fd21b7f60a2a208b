''' <summary>
''' Exposes a single shared constant holding the database password string.
''' </summary>
Public Class Gallarex

    Public Const PasswordDB As String = "<DB_PASSWORD>"

End Class
