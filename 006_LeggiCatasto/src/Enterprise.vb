''' <summary>
''' Turns a logical table name into the physical one. Outside Enterprise configuration, MappaTabella
''' returns the name unchanged. Under Enterprise, the BancaDati argument picks the prefix: Catasto
''' adds "CAT_", while Utenze and Locazioni both add "GDT_". For example, "utenzegas" with Utenze
''' becomes "GDT_utenzegas". AnagrafeResidenti matches no case, falls through and keeps the bare
''' name.
''' </summary>
Public Class Enterprise

    ''' <summary>
    ''' Prefissi delle tabelle
    ''' </summary>
    Public Const PREFISSO_TABELLE_GALLAREX_CAT As String = "CAT_"
    Public Const PREFISSO_TABELLE_GALLAREX_UTE As String = "GDT_"
    Public Const PREFISSO_TABELLE_GALLAREX_LOC As String = "GDT_"

    Public Enum BancaDati
        Catasto = 0
        Utenze = 1
        AnagrafeResidenti = 2
        Locazioni = 3
    End Enum


    ''' <summary>
    ''' Torna il nome della tabella in base allo stato GALLAREX CATASTO\LOCAZIONI\UTENZE
    ''' </summary>
    ''' <param name="nomeTabella"></param>
    ''' <returns></returns>
    Public Shared Function MappaTabella(ByVal nomeTabella As String, Optional tbd As BancaDati = BancaDati.Catasto) As String
        If Not LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
            Return nomeTabella
        Else
            Select Case tbd
                Case BancaDati.Catasto
                    Return PREFISSO_TABELLE_GALLAREX_CAT & nomeTabella
                Case BancaDati.Utenze
                    Return PREFISSO_TABELLE_GALLAREX_UTE & nomeTabella
                Case BancaDati.Locazioni
                    Return PREFISSO_TABELLE_GALLAREX_LOC & nomeTabella
            End Select
            Return nomeTabella
        End If
    End Function
End Class
