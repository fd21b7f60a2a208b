' Represents a letter-model row of accertamenti_motivazioni_modelli, tied to a reason
' (fIDMotivazione) and a reference year, and handles the folder holding its files. Each model's
' files sit in a subfolder named after its code under PathModelli, next to the file named by
' DatabaseName. MemorizzaModello, EsportaModello and MoltiplicaModello move folders in and out of
' it through Fn.DirectoryCopy, while AnteprimaModello turns the model's HTML page into a PDF
' inside a fresh folder under PathTemp. Cerca builds the filtered query that MoltiplicaModello
' uses to read the model it clones.
Imports Orm.Data

Namespace Model.Moduli.Accertamenti

<OrmTableDefinition("accertamenti_motivazioni_modelli")>
Public Class ModelloLettera
  Inherits OrmTable

  Public Const NOME_CARTELLA_MODELLI As String = "ModelliAccertamenti"
  Public Const NOME_CARTELLA_TEMP As String = "TempModelli"

  Public Sub New(Optional ByVal db As OrmDb = Nothing, Optional ByVal dbConn As System.Data.Common.DbConnection = Nothing, Optional ByVal dbTrans As System.Data.Common.DbTransaction = Nothing)
    MyBase.New(db, dbConn, dbTrans)
  End Sub

#Region "Colonne di AccertamentiMotivazioni"

  ''' <summary>
  ''' Key column; MoltiplicaModello reads it after SaveChanges to name the new model's folder.
  ''' </summary>
  <OrmColumnDefinition("IDMotivazioneModello", GetType(Integer), True)> _
  Public Property IDMotivazioneModello As Integer? 'As Int32

  <OrmColumnDefinition("fIDMotivazione", GetType(Integer), False)> _
  Public Property fIDMotivazione As Integer?

  <OrmColumnDefinition("AnnoRiferimento", GetType(Integer), False)> _
  Public Property AnnoRiferimento As Integer?

  <OrmColumnDefinition("Descrizione", GetType(String), False)> _
  Public Property Descrizione As String

#End Region

  ''' <summary>
  ''' Builds a SELECT over the models left-joined to their reasons, so models without a matching
  ''' reason still appear. colonneElenco and colonneOrdinamento are inserted verbatim, and blank
  ''' filters are skipped. The first three filters must not be Nothing because Trim is called on
  ''' them, whereas filtrofIDMotivazione may be.
  ''' </summary>
  Public Function Cerca(ByVal colonneElenco As String,
                        ByVal colonneOrdinamento As String,
                       ByVal filtroIDMotivazioneModello As String,
                       ByVal filtroDescrizione As String,
                       ByVal filtroAnno As String,
                       ByVal filtrofIDMotivazione As String) As DataTable

    Dim qry As String
    '=============================================================================
    '
    '=============================================================================
    Dim dt As DataTable = Nothing
    '=============================================================================
    '
    '=============================================================================
    qry = "  SELECT " & colonneElenco
    qry = qry & " FROM accertamenti_motivazioni_modelli "
    qry = qry & "            LEFT JOIN accertamenti_motivazioni ON  accertamenti_motivazioni_modelli.fIDMotivazione=accertamenti_motivazioni.IDMotivazione "
    ' 1=1 lets every filter below start with AND, whichever combination of filters is present.
    qry = qry & " WHERE 1=1 "
    '======================================================================
    '
    '======================================================================
    If filtroIDMotivazioneModello.Trim <> "" Then
      qry = qry & " AND IDMotivazioneModello=" & Dichiarazioni.DB.fNum(filtroIDMotivazioneModello)
    End If
    If filtroDescrizione.Trim <> "" Then
      ' Wrapped in % on both sides, so "lett" matches any description containing it.
      qry = qry & " AND Descrizione LIKE " & Dichiarazioni.DB.fStr("%" & filtroDescrizione & "%")
    End If
    If filtroAnno.Trim <> "" Then
      qry = qry & " AND accertamenti_motivazioni_modelli.AnnoRiferimento = " & Dichiarazioni.DB.fNum(filtroAnno)
    End If
    If Not String.IsNullOrWhiteSpace(filtrofIDMotivazione) Then
      qry = qry & " AND fIDMotivazione=" & Dichiarazioni.DB.fNum(filtrofIDMotivazione)
    End If
    '======================================================================
    '
    '======================================================================
    If colonneOrdinamento <> "" Then
      qry = qry & " ORDER BY " & colonneOrdinamento
    End If
    Dichiarazioni.DB.ExecQry(qry, dt, Nothing, Nothing)
    Return dt
  End Function

  ''' <summary>
  ''' True when the folder holds at least one file whose extension starts with .htm, such as .htm or
  ''' .html; a missing folder makes GetFiles throw.
  ''' </summary>
  Public Shared Function ControllaModelloValido(path As String) As Boolean
    Return IO.Directory.GetFiles(path, "*.htm*").Length > 0
  End Function


  ''' <summary>
  ''' One subfolder per model code, placed next to the file named by DatabaseName.
  ''' </summary>
  Public Shared ReadOnly Property PathModelli
    Get
      Return IO.Path.Combine(IO.Path.GetDirectoryName(Dichiarazioni.DB.DatabaseName), NOME_CARTELLA_MODELLI)
    End Get
  End Property

  Public Shared ReadOnly Property PathTemp
    Get
      ' Previews go under the entry executable's folder, not next to DatabaseName, so deleting
      ' them never touches stored models.
      Return IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location), NOME_CARTELLA_TEMP)
    End Get
  End Property

  Public Shared Sub EliminaPathTemp()
    If IO.Directory.Exists(PathTemp) Then
      IO.Directory.Delete(PathTemp, True)
    End If
  End Sub

  ''' <summary>
  ''' The PathModelli root is created on demand, and any existing folder for codice is removed first
  ''' so no files of a previous version stay beside the new ones.
  ''' </summary>
  Public Shared Sub MemorizzaModello(path As String, codice As String)
    If Not IO.Directory.Exists(PathModelli) Then
      IO.Directory.CreateDirectory(PathModelli)
    End If

    Dim pathModello As String = IO.Path.Combine(PathModelli, codice)
    If IO.Directory.Exists(pathModello) Then
      IO.Directory.Delete(pathModello, True)
    End If

    Fn.DirectoryCopy(path, pathModello, True)
  End Sub


  ''' <summary>
  ''' Works on a throwaway folder under PathTemp, leaving the stored model untouched;
  ''' EliminaPathTemp later removes all such folders at once.
  ''' </summary>
  Public Shared Sub AnteprimaModello(codice As String)
    Dim pathModello As String = IO.Path.Combine(PathModelli, codice)
    ' The folder name combines the 24-hour time with a unique suffix, so each preview gets its own
    ' folder.
    Dim pathTemp_ As String = IO.Path.Combine(PathTemp, Date.Now.ToString("ddMMyyyyHHmmss") & "_" & Guid.NewGuid().ToString("N")) & "\"
    Fn.DirectoryCopy(pathModello, pathTemp_, True)
    ' Takes the first *.htm* file found; a folder with none makes this index throw, which
    ' ControllaModelloValido can detect beforehand.
    Dim fileHtm As String = IO.Directory.GetFiles(pathTemp_, "*.htm*")(0)
    ' The PDF gets the HTML file's name, e.g. lettera.htm gives lettera.pdf, and Process.Start
    ' then opens it with the system's associated viewer.
    Dim filePDF As String = IO.Path.ChangeExtension(fileHtm, "pdf")
    Utils.HtmlToPDF.Convert(fileHtm, filePDF)
    Process.Start(filePDF)
  End Sub

  Public Shared Sub EsportaModello(codice As String, path As String)
    ' The model ends up in a subfolder named codice under the chosen path.
    Dim [mod] As String = IO.Path.Combine(PathModelli, codice)
    Dim target As String = IO.Path.Combine(path, codice)
    Fn.DirectoryCopy([mod], target, True)
  End Sub

  ''' <summary>
  ''' Clones model id once per year from annoDa to annoA inclusive, e.g. 2021 to 2023 creates three
  ''' new rows; if annoDa exceeds annoA nothing happens, and an id Cerca does not find makes Rows(0)
  ''' throw.
  ''' </summary>
  Public Sub MoltiplicaModello(ByVal id As String, annoDa As Integer, annoA As Integer)
    Dim cache As DataTable = Cerca("IDMotivazioneModello,fIDMotivazione,AnnoRiferimento,Descrizione", "", id, "", "", "")
    For i As Integer = annoDa To annoA
      Dim modello As New ModelloLettera(Db, Nothing, Nothing)
      modello.fIDMotivazione = cache.Rows(0)("fIDMotivazione").ToString
      modello.AnnoRiferimento = i
      modello.Descrizione = cache.Rows(0)("Descrizione").ToString
      ' The folder below is named from modello.IDMotivazioneModello as it stands after this save,
      ' so the save must come first.
      modello.SaveChanges(False)
      '=======================================================================
      '
      '=======================================================================
      Fn.DirectoryCopy(IO.Path.Combine(PathModelli, cache.Rows(0)("IDMotivazioneModello").ToString), IO.Path.Combine(PathModelli, modello.IDMotivazioneModello), True)
    Next i
  End Sub

End Class
End Namespace
