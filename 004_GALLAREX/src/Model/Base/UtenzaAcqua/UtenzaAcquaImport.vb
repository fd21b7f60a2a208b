' Imports an Excel .xls file of water-utility records inside one database transaction.
' ExecuteImport creates a UtenzaAcquaFlusso header for the file and has the ExcelXlsETL provider
' map each sheet row onto a UtenzaAcqua. A per-row callback saves each mapped record tagged with
' the header's IDImport, on the same connection and transaction. Row errors are counted in
' ErrorsNumber and appended to the log at PathLog, and setting Canceled makes the callback throw.
' DeleteImport and ImportResume work on the same two tables, keyed by IDImport.
Imports SharedUtils
Imports SharedUtils.Contracts
Imports SharedUtils.Utils
Imports Db.Utils.StringUtils
Imports DataExporter
Imports System.Data.Common
Imports SmartETL
Imports SharedUtils.ETLUtils

Namespace Model.Base.UtenzaAcqua

    Public Class UtenzaAcquaImport
        Implements IImport

        ''' <summary>
        ''' Must name a writable file before ExecuteImport; it is opened in append mode, so each run
        ''' adds a section headed by the imported file name.
        ''' </summary>
        Public Property PathLog As String

        Public Property Canceled As Boolean Implements IImport.Canceled

        ''' <summary>
        ''' Accepts every file: it returns Importabile whatever the arguments, so problems only
        ''' surface as row errors during ExecuteImport.
        ''' </summary>
        Public Function CheckFile(fileName As String, IDImport As String, msgErrore As String) As ImportState Implements IImport.CheckFile
            Return ImportState.Importabile

        End Function

        ''' <summary>
        ''' Removes the record rows tagged with this import first, then the header row with the same
        ''' ID.
        ''' </summary>
        Public Sub DeleteImport(ID As String) Implements IImport.DeleteImport

            DB.ExecQry("DELETE FROM utenzeacqua WHERE fIDImport=" & DB.fNum(ID))
            DB.ExecQry("DELETE FROM utenzeacquaimport WHERE IDImport=" & DB.fNum(ID))

        End Sub

        ''' <summary>
        ''' ExecuteImport only increments this and never resets it, so on a reused instance the
        ''' count carries over from earlier imports.
        ''' </summary>
        Public Property ErrorsNumber As Integer Implements IImport.ErrorsNumber

        Public Sub ExecuteImport(fileName As String) Implements IImport.ExecuteImport

            ' Set once the header has been saved, so the header is written on the first non-null
            ' record only.
            Dim MV As Boolean = False
            Dim SW As New IO.StreamWriter(IO.File.Open(PathLog, IO.FileMode.Append))
            Try

            SW.WriteLine("***********FILE :" & fileName)

            Using cn As DbConnection = DB.GetNewConnection
                ' The header and every record share this transaction, so an exception reaching the
                ' Catch below rolls them all back together.
                Dim tr As DbTransaction = cn.BeginTransaction
                Try
                    ' Only the file name is kept, without its directory, e.g. C:\in\acqua.xls is
                    ' stored as acqua.xls.
                    Dim fl As New UtenzaAcquaFlusso(DB, cn, tr) With {.IdentificativoFornitura = System.IO.Path.GetFileName(fileName)}
                    ' The callback gets the row position, the total row count, the mapped record
                    ' (or Nothing) and the mapping exception (or Nothing).
                    Dim etl As New SmartETL.ETLProvider.ExcelXlsETL With {.Model = GetType(UtenzaAcqua), _
                                                                  .RecordReadyMethod = _
                                                                    Sub(currentValue, maxValue, record, ex)
                                                                        ImportMessage.Invoke("Importazione riga " & currentValue.ToString _
                                                                                          & " di " & maxValue.ToString & " con " & ErrorsNumber & " errori",
                                                                                             fileName)
                                                                        ' Cancellation is only noticed when a row is
                                                                        ' reported, so it takes effect at the next row.
                                                                        If Canceled Then Throw New Exception("Import annullato")


                                                                        ' The header is filled from the first record because
                                                                        ' the total and the year are only known once reading
                                                                        ' starts. It must be saved before any record, since
                                                                        ' each record takes fl.IDImport.
                                                                        If Not MV And Not record Is Nothing Then
                                                                            fl.TotaleRecord = maxValue
                                                                            fl.AnnoRiferimento = CType(record, UtenzaAcqua).AnnoRiferimento
                                                                            fl.SaveChanges(False)
                                                                            MV = True
                                                                        End If
                                                                        ' A row that failed mapping is logged with its
                                                                        ' position and counted, but not saved; the import
                                                                        ' continues with the next row.
                                                                        If Not ex Is Nothing Then
                                                                            SW.WriteLine("Errore riga " & currentValue.ToString & ":" & ex.Message)
                                                                            ErrorsNumber += 1
                                                                        Else
                                                                            If Not record Is Nothing Then
                                                                                CType(record, UtenzaAcqua).Db = DB
                                                                                CType(record, UtenzaAcqua).Connection = cn
                                                                                CType(record, UtenzaAcqua).Transaction = tr
                                                                                CType(record, UtenzaAcqua).fIDImport = fl.IDImport
                                                                                CType(record, UtenzaAcqua).SaveChanges(False)
                                                                            End If
                                                                        End If
                                                                    End Sub _
                                                              }

                    etl.Import(fileName)
                    ' Commits only after etl.Import has returned, i.e. after the whole sheet has
                    ' been processed.
                    tr.Commit()
                    SW.Close()

                Catch ex As Exception
                    tr.Rollback()
                    SW.Close()
                    Throw ex
                End Try

            End Using
            Finally
                SW.Close()
            End Try


        End Sub

        ''' <summary>
        ''' Names the key column of the ImportResume table, the same column DeleteImport uses.
        ''' </summary>
        Public ReadOnly Property IDColumn As String Implements IImport.IDColumn
            Get
                Return "IDImport"
            End Get
        End Property

        Public Property ImportMessage As Action(Of String, String) Implements IImport.ImportMessage

        ''' <summary>
        ''' Returns every header row of utenzeacquaimport, one per imported file, with no filter.
        ''' </summary>
        Public Function ImportResume() As DataTable Implements IImport.ImportResume
            Dim Rs As DataTable = Nothing
            DB.ExecQry("SELECT * FROM utenzeacquaimport", Rs)
            Return Rs

        End Function

        ''' <summary>
        ''' Each Name must match a column of utenzeacquaimport as returned by ImportResume.
        ''' </summary>
        Public ReadOnly Property ImportResumeDisplayColumns As System.Collections.Generic.List(Of ImportResumeColum) Implements IImport.ImportResumeDisplayColumns
            Get
                Return New System.Collections.Generic.List(Of ImportResumeColum) From _
                {
                    New ImportResumeColum With {.Name = "IDImport", .DisplayName = "Codice", .Width = 100, .Visible = True},
                    New ImportResumeColum With {.Name = "IdentificativoFornitura", .DisplayName = "File importato", .Width = 270, .Visible = True},
                    New ImportResumeColum With {.Name = "ProgressivoFornitura", .DisplayName = "Prog.Fornitura", .Width = 140, .Visible = True},
                    New ImportResumeColum With {.Name = "DataFornitura", .DisplayName = "Data Fornitura", .Width = 120, .Visible = True},
                    New ImportResumeColum With {.Name = "TotaleRecord", .DisplayName = "N°Record", .Width = 120, .Visible = True},
                    New ImportResumeColum With {.Name = "AnnoRiferimento", .DisplayName = "Anno Rif.", .Width = 100, .Visible = True}
                }
            End Get
        End Property
    End Class


End Namespace
