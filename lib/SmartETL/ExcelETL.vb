Imports System.Reflection
Imports ExcelDataReader
Imports SmartETL.Attributes
Imports SmartETL.Data

Namespace SmartETL.ETLProvider

    ''' <summary>
    ''' Reads the first sheet of a workbook: the first row holds the headers, every other row becomes
    ''' one instance of Model, whose NameField properties take the cells of the column headed by
    ''' their name.
    ''' </summary>
    Public MustInherit Class ExcelETL
        Implements ISingleModelProviderETL

        Public Property Model As Type Implements ISingleModelProviderETL.Model
        Public Property RecordReadyMethod As Action(Of Integer, Integer, Object, Exception) Implements ISingleModelProviderETL.RecordReadyMethod

        Protected MustOverride Function OpenReader(stream As IO.Stream) As IExcelDataReader

        ''' <summary>
        ''' Reads the data rows (blank rows left out) of the first sheet. A row whose cells cannot
        ''' be read reaches RecordReadyMethod with no record and the exception.
        ''' </summary>
        Public Sub Import(fileName As String) Implements ISingleModelProviderETL.Import
            Dim rows As New List(Of Object())
            Using stream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using reader = OpenReader(stream)
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        For c = 0 To reader.FieldCount - 1
                            row(c) = reader.GetValue(c)
                        Next
                        rows.Add(row)
                    End While
                End Using
            End Using
            If rows.Count = 0 Then Return

            Dim header = rows(0).Select(Function(h) If(h Is Nothing, "", h.ToString().Trim().ToUpperInvariant())).ToList()
            Dim fields = Model.GetProperties().
                Where(Function(p) p.GetCustomAttribute(Of NameFieldAttribute)() IsNot Nothing).
                Select(Function(p) New With {.Prop = p, .Column = header.IndexOf(p.Name.ToUpperInvariant())}).ToList()
            Dim data = rows.Skip(1).Where(Function(r) r.Any(Function(v) v IsNot Nothing AndAlso v.ToString().Trim() <> "")).ToList()

            For i = 0 To data.Count - 1
                Dim rec As Object = Nothing
                Dim err As Exception = Nothing
                Try
                    rec = FieldMapper.NewRecord(Model)
                    For Each f In fields
                        FieldMapper.SetField(rec, f.Prop, If(f.Column >= 0 AndAlso f.Column < data(i).Length, data(i)(f.Column), Nothing))
                    Next
                Catch ex As Exception
                    rec = Nothing
                    err = ex
                End Try
                If RecordReadyMethod IsNot Nothing Then RecordReadyMethod.Invoke(i + 1, data.Count, rec, err)
            Next
        End Sub

    End Class

    ''' <summary>Excel 97-2003 workbook (.xls).</summary>
    Public Class ExcelXlsETL
        Inherits ExcelETL

        Protected Overrides Function OpenReader(stream As IO.Stream) As IExcelDataReader
            Return ExcelReaderFactory.CreateBinaryReader(stream)
        End Function
    End Class

    ''' <summary>Excel 2007 workbook (.xlsx).</summary>
    Public Class ExcelXlsxETL
        Inherits ExcelETL

        Protected Overrides Function OpenReader(stream As IO.Stream) As IExcelDataReader
            Return ExcelReaderFactory.CreateOpenXmlReader(stream)
        End Function
    End Class

End Namespace
