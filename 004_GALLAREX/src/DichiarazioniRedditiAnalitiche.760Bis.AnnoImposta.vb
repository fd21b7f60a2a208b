' Empties Tracciato_RECORD_D_Frontespizio760Bis and then fills it through the builder for the
' given tax year, throwing for any year without one.
Partial Public Class DichiarazioniRedditiAnalitiche

    Public Sub InizializzaTracciato_D_Frontespizio760Bis(ByVal annoImposta As String)

        Me.Tracciato_RECORD_D_Frontespizio760Bis.Clear()

        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_D_Frontespizio760Bis2008()

            Case "2012"
                InizializzaTracciato_D_Frontespizio760Bis2012()

            Case "2013"
                InizializzaTracciato_D_Frontespizio760Bis2013()

            Case "2014"
                InizializzaTracciato_D_Frontespizio760Bis2014()

            ' Years with no case, such as "2010", throw only after the earlier Clear, so the
            ' caller is left without the previous layout.
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")

        End Select
    End Sub

End Class
