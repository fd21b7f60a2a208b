''' <summary>
''' Holds application-wide constants (support contact details, a relative path to the operating
''' manual, and release, version and build numbers), plus a shared reference to the login form.
''' </summary>
Public Class RisorseGlobali
	Public Shared Property frmLogIn As Form
	Public Const ID_PRODOTTO = "8"
	Public Const TELEFONO_ASSISTENZA = "0100000000"
	Public Const NOME_ASSISTENZA = "CENTRO SUPPORTO"
	Public Const MAIL_ASSISTENZA = "segreteria@centrosupporto.example"
	Public Const URL_SUGGERIMENTI = "http://centrosupporto.example/index.php?option=com_resource&view=article&article=19143&Itemid=353"
	Public Const MANUALE_OPERATIVO = "Documents\Manuale_operativo_LeggiCATASTO.pdf"

	Public Const RELEASE = 6
	Public Const VERSIONE = 5
	Public Const BUILD = 47
End Class
