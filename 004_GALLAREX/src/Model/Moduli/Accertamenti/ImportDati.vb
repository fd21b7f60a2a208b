' Imports assessment (Accertamento) records from an Excel sheet inside one transaction and manages
' the resulting import batches. ExecuteImport opens the log at PathLog, creates an
' AccertamentiImport batch row and lets the ETL reader call back once per sheet row. Each callback
' reports progress, honours Canceled, logs read errors and saves the row stamped with the batch ID
' and the Out* options. RaggruppaPerCf can then fold rows sharing a fiscal code into one record
' before the commit. The Out* properties, PathLog, ImportMessage and Canceled are read during the
' import, so they must be set on the instance before ExecuteImport runs.
Imports SharedUtils.Contracts
Imports SmartETL.ETLProvider
Imports GALLAREX.Model.Moduli.Accertamenti
Imports GALLAREX.Model

Namespace Model.Moduli.Accertamenti
Public Class ImportDati : Implements IImport


  ''' <summary>
  ''' Backs ErrorsNumber; ExecuteImport adds one per row the reader reports as failed and never
  ''' resets it, so counts accumulate across imports run on the same instance.
  ''' </summary>
  Dim _ErrorsNumber As Integer

  ''' <summary>
  ''' Accepts every file without inspecting it; all three arguments are ignored, and ExecuteImport
  ''' picks the reader from the extension on its own.
  ''' </summary>
  Public Function CheckFile(fileName As String, IDImport As String, msgErrore As String) As SharedUtils.Utils.ImportState Implements SharedUtils.Contracts.IImport.CheckFile
    Return SharedUtils.Utils.ImportState.Valid
  End Function

  Public Sub DeleteImport(ID As String) Implements SharedUtils.Contracts.IImport.DeleteImport
    Dim rec As New AccertamentiImport(DB, Nothing, Nothing)
    ' Loads the batch whose IDImport equals ID into rec, so that the Delete below acts on that
    ' row.
    rec.GetFromDatabase(New AccertamentiImport With {.IDImport = ID}, True)
    rec.Delete(True)
  End Sub

  Public Sub ExecuteImport(fileName As String) Implements SharedUtils.Contracts.IImport.ExecuteImport
    ' Set by the first callback once it has written the total row count to the batch, so
    ' NumeroRighe is not saved again for every later row.
    Dim recCount As Boolean = False
    ' Opened in append mode, so successive imports add to the same log file; PathLog must already
    ' be set.
    Dim _sw As New System.IO.StreamWriter(System.IO.File.Open(PathLog, System.IO.FileMode.Append))
    _sw.WriteLine("***********FILE :" & fileName)
      Dim connection As System.Data.Common.DbConnection = Nothing
      Try
        connection = DB.GetNewConnection
        Dim transaction = connection.BeginTransaction
        Try
          ' Separate database handle used only for the resident-register lookups, initialised
          ' apart from the import connection.
          Dim dbAnagrafe As New Orm.Data.OrmDb
          Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, dbAnagrafe)
          ' The batch row shares the import connection and transaction, so a rollback removes it
          ' together with its records.
          Dim importt As New AccertamentiImport(DB, connection, transaction)
          importt.NomeFile = System.IO.Path.GetFileName(fileName)
          Dim etl As ISingleModelProviderETL
        ' Only names ending in .xls, in any case, use the old-format reader; every other
        ' extension, .xlsx included, goes to ExcelXlsxETL.
        If Not fileName.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
            etl = New ExcelXlsxETL
          Else
            etl = New ExcelXlsETL
          End If
          etl.Model = GetType(Model.Moduli.Accertamenti.Accertamento)
          ' Called by the reader for each row with its position curr out of max and either the
          ' parsed record or the exception that stopped its parsing.
          etl.RecordReadyMethod = Sub(curr As Integer, max As Integer, rec As Accertamento, ex As Exception)
                                    Me.ImportMessage.Invoke("Importazione riga " & curr.ToString & " di " & max.ToString & " con " & ErrorsNumber & " errori", fileName)
                                    ' Cancelling works by throwing from inside the callback; when
                                    ' the exception reaches the Catch below, everything written in
                                    ' the transaction is rolled back.
                                    If Me.Canceled Then
                                      Throw New Exception("Import annullato")
                                    End If
                                    ' The batch is saved here rather than before etl.Import
                                    ' because max is only known from the first callback; if the
                                    ' reader never calls back, the batch is not saved here at all.
                                    If Not recCount Then
                                      importt.NumeroRighe = max
                                      importt.SaveChanges(False)
                                      recCount = True
                                    End If
                                    ' A failed row is not fatal: it is logged with its row number,
                                    ' counted in ErrorsNumber, and the import moves on to the next
                                    ' row.
                                    If ex IsNot Nothing Then
                                      '=================================================================
                                      ' GESTIONE Eccezzione
                                      '=================================================================
                                      _sw.WriteLine("Errore riga " & curr.ToString & ":" & ex.Message)
                                      Me.ErrorsNumber += 1
                                    Else
                                      If rec IsNot Nothing Then
                                        ' Attaching the shared connection and transaction makes
                                        ' every saved record part of the single commit or
                                        ' rollback.
                                        rec.Db = DB
                                        rec.Connection = connection
                                        rec.Transaction = transaction
                                        rec.fIDImport = importt.IDImport
                                        ' Each Out* option overrides the sheet value only when it
                                        ' is set; otherwise the value read from the file is kept.
                                        If Me.OutDataLettera.HasValue Then
                                          rec.DataLettera = Me.OutDataLettera
                                        End If
                                        If Me.OutMotivazione.HasValue Then
                                          rec.fIDMotivazione = Me.OutMotivazione
                                        End If
                                        If Not String.IsNullOrWhiteSpace(Me.OutResponsabile) Then
                                          rec.DenominazioneResponsabile = Me.OutResponsabile
                                        End If
                                        If Me.OutIncrociaDaAnagrafe Then
                                          Dim cache As System.Data.DataTable = Nothing
                                          ' Looks up the resident for the register year
                                          ' OutAnnoAnagrafe and the record's fiscal code, passing
                                          ' no connection or transaction of its own.
                                          dbAnagrafe.ExecQry("SELECT * FROM ENT_AnagrafeResidenti " & _
                                                     "WHERE ANA_ANNO_ANAGRAFICA=" & dbAnagrafe.fNum(Me.OutAnnoAnagrafe) & _
                                                     " AND ANA_COD_FIS=" & dbAnagrafe.fStr(rec.CodiceFiscale), cache, Nothing, Nothing)
                                          ' Only the first matching row is used; with no match,
                                          ' address, surname and name keep the values read from
                                          ' the sheet.
                                          If cache.Rows.Count > 0 Then
                                            rec.Indirizzo = AnagrafeResidentiFilesAnnuali.FormattaIndirizzo(cache.Rows(0).Item("ANA_INDIRIZZO").ToString,
                                                                                                        cache.Rows(0).Item("ANA_NUM_CIVICO").ToString,
                                                                                                        cache.Rows(0).Item("ANA_BARRATO").ToString,
                                                                                                        cache.Rows(0).Item("ANA_SCALA").ToString,
                                                                                                        cache.Rows(0).Item("ANA_PIANO").ToString,
                                                                                                        cache.Rows(0).Item("ANA_INTERNO").ToString)
                                            rec.Cognome = cache.Rows(0).Item("ANA_COGNOME").ToString
                                            rec.Nome = cache.Rows(0).Item("ANA_NOME").ToString
                                          End If
                                        End If

                                        ' Birth data is derived only from a full 16-character
                                        ' fiscal code; Substring(11, 4) takes characters 12 to 15,
                                        ' the municipality's cadastral code, whose name
                                        ' OttieniNomeDaCatastale supplies.
                                        If Me.OutCalcolaLuogoDataNascita AndAlso rec.CodiceFiscale IsNot Nothing AndAlso rec.CodiceFiscale.Length = 16 Then
                                          rec.LuogoNascita = (New Comune).OttieniNomeDaCatastale(rec.CodiceFiscale.Substring(11, 4))
                                          rec.DataNascita = CDate(AnagrafeValidaService.EstraiDataNascitaCF(rec.CodiceFiscale))
                                        End If

                                        rec.SaveChanges(False)
                                      End If
                                    End If
                                  End Sub
          etl.Import(fileName)
          ' Grouping runs after all rows are saved and inside the same transaction, so the merged
          ' records commit or roll back together with the import.
          If Me.OutRaggruppaPerCF Then
            RaggruppaPerCf(connection, transaction, importt.IDImport)
          End If
          ' Batch and records become permanent only here; any exception raised earlier skips this
          ' line and lands in the rollback.
          transaction.Commit()
        _sw.Close()
      Catch ex As Exception
          ' Undoes the batch row, every saved record and any grouping, closes the log, then
          ' rethrows the exception to the caller.
          transaction.Rollback()
        _sw.Close()
        Throw ex
        End Try
      Finally
        ' The connection and the log are released whether the import succeeded or failed.
        If connection IsNot Nothing Then connection.Dispose()
        _sw.Dispose()
      End Try
  End Sub

  ''' <summary>
  ''' Merges the batch's records that share a fiscal code into one record holding up to four
  ''' properties. Rows are read ordered by CodiceFiscale; the first row of each run is kept, and the
  ''' property fields of the 2nd, 3rd and 4th rows go into the numbered columns (Sezione2, Foglio2 …
  ''' Rendita4) of the kept row before those rows are deleted. It must receive the import's
  ''' connection and transaction so that it sees the uncommitted rows.
  ''' </summary>
  Public Sub RaggruppaPerCf(conn As System.Data.Common.DbConnection, trans As System.Data.Common.DbTransaction, IDImport As String)
    Dim cache As System.Data.DataTable = Nothing
    '=========================================================================================
    '
    '=========================================================================================
    DB.ExecQry("SELECT * FROM accertamenti WHERE fIDImport=" & DB.fNum(IDImport) & " ORDER BY CodiceFiscale", cache, conn, trans)
    '=========================================================================================
    '
    '=========================================================================================
    Dim CodiceFiscale As String = "ççç"
    ' The starting CodiceFiscale value matches no real code, so the first row always opens a new
    ' group; IDAccertamentoSave then holds the kept row's ID.
    Dim IDAccertamentoSave As String = String.Empty
    Dim count As Integer = 0
    '=========================================================================================
    '
    '=========================================================================================
    For i As Integer = 0 To cache.Rows.Count - 1
      count += 1
      ' The match ignores case and surrounding spaces, and a fifth row with the same code (count
      ' 5) opens a new group. Example with codes A,A,A,A,A,B: counts run 1,2,3,4, keeping row 1
      ' and merging rows 2–4 into its columns 2–4; row 5 resets to 1 and is kept, and B resets to
      ' 1 and is kept.
      If cache.Rows(i)("CodiceFiscale").ToString.Trim.ToUpper <> CodiceFiscale.Trim.ToUpper Or count > 4 Then
        count = 1
        CodiceFiscale = cache.Rows(i)("CodiceFiscale").ToString
        IDAccertamentoSave = cache.Rows(i)("IDAccertamento").ToString
      Else
        ' count is both the row's position in its group and the column suffix: every even
        ' placeholder gets count, every odd one the formatted value, with Rendita formatted as a
        ' number, and the kept row's ID is appended after the WHERE.
        DB.ExecQry(String.Format("UPDATE accertamenti SET
                                                        Sezione{0}={1}
                                                       ,Foglio{2}={3}
                                                       ,Numero{4}={5}
                                                       ,Denominatore{6}={7}
                                                       ,Subalterno{8}={9}
                                                       ,IndirizzoImmobile{10}={11}
                                                       ,CivicoImmobile{12}={13}
                                                       ,Categoria{14}={15}
                                                       ,Rendita{16}={17}
                                           WHERE IDAccertamento=", _
                                           count, DB.fStr(cache.Rows(i)("Sezione").ToString), _
                                           count, DB.fStr(cache.Rows(i)("Foglio").ToString), _
                                           count, DB.fStr(cache.Rows(i)("Numero").ToString), _
                                           count, DB.fStr(cache.Rows(i)("Denominatore").ToString), _
                                           count, DB.fStr(cache.Rows(i)("Subalterno").ToString), _
                                           count, DB.fStr(cache.Rows(i)("IndirizzoImmobile").ToString), _
                                           count, DB.fStr(cache.Rows(i)("CivicoImmobile").ToString), _
                                           count, DB.fStr(cache.Rows(i)("Categoria").ToString), _
                                           count, DB.fDbl(cache.Rows(i)("Rendita").ToString)) & _
                    DB.fNum(IDAccertamentoSave), conn, trans)
        ' The merged row is deleted right after its values are copied, so each group ends as a
        ' single record.
        DB.ExecQry("DELETE FROM accertamenti WHERE IDAccertamento=" & DB.fNum(cache.Rows(i)("IDAccertamento").ToString), conn, trans)
      End If
    Next i
  End Sub

  ''' <summary>
  ''' Names the key column of the table returned by ImportResume.
  ''' </summary>
  Public ReadOnly Property [IDColumn] As String Implements SharedUtils.Contracts.IImport.IDColumn
    Get
      Return "IDImport"
    End Get
  End Property

  Public Property ErrorsNumber As Integer Implements SharedUtils.Contracts.IImport.ErrorsNumber
    Get
      Return _ErrorsNumber
    End Get
    Set(value As Integer)
      _ErrorsNumber = value
    End Set
  End Property

  ''' <summary>
  ''' Receives the progress message and the file name; it must be assigned before ExecuteImport,
  ''' which invokes it for every row.
  ''' </summary>
  Public Property ImportMessage As System.Action(Of String, String) Implements SharedUtils.Contracts.IImport.ImportMessage

  ''' <summary>
  ''' Returns every row of accertamenti_import, unfiltered, shown with the columns listed by
  ''' ImportResumeDisplayColumns.
  ''' </summary>
  Public Function ImportResume() As System.Data.DataTable Implements SharedUtils.Contracts.IImport.ImportResume
    Dim dt As DataTable = Nothing
    '=========================================================================================
    '
    '=========================================================================================
    DB.ExecQry("SELECT * FROM accertamenti_import", dt, Nothing, Nothing)
    Return dt
  End Function

  ''' <summary>
  ''' Three visible columns: batch code, file name and row count, the last two being the values
  ''' ExecuteImport stores on the batch.
  ''' </summary>
  Public ReadOnly Property ImportResumeDisplayColumns As System.Collections.Generic.List(Of SharedUtils.Utils.ImportResumeColum) Implements SharedUtils.Contracts.IImport.ImportResumeDisplayColumns
    Get
      Dim list As New List(Of SharedUtils.Utils.ImportResumeColum)
      list.Add(New SharedUtils.Utils.ImportResumeColum With {.Name = "IDImport", .DisplayName = "Codice", .Width = 100, .Visible = True})
      list.Add(New SharedUtils.Utils.ImportResumeColum With {.Name = "NomeFile", .DisplayName = "File importato", .Width = 600, .Visible = True})
      list.Add(New SharedUtils.Utils.ImportResumeColum With {.Name = "NumeroRighe", .DisplayName = "N°Righe", .Width = 150, .Visible = True})
      Return list
    End Get
  End Property

  ''' <summary>
  ''' Optional overrides applied to each imported row when set: letter date, reason ID and, when not
  ''' blank, the responsible's name.
  ''' </summary>
  Property OutDataLettera As Date?
  Property OutMotivazione As Integer?
  Property OutResponsabile As String
  ''' <summary>
  ''' When true, each row's address, surname and name come from the resident register of year
  ''' OutAnnoAnagrafe, matched by fiscal code.
  ''' </summary>
  Property OutIncrociaDaAnagrafe As Boolean
  Property OutAnnoAnagrafe As Integer?

  Property PathLog As String
  ''' <summary>
  ''' When true, birth place and date are derived from each 16-character fiscal code.
  ''' </summary>
  Property OutCalcolaLuogoDataNascita As Boolean

  ''' <summary>
  ''' When true, RaggruppaPerCf runs on the new batch before the commit.
  ''' </summary>
  Property OutRaggruppaPerCF As Boolean


  ''' <summary>
  ''' Polled by the row callback; setting it during an import aborts the import and rolls back
  ''' everything written so far.
  ''' </summary>
  Public Property [Canceled] As Boolean = False Implements SharedUtils.Contracts.IImport.Canceled

End Class
End Namespace
