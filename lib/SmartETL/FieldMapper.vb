Imports System.Globalization
Imports System.Reflection
Imports SmartETL.Attributes
Imports SmartETL.Exceptions

Namespace SmartETL.Data

    ''' <summary>
    ''' Puts the values read from a file into the properties of a record: checks them against the
    ''' property's Validate attribute and converts them to the property's type.
    ''' </summary>
    Friend Module FieldMapper

        Private ReadOnly DateFormats As String() = {"ddMMyyyy", "dd/MM/yyyy", "d/M/yyyy", "yyyy-MM-dd", "dd-MM-yyyy", "dd.MM.yyyy", "dd/MM/yyyy HH:mm:ss"}

        ''' <summary>
        ''' A new record of the model: through its parameterless constructor, or else through the one
        ''' whose parameters are all optional (given their defaults).
        ''' </summary>
        Function NewRecord(model As Type) As Object
            Dim ctors = model.GetConstructors(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim ctor = ctors.Where(Function(c) c.GetParameters().All(Function(p) p.IsOptional)).OrderBy(Function(c) c.GetParameters().Length).First()
            Return ctor.Invoke(ctor.GetParameters().Select(Function(p) p.DefaultValue).ToArray())
        End Function

        ''' <summary>
        ''' Checks the value against the property's Validate attribute (if any), converts it and
        ''' sets it. A broken rule throws ValidationException, a failed conversion
        ''' FieldConversionException.
        ''' </summary>
        Sub SetField(record As Object, prop As PropertyInfo, value As Object)
            Dim rule = prop.GetCustomAttribute(Of ValidateAttribute)()
            If rule IsNot Nothing Then Validate(prop.Name, value, rule)
            prop.SetValue(record, ConvertValue(value, prop.PropertyType, prop.Name), Nothing)
        End Sub

        Private Function Text(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Double Then Return CDbl(value).ToString("R", CultureInfo.InvariantCulture)
            Return Convert.ToString(value, CultureInfo.CurrentCulture).Trim()
        End Function

        Private Sub Validate(name As String, value As Object, rule As ValidateAttribute)
            Dim s = Text(value)
            If s = "" Then
                If rule.Required Then Throw New ValidationException(name, s, "valore obbligatorio mancante")
                Return
            End If
            If Not TypeOf value Is DateTime AndAlso s.Length > rule.MaxLength Then
                Throw New ValidationException(name, s, "lunghezza massima " & rule.MaxLength & " caratteri")
            End If
            If Not rule.Type.HasValue Then Return
            Dim ok As Boolean
            Select Case rule.Type.Value
                Case ValidateAttribute.ValidationType.Integer
                    Dim l As Long
                    ok = If(TypeOf value Is Double, CDbl(value) = Math.Truncate(CDbl(value)), Long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, l))
                Case ValidateAttribute.ValidationType.Real, ValidateAttribute.ValidationType.Decimal
                    Dim d As Double
                    ok = TypeOf value Is Double OrElse Double.TryParse(NumberText(s), NumberStyles.Float, CultureInfo.InvariantCulture, d)
                Case ValidateAttribute.ValidationType.Date
                    ok = TypeOf value Is DateTime OrElse TypeOf value Is Double OrElse ParseDate(s).HasValue
                Case ValidateAttribute.ValidationType.Alphanumeric
                    ok = s.All(Function(c) Char.IsLetterOrDigit(c))
            End Select
            If Not ok Then Throw New ValidationException(name, s, "valore non di tipo " & rule.Type.Value.ToString())
        End Sub

        ''' <summary>"1.234,5" and "1234,5" become "1234.5"; "1234.5" stays.</summary>
        Private Function NumberText(s As String) As String
            If s.Contains(",") Then s = s.Replace(".", "").Replace(",", ".")
            Return s
        End Function

        Private Function ParseDate(s As String) As DateTime?
            Dim d As DateTime
            If DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            Return Nothing
        End Function

        ''' <summary>
        ''' Converts a value read from a file (text, or a spreadsheet cell's number, date or text) to
        ''' the property's type. Blank text gives Nothing (the type's default for a value type that is
        ''' not Nullable); so does an all-zero date such as "00000000".
        ''' </summary>
        Function ConvertValue(value As Object, target As Type, name As String) As Object
            Dim t = If(Nullable.GetUnderlyingType(target), target)
            Dim empty As Object = If(t.IsValueType AndAlso t Is target, Activator.CreateInstance(t), Nothing)
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return empty
            If t Is GetType(String) Then
                If TypeOf value Is DateTime Then Return CDate(value).ToShortDateString()
                Return Text(value)
            End If
            Dim s = Text(value)
            If s = "" Then Return empty
            Try
                If t Is GetType(DateTime) Then
                    If TypeOf value Is DateTime Then Return value
                    If TypeOf value Is Double Then Return DateTime.FromOADate(CDbl(value))
                    If s.Trim("0"c, "/"c, "-"c, "."c) = "" Then Return empty
                    Dim d = ParseDate(s)
                    If Not d.HasValue Then Throw New FormatException()
                    Return d.Value
                End If
                If t Is GetType(Boolean) Then
                    If TypeOf value Is Boolean Then Return value
                    Select Case s.ToUpperInvariant()
                        Case "1", "S", "SI", "TRUE", "X" : Return True
                        Case "0", "N", "NO", "FALSE" : Return False
                    End Select
                    Throw New FormatException()
                End If
                If TypeOf value Is String AndAlso (t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Byte)) Then
                    Return Convert.ChangeType(Long.Parse(s, NumberStyles.Integer, CultureInfo.InvariantCulture), t, CultureInfo.InvariantCulture)
                End If
                If TypeOf value Is String AndAlso (t Is GetType(Double) OrElse t Is GetType(Decimal) OrElse t Is GetType(Single)) Then
                    Return Convert.ChangeType(Decimal.Parse(NumberText(s), NumberStyles.Float, CultureInfo.InvariantCulture), t, CultureInfo.InvariantCulture)
                End If
                Return Convert.ChangeType(value, t, CultureInfo.InvariantCulture)
            Catch ex As Exception
                Throw New FieldConversionException(name, s, t, ex)
            End Try
        End Function

    End Module

End Namespace
