Imports System.Web
Imports GeneralClass.UI
Imports GeneralUtils_NET2
Imports GeneralClass

Partial Public Class DichiarazioniRedditiAnalitiche

    'Variabili relative al tracciato E/Frontespizio: moduli 730

#Region "Inizializzazione Tracciati"

    ''' <summary>
    ''' Inizializza il sistema del modello Frontespizio-modello730 a seconda dell'anno d'imposta in analisi
    ''' </summary>
    ''' <param name="annoImposta"></param>
    ''' <remarks></remarks>
    Public Sub InizializzaTracciato_E_Frontespizio730(ByVal annoImposta As String)

        ' The list is emptied before the year is checked, so fields from an earlier year never mix
        ' with the new layout, and an unsupported year leaves it empty.
        Tracciato_RECORD_E_Frontespizio730.Clear() 'Inizializza il tracciato Frontespizio

        ' Exact string match: only "2008", "2012", "2013" and "2014" have a layout; 2009 to 2011
        ' or padded values fall to the error.
        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_E_Frontespizio7302008()
            Case "2012"
                InizializzaTracciato_E_Frontespizio7302012()
            Case "2013"
                InizializzaTracciato_E_Frontespizio7302013()
            Case "2014"
                InizializzaTracciato_E_Frontespizio7302014()
            Case Else
                ' The message includes the rejected year.
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")
        End Select
    End Sub

#End Region


#Region "Gestione parametri ModPluri"

#End Region
End Class
