' Converts one field of an imported text record into a value for the database, or for comparison,
' according to the field's declared kind. Each instance describes a single field: its position,
' its length and how to clean it. OttieniValoreDB reads the field from a fixed-width line by
' character offset. OttieniValorePosizionaleDB reads it from a delimited line by field index. Both
' then apply the same per-kind cleanup and pass the text to the DB formatting helpers.
Imports SharedUtils

Public Class InfoField
    Property Nome As String
    ''' <summary>
    ''' Only the fixed-width method reads this; the delimited method ignores it.
    ''' </summary>
    Property Lunghezza As Integer
    ''' <summary>
    ''' Character offset for fixed-width lines, but the zero-based field index for delimited lines.
    ''' </summary>
    Property InizioCampo As Integer
    Property RimuoviZeroIniziali As Boolean
    ''' <summary>
    ''' Minimum length handed to the leading-zero removal, and only by the fixed-width method; the
    ''' constructor defaults it to -1.
    ''' </summary>
    Property RimuoviZeroLunghezzaMin As Integer
    Property TipoDato As Tipo

    Enum Tipo
        Numerico
        Alfanumerico
        AlfanumericoRimuoviZeroSpazioFinale
        AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
        Data
        DataGGMMAAAA
        NumericoIIIIIIIDD
        NumericoIIIIIIID
        DataAAMMGG
    End Enum

    Function OttieniValoreDB(ByVal str As String, Optional ByVal confronto As Boolean = False) As String
        ' The line must hold at least InizioCampo + Lunghezza characters, or Substring throws
        ' ArgumentOutOfRangeException. Surrounding blanks are dropped before any kind-specific
        ' cleanup.
        Dim s As String = str.Substring(InizioCampo, Lunghezza).Trim

        Select Case TipoDato
            Case InfoField.Tipo.Alfanumerico, InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale, InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    s = Utils.GridFiller.RimuoviZeroIniziale(s, RimuoviZeroLunghezzaMin)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    s = Utils.GridFiller.RimuoviZeroSpazioFinale(s)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' One Replace does not fully collapse long runs: "a    b" becomes "a  b" after
                    ' one pass, so the loop repeats until no double space remains.
                    While s.Contains("  ")
                        s = s.Replace("  ", " ")
                    End While
                End If
                Return DB.fStr(s)
            Case InfoField.Tipo.Data
                Return DB.fDate(s)
            Case InfoField.Tipo.DataAAMMGG
                ' An all-zero date means no date and goes on as empty text.
                If s = "000000" Then
                    s = ""
                End If
                If s <> "" Then
                    ' The digits are year, month, day. "240315" gives mm "03", gg "15" and aa
                    ' "2024", so the result is "15/03/2024"; the year always falls in the 2000s.
                    Dim mm As String = s.Substring(2, 2)
                    Dim gg As String = s.Substring(4, 2)
                    Dim aa As String = "20" + s.Substring(0, 2)
                    s = gg & "/" & mm & "/" & aa
                End If
                ' confronto picks the comparison form of the date instead of the form written to
                ' the database.
                If confronto Then
                    Return DB.fDateCmp(s)
                Else
                    Return DB.fDate(s)
                End If
            Case InfoField.Tipo.DataGGMMAAAA
                If s = "00000000" Then
                    s = ""
                End If
                If s <> "" Then
                    Dim gg As String = s.Substring(0, 2)
                    Dim mm As String = s.Substring(2, 2)
                    Dim aa As String = s.Substring(4, 4)
                    ' A zero day or month is replaced by 01 so a partial date still forms a full
                    ' date: "00032021" becomes "01/03/2021".
                    If gg = "00" Then
                        gg = "01"
                    End If
                    If mm = "00" Then
                        mm = "01"
                    End If

                    s = gg & "/" & mm & "/" & aa
                End If
                If confronto Then
                    Return DB.fDateCmp(s)
                Else
                    Return DB.fDate(s)
                End If
            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then
                    s = Utils.GridFiller.RimuoviZeroIniziale(s, RimuoviZeroLunghezzaMin)
                End If
                ' Text that GridFiller.isLong rejects is turned into empty text instead of
                ' reaching fNum; empty text stays empty.
                If Not Utils.GridFiller.isLong(s) And s <> "" Then
                    s = ""
                End If
                s = s.Replace(",", ".")
                Return DB.fNum(s)
            Case InfoField.Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then
                    s = Utils.GridFiller.RimuoviZeroIniziale(s, RimuoviZeroLunghezzaMin)
                End If
                If s <> "" Then
                    ' The last digit becomes the decimal: "12345" becomes "1234.5", and a lone "5"
                    ' becomes ".5".
                    s = s.Substring(0, s.Length - 1) & "." & s.Substring(s.Length - 1, 1)
                End If
                Return DB.fNum(s)
            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    s = Utils.GridFiller.RimuoviZeroIniziale(s, RimuoviZeroLunghezzaMin)
                End If
                If s <> "" Then
                    If s.Length < 3 Then
                        ' Padding to three digits keeps at least one integer digit: "5" becomes
                        ' "005" and then "0.05", while "12345" becomes "123.45".
                        s = s.PadLeft(3, "0"c)
                    End If
                    s = s.Substring(0, s.Length - 2) & "." & s.Substring(s.Length - 2, 2)
                End If
                Return DB.fNum(s)
            Case Else
                ' Reached only by a value outside the enum's declared members.
                Throw New NotImplementedException
        End Select
    End Function

    ''' <summary>
    ''' Restituisce un valore associato a un tipo dalla posizione nella stringa, specificando il carattere separatore. Es. '1|Agata|B'
    ''' </summary>
    ''' <param name="str">La stringa</param>
    ''' <param name="confronto">TRUE se serve per un confronto, False se va nel DB</param>
    Function OttieniValorePosizionaleDB(ByVal str As String, Optional ByVal confronto As Boolean = False, Optional ByVal separatore As String = "|") As String
        ' The field at index InizioCampo is used without trimming. A line with too few fields
        ' yields empty text instead of an error.
        Dim Campi As String() = str.Split(separatore)
        Dim s As String

        If Campi.Length <= InizioCampo Then
            s = ""
        Else
            s = Campi(InizioCampo)
        End If

        Select Case TipoDato
            Case InfoField.Tipo.Alfanumerico, InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale, InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    ' Unlike the fixed-width method, no minimum length is passed here.
                    s = Utils.GridFiller.RimuoviZeroIniziale(s)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    s = Utils.GridFiller.RimuoviZeroSpazioFinale(s)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While s.Contains("  ")
                        s = s.Replace("  ", " ")
                    End While
                End If
                Return DB.fStr(s)
            Case InfoField.Tipo.Data
                Return DB.fDate(s)
            Case InfoField.Tipo.DataAAMMGG
                If s = "000000" Then
                    s = ""
                End If
                If s <> "" Then
                    Dim mm As String = s.Substring(2, 2)
                    Dim gg As String = s.Substring(4, 2)
                    Dim aa As String = "20" + s.Substring(0, 2)
                    s = gg & "/" & mm & "/" & aa
                End If

                If confronto Then
                    Return DB.fDateCmp(s)
                Else
                    Return DB.fDate(s)
                End If
            Case InfoField.Tipo.DataGGMMAAAA
                If s = "00000000" Then
                    s = ""
                End If

                If s <> "" Then
                    Dim gg As String = s.Substring(0, 2)
                    Dim mm As String = s.Substring(2, 2)
                    Dim aa As String = s.Substring(4, 4)

                    If gg = "00" Then
                        gg = "01"
                    End If
                    If mm = "00" Then
                        mm = "01"
                    End If

                    s = gg & "/" & mm & "/" & aa
                End If
                If confronto Then
                    Return DB.fDateCmp(s)
                Else
                    Return DB.fDate(s)
                End If
            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then
                    ' Trim runs only when leading zeros are removed, because delimited values are
                    ' not trimmed on read.
                    s = Utils.GridFiller.RimuoviZeroIniziale(s).Trim
                End If
                If Not Utils.GridFiller.isLong(s) And s <> "" Then
                    s = ""
                End If
                s = s.Replace(",", ".")
                Return DB.fNum(s)
            Case InfoField.Tipo.NumericoIIIIIIID
                s = Utils.GridFiller.RimuoviZeroIniziale(s)
                If s <> "" Then
                    s = s.Substring(0, s.Length - 1) & "." & s.Substring(s.Length - 1, 1)
                End If
                Return DB.fNum(s)
            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    s = Utils.GridFiller.RimuoviZeroIniziale(s)
                End If
                If s <> "" Then
                    If s.Length < 3 Then
                        s = s.PadLeft(3, "0"c)
                    End If
                    s = s.Substring(0, s.Length - 2) & "." & s.Substring(s.Length - 2, 2)
                End If
                Return DB.fNum(s)
            Case Else
                Throw New NotImplementedException
        End Select

    End Function

    ''' <summary>
    ''' Leading-zero removal is on by default, with minimum length -1.
    ''' </summary>
    Sub New(ByVal pNome As String, ByVal pTipo As Tipo, ByVal pInizioCampo As Integer, ByVal pLunghezza As Integer, Optional ByVal pRimuoviZeroIniziali As Boolean = True, Optional ByVal pRimuoviZeroLunghezzaMin As Integer = -1)
        Nome = pNome
        TipoDato = pTipo
        InizioCampo = pInizioCampo
        Lunghezza = pLunghezza
        RimuoviZeroIniziali = pRimuoviZeroIniziali
        RimuoviZeroLunghezzaMin = pRimuoviZeroLunghezzaMin
    End Sub
End Class
