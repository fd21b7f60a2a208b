''' <summary>CSV export of the successions found (frmEsportCSV with the table the search passes).</summary>
Public Class frmSuccessioniEsportCSV
    Inherits frmEsportCSV
End Class
