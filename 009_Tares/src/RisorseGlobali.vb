''' <summary>
''' Holds application-wide shared values: a shared login form reference, a product identifier,
''' contact strings, a suggestions URL, and the release, version and build numbers.
''' </summary>
Public Class RisorseGlobali
    Public Shared Property frmLogIn As Form

    Public Const ID_PRODOTTO As String = "9"

    Public Const TELEFONO_ASSISTENZA As String = "0123456789"
    Public Const NOME_ASSISTENZA As String = "MISANOR"
    Public Const MAIL_ASSISTENZA As String = "segreteria@assistenza.example"

    Public Const URL_SUGGERIMENTI As String = "http://assistenza.example/index.php?option=com_resource&view=article&article=19143&Itemid=353"

    Public Const RELEASE As Integer = 2
    Public Const VERSIONE As Integer = 1
    Public Const BUILD As Integer = 15
End Class
