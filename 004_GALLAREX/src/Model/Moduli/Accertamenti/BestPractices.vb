' Gives access to the best-practice tutorial material: OttieniBestPractices reads every
' tutorial_bestpractices row ordered by IDBestPractices, and PathBestPractices locates the
' BestPractices folder in the directory holding the file named by DatabaseName.
Imports GALLAREX.Model
Imports GALLAREX.Model.DB

Namespace Model.Moduli.Accertamenti
Public Class BestPractices

  Public Const PATH_BEST_PRACTICES As String = "BestPractices"
  Public Const BUNDLE_BEST_PRACTICES As String = "BestPractices.zip"

  Public Shared Function OttieniBestPractices() As DataTable
    Dim dt As DataTable = Nothing
    Dichiarazioni.DB.ExecQry("SELECT * FROM tutorial_bestpractices ORDER BY IDBestPractices", dt, Nothing, Nothing)
    Return dt
  End Function

  Public Shared ReadOnly Property PathBestPractices
    Get
      Return IO.Path.Combine(IO.Path.GetDirectoryName(Dichiarazioni.DB.DatabaseName), PATH_BEST_PRACTICES)
    End Get
  End Property

End Class
End Namespace
