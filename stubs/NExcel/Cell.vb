' Stand-in for the NExcel library: one cell of a Sheet.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace NExcel

    Public Class Cell

        Private ReadOnly _column As Integer
        Private ReadOnly _row As Integer
        Private ReadOnly _value As Object
        Private ReadOnly _contents As String

        Friend Sub New(column As Integer, row As Integer, value As Object, numberFormat As String)
            _column = column
            _row = row
            _value = If(value, "")
            _contents = Shown(value, numberFormat)
        End Sub

        Public ReadOnly Property Column As Integer
            Get
                Return _column
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        ''' <summary>The typed value: String, Double, DateTime or Boolean; "" for a blank cell.</summary>
        Public ReadOnly Property Value As Object
            Get
                Return _value
            End Get
        End Property

        ''' <summary>The cell as text, numbers and dates formatted as the sheet shows them; "" for a blank cell.</summary>
        Public ReadOnly Property Contents As String
            Get
                Return _contents
            End Get
        End Property

        Private Shared Function Shown(value As Object, numberFormat As String) As String
            If value Is Nothing Then Return ""
            If TypeOf value Is DateTime Then
                Dim d As DateTime = CDate(value)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToShortDateString()
                If d.Date <= New DateTime(1900, 1, 1) Then Return d.ToLongTimeString()
                Return d.ToString()
            End If
            If TypeOf value Is Boolean Then Return If(CBool(value), "TRUE", "FALSE")
            If TypeOf value Is Double Then
                Dim n As Double = CDbl(value)
                ' A plain Excel number format ("0", "0.00", "#,##0.00", "0%") means the same in .NET.
                Dim format As String = If(numberFormat, "").Split(";"c)(0)
                If format <> "" AndAlso Regex.IsMatch(format, "^[0#.,% ]+$") Then Return n.ToString(format, CultureInfo.CurrentCulture)
                Return n.ToString(CultureInfo.CurrentCulture)
            End If
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function
    End Class

End Namespace
