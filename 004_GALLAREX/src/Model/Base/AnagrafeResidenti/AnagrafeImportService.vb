' Loads a text file into the ENT_Anagrafe table through the IImport contract, replacing whatever
' the table held before. ExecuteImport opens one connection and empties the table. A SmartETL
' TextETL then parses the file into Anagrafe records, and a callback reports progress through
' ImportMessage and saves each record on that same connection. ImportResume counts the rows
' afterwards, while CheckFile returns success without reading its arguments.
Imports Orm.Data
Imports SharedUtils
Imports SharedUtils.Contracts
Imports SharedUtils.Utils
Imports SmartETL
Imports SmartETL.ETLProvider
Imports GALLAREX.Model.Base.ENT_Anagrafe

Namespace Model.Base.AnagrafeResidenti
    Public Class AnagrafeImportService
        Implements IImport

        Public Property Canceled As Boolean Implements IImport.Canceled
        Public Property ErrorsNumber As Integer Implements IImport.ErrorsNumber
        Public ReadOnly Property IDColumn As String Implements IImport.IDColumn
            Get
                Throw New NotImplementedException
            End Get
        End Property
        Public Property ImportMessage As Action(Of String, String) Implements IImport.ImportMessage

        Public ReadOnly Property ImportResumeDisplayColumns As System.Collections.Generic.List(Of ImportResumeColum) Implements IImport.ImportResumeDisplayColumns
            Get
                Throw New NotImplementedException
            End Get
        End Property

        Public Sub DeleteImport(ID As String) Implements IImport.DeleteImport
            Throw New NotImplementedException
        End Sub

        Public Sub ExecuteImport(fileName As String) Implements IImport.ExecuteImport
            Dim etl As New SmartETL.ETLProvider.TextETL()
            etl.AddModel(GetType(Anagrafe))

            ' The connection stays open across the delete and every save in the callback, and is
            ' disposed at End Using, so every record must be written before etl.Import returns.
            Using cn = Dichiarazioni.DB.GetNewConnection
                ' Runs before parsing starts, so the table ends up holding only this file's rows;
                ' a file with no records leaves the table empty.
                Dichiarazioni.DB.ExecQry("DELETE FROM ENT_Anagrafe", cn)

                etl.RecordReadyMethod =
                Sub(curr, num, rec, ex)
                    ' ImportMessage is invoked with no null check, so it must be set before
                    ' ExecuteImport. For example, curr 5 and num 120 send "Import riga 5 di 120",
                    ' with the file name as the second argument.
                    ImportMessage.Invoke(String.Format("Import riga {0} di {1}", curr.ToString, num.ToString), fileName)
                    For Each c As OrmTable In rec
                        ' Each record gets the shared Db and the open connection just before
                        ' SaveChanges, so its write goes through cn.
                        c.Db = Dichiarazioni.DB
                        c.Connection = cn
                        c.SaveChanges()
                    Next
                End Sub

                etl.Import(fileName)
            End Using

        End Sub

        Public Function CheckFile(fileName As String, IDImport As String, msgErrore As String) As ImportState Implements IImport.CheckFile
            Return ImportState.Success
        End Function

        Public Function ImportResume() As DataTable Implements IImport.ImportResume
            Dim dt As DataTable = Nothing
            Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM ENT_Anagrafe", dt)
            Return dt
        End Function


    End Class


End Namespace
