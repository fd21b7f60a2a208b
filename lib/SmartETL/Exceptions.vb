Namespace SmartETL.Exceptions

    ''' <summary>
    ''' A value read for a property breaks a rule of its Validate attribute.
    ''' </summary>
    Public Class ValidationException
        Inherits Exception

        Public Sub New(fieldName As String, value As String, message As String)
            MyBase.New(String.Format("Campo {0} ('{1}'): {2}", fieldName, value, message))
            Me.FieldName = fieldName
            Me.Value = value
        End Sub

        Public ReadOnly Property FieldName As String
        Public ReadOnly Property Value As String
    End Class

    ''' <summary>
    ''' A value read for a property cannot be converted to the property's type.
    ''' </summary>
    Public Class FieldConversionException
        Inherits Exception

        Public Sub New(fieldName As String, value As String, targetType As Type, inner As Exception)
            MyBase.New(String.Format("Campo {0}: valore '{1}' non convertibile in {2}", fieldName, value, targetType.Name), inner)
            Me.FieldName = fieldName
            Me.Value = value
        End Sub

        Public ReadOnly Property FieldName As String
        Public ReadOnly Property Value As String
    End Class

End Namespace
