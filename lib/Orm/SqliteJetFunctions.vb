' Adds Jet-style scalar SQL functions to SQLite so that queries written for Jet can run against
' it. Register passes each function class to SqliteFunction.RegisterFunction once per process.
' Each class's Invoke reads its arguments through the module helpers Dbl, OrmDb.ToDate, DateText
' and Interval, and returns DBNull when an input can't be read. Dates come back as invariant
' 'yyyy-MM-dd HH:mm:ss' text, so they compare correctly as strings. JetFn gives every class the
' same treatment of Nothing and DBNull as SQL NULL.
Imports Mono.Data.Sqlite
Imports System.Text.RegularExpressions

Namespace Orm.Data

    ''' <summary>The Jet functions SQLite lacks, registered for every SQLite connection. Dates are
    ''' stored as 'yyyy-MM-dd HH:mm:ss' text; the functions read any form OrmDb.ToDate reads.</summary>
    Friend Module SqliteJetFunctions

        ''' <summary>
        ''' Set only inside the lock, after every type has been registered. If RegisterFunction
        ''' throws, the flag stays False and the next call registers the whole list again.
        ''' </summary>
        Private _registered As Boolean

        Friend Sub Register()
            ' This check runs without the lock as a fast path. The check inside the lock is still
            ' needed, because another thread may have finished registering while this one waited.
            If _registered Then Return
            SyncLock GetType(SqliteJetFunctions)
                If _registered Then Return
                ' These sixteen classes are all that get registered. A new function class does
                ' nothing until it is added to this list.
                For Each t In {GetType(FnIsNumeric), GetType(FnCLng), GetType(FnCInt), GetType(FnCStr), GetType(FnCDbl), GetType(FnCDate),
                               GetType(FnVal), GetType(FnYear), GetType(FnMonth), GetType(FnDay), GetType(FnNow), GetType(FnDateDiff),
                               GetType(FnDateAdd), GetType(FnFormat), GetType(FnDateFormat), GetType(FnRight)}
                    SqliteFunction.RegisterFunction(t)
                Next
                _registered = True
            End SyncLock
        End Sub

        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        ''' <summary>
        ''' Long and Double, the values SQLite hands over for integers and reals, convert directly.
        ''' Other values parse as text, first invariant and then Italian: "3.5" passes the first
        ''' parse, and "3,5" fails it and gives 3.5 from the second. Text that neither parse reads
        ''' gives Nothing, which makes ISNUMERIC return 0 and CDBL return NULL.
        ''' </summary>
        Friend Function Dbl(v As Object) As Double?
            If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return Convert.ToDouble(v)
            Dim d As Double
            Dim s = v.ToString().Trim()
            If Double.TryParse(s, NumberStyles.Float, Inv, d) OrElse Double.TryParse(s, NumberStyles.Float, CultureInfo.GetCultureInfo("it-IT"), d) Then Return d
            Return Nothing
        End Function

        Friend Function DateText(d As Date?) As Object
            If Not d.HasValue Then Return DBNull.Value
            Return d.Value.ToString("yyyy-MM-dd HH:mm:ss", Inv)
        End Function

        ''' <summary>
        ''' Maps long or two-letter interval names to DateAndTime codes, for example "mi" to "n" and
        ''' "mm" to "m" (month). Any other value passes through lowercased, so Jet codes such as "q"
        ''' or "ww" reach DateDiff and DateAdd unchanged. Callers must reject NULL first, because
        ''' ToString is called on the argument.
        ''' </summary>
        Friend Function Interval(a As Object) As String
            Dim s = a.ToString().Trim().ToLowerInvariant()
            Select Case s
                Case "year", "yy" : Return "yyyy"
                Case "month", "mm" : Return "m"
                Case "day", "dd" : Return "d"
                Case "hour", "hh" : Return "h"
                Case "minute", "mi" : Return "n"
                Case "second" : Return "s"
            End Select
            Return s
        End Function

        ''' <summary>Jet Format: named and digit patterns for numbers, d/m/y/h/n/s patterns for dates.</summary>
        Friend Function JetFormat(v As Object, f As String) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim num = Dbl(v)
            ' Any d, m, y, h, n or s letter makes f a date pattern. The named number formats are
            ' excluded because they contain such letters too, for example the d in "standard".
            ' Patterns such as "0.00" take the numeric path.
            If Regex.IsMatch(f, "[dmyhns]", RegexOptions.IgnoreCase) AndAlso Not {"percent", "standard", "fixed", "general number", "currency"}.Contains(f.ToLowerInvariant()) Then
                Dim d = OrmDb.ToDate(v)
                ' A value that is not a date, formatted with a date pattern, comes back as its
                ' plain text.
                If Not d.HasValue Then Return v.ToString()
                ' The alternation lists longer tokens first, so "yyyy" is never read as two "yy".
                ' For example, "dd/mm/yyyy hh:nn" becomes "dd/MM/yyyy HH:mm". Hours always come
                ' out on the 24-hour clock.
                Dim net = Regex.Replace(f, "yyyy|yy|mm|m|dd|d|hh|h|nn|ss", Function(m)
                                                                            Select Case m.Value.ToLowerInvariant()
                                                                                ' "mm" right after a colon means minutes, as in
                                                                                ' "hh:mm"; anywhere else it means month.
                                                                                Case "mm" : Return If(m.Index > 0 AndAlso f(m.Index - 1) = ":"c, "mm", "MM")
                                                                                Case "m" : Return "M"
                                                                                Case "hh", "h" : Return "HH"
                                                                                Case "nn" : Return "mm"
                                                                                Case Else : Return m.Value.ToLowerInvariant()
                                                                            End Select
                                                                        End Function, RegexOptions.IgnoreCase)
                Return d.Value.ToString(net, Inv)
            End If
            ' A value that is not numeric comes back as text. A numeric one goes to
            ' Strings.Format, which reads VB named and digit patterns.
            If Not num.HasValue Then Return v.ToString()
            Return Strings.Format(num.Value, f)
        End Function

        ''' <summary>
        ''' Translates MySQL %-codes to a .NET custom pattern: "%d/%m/%Y" becomes "dd/MM/yyyy". An
        ''' unknown code loses its % and keeps the letter. Text outside %-codes passes through
        ''' unchanged, so .NET reads any pattern letters in it as specifiers.
        ''' </summary>
        Friend Function MySqlFormat(v As Object, f As String) As Object
            Dim d = OrmDb.ToDate(v)
            If Not d.HasValue Then Return DBNull.Value
            Dim net = Regex.Replace(f, "%.", Function(m)
                                                  Select Case m.Value
                                                      Case "%d" : Return "dd"
                                                      ' "%d" in .NET is the day without a leading zero.
                                                      ' The % lets a lone letter stand as a custom
                                                      ' specifier, and "%M" on the next line works the
                                                      ' same way for the month.
                                                      Case "%e" : Return "%d"
                                                      Case "%m" : Return "MM"
                                                      Case "%c" : Return "%M"
                                                      Case "%Y" : Return "yyyy"
                                                      Case "%y" : Return "yy"
                                                      Case "%H" : Return "HH"
                                                      Case "%h" : Return "hh"
                                                      Case "%i" : Return "mm"
                                                      Case "%s" : Return "ss"
                                                      Case Else : Return m.Value.Substring(1)
                                                  End Select
                                              End Function)
            Return d.Value.ToString(net, Inv)
        End Function

        Friend Function RightOf(v As Object, n As Object) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            ' The count is clamped to 0 through the length and rounded by CInt. For example,
            ' "ABCDE" with 2 gives "DE", a negative count gives "", and a count past the end gives
            ' the whole string.
            Dim s = Convert.ToString(v, Inv), k = CInt(Math.Max(0, Math.Min(Convert.ToDouble(n), s.Length)))
            Return s.Substring(s.Length - k)
        End Function

        Friend Function ToLng(v As Object) As Object
            Dim d = Dbl(v)
            If Not d.HasValue Then Return DBNull.Value
            ' CLng rounds half to even, so 2.5 gives 2 and 3.5 gives 4. A value outside the range
            ' of Long throws OverflowException.
            Return CLng(d.Value)
        End Function

    End Module

    ''' <summary>
    ''' Base for the function classes. Nul treats Nothing and DBNull alike as SQL NULL, and OrNull
    ''' turns an empty Nullable into DBNull.
    ''' </summary>
    Friend MustInherit Class JetFn
        Inherits SqliteFunction
        Protected Shared Function Nul(v As Object) As Boolean
            Return v Is Nothing OrElse IsDBNull(v)
        End Function
        Protected Shared Function OrNull(Of T As Structure)(v As T?) As Object
            Return If(v.HasValue, CObj(v.Value), DBNull.Value)
        End Function
    End Class

    <SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnIsNumeric : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' The result is 1 or 0 as a Long. Because the test goes through Dbl, "3,5" counts as
            ' numeric and NULL gives 0.
            Return If(Dbl(a(0)).HasValue, 1L, 0L)
        End Function
    End Class

    <SqliteFunction(Name:="CLNG", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCLng : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            Return ToLng(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="CINT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCInt : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' Shares ToLng with CLNG, so CINT also returns a Long and is not limited to the range
            ' of Integer.
            Return ToLng(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="CSTR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCStr : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            If Nul(a(0)) Then Return DBNull.Value
            Return CStr(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="CDBL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCDbl : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            Return OrNull(Dbl(a(0)))
        End Function
    End Class

    <SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCDate : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' Rewrites any date that ToDate reads into the stored text form; anything else becomes
            ' NULL.
            Return DateText(OrmDb.ToDate(a(0)))
        End Function
    End Class

    <SqliteFunction(Name:="VAL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnVal : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            If Nul(a(0)) Then Return DBNull.Value
            ' Reads only the leading number, as Jet Val does: "12.5kg" gives 12.5 and "abc" gives
            ' 0.0. Only a dot counts as the decimal separator. Trim removes the leading spaces
            ' that the match includes.
            Dim m = Regex.Match(a(0).ToString(), "^\s*[-+]?(\d+\.?\d*|\.\d+)")
            Return If(m.Success, Double.Parse(m.Value.Trim(), CultureInfo.InvariantCulture), 0.0)
        End Function
    End Class

    <SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnYear : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            Dim d = OrmDb.ToDate(a(0))
            ' Returns a Long, or NULL when the argument isn't a date. MONTH and DAY below work the
            ' same way.
            Return If(d.HasValue, CObj(CLng(d.Value.Year)), DBNull.Value)
        End Function
    End Class

    <SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnMonth : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            Dim d = OrmDb.ToDate(a(0))
            Return If(d.HasValue, CObj(CLng(d.Value.Month)), DBNull.Value)
        End Function
    End Class

    <SqliteFunction(Name:="DAY", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDay : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            Dim d = OrmDb.ToDate(a(0))
            Return If(d.HasValue, CObj(CLng(d.Value.Day)), DBNull.Value)
        End Function
    End Class

    <SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnNow : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' Local time in the stored text form, so two calls within one query can differ.
            Return DateText(Date.Now)
        End Function
    End Class

    <SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateDiff : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' The arguments are interval, start and end. The result is positive when the end is
            ' later.
            Dim x = OrmDb.ToDate(a(1)), y = OrmDb.ToDate(a(2))
            If Nul(a(0)) OrElse Not x.HasValue OrElse Not y.HasValue Then Return DBNull.Value
            Return DateAndTime.DateDiff(Interval(a(0)), x.Value, y.Value)
        End Function
    End Class

    <SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateAdd : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' The arguments are interval, amount and date. The amount may be text that Dbl reads,
            ' and the result is in the stored date text form.
            Dim d = OrmDb.ToDate(a(2)), n = Dbl(a(1))
            If Nul(a(0)) OrElse Not d.HasValue OrElse Not n.HasValue Then Return DBNull.Value
            Return DateText(DateAndTime.DateAdd(Interval(a(0)), n.Value, d.Value))
        End Function
    End Class

    <SqliteFunction(Name:="FORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnFormat : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' A NULL format becomes "", which takes JetFormat's numeric path.
            Return JetFormat(a(0), If(Nul(a(1)), "", a(1).ToString()))
        End Function
    End Class

    <SqliteFunction(Name:="DATE_FORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateFormat : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            Return MySqlFormat(a(0), If(Nul(a(1)), "", a(1).ToString()))
        End Function
    End Class

    <SqliteFunction(Name:="JRIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnRight : Inherits JetFn
        Public Overrides Function Invoke(a As Object()) As Object
            ' A NULL count gives NULL; a NULL string gives NULL through RightOf.
            If Nul(a(1)) Then Return DBNull.Value
            Return RightOf(a(0), a(1))
        End Function
    End Class

End Namespace
