' Picks the totals-record layout routine by tax year, clearing the layout first so fields from an
' earlier initialisation never carry over.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine.ExportOptions
Imports System.Drawing.Printing

Partial Public Class DichiarazioniRedditiAnalitiche

    Sub InizializzaTracciato_T_RecordTotali(ByVal annoImposta As String)
        Tracciato_RECORD_T_RecordTotali.Clear()

        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_T_RecordTotali2008()
            ' Years 2012, 2013 and 2014 share one layout. Any other year, such as 2010, throws
            ' after the clear, which leaves the layout empty.
            Case "2012", "2013", "2014"
                InizializzaTracciato_T_RecordTotali2012()
            Case Else
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select

    End Sub

End Class
