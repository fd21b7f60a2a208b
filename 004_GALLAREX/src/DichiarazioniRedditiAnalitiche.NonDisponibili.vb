Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' The 2012 layout of the Unico PF front page is not available: an import of those returns
    ''' stops here, as an unsupported year does.
    ''' </summary>
    Public Sub InizializzaTracciato_A_FrontespizioUnicoPF2012()
        Throw New Exception("Tracciato frontespizio Unico PF 2012 non disponibile")
    End Sub

    ''' <summary>
    ''' The rule that reads the fiscal code out of a 770 quadro DB row is not available: the
    ''' household members of a 770 return cannot be listed.
    ''' </summary>
    Private Function EstraiCodiceFiscaleAnonimoMMG(drRiga As DataRow) As String
        Throw New Exception("Estrazione del codice fiscale dal quadro DB del 770 non disponibile")
    End Function
End Class
