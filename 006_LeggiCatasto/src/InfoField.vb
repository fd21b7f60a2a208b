''' <summary>
''' Describes one field of a cadastral text record (where it sits, what kind of value it holds, and
''' how to clean it) and turns its raw text into a string built by the Dichiarazioni.DB helpers.
''' OttieniValoreDB cuts a fixed-width slice of a line. OttieniValorePosizionaleDB splits a
''' separated line and picks a column. FormattaValoreDB takes a value that has already been
''' extracted. All three share the same per-type branches: alphanumeric clean-up, dates rebuilt as
''' GG/MM/AAAA, and numbers with an implied decimal point inserted before the last one to three
''' digits. The constructor sets every property; NomeDatabase, InizioCampiRipetuti,
''' NumeroCampiRipetuti and NumeroRipetizioni are stored but not read by these methods.
''' </summary>
Public Class InfoField
    Public Enum Tipo
        Numerico
        Alfanumerico
        AlfanumericoRimuoviZeroSpazioFinale
        AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
        Data
        DataGGMMAAAA
        DataGGMMAA
        NumericoIIIIIIIDD
        NumericoIIIIIIIDDD
        NumericoIIIIIIID
        DataAAMMGG
        DataAAAAMMGG
    End Enum

    Public Property Nome() As String
    Public Property NomeDatabase() As String
    Public Property Lunghezza() As Integer
    ''' <summary>
    ''' Zero-based character index of the field in a fixed-width line, or the column index in a
    ''' separated line for OttieniValorePosizionaleDB.
    ''' </summary>
    Public Property InizioCampo As Integer
    Public Property RimuoviZeroIniziali() As Boolean
    ''' <summary>
    ''' Read only by OttieniValorePosizionaleDB; OttieniValoreDB always trims its slice.
    ''' </summary>
    Public Property EseguiTrim() As Boolean
    Public Property TipoDato() As Tipo
    ''' <summary>
    ''' Exact values that OttieniValorePosizionaleDB replaces with an empty string; the other
    ''' methods ignore this list.
    ''' </summary>
    Public Property VuotoSeValori() As String()
    Public Property InizioCampiRipetuti() As Boolean
    Public Property NumeroCampiRipetuti() As Integer
    Public Property NumeroRipetizioni() As Integer
    ''' <summary>
    ''' Flat array read as find/replace pairs (even index = text to find, next index = replacement),
    ''' so it must hold an even number of entries.
    ''' </summary>
    Public Property SostituisciCoppie() As String()
    Public Property IgnoraOffset() As Boolean

    ''' <summary>
    ''' Extracts the field from a fixed-width line. With confronto True, date types go through
    ''' fDateCmp instead of fDate. Types without a branch here, such as DataAAAAMMGG, return the
    ''' trimmed text unchanged.
    ''' </summary>
    Public Function OttieniValoreDB(ByVal str As String, Optional ByVal confronto As Boolean = False, Optional ByVal offset As Integer = 0) As String
        ' The constructor defaults IgnoraOffset to True, so the caller's offset is applied only to
        ' fields built with pIgnoraOffset False.
        If IgnoraOffset Then offset = 0
        ' E.g. InizioCampo 10, Lunghezza 8, offset 2 takes characters 12 to 19. A line shorter
        ' than that makes Substring throw. A field with the default Lunghezza of 0 yields an empty
        ' string.
        Dim valore As String = str.Substring(offset + InizioCampo, Lunghezza).Trim()
        Dim rValore As String
        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then valore = Fn.RimuoviZeroSpazioFinale(valore)
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' One Replace pass only halves runs of spaces, so the loop repeats until no
                    ' double space remains: five spaces become three, then two, then one.
                    While valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    End While
                Else
                End If
                rValore = Dichiarazioni.DB.fStr(valore)
            Case InfoField.Tipo.Data
                rValore = Dichiarazioni.DB.fDate(valore)
            Case InfoField.Tipo.DataAAMMGG
                ' An all-zero date is treated as missing, and the empty string goes to the DB
                ' helper.
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim MM As String = valore.Substring(2, 2)
                    Dim GG As String = valore.Substring(4, 2)
                    Dim AA As String = valore.Substring(0, 2)
                    ' Two-digit years above 50 go to the 1900s, and all others, including
                    ' non-numeric text, go to the 2000s: "750312" becomes "12/03/1975", while
                    ' "500312" becomes "12/03/2050".
                    If Fn.isLong(AA) AndAlso Fn.cnInt(AA) > 50 Then
                        AA = "19" & AA.PadLeft(2, "0"c)
                    Else
                        AA = "20" & AA.PadLeft(2, "0"c)
                    End If
                    valore = GG & "/" & MM & "/" & AA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If
            Case InfoField.Tipo.DataGGMMAAAA
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    Dim GG As String = valore.Substring(0, 2)
                    Dim MM As String = valore.Substring(2, 2)
                    Dim AAAA As String = valore.Substring(4, 4)
                    ' A zero day or month is forced to 01, so "00001990" becomes "01/01/1990"
                    ' rather than an invalid date.
                    If GG = "00" Then GG = "01"
                    If MM = "00" Then MM = "01"
                    valore = GG & "/" & MM & "/" & AAAA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If
            Case InfoField.Tipo.DataGGMMAA
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim GG As String = valore.Substring(0, 2)
                    Dim MM As String = valore.Substring(2, 2)
                    Dim AA As String = valore.Substring(4, 2)
                    If Fn.isLong(AA) AndAlso Fn.cnInt(AA) > 50 Then
                        AA = "19" & AA.PadLeft(2, "0"c)
                    Else
                        AA = "20" & AA.PadLeft(2, "0"c)
                    End If
                    If GG = "00" Then GG = "01"
                    If MM = "00" Then MM = "01"
                    valore = GG & "/" & MM & "/" & AA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If
            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                ' Text that Fn.isLong rejects is blanked before it reaches fNum, so the comma
                ' replacement below acts only on values that already passed that check.
                If Not Fn.isLong(valore) And valore <> "" Then valore = ""

                ' Sostituisco la virgola con il punto
                valore = valore.Replace(",", ".")
                rValore = Dichiarazioni.DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                ' The last digit is the decimal: "12345" becomes "1234.5", and a single digit "5"
                ' becomes ".5".
                If valore <> "" Then valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                rValore = Dichiarazioni.DB.fNum(valore)

            Case InfoField.Tipo.NumericoIIIIIIIDD
                ' Padding to three happens only when zeros are stripped: "005" strips to "5", pads
                ' back to "005", and becomes "0.05". If the stripped value is empty, padding gives
                ' "000", so the output is "0.00" rather than empty.
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore).PadLeft(3, "0"c)
                If valore <> "" Then valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                rValore = Dichiarazioni.DB.fNum(valore)

            Case InfoField.Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                ' Padding to four guarantees an integer digit before the three decimals: "12"
                ' becomes "0012", then "0.012".
                If valore <> "" Then valore = valore.PadLeft(4, "0"c)
                If valore <> "" Then valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                rValore = Dichiarazioni.DB.fNum(valore)
            Case Else
                rValore = valore
        End Select
        Return rValore
    End Function
    ''' <summary>
    ''' Formats a value that has already been extracted. There is no substring, trim, VuotoSeValori
    ''' or SostituisciCoppie step. Unlike OttieniValoreDB, it handles DataAAAAMMGG and converts
    ''' dotted dates, but it has no DataGGMMAA or NumericoIIIIIIIDDD branch, so those types fall to
    ''' Case Else and return unchanged.
    ''' </summary>
    Public Function FormattaValoreDB(ByVal valore As String, Optional ByVal confronto As Boolean = False, Optional ByVal carPrefisso As String = "", Optional carPostFisso As String = "") As String
        Dim rValore As String
        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then valore = Fn.RimuoviZeroSpazioFinale(valore)
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    End While
                Else
                End If
                rValore = Dichiarazioni.DB.fStr(valore)
            Case InfoField.Tipo.Data
                ' Dotted dates such as "12.03.1975 00:00:00" become slashed, and cutting to 10
                ' characters drops the time part, leaving "12/03/1975".
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)
                rValore = Dichiarazioni.DB.fDate(valore)
            Case InfoField.Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim MM As String = valore.Substring(2, 2)
                    Dim GG As String = valore.Substring(4, 2)
                    Dim AA As String = valore.Substring(0, 2)
                    If Fn.isLong(AA) AndAlso Fn.cnInt(AA) > 50 Then
                        AA = "19" & AA.PadLeft(2, "0"c)
                    Else
                        AA = "20" & AA.PadLeft(2, "0"c)
                    End If
                    valore = GG & "/" & MM & "/" & AA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If
            Case InfoField.Tipo.DataAAAAMMGG
                ' Year-first input is reordered: "19750312" becomes "12/03/1975". Zero day or
                ' month is not corrected in this branch.
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    Dim MM As String = valore.Substring(4, 2)
                    Dim GG As String = valore.Substring(6, 2)
                    Dim AAAA As String = valore.Substring(0, 4)
                    valore = GG & "/" & MM & "/" & AAAA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If
            Case InfoField.Tipo.DataGGMMAAAA
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    Dim GG As String = valore.Substring(0, 2)
                    Dim MM As String = valore.Substring(2, 2)
                    Dim AAAA As String = valore.Substring(4, 4)
                    If GG = "00" Then GG = "01"
                    If MM = "00" Then MM = "01"
                    valore = GG & "/" & MM & "/" & AAAA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If
            Case InfoField.Tipo.Numerico
                ' Trim after stripping zeros, because the incoming value was never trimmed in this
                ' method.
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore).Trim()
                If Not Fn.isLong(valore) And valore <> "" Then valore = ""

                ' Sostituisco la virgola con il punto
                valore = valore.Replace(",", ".")
                rValore = Dichiarazioni.DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIID
                ' Leading zeros are always stripped here, whatever RimuoviZeroIniziali says.
                valore = Fn.RimuoviZeroIniziale(valore)
                If valore <> "" Then valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                rValore = Dichiarazioni.DB.fNum(valore)

            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                ' Padding comes after the empty check, so an empty value stays empty instead of
                ' becoming "0.00".
                If valore <> "" Then valore = valore.PadLeft(3, "0"c)
                If valore <> "" Then valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                rValore = Dichiarazioni.DB.fNum(valore)
            Case Else
                rValore = valore
        End Select
        Return rValore
    End Function
    ''' <summary>
    ''' Reads one column of a separated line. With repeating groups, numeroRipetizione selects the
    ''' group and numeroCampi is the group width. When the column is past the end, it returns an
    ''' empty value and sets terminatiCampi True so the caller can stop iterating. It never sets
    ''' terminatiCampi back to False.
    ''' </summary>
    Public Function OttieniValorePosizionaleDB(ByVal str As String, Optional ByVal confronto As Boolean = False, Optional ByVal separatore As String = "|", Optional ByVal numeroRipetizione As Integer = 0, Optional ByVal numeroCampi As Integer = 1, Optional ByRef terminatiCampi As Boolean = False) As String
        ' CChar keeps only the first character of separatore, so only single-character separators
        ' take effect.
        Dim split() As String = str.Split(CChar(separatore))
        Dim valore As String
        Dim rValore As String
        ' E.g. InizioCampo 5, numeroCampi 3, numeroRipetizione 2 reads column 11; with the
        ' defaults (0 and 1) it reads column InizioCampo.
        Dim posizione As Integer = InizioCampo + (numeroCampi * numeroRipetizione)
        If split.Length <= posizione Then
            valore = ""
            terminatiCampi = True
        Else
            valore = split(posizione)
            If EseguiTrim Then valore = valore.Trim()
        End If

        ' SOSTITUSICO \0 con carattere vuoto
        '==================================================================
        valore = valore.Replace(vbNullChar, "")


        ' The comparison is made after trimming and removing null characters, and it is an exact,
        ' case-sensitive match; the first match blanks the value.
        If VuotoSeValori IsNot Nothing Then
            For Each v As String In VuotoSeValori
                If v = valore Then
                    valore = ""
                    Exit For
                Else
                End If
            Next
        Else
        End If

        If SostituisciCoppie IsNot Nothing Then
            ' Pairs are applied in order, each to the result of the previous replacement, so an
            ' earlier pair can create or remove text that a later pair matches.
            For i As Integer = 0 To SostituisciCoppie.Length - 1 Step 2
                valore = valore.Replace(SostituisciCoppie(i), SostituisciCoppie(i + 1))
            Next
        Else
        End If
        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then valore = Fn.RimuoviZeroSpazioFinale(valore)
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    End While
                Else
                End If
                rValore = Dichiarazioni.DB.fStr(valore)
            Case InfoField.Tipo.Data
                rValore = Dichiarazioni.DB.fDate(valore)
            Case InfoField.Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim MM As String = valore.Substring(2, 2)
                    Dim GG As String = valore.Substring(4, 2)
                    Dim AA As String = valore.Substring(0, 2)
                    If Fn.isLong(AA) AndAlso Fn.cnInt(AA) > 50 Then
                        AA = "19" & AA.PadLeft(2, "0"c)
                    Else
                        AA = "20" & AA.PadLeft(2, "0"c)
                    End If
                    valore = GG & "/" & MM & "/" & AA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If

            Case InfoField.Tipo.DataGGMMAAAA
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    Dim GG As String = valore.Substring(0, 2)
                    Dim MM As String = valore.Substring(2, 2)
                    Dim AAAA As String = valore.Substring(4, 4)
                    If GG = "00" Then GG = "01"
                    If MM = "00" Then MM = "01"
                    valore = GG & "/" & MM & "/" & AAAA
                End If
                If confronto Then
                    rValore = Dichiarazioni.DB.fDateCmp(valore)
                Else
                    rValore = Dichiarazioni.DB.fDate(valore)
                End If

            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore).Trim()
                ' Sostituisco la virgola con il punto
                valore = valore.Replace(",", ".")
                ' Aggiungo la prima cifra se la virgola è in testa
                If valore.StartsWith(".") Then valore = "0" & valore
                ' The number is validated with Fn.isDouble only after normalising ",5" to "0.5",
                ' so decimal text is accepted here, while OttieniValoreDB checks with Fn.isLong.
                If Not Fn.isDouble(valore) And valore <> "" Then valore = ""
                rValore = Dichiarazioni.DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIID
                valore = Fn.RimuoviZeroIniziale(valore)
                If valore <> "" Then
                    ' A single digit is padded so that an integer digit exists: "7" becomes "07",
                    ' then "0.7".
                    If valore.Length < 2 Then valore = valore.PadLeft(2, "0"c)
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                Else
                End If
                rValore = Dichiarazioni.DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                If valore <> "" Then
                    ' "5" becomes "005", then "0.05"; longer values are not padded.
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0"c)
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                Else
                End If
                rValore = Dichiarazioni.DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then valore = Fn.RimuoviZeroIniziale(valore)
                If valore <> "" Then
                    ' "12" becomes "0012", then "0.012"; "123456" becomes "123.456".
                    If valore.Length < 4 Then valore = valore.PadLeft(4, "0"c)
                    valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                Else : End If
                rValore = Dichiarazioni.DB.fNum(valore)
            Case Else
                rValore = valore
        End Select
        Return rValore
    End Function

    ''' <summary>
    ''' Defaults: zeros are stripped, positional values are trimmed, the offset is ignored and
    ''' Lunghezza is 0. Fixed-width fields must therefore pass pLunghezza explicitly.
    ''' </summary>
    Public Sub New(ByVal pNome As String, ByVal pTipo As Tipo, ByVal pInizioCampo As Integer, Optional ByVal pLunghezza As Integer = 0, Optional ByVal pRimuoviZeroIniziali As Boolean = True, Optional ByVal pValoriSeNulli As String() = Nothing, Optional ByVal EseguiTrim As Boolean = True, Optional ByVal pIniziCampiRipetuti As Boolean = False, Optional ByVal pNumeroCampiRipetuti As Integer = 1, Optional ByVal pNumeroRipetizioni As Integer = 1, Optional ByVal psostituisciCoppie As String() = Nothing, Optional ByVal pNomeDataBase As String = "", Optional pIgnoraOffset As Boolean = True)
        Nome = pNome
        TipoDato = pTipo
        InizioCampo = pInizioCampo
        Lunghezza = pLunghezza
        RimuoviZeroIniziali = pRimuoviZeroIniziali
        VuotoSeValori = pValoriSeNulli
        ' Me is required because the parameter EseguiTrim shadows the property of the same name.
        Me.EseguiTrim = EseguiTrim
        InizioCampiRipetuti = pIniziCampiRipetuti
        NumeroCampiRipetuti = pNumeroCampiRipetuti
        NumeroRipetizioni = pNumeroRipetizioni
        SostituisciCoppie = psostituisciCoppie
        NomeDatabase = pNomeDataBase
        IgnoraOffset = pIgnoraOffset
    End Sub
End Class
