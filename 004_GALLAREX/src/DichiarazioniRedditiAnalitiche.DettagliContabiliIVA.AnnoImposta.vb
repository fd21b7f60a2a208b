' Resets the V_DettagliContabiliIVA record layout and rebuilds it with the builder for the given
' tax year, matched as an exact string.
Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Definizione dei tracciati record"

#End Region

#Region "Inizializzazione dei tracciati record"

    Public Sub InizializzaTracciato_V_DettagliContabiliIVA(annoImposta As String)

        ' Emptied first, so a repeated call starts from no fields.
        Tracciato_RECORD_V_DettagliContabiliIVA.Clear()

        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_V_DettagliContabiliIVA2008()
            ' A year such as "2013" reuses the 2012 layout.
            Case "2012", "2013", "2014"
                InizializzaTracciato_V_DettagliContabiliIVA2012()
            Case Else
                ' Any other year, like "2009", leaves the layout empty and throws.
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select

    End Sub

#End Region


End Class
