''' <summary>CSV export of the cross-search result (frmEsportCSV with the table the search passes).</summary>
Public Class frmRicercaIncrociataEsportCSV
    Inherits frmEsportCSV
End Class
