''' <summary>CSV export of the gas supplies found (frmEsportCSV with the table the search passes).</summary>
Public Class frmUtenzeGasEsportCSV
    Inherits frmEsportCSV
End Class
