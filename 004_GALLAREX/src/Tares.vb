''' <summary>
''' Holds only ID_PRODOTTO, a product identifier kept as the string "11".
''' </summary>
Public Class Tares
  Public Const ID_PRODOTTO = "11"
End Class
