Namespace Orm.Data

    ' Literal formatters and expression builders. They write Jet syntax (string literals doubled
    ' quotes, dates as 'yyyy-MM-dd HH:mm:ss', Jet functions); ExecQry translates it for the engine,
    ' so a fragment built by one instance can be used by any other.
    Partial Public Class OrmDb

#Region "Literals"

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        ''' <summary>Quoted string literal with embedded quotes doubled; "" and Nothing (an empty String in VB)
        ''' are '', as the callers read them back (= ''); DBNull is NULL.</summary>
        Public Function fStr(value As Object) As String
            If value Is Nothing Then Return "''"
            If IsDBNull(value) Then Return "NULL"
            Return "'" & Convert.ToString(value, Inv).Replace("'", "''") & "'"
        End Function

        ''' <summary>Numeric literal: blank is NULL, a decimal comma becomes a dot, anything else passes as written.</summary>
        Public Function fNum(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return "NULL"
            If TypeOf value Is Boolean Then Return fBool(value)
            If TypeOf value Is String OrElse TypeOf value Is Char Then
                Dim s = value.ToString().Trim()
                If s = "" Then Return "NULL"
                Dim d As Double
                Dim dotted = s.Replace(","c, "."c)
                If Double.TryParse(dotted, NumberStyles.Float, Inv, d) Then Return dotted
                Return s
            End If
            Return Convert.ToString(value, Inv)
        End Function

        Public Function fDbl(value As Object) As String
            Return fNum(value)
        End Function

        ''' <summary>Date literal from a Date or dd/MM/yyyy (also ddMMyyyy, yyyy-MM-dd) text; blank or
        ''' unreadable is NULL.</summary>
        Public Function fDate(value As Object) As String
            Dim d = ToDate(value)
            If Not d.HasValue Then Return "NULL"
            Return "'" & d.Value.ToString("yyyy-MM-dd HH:mm:ss", Inv) & "'"
        End Function

        ''' <summary>Date literal for WHERE comparisons: the same form dates are stored in.</summary>
        Public Function fDateCmp(value As Object) As String
            Return fDate(value)
        End Function

        Public Function ToDbDate(value As Date?) As String
            Return fDate(If(value.HasValue, CObj(value.Value), Nothing))
        End Function

        Private Shared ReadOnly DateFormats As String() = {"dd/MM/yyyy", "d/M/yyyy", "dd/MM/yyyy HH:mm:ss", "d/M/yyyy H:mm:ss",
            "d/M/yyyy H:mm", "ddMMyyyy", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF",
            "dd-MM-yyyy", "dd.MM.yyyy", "dd/MM/yy", "yyyyMMdd"}

        Friend Shared Function ToDate(value As Object) As Date?
            If value Is Nothing OrElse IsDBNull(value) Then Return Nothing
            If TypeOf value Is Date Then Return CDate(value)
            Dim s = value.ToString().Trim()
            Dim d As Date
            If s.Trim("0"c, "/"c, "-"c, " "c) = "" Then Return Nothing
            If Date.TryParseExact(s, DateFormats, Inv, DateTimeStyles.None, d) Then Return d
            If Date.TryParse(s, CultureInfo.GetCultureInfo("it-IT"), DateTimeStyles.None, d) Then Return d
            Return Nothing
        End Function

        ''' <summary>Boolean literal: 1 or 0.</summary>
        Public Function fBool(value As Object) As String
            Return If(Bool(value), "1", "0")
        End Function

        ''' <summary>Reads a stored flag (True/False, -1/1/0, S/N) as a Boolean.</summary>
        Public Function Bool(value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            Dim s = value.ToString().Trim().ToUpperInvariant()
            Dim d As Double
            If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return d <> 0
            Return s = "TRUE" OrElse s = "S" OrElse s = "SI" OrElse s = "Y" OrElse s = "YES" OrElse s = "X"
        End Function

        ''' <summary>A value as an SQL literal chosen by its type (DBNull is NULL).</summary>
        Friend Function Literal(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return "NULL"
            If TypeOf value Is String OrElse TypeOf value Is Char OrElse TypeOf value Is Guid Then Return fStr(value)
            If TypeOf value Is Date Then Return fDate(value)
            Return fNum(value)
        End Function

#End Region

#Region "Expression builders (Jet syntax)"

        Public Function Concat(ParamArray parts() As String) As String
            Return "(" & String.Join(" & ", parts) & ")"
        End Function

        Public Function IIf(condition As String, whenTrue As String, whenFalse As String) As String
            Return "IIF(" & condition & "," & whenTrue & "," & whenFalse & ")"
        End Function

        Public Function IsNumeric(expr As String) As String
            Return "ISNUMERIC(" & expr & ")"
        End Function

        Public Function fCnStr(expr As String) As String
            Return "CSTR(" & expr & ")"
        End Function

        Public Function fCnLng(expr As String) As String
            Return "CLNG(" & expr & ")"
        End Function

        Public Function fCnDbl(expr As String) As String
            Return "CDBL(" & expr & ")"
        End Function

        Public Function fCnDate(expr As String) As String
            Return "CDATE(" & expr & ")"
        End Function

        ''' <summary>A date column as dd/mm/yyyy text.</summary>
        Public Function fDateR(expr As String) As String
            Return "FORMAT(" & expr & ",'dd/mm/yyyy')"
        End Function

        ''' <summary>A double rounded to two decimals (kept numeric, so it reads back with CDbl).</summary>
        Public Function fDblR(expr As String) As String
            Return "ROUND(" & expr & ",2)"
        End Function

        Public Function fImpR(expr As String) As String
            Return "ROUND(" & expr & ",2)"
        End Function

        ''' <summary>A ratio shown as a percentage, as Access's Format(x,'Percent').</summary>
        Public Function fPercR(expr As String) As String
            Return "FORMAT(" & expr & ",'Percent')"
        End Function

        Public Function Mid(expr As String, start As Object, length As Object) As String
            Return "MID(" & expr & "," & start.ToString() & "," & length.ToString() & ")"
        End Function

        Public Function Trim(expr As String) As String
            Return "TRIM(" & expr & ")"
        End Function

        Public Function Len(expr As String) As String
            Return "LEN(" & expr & ")"
        End Function

        Public Function Instr(expr As String, search As String) As String
            Return "INSTR(" & expr & "," & search & ")"
        End Function

        Public Function Year(expr As String) As String
            Return "YEAR(" & expr & ")"
        End Function

        Public Function IsNULL(expr As String, replacement As String) As String
            Return "NZ(" & expr & "," & replacement & ")"
        End Function

        Public Function ValueIfNull(expr As String, replacement As String, Optional flag As Boolean = True) As String
            Return "NZ(" & expr & "," & replacement & ")"
        End Function

        Public Function ValueIfValue(expr As String, matchValue As String, replacement As String) As String
            Return "IIF(" & expr & "=" & matchValue & "," & replacement & "," & expr & ")"
        End Function

        ''' <summary>T-SQL STUFF: deletes length characters at start and inserts insertText there.</summary>
        Public Function Stuff(expr As String, start As String, length As String, insertText As String) As String
            Dim st = CInt(start), ln = CInt(length)
            Return "(MID(" & expr & ",1," & (st - 1) & ") & " & insertText & " & MID(" & expr & "," & (st + ln) & "))"
        End Function

        ''' <summary>Pads expr with padChar to length characters, on the left when left is True.</summary>
        Public Function fPad(expr As String, padChar As String, left As Boolean, length As Integer) As String
            Dim pad = fStr(New String(If(String.IsNullOrEmpty(padChar), " "c, padChar(0)), length))
            If left Then Return "IIF(LEN(" & expr & ")>=" & length & "," & expr & ",RIGHT(" & pad & " & " & expr & "," & length & "))"
            Return "LEFT(" & expr & " & " & pad & "," & length & ")"
        End Function

        ''' <summary>Zero-pads expr on the left to length characters (a sort key).</summary>
        Public Function fPad(expr As String, length As Integer, flag As Boolean) As String
            Return fPad(expr, "0", True, length)
        End Function

        Public Function fStrRimuoviZeroIniziali(expr As String) As String
            Return "LTRIMZERI(" & expr & ")"
        End Function

        ''' <summary>Sorts a text column by its numeric value.</summary>
        Public Function fOrdinamentoNumerico(expr As String, flag As Boolean) As String
            Return "VAL(" & expr & ")"
        End Function

        ''' <summary>DDMMYYYY text as DD/MM/YYYY.</summary>
        Public Function FormatDateDDMMYYYY(expr As String) As String
            Return "(MID(" & expr & ",1,2) & '/' & MID(" & expr & ",3,2) & '/' & MID(" & expr & ",5,4))"
        End Function

        Public Function FormatDateMMYYYY(expr As String) As String
            Return "(MID(" & expr & ",3,2) & '/' & MID(" & expr & ",5,4))"
        End Function

        Public Function FormatDateYYYYMMDD(expr As String) As String
            Return "(MID(" & expr & ",5,4) & MID(" & expr & ",3,2) & MID(" & expr & ",1,2))"
        End Function

        ''' <summary>Every word of words found (LIKE) in fieldExpr.</summary>
        Public Function fTutteLeParoleInLike(words As String, fieldExpr As String) As String
            Dim parts = If(words, "").Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length = 0 Then Return "(1=1)"
            Return "(" & String.Join(" AND ", parts.Select(Function(w) fieldExpr & " LIKE " & fStr("%" & w & "%"))) & ")"
        End Function

        ''' <summary>[a,b] overlaps [colMin,colMax].</summary>
        Public Function OverlappedInterval(a As String, b As String, colMin As String, colMax As String) As String
            Return "(" & colMin & "<=" & b & " AND " & colMax & ">=" & a & ")"
        End Function

#End Region

    End Class

End Namespace
