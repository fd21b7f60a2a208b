''' <summary>CSV export of the benefit requests found (frmEsportCSV); the caller also passes the motivation, the year and the first row.</summary>
Public Class frmEnterpriseAgevolazioniEsportCSVISEE
    Inherits frmEsportCSV

    Public Property IDMotivazione As String
    Public Property AnnoRiferimento As String
    Public Property NumeroRigPartenza As String
End Class
