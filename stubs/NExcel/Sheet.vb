' Stand-in for the NExcel library: one worksheet read by Workbook.getWorkbook.
Namespace NExcel

    Public Class Sheet

        Private ReadOnly _rows As List(Of Cell())
        Private ReadOnly _columns As Integer
        Private ReadOnly _name As String

        Friend Sub New(name As String, rows As List(Of Cell()), columns As Integer)
            _name = name
            _rows = rows
            _columns = columns
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        ''' <summary>Number of rows, up to the last row the sheet has.</summary>
        Public ReadOnly Property Rows As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        ''' <summary>Number of columns, up to the last column the sheet has.</summary>
        Public ReadOnly Property Columns As Integer
            Get
                Return _columns
            End Get
        End Property

        ''' <summary>The cell at (column, row), both from 0; a blank cell inside the sheet has Contents "".</summary>
        Public Function getCell(column As Integer, row As Integer) As Cell
            If column < 0 OrElse column >= _columns Then Throw New ArgumentOutOfRangeException(NameOf(column), column, "Column outside the sheet")
            If row < 0 OrElse row >= _rows.Count Then Throw New ArgumentOutOfRangeException(NameOf(row), row, "Row outside the sheet")
            Dim cells As Cell() = _rows(row)
            If column < cells.Length AndAlso cells(column) IsNot Nothing Then Return cells(column)
            Return New Cell(column, row, Nothing, Nothing)
        End Function

        ''' <summary>The first cell, row by row and left to right, whose Contents equal text; Nothing when none does.</summary>
        Public Function findCell(text As String) As Cell
            For Each cells As Cell() In _rows
                For Each c As Cell In cells
                    If c IsNot Nothing AndAlso c.Contents = text Then Return c
                Next
            Next
            Return Nothing
        End Function
    End Class

End Namespace
