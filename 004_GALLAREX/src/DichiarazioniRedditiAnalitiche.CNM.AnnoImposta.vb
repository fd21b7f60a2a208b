' Clears Tracciato_RECORD_I_FrontespizioCNM, then fills it through the initializer for the given
' year.
Partial Public Class DichiarazioniRedditiAnalitiche

    Public Sub InizializzaTracciato_I_FrontespizioCNM(annoImposta As String)

        ' Runs before the year check, so an unsupported year still leaves the collection empty.
        Tracciato_RECORD_I_FrontespizioCNM.Clear()

        ' Exact string match: "2010" or " 2012" both reach Case Else and throw.
        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_I_FrontespizioCNM2008()
            Case "2012"
                InizializzaTracciato_I_FrontespizioCNM2012()
            Case "2013"
                InizializzaTracciato_I_FrontespizioCNM2013()
            Case "2014"
                InizializzaTracciato_I_FrontespizioCNM2014()
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select

    End Sub

End Class
