''' <summary>
''' Application-wide values: a shared reference to the login form, the product identifier, support
''' contact details, the relative path of the operating manual, and the release, version and build
''' numbers as integers.
''' </summary>
Public Class RisorseGlobali
    Public Shared Property frmLogIn As Form

    Public Const ID_PRODOTTO As String = "3"

    Public Const TELEFONO_ASSISTENZA As String = "0123456789"
    Public Const NOME_ASSISTENZA As String = "MISANOR"
    Public Const MAIL_ASSISTENZA As String = "segreteria@misanor.example"
    Public Const URL_SUGGERIMENTI As String = "http://misanor.example/index.php?option=com_resource&view=article&article=19143&Itemid=353"
    Public Const MANUALE_OPERATIVO As String = "Documents\Manuale_operativo_LeggiDatICI.pdf"
    Public Const RELEASE As Integer = 4
    Public Const VERSIONE As Integer = 1
    Public Const BUILD As Integer = 56

End Class
