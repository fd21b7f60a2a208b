Namespace SmartETL.Attributes

    ''' <summary>
    ''' Marks a class as a fixed-length text record read by TextETL.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class FixedLengthRecordAttribute
        Inherits Attribute
    End Class

    ''' <summary>
    ''' The record class a line belongs to: the line holds Value at Start (Length characters). The
    ''' record is RecordLength characters long.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class RecordTypeAttribute
        Inherits Attribute

        Public Sub New(start As Integer, length As Integer, value As String, recordLength As Integer)
            Me.Start = start
            Me.Length = length
            Me.Value = value
            Me.RecordLength = recordLength
        End Sub

        Public ReadOnly Property Start As Integer
        Public ReadOnly Property Length As Integer
        Public ReadOnly Property Value As String
        Public ReadOnly Property RecordLength As Integer
    End Class

    ''' <summary>
    ''' One line holds several records of the class: the fields marked inline repeat at each offset
    ''' (added to their start), the other fields are read once and copied into every record.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class MultipleInlineRecordAttribute
        Inherits Attribute

        Public Sub New(offsets As Integer())
            Me.Offsets = offsets
        End Sub

        Public ReadOnly Property Offsets As Integer()
    End Class

    ''' <summary>
    ''' A property read from Length characters at Start (zero-based) of the line. Formatter, a type
    ''' implementing IFormatter, rewrites the text before it is converted. Inline marks the field as
    ''' one that repeats at each offset of a MultipleInlineRecord class.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class FieldFixedLengthAttribute
        Inherits Attribute

        Public Sub New(start As Integer, length As Integer)
            Me.New(start, length, Nothing, False)
        End Sub

        Public Sub New(start As Integer, length As Integer, inline As Boolean)
            Me.New(start, length, Nothing, inline)
        End Sub

        Public Sub New(start As Integer, length As Integer, formatter As Type)
            Me.New(start, length, formatter, False)
        End Sub

        Public Sub New(start As Integer, length As Integer, formatter As Type, inline As Boolean)
            Me.Start = start
            Me.Length = length
            Me.Formatter = formatter
            Me.Inline = inline
        End Sub

        Public ReadOnly Property Start As Integer
        Public ReadOnly Property Length As Integer
        Public ReadOnly Property Formatter As Type
        Public ReadOnly Property Inline As Boolean
    End Class

    ''' <summary>
    ''' A property read from the spreadsheet column whose header is the property's name.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class NameFieldAttribute
        Inherits Attribute
    End Class

    ''' <summary>
    ''' Rules a value read for the property must meet: at most MaxLength characters, present when
    ''' Required, and of the given Type when one is given. A value that breaks one is reported to
    ''' the record callback as a ValidationException.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class ValidateAttribute
        Inherits Attribute

        Public Enum ValidationType
            [Integer]
            [Date]
            Real
            [Decimal]
            Alphanumeric
        End Enum

        Public Sub New(maxLength As Integer)
            Me.MaxLength = maxLength
        End Sub

        Public Sub New(maxLength As Integer, required As Boolean, type As ValidationType)
            Me.MaxLength = maxLength
            Me.Required = required
            Me.Type = type
        End Sub

        Public ReadOnly Property MaxLength As Integer
        Public ReadOnly Property Required As Boolean
        ''' <summary>Nothing when the value's kind is not checked.</summary>
        Public ReadOnly Property Type As ValidationType?
    End Class

End Namespace
