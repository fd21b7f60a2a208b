''' <summary>
''' Describes one field's validation rule (name, maximum length, data type, required flag) and
''' checks string values against it. The shared Validate finds the rule by field name in a list,
''' while the instance Validate uses the rule itself; both hand off to ValidateRules. Failures are
''' reported by throwing a plain Exception whose Italian message names the field, and a value that
''' passes returns silently.
''' </summary>
Public Class ValidationRules
    Public Enum ValidationType
        IntegerType
        FloatType
        DateType
        StringType
    End Enum

    Private _Name As String
    Private _MaxLenght As Integer
    Private _DataType As ValidationType
    Private _Required As Boolean

    ''' <summary>
    ''' Type defaults to StringType and Required to False, so a rule built with only a name and a
    ''' length checks just the length.
    ''' </summary>
    Public Sub New(ByVal mName As String, ByVal mMaxLenght As Integer, Optional ByVal mDataType As ValidationType = ValidationType.StringType, Optional ByVal mRequired As Boolean = False)
        Me.Name = mName
        Me.MaxLenght = mMaxLenght
        Me.DataType = mDataType
        Me.Required = mRequired
    End Sub


    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property MaxLenght() As Integer
        Get
            Return _MaxLenght
        End Get
        Set(ByVal value As Integer)
            _MaxLenght = value
        End Set
    End Property
    Public Property DataType() As ValidationType
        Get
            Return _DataType
        End Get
        Set(ByVal value As ValidationType)
            _DataType = value
        End Set
    End Property

    Public Property Required() As Boolean
        Get
            Return _Required
        End Get
        Set(ByVal value As Boolean)
            _Required = value
        End Set
    End Property

    ''' <summary>
    ''' Checks run in a fixed order (required, then length, then type) and the first failure throws;
    ''' value must not be Nothing, since Trim is called on it.
    ''' </summary>
    Private Shared Sub ValidateRules(value As String, valRules As ValidationRules)
        If value.Trim = "" And valRules.Required Then
            Throw New Exception("Campo '" & valRules.Name & "' è un campo obbligatorio ma non è impostato")
        End If

        ' Length is measured on the untrimmed value: with MaxLenght 5, "12345" passes but " 12345"
        ' (6 characters) throws.
        If value.Trim <> "" And value.ToString.Length > valRules.MaxLenght Then
            Throw New Exception("Campo '" & valRules.Name & "' ha una lunghezza non valida, deve essere di " & valRules.MaxLenght & " caratteri")
        End If

        ' An empty or whitespace-only value that is not required passes without any type check.
        If value.Trim = "" Then
            Exit Sub
        End If

        ' StringType has no case here, so strings are limited only by the required and length
        ' checks.
        Select Case valRules.DataType
            Case ValidationType.DateType
                If Not Fn.IsDate(value, Fn.FormatoData.Completo) Then
                    Throw New Exception("Campo '" & valRules.Name & "' contiene un valore non valido per il tipo 'Data'")
                End If
            Case ValidationType.IntegerType
                If Not Fn.isLong(value, True) Then
                    Throw New Exception("Campo '" & valRules.Name & "' contiene un valore non valido per il tipo 'Numerico intero'")
                End If
            Case ValidationType.FloatType
                If Not Fn.isDouble(value) Then
                    Throw New Exception("Campo '" & valRules.Name & "' contiene un valore non valido per il tipo 'Numerico con virgola'")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Verifica che il campo sia valorizzato secondo le regole impostate dal campo ValidationRules
    ''' </summary>
    ''' <param name="value">Valore da controllare</param>
    Public Shared Sub Validate(validationList As List(Of ValidationRules), name As String, value As String)
        Dim query As System.Collections.Generic.IEnumerable(Of ValidationRules)

        ' If several rules share the name, the first one in list order is used.
        query = From vr In validationList Where vr.Name = name
        If query.Count = 0 Then Throw New Exception("Campo " & name & " non trovato nel tracciato di validazione")
        Dim valRules As ValidationRules = query.First

        ValidateRules(value, valRules)
    End Sub

    Public Sub Validate(value As String)
        ValidateRules(value, Me)
    End Sub

End Class
