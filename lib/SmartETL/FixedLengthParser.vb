Imports System.Reflection
Imports SmartETL.Attributes
Imports SmartETL.Data
Imports SmartETL.Etl

Namespace SmartETL.Data.FixedLenght

    ''' <summary>
    ''' Reads one line of a fixed-length file onto a record class marked with FieldFixedLength.
    ''' </summary>
    Friend Module FixedLengthParser

        ''' <summary>
        ''' True when the class takes the line: it has no RecordType, or the line holds the
        ''' RecordType's value at its position.
        ''' </summary>
        Function Matches(model As Type, line As String) As Boolean
            Dim rt = model.GetCustomAttribute(Of RecordTypeAttribute)()
            If rt Is Nothing Then Return True
            Return Slice(line, rt.Start, rt.Length) = rt.Value
        End Function

        ''' <summary>
        ''' The records the line holds for the class: one, or one per offset of its
        ''' MultipleInlineRecord (inline fields shifted by the offset, the others read as they are).
        ''' </summary>
        Function Read(model As Type, line As String) As List(Of Object)
            Dim inline = model.GetCustomAttribute(Of MultipleInlineRecordAttribute)()
            Dim offsets = If(inline Is Nothing, {0}, inline.Offsets)
            Dim fields = model.GetProperties().
                Select(Function(p) New With {.Prop = p, .Attr = p.GetCustomAttribute(Of FieldFixedLengthAttribute)()}).
                Where(Function(f) f.Attr IsNot Nothing).ToList()
            Dim records As New List(Of Object)
            For Each offset In offsets
                Dim rec = FieldMapper.NewRecord(model)
                For Each f In fields
                    Dim s = Slice(line, f.Attr.Start + If(f.Attr.Inline, offset, 0), f.Attr.Length)
                    If f.Attr.Formatter IsNot Nothing Then s = CType(Activator.CreateInstance(f.Attr.Formatter, True), IFormatter).Format(s)
                    FieldMapper.SetField(rec, f.Prop, s)
                Next
                records.Add(rec)
            Next
            Return records
        End Function

        ''' <summary>The characters at start; a line shorter than the field reads as blanks.</summary>
        Private Function Slice(line As String, start As Integer, length As Integer) As String
            Return line.PadRight(start + length).Substring(start, length)
        End Function

    End Module

End Namespace
