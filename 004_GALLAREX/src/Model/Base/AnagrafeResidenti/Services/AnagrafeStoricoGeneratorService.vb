' Rebuilds the resident register for one year inside a single transaction. It deletes that year's
' rows in ENT_AnagrafeResidenti. Then, for every distinct non-blank tax code in ENT_Anagrafe, it
' narrows that person's records to the one valid during the year and saves a mapped copy tagged
' with the year. Callers use the public Start overload, which stores the year first. Progress is
' reported per tax code, and Cancel takes effect after the current code. Cancellation and failures
' both roll everything back, and failures are recorded in OperationAbortedByException and
' OperationException instead of being thrown.
Imports System.Data
Imports System.Data.Common
Imports System.ComponentModel.DataAnnotations
Imports System.Xml.Serialization
Imports AccertaTu.Data.Enumerables
Imports Microsoft.VisualBasic.CallType
Imports Orm.Data
Imports SharedUtils.Contracts

Namespace Model.Base.AnagrafeResidenti.Services
  Public Class AnagrafeStoricoGeneratorService
    Implements IProgressOperation

    Sub New()
      OperationCanceled = False
      OperationAbortedByException = False
    End Sub

    Public Property ProgressCurrentValue As Double Implements IProgressOperation.ProgressCurrentValue

    Public Property ProgressMaxValue As Double Implements IProgressOperation.ProgressMaxValue

    Public Property ProgressMessage As Action(Of String, Double, Double) Implements IProgressOperation.ProgressMessage

    Public Property OperationCanceled As Boolean Implements IProgressOperation.OperationCanceled

    Public Property OperationAbortedByException As Boolean Implements IProgressOperation.OperationAbortedByException

    Public Property OperationException As Exception Implements IProgressOperation.OperationException

    Public Property GenerationYear As Integer

    Public Sub Cancel() Implements IProgressOperation.Cancel
      OperationCanceled = True
    End Sub

    Public Sub Start(generationYear As Integer)
      Me.GenerationYear = generationYear
      Start()
    End Sub

    ''' <summary>
    ''' Every query and save receives the same conn and trans, so the initial delete and all inserts
    ''' commit or roll back together.
    ''' </summary>
    Private Sub Start() Implements IProgressOperation.Start
      OperationCanceled = False
      OperationAbortedByException = False
      Dim conn = DB.GetNewConnection
      Dim trans As DbTransaction = conn.BeginTransaction()
      Try
        Dim uniqueCF As DataTable = Nothing
        DB.ExecQry("SELECT DISTINCT ANA_COD_FIS" &
                   " FROM ENT_Anagrafe" &
                   " WHERE ANA_COD_FIS IS NOT NULL AND " & DB.Trim("ANA_COD_FIS") & "<>''" &
                   " ORDER BY ANA_COD_FIS", uniqueCF, conn, trans)

        ' Deleting first makes a rerun for the same year replace that year's rows instead of
        ' duplicating them.
        DB.ExecQry("DELETE FROM ENT_AnagrafeResidenti" &
                   " WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(GenerationYear.ToString), conn, trans)

        ProgressMaxValue = uniqueCF.Rows.Count
        ProgressCurrentValue = 0

        AutoMapper.Mapper.Initialize(Sub(x) x.AddProfile(Of Mappings.AnagrafeToAnagrafeResidentiMappingProfile))

        For Each row In uniqueCF.Rows
          ProgressCurrentValue += 1
          ' The delegate is invoked without a null check, so ProgressMessage must be assigned
          ' before Start; otherwise the run ends in the Catch block.
          ProgressMessage.Invoke("", ProgressCurrentValue, ProgressMaxValue)
          Dim dt As DataTable = Nothing
          DB.ExecQry("SELECT *" &
                     " FROM ENT_Anagrafe" &
                     " WHERE ANA_COD_FIS=" & DB.fStr(row("ANA_COD_FIS").ToString), dt, conn, trans)

          'Delete rows related to people who move in or outside of the generation year
          For i = dt.Rows.Count - 1 To 0 Step -1
            ' Each loop runs backwards so that removing a row does not shift the indices still to
            ' be visited. For year 2020, a row with family registration in 2021 or a family exit
            ' in 2019 is removed here.
            Dim d = cnDate(dt.Rows(i)("DATA_ISCR_FAMIGLIA").ToString)
            Dim fDate As Boolean = d.Year > GenerationYear
            Dim tDate As Boolean = False
            If Not String.IsNullOrWhiteSpace(dt.Rows(i)("DATA_USCITA_FAMIGLIA").ToString) Then
              d = cnDate(dt.Rows(i)("DATA_USCITA_FAMIGLIA").ToString)
              tDate = d.Year < GenerationYear
            End If
            If fDate Or tDate Then dt.Rows.Remove(dt.Rows(i))
          Next

          ' Rows with a family exit in the year itself are also dropped. Survivors were registered
          ' no later than the year and have no exit or one after it.
          For i = dt.Rows.Count - 1 To 0 Step -1
            If Not String.IsNullOrWhiteSpace(dt.Rows(i)("DATA_USCITA_FAMIGLIA").ToString) Then
              Dim d = cnDate(dt.Rows(i)("DATA_USCITA_FAMIGLIA").ToString)
              If d.Year = GenerationYear Then dt.Rows.Remove(dt.Rows(i))
            End If
          Next

          For i = dt.Rows.Count - 1 To 0 Step -1

            Dim del As Boolean = False

            ' Among dated dwelling changes, this keeps the latest one not after the year. For year
            ' 2020 with dates in 2018 and 2020, the 2018 row goes because a later change falls
            ' within 2020. With dates in 2019 and 2022, the 2022 row goes because an earlier one
            ' exists.
            If Not String.IsNullOrWhiteSpace(dt.Rows(i)("ANA_DATA_CB_ABIT").ToString) Then
              Dim d As Date = cnDate(dt.Rows(i)("ANA_DATA_CB_ABIT"))
              If d.Year > GenerationYear Then
                If dt.AsEnumerable.Where(Function(x) dt.Rows(i)("IDAnagrafe") <> x.Field(Of Int64)("IDAnagrafe") AndAlso (x.Field(Of DateTime?)("ANA_DATA_CB_ABIT") < dt.Rows(i)("ANA_DATA_CB_ABIT"))).Count > 0 Then
                  del = True
                End If
              End If
              If dt.AsEnumerable.Where(Function(x) dt.Rows(i)("IDAnagrafe") <> x.Field(Of Int64)("IDAnagrafe") AndAlso
                                         (x.Field(Of DateTime?)("ANA_DATA_CB_ABIT") > dt.Rows(i)("ANA_DATA_CB_ABIT")) AndAlso
                                         ((x.Field(Of DateTime?)("ANA_DATA_CB_ABIT")).Value.Year <= GenerationYear)
              ).Count > 0 Then
                del = True
              End If
            End If

            If del Then dt.Rows.Remove(dt.Rows(i))
          Next

          ' A person with no surviving row gets no register entry. Only the first survivor's
          ' IDAnagrafe is used to reload the full record.
          If dt.Rows.Count > 0 Then
            Dim ana As Anagrafe = New Anagrafe(DB, conn, trans)
            ana.GetFromDatabase(New Anagrafe With {.IDAnagrafe = cnInt(dt.Rows(0)("IDAnagrafe").ToString)}, False)
            Dim anaRes As New AnagrafeResidenti(DB, conn, trans)

            ' The mapped instance replaces the one built just above and is the object that gets
            ' saved.
            anaRes = AutoMapper.Mapper.Map(Of Anagrafe, AnagrafeResidenti)(ana)
            anaRes.ANA_ANNO_ANAGRAFICA = GenerationYear.ToString
            anaRes.SaveChanges(False)
          End If

          ' Cancellation is checked only after the current tax code has been saved.
          If OperationCanceled Then Exit For
        Next


        ' Rolling back also undoes the initial delete, so the year's previous register is left as
        ' it was.
        If OperationCanceled Then
          trans.Rollback()
        Else
          trans.Commit()
        End If

        conn.Close()
      Catch ex As Exception
        trans.Rollback()
        conn.Close()
        OperationAbortedByException = True
        OperationException = ex
      End Try
    End Sub

  End Class
End Namespace
