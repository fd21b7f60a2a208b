' Stand-in for the maker's licence service (the on-line service that confirms a product's serial,
' registers a new serial and reports the subscription state). That service can't be had, so this
' stand-in answers every request with a refusal and the reason for it.
Namespace LicenseService

    ''' <summary>Answer of the licence service.</summary>
    Public Class EsitoLicenza
        Public Property Valida As Boolean
        Public Property Motivo As String
    End Class

    Public Class ServizioLicenze

        Private Const MOTIVO_RIFIUTO As String = "Il servizio licenze non è raggiungibile: la licenza non può essere confermata."

        ''' <summary>Confirms the serial of a product. The stand-in always refuses.</summary>
        Public Function VerificaLicenza(idProdotto As String, seriale As String) As EsitoLicenza
            Return New EsitoLicenza With {.Valida = False, .Motivo = MOTIVO_RIFIUTO}
        End Function

        ''' <summary>Registers a new serial for a product. The stand-in always refuses.</summary>
        Public Function RegistraSeriale(idProdotto As String, seriale As String, email As String) As EsitoLicenza
            Return New EsitoLicenza With {.Valida = False, .Motivo = MOTIVO_RIFIUTO}
        End Function

    End Class

End Namespace
