' Rebuilds the Dati770 P-record layout for a given tax year by clearing it and then calling the
' initializer for that year, or throws for unhandled years.
Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Dati770"

    Public Sub InizializzaTracciato_P_Dati770(annoImposta As String)

        ' The clear runs before the year check, so an unhandled year leaves the collection empty
        ' rather than holding an earlier year's layout.
        Tracciato_RECORD_P_Dati770.Clear()

        Select Case annoImposta

            Case "2008"
                InizializzaTracciato_P_Dati7702008()
            ' Years 2012, 2013 and 2014 share one layout; a value such as "2010" falls through to
            ' Case Else.
            Case "2012", "2013", "2014"
                InizializzaTracciato_P_Dati7702012()
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")

        End Select

    End Sub

#End Region

End Class
