Imports ExcelDataReader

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

        Public Sub Import(fileName As String) Implements ISingleModelProviderETL.Import
            Throw New NotImplementedException()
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
