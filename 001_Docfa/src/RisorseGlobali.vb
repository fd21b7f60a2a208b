' Gathers application-wide shared values: a shared login form reference, the product identifier,
' support contact strings, the operating manual's relative path and the three release numbers.
Imports LicenseManager

Public Class RisorseGlobali

    Public Shared Property frmLogIn As System.Windows.Forms.Form

    '*******************************************************************
    ' Contiene tutte le variabili GLOBALI all'applicazione
    ' gestione variabili di sessione
    '*******************************************************************

    Public Const ID_PRODOTTO As String = "6"

    Public Const TELEFONO_ASSISTENZA As String = "0123456789"
    Public Const NOME_ASSISTENZA As String = "MISANOR"
    Public Const MAIL_ASSISTENZA As String = "supporto@assistenza.example"

    Public Const URL_SUGGERIMENTI As String = "http://www.assistenza.example/suggerimenti"

    Public Const MANUALE_OPERATIVO As String = "Documents\Manuale_operativo_LeggiDOCFA.pdf"

    ''' <summary>
    ''' These are Const, so their values are compiled into every assembly that uses them. A caller
    ''' in another assembly sees a changed number only after it is rebuilt.
    ''' </summary>
    Public Const RELEASE As Integer = 4
    Public Const VERSIONE As Integer = 1
    Public Const BUILD As Integer = 35

End Class
