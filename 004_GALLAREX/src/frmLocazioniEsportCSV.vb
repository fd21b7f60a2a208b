''' <summary>CSV export of the rental contracts found (frmEsportCSV with the table the search passes).</summary>
Public Class frmLocazioniEsportCSV
    Inherits frmEsportCSV
End Class
