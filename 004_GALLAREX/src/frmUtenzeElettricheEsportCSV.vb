''' <summary>CSV export of the electricity supplies found (frmEsportCSV with the table the search passes).</summary>
Public Class frmUtenzeElettricheEsportCSV
    Inherits frmEsportCSV
End Class
