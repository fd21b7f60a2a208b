' Selects the record A frontespizio layout by tax-year string, delegating to a year-specific
' initializer and throwing on unsupported years.
Partial Public Class DichiarazioniRedditiAnalitiche


#Region "ImportRecord"

#Region "Record A - FrontespizioUnicoPF"

    Public Sub InizializzaTracciato_A_FrontespizioUnicoPF(ByVal annoImposta As String)

        ' Emptied before dispatch, so an unsupported year leaves the layout empty rather than
        ' holding a previous year's fields.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Clear()

        Select Case annoImposta

            Case "2008" : InizializzaTracciato_A_FrontespizioUnicoPF2008()
            ' 2012 and 2013 share one layout.
            Case "2012", "2013" : InizializzaTracciato_A_FrontespizioUnicoPF2012()
            Case "2014" : InizializzaTracciato_A_FrontespizioUnicoPF2014()

            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")

        End Select

    End Sub


#End Region


#End Region


End Class
