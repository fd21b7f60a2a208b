''' <summary>
''' What the whole program shares: the login form (shown again at logout) and the product data.
''' </summary>
Public Class RisorseGlobali

    Public Shared Property frmLogIn As Form

    ''' <summary>Product code of Leggi Ruolo (the first parameter of its "Accertamento" commands).</summary>
    Public Const ID_PRODOTTO As String = "7"

End Class
