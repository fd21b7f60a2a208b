' Clears Tracciato_RECORD_F_FrontespizioIVA, then fills it using the initializer for the given tax
' year; 2012 and 2013 share one initializer.
Imports ExportManager
Imports System.Runtime.CompilerServices

Partial Public Class DichiarazioniRedditiAnalitiche

    Public Sub InizializzaTracciato_F_FrontespizioIVA(ByVal annoImposta As String)
        ' Cleared before the branch, so it stays empty when the year is rejected.
        Tracciato_RECORD_F_FrontespizioIVA.Clear()

        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_F_FrontespizioIVA2008()
            Case "2012", "2013"
                InizializzaTracciato_F_FrontespizioIVA2012()
            Case "2014"
                InizializzaTracciato_F_FrontespizioIVA2014()
            ' The comparison is exact, so "2015" or " 2014" lands here and throws.
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select
    End Sub

End Class
