''' <summary>CSV export of the water supplies found (frmEsportCSV with the table the search passes).</summary>
Public Class frmUtenzeAcquaEsportCSV
    Inherits frmEsportCSV
End Class
