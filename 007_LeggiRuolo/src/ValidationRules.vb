' Each ValidationRules holds the rule for one column. The shared Validate picks the first rule
' whose name matches exactly and hands the value to the instance Validate. That method checks
' blankness, then length, then type, and stops at the first failure. Every failure is a plain
' Exception whose message names the column, so callers can show it as text.
Imports System.Globalization

''' <summary>
''' Rule for one column of an imported sheet: name, maximum length, type and whether a value is
''' required. Validate throws with the reason when a value breaks its rule.
''' </summary>
Public Class ValidationRules

    Public Enum ValidationType
        IntegerType
        FloatType
        DateType
        StringType
    End Enum

    Public Property Name As String
    Public Property MaxLenght As Integer
    Public Property DataType As ValidationType
    Public Property Required As Boolean

    Public Sub New(name As String, maxLenght As Integer, dataType As ValidationType, Optional required As Boolean = False)
        Me.Name = name
        Me.MaxLenght = maxLenght
        Me.DataType = dataType
        Me.Required = required
    End Sub

    ''' <summary>Checks a value against the rule of the named column; a column without a rule throws.</summary>
    Public Shared Sub Validate(validationList As List(Of ValidationRules), name As String, value As String)
        ' The match is case-sensitive, and with duplicate names only the first rule applies.
        Dim regola = validationList.FirstOrDefault(Function(r) r.Name = name)
        If regola Is Nothing Then Throw New Exception("Campo " & name & " non trovato nel tracciato di validazione")
        regola.Validate(value)
    End Sub

    Public Sub Validate(value As String)
        ' A blank or whitespace-only value that is not required passes without any length or type
        ' check.
        If value.Trim = "" Then
            If Required Then Throw New Exception("Campo '" & Name & "' è un campo obbligatorio ma non è impostato")
            Exit Sub
        End If
        ' Length is measured before trimming, so "12 " fails with MaxLenght 2.
        If value.Length > MaxLenght Then
            Throw New Exception("Campo '" & Name & "' ha una lunghezza non valida, deve essere di " & MaxLenght & " caratteri")
        End If
        Dim numero As Double
        Select Case DataType
            Case ValidationType.DateType
                ' Only dd/MM/yyyy or d/M/yyyy are accepted, with the invariant culture: "5/3/2024"
                ' passes, "2024-03-05" fails.
                If Not Fn.IsDate(value, Fn.FormatoData.Completo) Then
                    Throw New Exception("Campo '" & Name & "' contiene un valore non valido per il tipo 'Data'")
                End If
            Case ValidationType.IntegerType
                ' NumberStyles.Integer allows surrounding spaces and a sign but no separators: "
                ' -12" passes, "1.5" fails.
                If Not Long.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, Nothing) Then
                    Throw New Exception("Campo '" & Name & "' contiene un valore non valido per il tipo 'Numerico intero'")
                End If
            Case ValidationType.FloatType
                ' The decimal comma becomes a point, so "3,75" passes, but "1.234,5" turns into
                ' "1.234.5" and fails. StringType gets only the length check.
                If Not Double.TryParse(value.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, numero) Then
                    Throw New Exception("Campo '" & Name & "' contiene un valore non valido per il tipo 'Numerico con virgola'")
                End If
        End Select
    End Sub

End Class
