' Rebuilds the record B front-page layout for the Unico SP return by clearing it and then handing
' off to the initializer for the requested tax year.
Imports Modello730.Strutture
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Tracciato record B - FrontespizioUnicoSP"

    Public Sub InizializzaTracciato_B_FrontespizioUnicoSP(ByVal annoImposta As String)
        ' Clearing first keeps fields from a previously loaded year out of the new layout; an
        ' unsupported year still leaves the layout empty.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Clear()

        ' Only the exact strings "2008", "2012", "2013" and "2014" match; any other value, such as
        ' "2010", throws.
        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_B_FrontespizioUnicoSP2008()
            Case "2012"
                InizializzaTracciato_B_FrontespizioUnicoSP2012()
            Case "2013"
                InizializzaTracciato_B_FrontespizioUnicoSP2013()
            Case "2014"
                InizializzaTracciato_B_FrontespizioUnicoSP2014()
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select
    End Sub


#End Region


End Class
