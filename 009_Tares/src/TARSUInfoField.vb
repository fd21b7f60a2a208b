''' <summary>
''' Describes one field of an input record (its name, position, length, data type and cleanup flags)
''' and turns its raw text into a SQL literal through DB.fStr, DB.fDate, DB.fDateCmp, DB.fNum or
''' DB.fDbl. OttieniValoreDB cuts the field out of a fixed-width line. OttieniValorePosizionaleDB
''' takes the InizioCampo-th item of a delimited line. FormattaValoreDB formats a value the caller
''' has already extracted. Each branches on TipoDato: compact dates are rebuilt as dd/mm/yyyy and
''' implied-decimal numbers get a decimal point. A type that a method has no branch for throws
''' NotImplementedException.
''' </summary>
Public Class TARSUInfoField

    ''' <summary>
    ''' Selects the conversion branch. Digit-pattern names give the layout: NumericoIIIIIIIDD has
    ''' two implied decimals, and DataAAMMGG has a two-digit year.
    ''' </summary>
    Public Enum Tipo
        Numerico
        Alfanumerico
        AlfanumericoRimuoviZeroSpazioFinale
        AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
        Data
        DataAmericana
        DataGGMMAAAA
        NumericoIIIIIIIDD
        NumericoIIIIIIIDDD
        NumericoIIIIIIID
        DataAAMMGG
        DataAAAAMMGG
        AlfanumericoRimuoviPrefissoSuffisso
        Decimale
    End Enum

    Public Property Nome As String
    Public Property Lunghezza As Integer
    ''' <summary>
    ''' Zero-based start index for fixed-width extraction, or the item index when the line is split
    ''' on a separator. The constructor defaults it to -1.
    ''' </summary>
    Public Property InizioCampo As Integer
    Public Property RimuoviZeroIniziali As Boolean
    Public Property TipoDato As Tipo
    ''' <summary>
    ''' Raw values that mean "no value". A trimmed field exactly equal to one of them becomes empty
    ''' before conversion. Only the two extraction methods read this list.
    ''' </summary>
    Public Property VuotoSeValori() As String()
    ''' <summary>
    ''' PadChar and PadLeftLenght are read only by FormattaValoreDB for the alphanumeric types.
    ''' </summary>
    Public Property PadChar As String
    Public Property PadLeftLenght As Integer()
    Public Property NomeDatabase As String
    Public Property IgnoraOffset As Boolean

    Public Function OttieniValoreDB(ByVal str As String, Optional ByVal confronto As Boolean = False, Optional ByVal offset As Integer = 0) As String
        Dim Out As String

        ' The line must reach InizioCampo + Lunghezza, or Substring throws. Trimming happens
        ' before the VuotoSeValori match and before every conversion.
        Dim v As String = str.Substring(InizioCampo, Lunghezza).Trim

        If VuotoSeValori IsNot Nothing Then
            For Each vuoto As String In VuotoSeValori
                If vuoto = v Then
                    v = ""
                    Exit For
                End If
            Next
        End If

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri

                ' Leading zeros are removed before the trailing-zero and double-space cleanups, so
                ' those cleanups see the stripped text.
                If RimuoviZeroIniziali Then
                    v = RimuoviZeroIniziale(v, -1)
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    v = RimuoviZeroSpazioFinale(v)
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' A single Replace pass is not enough. Four spaces become two, and only a
                    ' second pass gives one, so the loop runs until no double space is left.
                    Do Until Not v.Contains("  ")
                        v = v.Replace("  ", " ")
                    Loop
                End If

                Out = DB.fStr(v)


            Case Tipo.Data

                ' Only these two all-zero forms become an empty date. Any other text goes to
                ' DB.fDate unchanged.
                If v = "00000000" Or v = "00/00/0000" Then
                    Out = DB.fDate("")
                Else
                    Out = DB.fDate(v)
                End If

            Case Tipo.DataAAMMGG

                ' The year always gets a "20" prefix, so 240315 becomes 15/03/2024. A non-zero
                ' value shorter than six characters makes Substring throw.
                If v = "000000" Then
                    v = ""
                End If

                If v <> "" Then
                    Dim mm As String = v.Substring(2, 2)
                    Dim gg As String = v.Substring(4, 2)
                    Dim aaaa As String = "20" & v.Substring(0, 2)

                    v = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(v)
                Else
                    Out = DB.fDate(v)
                End If

            Case Tipo.DataGGMMAAAA

                ' A zero day or month is replaced by 01, so 00032021 becomes 01/03/2021. A value
                ' shorter than eight characters makes Substring throw.
                If v = "00000000" Then
                    v = ""
                End If

                If v <> "" Then
                    Dim gg As String = v.Substring(0, 2)
                    Dim mm As String = v.Substring(2, 2)
                    Dim aaaa As String = v.Substring(4, 4)

                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    v = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(v)
                Else
                    Out = DB.fDate(v)
                End If

            Case Tipo.DataAAAAMMGG

                ' Only a zero day is replaced here, so 20210300 becomes 01/03/2021. A zero month
                ' passes through as 00.
                If v = "00000000" Then
                    v = ""
                End If

                If v <> "" Then
                    Dim mm As String = v.Substring(4, 2)
                    Dim gg As String = v.Substring(6, 2)
                    Dim aaaa As String = v.Substring(0, 4)

                    If gg = "00" Then gg = "01"

                    v = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(v)
                Else
                    Out = DB.fDate(v)
                End If

            Case Tipo.Numerico

                If RimuoviZeroIniziali Then v = RimuoviZeroIniziale(v, -1)
                ' Text that IsLong rejects becomes empty, and the empty text is then handed to
                ' DB.fNum.
                If Not IsLong(v) And v <> "" Then v = ""
                v = v.Replace(",", ".")
                Out = DB.fNum(v)

            Case Tipo.NumericoIIIIIIID

                If RimuoviZeroIniziali Then v = RimuoviZeroIniziale(v, -1)
                ' The last digit is the decimal, so 1234 becomes 123.4. There is no padding here,
                ' so a single digit 5 becomes .5.
                If v <> "" Then v = v.Substring(0, v.Length - 1) & "." & v.Substring(v.Length - 1, 1)
                Out = DB.fNum(v)

            Case Tipo.NumericoIIIIIIIDD

                If RimuoviZeroIniziali Then v = RimuoviZeroIniziale(v, -1)
                ' Padding to three guarantees at least one integer digit. 7 becomes 007 and then
                ' 0.07, while 12345 is not padded and becomes 123.45.
                If v <> "" Then v = v.PadLeft(3, "0"c)
                If v <> "" Then v = v.Substring(0, v.Length - 2) & "." & v.Substring(v.Length - 2, 2)
                Out = DB.fNum(v)

            Case Tipo.NumericoIIIIIIIDDD

                If RimuoviZeroIniziali Then v = RimuoviZeroIniziale(v, -1)
                ' The same scheme with three decimals: 1 becomes 0001 and then 0.001, and 12345
                ' becomes 12.345.
                If v <> "" Then v = v.PadLeft(4, "0"c)
                If v <> "" Then v = v.Substring(0, v.Length - 3) & "." & v.Substring(v.Length - 3, 3)
                Out = DB.fNum(v)

            Case Else
                ' DataAmericana, Decimale and AlfanumericoRimuoviPrefissoSuffisso have no branch
                ' in this method and end here.
                Throw New NotImplementedException

        End Select

        Return Out
    End Function

    ''' <summary>
    ''' Differs from the fixed-width version in several ways: Data has no all-zero check, Numerico
    ''' validates with IsDouble, NumericoIIIIIIID always strips leading zeros and pads, and
    ''' DataAAAAMMGG has no branch.
    ''' </summary>
    Public Function OttieniValorePosizionaleDB(ByVal str As String, Optional confronto As Boolean = False, Optional separatore As String = "|") As String
        Dim Out As String

        Dim divisione As String() = str.Split(separatore)
        Dim v As String

        ' When the item index is past the last item, the value is empty, so short lines do not
        ' throw. A negative InizioCampo still makes the array access throw.
        If divisione.Length <= InizioCampo Then
            v = ""
        Else
            v = divisione(InizioCampo).Trim()
        End If

        If VuotoSeValori IsNot Nothing Then
            For Each vuoto As String In VuotoSeValori
                If vuoto = v Then
                    v = ""
                    Exit For
                End If
            Next
        End If

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri

                If RimuoviZeroIniziali Then
                    v = RimuoviZeroIniziale(v, -1)
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    v = RimuoviZeroSpazioFinale(v)
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do Until Not v.Contains("  ")
                        v = v.Replace("  ", " ")
                    Loop
                End If

                Out = DB.fStr(v)


            Case Tipo.Data
                Out = DB.fDate(v)

            Case Tipo.DataAAMMGG

                If v = "000000" Then
                    v = ""
                End If

                If v <> "" Then
                    Dim mm As String = v.Substring(2, 2)
                    Dim gg As String = v.Substring(4, 2)
                    Dim aaaa As String = "20" & v.Substring(0, 2)

                    v = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(v)
                Else
                    Out = DB.fDate(v)
                End If

            Case Tipo.DataGGMMAAAA

                If v = "00000000" Then
                    v = ""
                End If

                If v <> "" Then
                    Dim gg As String = v.Substring(0, 2)
                    Dim mm As String = v.Substring(2, 2)
                    Dim aaaa As String = v.Substring(4, 4)

                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    v = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(v)
                Else
                    Out = DB.fDate(v)
                End If

            Case Tipo.Numerico

                ' The extra Trim after zero removal is there because the value is then checked
                ' with IsDouble rather than IsLong.
                If RimuoviZeroIniziali Then v = RimuoviZeroIniziale(v, -1).Trim
                If Not IsDouble(v) And v <> "" Then v = ""
                v = v.Replace(",", ".")
                Out = DB.fNum(v)

            Case Tipo.NumericoIIIIIIID

                ' Leading zeros are stripped whatever RimuoviZeroIniziali says. Padding to two
                ' makes 5 become 05 and then 0.5.
                v = RimuoviZeroIniziale(v, -1)

                If v <> "" Then
                    If v.Length < 2 Then v = v.PadLeft(2, "0"c)
                    v = v.Substring(0, v.Length - 1) & "." & v.Substring(v.Length - 1, 1)
                End If

                Out = DB.fNum(v)

            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    v = RimuoviZeroIniziale(v, -1)
                End If

                If v <> "" Then
                    ' Values shorter than three characters are padded first: 3 becomes 003 and
                    ' then 0.03.
                    If v.Length < 3 Then v = v.PadLeft(3, "0"c)

                    v = v.Substring(0, v.Length - 2) & "." & v.Substring(v.Length - 2, 2)
                End If

                Out = DB.fNum(v)

            Case Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then
                    v = RimuoviZeroIniziale(v, -1)
                End If

                If v <> "" Then
                    ' 45 becomes 0045 and then 0.045, and 12345 becomes 12.345.
                    If v.Length < 4 Then v = v.PadLeft(4, "0"c)

                    v = v.Substring(0, v.Length - 3) & "." & v.Substring(v.Length - 3, 3)
                End If

                Out = DB.fNum(v)


            Case Else
                ' DataAAAAMMGG, DataAmericana, Decimale and AlfanumericoRimuoviPrefissoSuffisso
                ' end here.
                Throw New NotImplementedException

        End Select

        Return Out
    End Function

    ''' <summary>
    ''' VuotoSeValori is not applied here. This is the only method with branches for DataAmericana,
    ''' Decimale and AlfanumericoRimuoviPrefissoSuffisso, while NumericoIIIIIIIDDD has no branch.
    ''' </summary>
    Public Function FormattaValoreDB(ByVal valore As String, Optional ByVal confronto As Boolean = False, Optional carPrefisso As String = "", Optional carPostFisso As String = "") As String
        Dim Out As String

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri, Tipo.AlfanumericoRimuoviPrefissoSuffisso
                ' PadLeftLenght must be set whenever PadChar is non-empty. The lengths are tried
                ' in order, and the first one at least as long as the value is used. With {5, 10}
                ' and "0", 123 becomes 00123 and 1234567 becomes 0001234567. A value longer than
                ' every length is left as is.
                If PadChar <> "" And valore <> "" Then
                    For i As Integer = 0 To PadLeftLenght.Length - 1
                        If valore.Length <= PadLeftLenght(i) Then
                            valore = valore.PadLeft(PadLeftLenght(i), PadChar)
                            Exit For
                        End If
                    Next
                End If

                If RimuoviZeroIniziali Then
                    valore = RimuoviZeroIniziale(valore, -1)
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = RimuoviZeroSpazioFinale(valore)
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do Until Not valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    Loop
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviPrefissoSuffisso Then
                    ' Stripping works on trimmed text. An empty prefix or suffix matches any value
                    ' and removes nothing, so the defaults only trim. With "[" and "]", the text "
                    ' [AB] " becomes "AB".
                    If valore.Trim().StartsWith(carPrefisso.Trim()) Then
                        valore = valore.Trim().Substring(carPrefisso.Trim().Length)
                    End If

                    If valore.Trim.EndsWith(carPostFisso.Trim()) Then
                        valore = valore.Trim().Substring(0, valore.Trim.Length - carPostFisso.Trim.Length).Trim()
                    End If
                End If

                Out = DB.fStr(valore)


            Case Tipo.Data
                ' Dots become slashes, and anything past ten characters, such as a time part, is
                ' cut. So "15.03.2024 10:00" becomes "15/03/2024".
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)
                Out = DB.fDate(valore)

            Case Tipo.DataAmericana
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)

                ' The first two parts are swapped to put the day first, so 03/15/2024 becomes
                ' 15/03/2024. With fewer than three parts, the text goes to DB.fDate unchanged.
                Dim divisione As String() = valore.Split("/"c)

                If divisione.Length >= 3 Then
                    Out = DB.fDate(divisione(1) + "/" + divisione(0) + "/" + divisione(2))
                Else
                    Out = DB.fDate(valore)
                End If
            Case Tipo.DataAAMMGG

                If valore = "000000" Then
                    valore = ""
                End If

                If valore <> "" Then
                    Dim mm As String = valore.Substring(2, 2)
                    Dim gg As String = valore.Substring(4, 2)
                    Dim aaaa As String = "20" & valore.Substring(0, 2)

                    valore = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(valore)
                Else
                    Out = DB.fDate(valore)
                End If

            Case Tipo.DataAAAAMMGG

                If valore = "00000000" Then
                    valore = ""
                End If

                If valore <> "" Then
                    Dim mm As String = valore.Substring(4, 2)
                    Dim gg As String = valore.Substring(6, 2)
                    Dim aaaa As String = valore.Substring(0, 4)

                    ' Unlike the extraction methods, this branch does not replace a zero day, so
                    ' 20210300 becomes 00/03/2021.
                    valore = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(valore)
                Else
                    Out = DB.fDate(valore)
                End If


            Case Tipo.DataGGMMAAAA

                If valore = "00000000" Then
                    valore = ""
                End If

                If valore <> "" Then
                    Dim gg As String = valore.Substring(0, 2)
                    Dim mm As String = valore.Substring(2, 2)
                    Dim aaaa As String = valore.Substring(4, 4)

                    ' A zero day or month becomes 01, as in the extraction methods.
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    valore = gg & "/" & mm & "/" & aaaa
                End If

                If confronto Then
                    Out = DB.fDateCmp(valore)
                Else
                    Out = DB.fDate(valore)
                End If


            Case Tipo.Numerico
                If RimuoviZeroIniziali Then valore = RimuoviZeroIniziale(valore, -1).Trim
                ' Integer-only check, as in the fixed-width extraction. Rejected text becomes
                ' empty.
                If Not IsLong(valore) And valore <> "" Then valore = ""
                valore = valore.Replace(",", ".")
                Out = DB.fNum(valore)

            Case Tipo.Decimale
                If RimuoviZeroIniziali Then valore = RimuoviZeroIniziale(valore, -1).Trim
                ' The comma is replaced before the IsDouble check, the opposite order from
                ' Numerico, and the result goes through DB.fDbl instead of DB.fNum.
                valore = valore.Replace(",", ".")
                If Not IsDouble(valore) And valore <> "" Then valore = ""
                Out = DB.fDbl(valore)

            Case Tipo.NumericoIIIIIIID
                ' Leading zeros are always stripped, and there is no padding, so 7 becomes .7 and
                ' 1234 becomes 123.4.
                valore = RimuoviZeroIniziale(valore, -1)
                If valore <> "" Then
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If
                Out = DB.fNum(valore)

            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    valore = RimuoviZeroIniziale(valore, -1)
                End If

                If valore <> "" Then
                    ' 5 becomes 005 and then 0.05, and 12345 becomes 123.45.
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0"c)
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If

                Out = DB.fNum(valore)

            Case Else
                ' NumericoIIIIIIIDDD ends here, as does any other type without a branch.
                Throw New NotImplementedException

        End Select

        Return Out
    End Function

    ''' <summary>
    ''' Only pNome and pTipo are required. InizioCampo and Lunghezza default to -1 and must be given
    ''' before either extraction method is used. RimuoviZeroIniziali defaults to True.
    ''' </summary>
    Public Sub New(ByVal pNome As String, ByVal pTipo As Tipo, Optional ByVal pInizioCampo As Integer = -1, Optional ByVal pLunghezza As Integer = -1, Optional ByVal pRimuoviZeroIniziali As Boolean = True, Optional ByVal pVuotoSeValori As String() = Nothing, Optional ByVal pPadChar As String = "", Optional ByVal pPadLeftLenght As Integer() = Nothing, Optional ByVal pNomeDataBase As String = "", Optional ByVal pIgnoraOffset As Boolean = True)
        Nome = pNome
        TipoDato = pTipo
        InizioCampo = pInizioCampo
        Lunghezza = pLunghezza
        RimuoviZeroIniziali = pRimuoviZeroIniziali
        VuotoSeValori = pVuotoSeValori
        PadChar = pPadChar
        PadLeftLenght = pPadLeftLenght
        NomeDatabase = pNomeDataBase
        IgnoraOffset = pIgnoraOffset
    End Sub

End Class
