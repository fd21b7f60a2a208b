' Rebuilds the Unico SC frontispiece record layout for one tax year by emptying it and then
' filling it with that year's version.
Option Strict On

Imports GenerichePerGezioneFatture.Database
Imports GenerichePerGezioneFatture


Partial Public Class DichiarazioniRedditiAnalitiche


 Public Sub InizializzaTracciato_C_FrontespizioUnicoSC(annoImposta As String)

  ' Cleared before the year check, so an unsupported year still leaves the layout empty.
  Me.Tracciato_RECORD_C_FrontespizioUnicoSC.Clear()


  Select Case annoImposta
   Case "2008"
    InizializzaTracciato_C_FrontespizioUnicoSC2008()
   Case "2012"
    InizializzaTracciato_C_FrontespizioUnicoSC2012()
   Case "2013"
    InizializzaTracciato_C_FrontespizioUnicoSC2013()
   Case "2014"
    InizializzaTracciato_C_FrontespizioUnicoSC2014()
   ' Any year other than 2008, 2012, 2013 or 2014 raises an exception.
   Case Else
    Throw New Exception("Anno imposta " & annoImposta & " non gestito")
  End Select


 End Sub

End Class
