''' <summary>
''' Describes one field of a text record and turns its raw text into either a display string or a
''' value passed through the DB helpers. The fixed-width readers take Lunghezza characters starting
''' at InizioCampo (plus an optional offset) and trim them. They blank out any exact match in
''' VuotoSeValori, then branch on TipoDato to rewrite dates as day/month/year and to insert a
''' decimal point into numbers. OttieniValorePosizionaleDB does the same for delimited lines, using
''' InizioCampo as a field index, while FormattaValoreDB starts from a value already extracted by
''' the caller and adds left padding and prefix/suffix stripping. Each method handles its own subset
''' of Tipo and throws NotImplementedException for the rest, and CampoAttivo lets callers skip the
''' field unless a record matches StringaAttivante.
''' </summary>
Public Class InfoFieldV2
    Public Property Nome As String
    Public Property Validation As ValidationRules
    ''' <summary>
    ''' Number of characters the fixed-width readers take from the line; OttieniValorePosizionaleDB
    ''' never reads it. The constructor default of -1 makes Substring throw, so fixed-width fields
    ''' must set it.
    ''' </summary>
    Public Property Lunghezza As Integer


    ''' <summary>
    ''' Zero-based character position for the fixed-width readers, but a zero-based index into the
    ''' split parts for OttieniValorePosizionaleDB. The -1 constructor default makes both kinds of
    ''' lookup throw.
    ''' </summary>
    Public Property InizioCampo As Integer
    ''' <summary>
    ''' The constructor defaults this to True, so zero stripping applies unless it is turned off.
    ''' Some numeric branches call RimuoviZeroIniziale whatever this flag says.
    ''' </summary>
    Public Property RimuoviZeroIniziali As Boolean
    Public Property TipoDato As Tipo
    ''' <summary>
    ''' Each entry is compared exactly with the trimmed field text, and the first match empties the
    ''' field before any type handling. For example, listing '99999' turns an all-nines field into
    ''' an empty value.
    ''' </summary>
    Public Property VuotoSeValori As String()
    ''' <summary>
    ''' Only its first character reaches PadLeft in FormattaValoreDB, and an empty string turns
    ''' padding off. When it is not empty, PadLeftLenght must also be set, or the padding loop fails
    ''' on Nothing.
    ''' </summary>
    Public Property PadChar As String

    ''' <summary>
    ''' Restituisce per ciascuna lunghezza di testo cui applicare il paddind la relativa lunghezza indicata nell'array
    ''' </summary>
    Public Property PadLeftLenght As Integer()
    Public Property NomeDatabase As String


    ''' <summary>
    ''' When True, which is the constructor default, every offset passed to the fixed-width readers
    ''' is replaced by 0, so only InizioCampo positions the field.
    ''' </summary>
    Public Property IgnoraOffset As Boolean
    ''' <summary>
    ''' Checked by CampoAttivo after lowercasing; an empty value means the field is always active.
    ''' </summary>
    Public Property StringaAttivante As String



    ''' <summary>
    ''' Not every method supports every member. DataAmericana and Decimale work only in
    ''' FormattaValoreDB, DataAAAA_MM_GG only in OttieniValoreDB, and
    ''' AlfanumericoRimuoviPrefissoSuffisso only in FormattaValoreDB. NumericoVirgola,
    ''' NumericoIIIDDD, NumericoIIDDD and DataGGMMAA are handled by the two fixed-width converters
    ''' only.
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
        DataAAAA_MM_GG
        AlfanumericoRimuoviPrefissoSuffisso
        Decimale
        NumericoVirgola
        NumericoIIIDDD
        DataGGMMAA
        NumericoIIDDD
    End Enum

    ''' <summary>
    ''' Builds a display string from a fixed-width line with no DB helper applied. The reformatted
    ''' date types come out as day/month/year text, and numbers use '.' as the decimal separator.
    ''' DataAmericana, DataAAAA_MM_GG, AlfanumericoRimuoviPrefissoSuffisso and Decimale reach the
    ''' Case Else and throw.
    ''' </summary>
    Public Function OttieniValoreFormattato(ByVal str As String, Optional offset As Integer = 0) As String
        If IgnoraOffset Then offset = 0

        ' The line must reach offset + InizioCampo + Lunghezza characters, or Substring throws.
        Dim valoreCampo = str.Substring(offset + InizioCampo, Lunghezza).Trim
        ' Blanking happens before the type branches, so a blanked field takes each branch's
        ' empty-value path; the date branches, for example, then return an empty string.
        If VuotoSeValori IsNot Nothing Then
            For Each VuotoSeValore In VuotoSeValori
                If VuotoSeValore = valoreCampo Then
                    valoreCampo = ""
                    Exit For
                End If
            Next
        End If

        Select Case TipoDato
            ' The three alphanumeric types share the zero stripping, and each of the two checks
            ' below adds its extra step only for its own type.
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    valoreCampo = RimuoviZeroIniziale(valoreCampo)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valoreCampo = RimuoviZeroSpazioFinale(valoreCampo)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' The loop is needed because one Replace pass only halves a run of spaces.
                    ' Four spaces become two and then one, so every run ends as a single space.
                    While valoreCampo.Contains("  ")
                        valoreCampo = valoreCampo.Replace("  ", " ")
                    End While
                End If
                Return valoreCampo

            Case Tipo.Data
                ' Only these two all-zero forms are blanked, and any other text is returned
                ' unchanged whether or not it is a valid date.
                If valoreCampo = "00000000" Or valoreCampo = "00/00/0000" Then
                    Return ""
                Else
                    Return valoreCampo
                End If

            Case Tipo.DataAAMMGG
                ' A non-empty value shorter than six characters makes the Substring calls below
                ' throw; only the all-zero form is turned into an empty string.
                If valoreCampo = "000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    ' Whatever the variable names say, positions 2-3 are emitted second and
                    ' positions 4-5 first, so the result is day/month/year. For example, '240315'
                    ' gives '15/03/2024'.
                    Dim gg = valoreCampo.Substring(2, 2)
                    Dim mm = valoreCampo.Substring(4, 2)
                    Dim aa = valoreCampo.Substring(0, 2)
                    ' Two-digit years above 50 map to 19xx and the rest to 20xx, so '75' gives
                    ' 1975 and '50' gives 2050. When isLong rejects the text, the '20' prefix is
                    ' used.
                    If isLong(aa, False) AndAlso cnInt(aa) > 50 Then
                        aa = "19" & aa.PadLeft(2, "0")
                    Else
                        aa = "20" & aa.PadLeft(2, "0")
                    End If
                    valoreCampo = mm & "/" & gg & "/" & aa
                End If

                Return valoreCampo

            Case Tipo.DataGGMMAAAA
                If valoreCampo = "00000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim gg As String = valoreCampo.Substring(0, 2)
                    Dim mm As String = valoreCampo.Substring(2, 2)
                    Dim aaaa As String = valoreCampo.Substring(4, 4)
                    ' A zero day or month is raised to 01, so '00032024' becomes '01/03/2024'; an
                    ' all-zero year is left as it is.
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"
                    valoreCampo = gg & "/" & mm & "/" & aaaa
                End If
                Return valoreCampo

            Case Tipo.DataAAAAMMGG
                If valoreCampo = "00000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim mm = valoreCampo.Substring(4, 2)
                    Dim gg = valoreCampo.Substring(6, 2)
                    Dim aaaa = valoreCampo.Substring(0, 4)
                    ' Only the day is corrected here, not the month, so '20240300' gives
                    ' '01/03/2024'.
                    If gg = "00" Then gg = "01"
                    valoreCampo = gg & "/" & mm & "/" & aaaa
                End If
                Return valoreCampo

            Case Tipo.Numerico
                If RimuoviZeroIniziali Then
                    valoreCampo = RimuoviZeroIniziale(valoreCampo)
                End If
                ' Text that isLong rejects is discarded rather than passed on, so a malformed
                ' number yields an empty string.
                If isLong(valoreCampo, False) = False And valoreCampo <> "" Then
                    valoreCampo = ""
                End If
                ' Commas become points after validation, so the returned text uses '.' as its
                ' separator.
                valoreCampo = valoreCampo.Replace(",", ".")

                Return valoreCampo

            Case Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    ' A point goes before the last digit with no padding, so '1234' gives '123.4'
                    ' and a single '7' gives '.7'.
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 1) & "." & valoreCampo.Substring(valoreCampo.Length - 1, 1)
                End If
                Return valoreCampo
            Case Tipo.NumericoIIIIIIIDD
                ' Here the padding to three is chained to the zero removal. With
                ' RimuoviZeroIniziali set, even an empty result becomes '000' and then '0.00'.
                ' Without the flag no padding happens, and a value shorter than two characters
                ' makes Substring throw.
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo).PadLeft(3, "0")
                If valoreCampo <> "" Then
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 2) & "." & valoreCampo.Substring(valoreCampo.Length - 2, 2)
                End If
                Return valoreCampo
            Case Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    ' Padding to four keeps at least one integer digit, so '5' becomes '0005' and
                    ' then '0.005', and '123456' gives '123.456'.
                    If valoreCampo.Length < 4 Then valoreCampo = valoreCampo.PadLeft(4, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 3) & "." & valoreCampo.Substring(valoreCampo.Length - 3, 3)
                End If
                Return valoreCampo
            ' Only commas are swapped for points, with no digit check, so any other text passes
            ' through.
            Case Tipo.NumericoVirgola
                If RimuoviZeroIniziali Then
                    valoreCampo = RimuoviZeroIniziale(valoreCampo).Trim
                End If
                valoreCampo = valoreCampo.Replace(",", ".")
                Return valoreCampo
            Case Tipo.NumericoIIIDDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    If valoreCampo.Length < 4 Then valoreCampo = valoreCampo.PadLeft(4, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 3) & "." & valoreCampo.Substring(valoreCampo.Length - 3, 3)
                End If
                Return valoreCampo
            Case Tipo.NumericoIIDDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    ' Three decimals are split off exactly as in NumericoIIIDDD, so '12345' gives
                    ' '12.345'.
                    If valoreCampo.Length < 4 Then valoreCampo = valoreCampo.PadLeft(4, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 3) & "." & valoreCampo.Substring(valoreCampo.Length - 3, 3)
                End If
                Return valoreCampo

            Case Tipo.DataGGMMAA
                If valoreCampo = "000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    ' The value is read as positions 0-1, then 2-3, then 4-5, and output in that
                    ' order with the same year cutoff of 50. For example, '150375' gives
                    ' '15/03/1975'.
                    Dim mm = valoreCampo.Substring(2, 2)
                    Dim gg = valoreCampo.Substring(0, 2)
                    Dim aa = valoreCampo.Substring(4, 2)
                    If isLong(aa, False) AndAlso cnInt(aa) > 50 Then
                        aa = "19" & aa.PadLeft(2, "0")
                    Else
                        aa = "20" & aa.PadLeft(2, "0")
                    End If
                    valoreCampo = gg & "/" & mm & "/" & aa
                End If
                Return valoreCampo

            Case Else
                ' A type without a branch here fails with an exception instead of returning raw
                ' text.
                Throw New System.NotImplementedException
        End Select

    End Function

    ''' <summary>
    ''' Mirrors OttieniValoreFormattato, except that each result passes through DB.fStr, DB.fDate,
    ''' DB.fDateCmp or DB.fNum. In the date branches, confronto set to True selects DB.fDateCmp.
    ''' DataAAAA_MM_GG is handled here, while DataAmericana, AlfanumericoRimuoviPrefissoSuffisso and
    ''' Decimale still throw.
    ''' </summary>
    Public Function OttieniValoreDB(ByVal str As String, Optional confronto As Boolean = False, Optional offset As Integer = 0) As String
        If IgnoraOffset Then offset = 0

        Dim valoreCampo = str.Substring(offset + InizioCampo, Lunghezza).Trim
        If VuotoSeValori IsNot Nothing Then
            For Each VuotoSeValore In VuotoSeValori
                If VuotoSeValore = valoreCampo Then
                    valoreCampo = ""
                    Exit For
                End If
            Next
        End If

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    valoreCampo = RimuoviZeroIniziale(valoreCampo)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valoreCampo = RimuoviZeroSpazioFinale(valoreCampo)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While valoreCampo.Contains("  ")
                        valoreCampo = valoreCampo.Replace("  ", " ")
                    End While
                End If
                Return DB.fStr(valoreCampo)

            Case Tipo.Data
                ' A blanked date still goes through DB.fDate, with an empty string as its
                ' argument.
                If valoreCampo = "00000000" Or valoreCampo = "00/00/0000" Then
                    Return DB.fDate("")
                Else
                    Return DB.fDate(valoreCampo)
                End If

            Case Tipo.DataAAMMGG
                If valoreCampo = "000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim gg = valoreCampo.Substring(2, 2)
                    Dim mm = valoreCampo.Substring(4, 2)
                    Dim aa = valoreCampo.Substring(0, 2)
                    If isLong(aa, False) AndAlso cnInt(aa) > 50 Then
                        aa = "19" & aa.PadLeft(2, "0")
                    Else
                        aa = "20" & aa.PadLeft(2, "0")
                    End If
                    valoreCampo = mm & "/" & gg & "/" & aa
                End If
                ' confronto only chooses the helper; both receive the same day/month/year string
                ' or ''.
                If confronto Then
                    Return DB.fDateCmp(valoreCampo)
                Else
                    Return DB.fDate(valoreCampo)
                End If

            Case Tipo.DataGGMMAAAA
                If valoreCampo = "00000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim gg As String = valoreCampo.Substring(0, 2)
                    Dim mm As String = valoreCampo.Substring(2, 2)
                    Dim aaaa As String = valoreCampo.Substring(4, 4)
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"
                    valoreCampo = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    Return DB.fDateCmp(valoreCampo)
                Else
                    Return DB.fDate(valoreCampo)
                End If

            Case Tipo.DataAAAAMMGG
                ' Unlike the display version, a lone '0' also counts as no date here.
                If valoreCampo = "00000000" Or valoreCampo = "0" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim mm = valoreCampo.Substring(4, 2)
                    Dim gg = valoreCampo.Substring(6, 2)
                    Dim aaaa = valoreCampo.Substring(0, 4)
                    If gg = "00" Then gg = "01"
                    valoreCampo = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    Return DB.fDateCmp(valoreCampo)
                Else
                    Return DB.fDate(valoreCampo)
                End If

            Case Tipo.DataAAAA_MM_GG
                ' Expects yyyy-mm-dd with separators at positions 4 and 7, so '2024-03-15' gives
                ' '15/03/2024'. Both the all-zero form and '0001-01-01' are treated as no date.
                If valoreCampo = "0000-00-00" Or valoreCampo = "0001-01-01" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim mm = valoreCampo.Substring(5, 2)
                    Dim gg = valoreCampo.Substring(8, 2)
                    Dim aaaa = valoreCampo.Substring(0, 4)
                    If gg = "00" Then gg = "01"
                    valoreCampo = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    Return DB.fDateCmp(valoreCampo)
                Else
                    Return DB.fDate(valoreCampo)
                End If

            Case Tipo.Numerico
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If isLong(valoreCampo, False) = False And valoreCampo <> "" Then valoreCampo = ""
                valoreCampo = valoreCampo.Replace(",", ".")
                Return DB.fNum(valoreCampo)

            Case Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 1) & "." & valoreCampo.Substring(valoreCampo.Length - 1, 1)
                End If
                Return DB.fNum(valoreCampo)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    ' Unlike the display version, the padding applies only to a non-empty value,
                    ' so an empty field stays empty for DB.fNum. '5' becomes '005' and then
                    ' '0.05'.
                    If valoreCampo.Length < 3 Then valoreCampo = valoreCampo.PadLeft(3, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 2) & "." & valoreCampo.Substring(valoreCampo.Length - 2, 2)
                End If
                Return DB.fNum(valoreCampo)
            Case Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    If valoreCampo.Length < 4 Then valoreCampo = valoreCampo.PadLeft(4, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 3) & "." & valoreCampo.Substring(valoreCampo.Length - 3, 3)
                End If
                Return DB.fNum(valoreCampo)

            Case Tipo.NumericoVirgola
                If RimuoviZeroIniziali Then
                    valoreCampo = RimuoviZeroIniziale(valoreCampo).Trim
                End If
                valoreCampo = valoreCampo.Replace(",", ".")
                Return DB.fNum(valoreCampo)


            Case Tipo.NumericoIIIDDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    If valoreCampo.Length < 4 Then valoreCampo = valoreCampo.PadLeft(4, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 3) & "." & valoreCampo.Substring(valoreCampo.Length - 3, 3)
                End If
                Return DB.fNum(valoreCampo)
            Case Tipo.NumericoIIDDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    If valoreCampo.Length < 4 Then valoreCampo = valoreCampo.PadLeft(4, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 3) & "." & valoreCampo.Substring(valoreCampo.Length - 3, 3)
                End If
                Return DB.fNum(valoreCampo)

            Case Tipo.DataGGMMAA
                If valoreCampo = "000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim mm = valoreCampo.Substring(2, 2)
                    Dim gg = valoreCampo.Substring(0, 2)
                    Dim aa = valoreCampo.Substring(4, 2)
                    If isLong(aa, False) AndAlso cnInt(aa) > 50 Then
                        aa = "19" & aa.PadLeft(2, "0")
                    Else
                        aa = "20" & aa.PadLeft(2, "0")
                    End If
                    valoreCampo = gg & "/" & mm & "/" & aa
                End If
                If confronto Then
                    Return DB.fDateCmp(valoreCampo)
                Else
                    Return DB.fDate(valoreCampo)
                End If

            Case Else
                Throw New System.NotImplementedException
        End Select

    End Function
    ''' <summary>
    ''' Reads the field from a delimited line, using InizioCampo as the zero-based index into the
    ''' parts; Lunghezza, any offset and IgnoraOffset play no part. A line with too few parts yields
    ''' an empty value instead of throwing, and 'a|b|c' with InizioCampo 1 reads 'b'.
    ''' </summary>
    Public Function OttieniValorePosizionaleDB(ByVal str As String, Optional confronto As Boolean = False, Optional separatore As String = "|") As String
        Dim campi = str.Split(separatore)
        Dim valoreCampo As String
        If campi.Length <= InizioCampo Then
            valoreCampo = ""
        Else
            valoreCampo = campi(InizioCampo).Trim
        End If

        If VuotoSeValori IsNot Nothing Then
            For Each VuotoSeValore In VuotoSeValori
                If VuotoSeValore = valoreCampo Then
                    valoreCampo = ""
                    Exit For
                End If
            Next
        End If

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    valoreCampo = RimuoviZeroIniziale(valoreCampo)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valoreCampo = RimuoviZeroSpazioFinale(valoreCampo)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While valoreCampo.Contains("  ")
                        valoreCampo = valoreCampo.Replace("  ", " ")
                    End While
                End If
                Return DB.fStr(valoreCampo)

            Case Tipo.Data
                ' There is no all-zero check here: the trimmed text goes straight to DB.fDate.
                Return DB.fDate(valoreCampo)
            Case Tipo.DataAAMMGG
                If valoreCampo = "000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim gg = valoreCampo.Substring(2, 2)
                    Dim mm = valoreCampo.Substring(4, 2)
                    Dim aa = valoreCampo.Substring(0, 2)
                    If isLong(aa, False) AndAlso cnInt(aa) > 50 Then
                        aa = "19" & aa.PadLeft(2, "0")
                    Else
                        aa = "20" & aa.PadLeft(2, "0")
                    End If
                    valoreCampo = mm & "/" & gg & "/" & aa
                End If
                If confronto Then
                    Return DB.fDateCmp(valoreCampo)
                Else
                    Return DB.fDate(valoreCampo)
                End If

            Case Tipo.DataGGMMAAAA
                If valoreCampo = "00000000" Then valoreCampo = ""
                If valoreCampo <> "" Then
                    Dim gg As String = valoreCampo.Substring(0, 2)
                    Dim mm As String = valoreCampo.Substring(2, 2)
                    Dim aaaa As String = valoreCampo.Substring(4, 4)
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"
                    valoreCampo = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    Return DB.fDateCmp(valoreCampo)
                Else
                    Return DB.fDate(valoreCampo)
                End If
            Case Tipo.Numerico
                If RimuoviZeroIniziali Then
                    valoreCampo = RimuoviZeroIniziale(valoreCampo).Trim
                End If
                ' Unlike the fixed-width readers, this branch validates with isDouble instead of
                ' isLong, before commas are turned into points.
                If isDouble(valoreCampo) = False And valoreCampo <> "" Then
                    valoreCampo = ""
                End If
                valoreCampo = valoreCampo.Replace(",", ".")
                Return DB.fNum(valoreCampo)

            Case Tipo.NumericoIIIIIIID
                ' Zero removal runs whatever RimuoviZeroIniziali says, and padding to two keeps an
                ' integer digit, so '7' becomes '07' and then '0.7'.
                valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    If valoreCampo.Length < 2 Then valoreCampo = valoreCampo.PadLeft(2, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 1) & "." & valoreCampo.Substring(valoreCampo.Length - 1, 1)
                End If
                Return DB.fNum(valoreCampo)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    If valoreCampo.Length < 3 Then valoreCampo = valoreCampo.PadLeft(3, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 2) & "." & valoreCampo.Substring(valoreCampo.Length - 2, 2)
                End If
                Return DB.fNum(valoreCampo)
            Case Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then valoreCampo = RimuoviZeroIniziale(valoreCampo)
                If valoreCampo <> "" Then
                    ' The same three-decimal split as in the fixed-width readers, so '42' becomes
                    ' '0042' and then '0.042'.
                    If valoreCampo.Length < 4 Then valoreCampo = valoreCampo.PadLeft(4, "0")
                    valoreCampo = valoreCampo.Substring(0, valoreCampo.Length - 3) & "." & valoreCampo.Substring(valoreCampo.Length - 3, 3)
                End If
                Return DB.fNum(valoreCampo)
            Case Else
                Throw New System.NotImplementedException
        End Select

    End Function

    ''' <summary>
    ''' Formattapreparando il valore formattato ad essere usato in un comando sql
    ''' </summary>
    Public Function FormattaValoreDB(ByVal valore As String, Optional confronto As Boolean = False, Optional carPrefisso As String = "", Optional carPostFisso As String = "") As String
        ' Works on a value the caller has already cut out, so there is no positional Substring, no
        ' VuotoSeValori check and no offset. Only the types listed in the Case branches are
        ' accepted, and the rest throw.
        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri, Tipo.AlfanumericoRimuoviPrefissoSuffisso
                If PadChar <> "" And valore <> "" Then
                    ' Thresholds are tried in array order, and the first one not shorter than the
                    ' value wins. With {5, 10} and PadChar '0', '123' gives '00123' and '1234567'
                    ' gives '0001234567', while a twelve-character value is left alone.
                    For i = 0 To PadLeftLenght.Length - 1
                        If valore.Length <= PadLeftLenght(i) Then
                            valore = valore.PadLeft(PadLeftLenght(i), PadChar)
                            Exit For
                        End If
                    Next
                End If

                ' Padding has already run at this point, so the clean-ups below see the padded
                ' value.
                If RimuoviZeroIniziali Then
                    valore = RimuoviZeroIniziale(valore)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = RimuoviZeroSpazioFinale(valore)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    End While
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviPrefissoSuffisso Then
                    ' Both tests and cuts use trimmed copies, so surrounding spaces never block a
                    ' match: ' [ABC] ' with '[' and ']' gives 'ABC'. An empty prefix or suffix
                    ' always matches and removes nothing beyond the trimming.
                    If valore.Trim.StartsWith(carPrefisso.Trim) Then
                        valore = valore.Trim.Substring(carPrefisso.Trim.Length)
                    End If
                    If valore.Trim.EndsWith(carPostFisso.Trim) Then
                        valore = valore.Trim.Substring(0, valore.Trim.Length - carPostFisso.Trim.Length).Trim
                    End If
                End If

                Return DB.fStr(valore)

            Case Tipo.Data
                ' Dots become slashes, and anything past ten characters, such as a time part, is
                ' cut off, so '15.03.2024 10:30' gives '15/03/2024'.
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)
                Return DB.fDate(valore)
            Case Tipo.DataAmericana
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)
                ' The first two slash-separated parts are swapped, so '03/15/2024' gives
                ' '15/03/2024'. With fewer than three parts the value is passed on unchanged.
                Dim valSplit = valore.Split("/")
                If valSplit.Length >= 3 Then
                    Return DB.fDate(valSplit(1) & "/" & valSplit(0) & "/" & valSplit(2))
                Else
                    Return DB.fDate(valore)
                End If
            Case Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    ' The positions are read differently from the fixed-width readers but combined
                    ' in matching order, so '240315' still gives '15/03/2024'.
                    Dim mm = valore.Substring(2, 2)
                    Dim gg = valore.Substring(4, 2)
                    Dim aa = valore.Substring(0, 2)
                    If isLong(aa, False) AndAlso cnInt(aa) > 50 Then
                        aa = "19" & aa.PadLeft(2, "0")
                    Else
                        aa = "20" & aa.PadLeft(2, "0")
                    End If
                    valore = gg & "/" & mm & "/" & aa
                End If
                If confronto Then
                    Return DB.fDateCmp(valore)
                Else
                    Return DB.fDate(valore)
                End If
            Case Tipo.DataAAAAMMGG
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    ' No day correction happens in this branch, so a '00' day reaches DB.fDate
                    ' unchanged.
                    Dim mm = valore.Substring(4, 2)
                    Dim gg = valore.Substring(6, 2)
                    Dim aaaa = valore.Substring(0, 4)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    Return DB.fDateCmp(valore)
                Else
                    Return DB.fDate(valore)
                End If
            Case Tipo.DataGGMMAAAA
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    Dim gg As String = valore.Substring(0, 2)
                    Dim mm As String = valore.Substring(2, 2)
                    Dim aaaa As String = valore.Substring(4, 4)
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    Return DB.fDateCmp(valore)
                Else
                    Return DB.fDate(valore)
                End If

            Case Tipo.Numerico
                If RimuoviZeroIniziali Then
                    valore = RimuoviZeroIniziale(valore).Trim
                End If
                ' isLong rejects the text after zero stripping and trimming, and a rejected value
                ' is replaced by an empty string before DB.fNum.
                If isLong(valore, False) = False And valore <> "" Then valore = ""
                valore = valore.Replace(",", ".")
                Return DB.fNum(valore)

            Case Tipo.Decimale
                If RimuoviZeroIniziali Then
                    valore = RimuoviZeroIniziale(valore).Trim
                End If
                valore = valore.Replace(",", ".")
                ' Commas are replaced before the isDouble check here, which is the reverse of the
                ' Numerico branches, and the result goes to DB.fDbl instead of DB.fNum.
                If isDouble(valore) = False And valore <> "" Then valore = ""
                Return DB.fDbl(valore)

            Case Tipo.NumericoIIIIIIID
                ' Zero removal is unconditional and there is no padding, so a one-character result
                ' such as '7' becomes '.7'.
                valore = RimuoviZeroIniziale(valore)
                If valore <> "" Then
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If
                Return DB.fNum(valore)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then valore = RimuoviZeroIniziale(valore)
                If valore <> "" Then
                    ' Padding to three keeps an integer digit, so '5' becomes '005' and then
                    ' '0.05'.
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0")
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If
                Return DB.fNum(valore)

            Case Else
                Throw New System.NotImplementedException
        End Select

    End Function
    ''' <summary>
    ''' Restituisce il campo originale del file
    ''' </summary>
    Public Function OttieniValore(ByVal str As String, Optional offset As Integer = 0) As String
        ' Returns the trimmed raw slice with no VuotoSeValori blanking and no type handling, under
        ' the same length rule as the other fixed-width readers.
        If IgnoraOffset Then offset = 0

        Return str.Substring(offset + InizioCampo, Lunghezza).Trim
    End Function

    ''' <summary>
    ''' Copies each argument into its property. The defaults leave InizioCampo and Lunghezza at -1
    ''' and turn on both zero stripping and IgnoraOffset, so fields read by position must pass a
    ''' start and a length.
    ''' </summary>
    Public Sub New(ByVal pNome As String, ByVal pTipo As Tipo, Optional pInizioCampo As Integer = -1, Optional pLunghezza As Integer = -1, Optional pRimuoviZeroIniziali As Boolean = True, _
                   Optional pVuotoSeValori As String() = Nothing, Optional pPadChar As String = "", Optional pPadLeftLenght As Integer() = Nothing, Optional pNomeDataBase As String = "", Optional pIgnoraOffset As Boolean = True, Optional pStringaAttivante As String = "", Optional validation As ValidationRules = Nothing)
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
        StringaAttivante = pStringaAttivante
        Me.Validation = validation
    End Sub

    Public Function CampoAttivo(ByVal pStringaAttivante As String) As Boolean
        ' An empty StringaAttivante makes the field always active. Otherwise only the stored
        ' string is lowercased, so the argument must already be lowercase: with 'ABC' stored,
        ' 'abc' matches but 'ABC' does not.
        If StringaAttivante = "" Then Return True
        If StringaAttivante.ToLower = pStringaAttivante Then
            Return True
        End If
        Return False
    End Function

End Class
