Imports System.Globalization
Imports System.IO

''' <summary>
''' Helpers of the program. The combo, grid and string helpers are SharedUtils' GridFiller ones
''' (Fn.ComboRiempi, Fn.GrigliaRiempi, Fn.RimuoviZeroIniziale(str, lunghezzaMin), ...); what it
''' lacks is written here.
''' </summary>
Public Class Fn
    Inherits SharedUtils.Utils.GridFiller

    ''' <summary>
    ''' Layout of a date text: Completo = a date in the culture's form (dd/MM/yyyy), GGMMAA = six
    ''' digits day, month, two-digit year.
    ''' </summary>
    Public Enum FormatoData
        Completo
        GGMMAA
    End Enum

    ''' <summary>
    ''' Doubles embedded quotes and trims before wrapping: ab"c becomes "ab""c". Nothing gives an
    ''' empty, unquoted field.
    ''' </summary>
    Public Shared Function FormattaValoreCsv(ByVal valore As String) As String
        If valore Is Nothing Then Return ""
        Return ControlChars.Quote + valore.Replace("""", """""").Trim + ControlChars.Quote
    End Function

    Public Shared Function cnDbl(ByVal val As Object) As Double
        Return CDbl(val)
    End Function

    Public Shared Function cnDate(ByVal val As Object) As Date
        Return DateTime.Parse(val)
    End Function

    ''' <summary>
    ''' True when the text is a number in the current culture's form.
    ''' </summary>
    Public Shared Function isDouble(ByVal valore As String) As Boolean
        Dim n As Double
        Return Double.TryParse(valore, n)
    End Function

    ''' <summary>
    ''' True when the text is a date in the given layout: "311299" is a GGMMAA date, "31/12/1999"
    ''' a Completo one.
    ''' </summary>
    Public Shared Function IsDate(ByVal valore As String, ByVal formato As FormatoData) As Boolean
        Dim d As Date
        If valore Is Nothing Then Return False
        If formato = FormatoData.GGMMAA Then
            Return Date.TryParseExact(valore, "ddMMyy", CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End If
        Return Date.TryParse(valore, d)
    End Function

    Public Shared Sub EseguiThreadForm(frm As Form, azioni As Action)
        SharedUtils.Utils.F.EseguiThreadForm(frm, azioni)
    End Sub

    ''' <summary>
    ''' Number of lines of the file; a last line without a newline still counts.
    ''' </summary>
    Public Shared Function FileOttieniNumeroRighe(ByVal fileName As String) As Integer
        Dim contaRighe As Integer = 0
        Using sr As New StreamReader(fileName)
            While sr.ReadLine() IsNot Nothing
                contaRighe += 1
            End While
        End Using
        Return contaRighe
    End Function

End Class
