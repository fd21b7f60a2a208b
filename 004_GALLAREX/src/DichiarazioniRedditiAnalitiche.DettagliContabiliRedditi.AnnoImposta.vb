' Resets Tracciato_RECORD_R_DettagliContabiliRedditi for a tax year given as text, then fills it
' through the initializer that matches that year.
#Region "Imports"

Imports BusinessLogic.GestioneFiscale.GestioneIRPEF
Imports GestioneUtilità
Imports System.Data.SqlClient
Imports AutoMapper

#End Region

Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Campi propri"

#End Region

#Region "Inizializzazione tracciati"

    Public Sub InizializzaTracciato_R_DettagliContabiliRedditi(ByVal annoImposta As String)
        ' Cleared before the year check, so an unsupported year leaves it empty when the exception
        ' is thrown.
        Tracciato_RECORD_R_DettagliContabiliRedditi.Clear()
        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_R_DettagliContabiliRedditi2008()
            ' "2013" and "2014" reuse the 2012 layout.
            Case "2012", "2013", "2014"
                InizializzaTracciato_R_DettagliContabiliRedditi2012()
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select
    End Sub

#End Region

End Class
