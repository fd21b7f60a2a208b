' Collects application-wide settings in one class: a shared reference to the main form, the
' product identifier, support contact details, and web addresses for suggestions, the news feed,
' the expert-question service and a runtime installer. It also holds the release, version and
' build numbers and the manual's relative path. All are compile-time constants except frmLogIn,
' which is assigned at run time.
Option Strict On
Option Explicit On
Imports Orm
Public Class RisorseGlobali

    'Finestra principale dell'applicazione
    Public Shared Property frmLogIn As Form

    'ID Prodotto
    Public Const ID_PRODOTTO As String = "2"

    'Contante telefonico
    Public Const TELEFONO_ASSISTENZA As String = "0123456789"

    'Nome dell'assistenza
    Public Const NOME_ASSISTENZA As String = "CONSORZIO ESEMPIO"

    'Mail
    Public Const MAIL_ASSISTENZA As String = "segreteria@consorzio.example"
    'Suggerimenti
    Public Const URL_SUGGERIMENTI As String = "http://consorzio.example/index.php?option=com_resource&view=article&article=19143&Itemid=353"

    Public Const URL_FEED As String = "http://www.fornitore.example/newsprodottivisualizza.php"


    ''' <summary>
    ''' NOME_SETUP_CRYSTAL_REPORTS repeats the last segment of this address, so the two must be
    ''' changed together.
    ''' </summary>
    Public Const URL_CRYSTAL_REPORTS As String = "http://downloads.businessobjects.com/akdlm/crnetruntime/clickonce/CRRuntime_32bit_13_0_9.msi"
    Public Const NOME_SETUP_CRYSTAL_REPORTS As String = "CRRuntime_32bit_13_0_9.msi"

    'Versione del release
    Public Const RELEASE As Integer = 7

    'Versione del build
    Public Const VERSIONE As Integer = 5

    'Build
    Public Const BUILD As Integer = 178


    Public Const MISANOR_CHIEDI_ESPERTO_SERVER As String = "http://www.fornitore.example/ChiediAllEsperto/"
    ''' <summary>
    ''' This page and the next sit under the address in MISANOR_CHIEDI_ESPERTO_SERVER, so a server
    ''' move means editing all three.
    ''' </summary>
    Public Const MISANOR_CHIEDI_ESPERTO_URL As String = "http://www.fornitore.example/ChiediAllEsperto/InviaDomanda.aspx"
    Public Const MISANOR_RISPOSTE_ESPERTO_URL As String = "http://www.fornitore.example/ChiediAllEsperto/ElencoDomande.aspx"

    ''' <summary>
    ''' Relative path with a backslash separator and no drive or root.
    ''' </summary>
    Public Const MANUALE_OPERATIVO As String = "Documents\Manuale operativo_AccertaTU.pdf"


End Class
