''' <summary>
''' Describes one field of an imported record and turns its raw text into a normalized value or a
''' database-ready literal. Each instance holds where the field sits, its data type from the nested
''' Tipo enum, and cleanup options such as values to blank out and left-padding rules. The field's
''' position is a start index and width for fixed-width lines, or a column index for delimited
''' lines. The extraction methods cut the field out of a whole line, map values listed in
''' VuotoSeValori to empty, then branch on TipoDato to strip zeros, rebuild dates as day/month/year
''' or insert an implied decimal point. FormattaValoreDB applies similar per-type logic to a value
''' the caller has already extracted, and the DB-oriented methods hand the result to the DB helpers,
''' picking a comparison form for dates when confronto is True.
''' </summary>
Public Class InfoField
#Region "Proprietà"

    Private mNome As String
    ''' <summary>
    ''' Width in characters, used together with mInizioCampo by the fixed-width methods;
    ''' OttieniValorePosizionaleDB and FormattaValoreDB do not read it.
    ''' </summary>
    Private mLunghezza As Integer
    ''' <summary>
    ''' Zero-based position: a character index for OttieniValoreFormattato, OttieniValoreDB and
    ''' OttieniValore, but a column index after splitting in OttieniValorePosizionaleDB.
    ''' </summary>
    Private mInizioCampo As Integer
    ''' <summary>
    ''' Defaults to True in the constructor; most branches call Fn.RimuoviZeroIniziale only when it
    ''' is set, but the NumericoIIIIIIID branches of OttieniValorePosizionaleDB and FormattaValoreDB
    ''' call it regardless.
    ''' </summary>
    Private mRimuoviZeroIniziali As Boolean
    ''' <summary>
    ''' Chooses the branch in every conversion method; a type that a method does not list reaches
    ''' Case Else and throws NotImplementedException.
    ''' </summary>
    Private mTipoDato As Tipo
    ''' <summary>
    ''' Raw values that, once trimmed, are replaced by an empty string before type handling; Nothing
    ''' disables the check, and FormattaValoreDB never consults it.
    ''' </summary>
    Private mVuotoSeValori As String()
    ''' <summary>
    ''' Read only by FormattaValoreDB for text types; CChar keeps just its first character as the
    ''' pad character.
    ''' </summary>
    Private mPadChar As String
    ''' <summary>
    ''' Candidate padded widths, tried in array order; it must be non-Nothing whenever PadChar is
    ''' non-empty, because the padding loop reads its Length.
    ''' </summary>
    Private mPadLeftLenght As Integer()
    Private mNomeDatabase As String
    Private mIgnoraOffset As Boolean
    ''' <summary>
    ''' Compared by CampoAttivo; an empty value means the field is always active.
    ''' </summary>
    Private mStringaAttivante As String

    Public Property Nome As String
        Get
            Return mNome
        End Get
        Set(value As String)
            mNome = value
        End Set
    End Property

    Public Property Lunghezza As Integer
        Get
            Return mLunghezza
        End Get
        Set(value As Integer)
            mLunghezza = value
        End Set
    End Property

    Public Property InizioCampo As Integer
        Get
            Return mInizioCampo
        End Get
        Set(value As Integer)
            mInizioCampo = value
        End Set
    End Property

    Public Property RimuoviZeroIniziali As Boolean
        Get
            Return mRimuoviZeroIniziali
        End Get
        Set(value As Boolean)
            mRimuoviZeroIniziali = value
        End Set
    End Property

    Public Property TipoDato As Tipo
        Get
            Return mTipoDato
        End Get
        Set(value As Tipo)
            mTipoDato = value
        End Set
    End Property

    Public Property VuotoSeValori As String()
        Get
            Return mVuotoSeValori
        End Get
        Set(value As String())
            mVuotoSeValori = value
        End Set
    End Property

    Public Property PadChar As String
        Get
            Return mPadChar
        End Get
        Set(value As String)
            mPadChar = value
        End Set
    End Property

    Public Property PadLeftLenght As Integer()
        Get
            Return mPadLeftLenght
        End Get
        Set(value As Integer())
            mPadLeftLenght = value
        End Set
    End Property

    Public Property NomeDatabase As String
        Get
            Return mNomeDatabase
        End Get
        Set(value As String)
            mNomeDatabase = value
        End Set
    End Property

    ''' <summary>
    ''' Il campo viene considerato all'interno del file importato, ma non viene ricercato nella query
    ''' </summary>
    Public Property IgnoraOffset As Boolean
        Get
            Return mIgnoraOffset
        End Get
        Set(value As Boolean)
            mIgnoraOffset = value
        End Set
    End Property

    Public Property StringaAttivante As String
        Get
            Return mStringaAttivante
        End Get
        Set(value As String)
            mStringaAttivante = value
        End Set
    End Property
#End Region

#Region "Metodi"

    ''' <summary>
    ''' Cuts the field from a fixed-width line and returns normalized plain text for its type, with
    ''' no DB helper applied. The line must hold at least InizioCampo + Lunghezza characters,
    ''' otherwise Substring throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function OttieniValoreFormattato(str As String, Optional offset As Integer = 0) As String
        ' Trimming happens before the VuotoSeValori match, so listed values must be written
        ' without surrounding spaces.
        Dim valore As String = str.Substring(InizioCampo, Lunghezza).Trim
        If Not VuotoSeValori Is Nothing Then
            ' The first matching entry blanks the value and stops the scan; duplicates in the list
            ' change nothing.
            For Each item As String In VuotoSeValori
                If item = valore Then
                    valore = ""
                    Exit For
                End If
            Next
        End If
        Dim res As String = ""

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale,
                 Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = Fn.RimuoviZeroSpazioFinale(valore)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' Replace does not rescan its own output, so four spaces shrink only to two on
                    ' the first pass; the loop repeats until no double space is left, e.g. "A
                    ' B" becomes "A  B" and then "A B".
                    Do Until Not valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    Loop
                End If

                res = valore
            Case Tipo.Data
                ' Both the compact and the slashed all-zero forms mean no date; any other text,
                ' valid or not, is returned as it is.
                If valore = "00000000" Or valore = "00/00/0000" Then
                    res = ""
                Else
                    res = valore
                End If
            Case InfoField.Tipo.DataAAMMGG
                ' All zeros means no date. Otherwise the six characters are read as two-digit
                ' year, month and day and rebuilt as GG/MM/20AA, so the century is always 20.
                ' Fewer than six characters make Substring throw.
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim mm As String = valore.Substring(2, 2)
                    Dim gg As String = valore.Substring(4, 2)
                    Dim aaaa As String = "20" & valore.Substring(0, 2)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                res = valore
            Case InfoField.Tipo.DataGGMMAAAA
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    Dim gg As String = valore.Substring(0, 2)
                    Dim mm As String = valore.Substring(2, 2)
                    Dim aaaa As String = valore.Substring(4, 4)
                    ' The digits keep their order and only slashes are inserted; a 00 day or month
                    ' becomes 01 so that a partial date still forms a full day/month/year string.
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                res = valore
            Case InfoField.Tipo.DataAAAAMMGG
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    ' Year comes first here: characters 0-3 are the year, 4-5 the month and 6-7
                    ' the day. Only a 00 day is replaced with 01; the month is kept as it is.
                    Dim mm As String = valore.Substring(4, 2)
                    Dim gg As String = valore.Substring(6, 2)
                    Dim aaaa As String = valore.Substring(0, 4)
                    If gg = "00" Then gg = "01"
                    valore = gg & "/" & mm & "/" & aaaa
                End If

                res = valore
            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                ' Text that Fn.IsLong rejects becomes empty, while an empty value passes through
                ' untouched; the comma-to-dot replacement then runs only on what IsLong accepted.
                If Not Fn.IsLong(valore) And valore <> "" Then
                    valore = ""
                End If
                valore = valore.Replace(",", ".")
                res = valore
            Case InfoField.Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' The last digit is the implied decimal, so "1234" becomes "123.4"; this
                    ' branch adds no padding.
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If
                res = valore
            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' PadLeft only lengthens, so this guarantees at least three digits: "5"
                    ' becomes "005" and then "0.05", while "12345" gives "123.45".
                    valore = valore.PadLeft(3, "0"c)
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If
                res = valore
            Case InfoField.Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' Three implied decimal digits, so "12345" becomes "12.345", and "12" becomes
                    ' "0.012".
                    If valore.Length < 4 Then valore = valore.PadLeft(4, "0"c)
                    valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                End If
                res = valore
            Case InfoField.Tipo.NumericoVirgola
                If RimuoviZeroIniziali Then
                    ' Trim after zero removal covers whatever Fn.RimuoviZeroIniziale leaves. The
                    ' value keeps its own decimal separator, with a comma turned into a dot.
                    valore = Fn.RimuoviZeroIniziale(valore, -1).Trim
                End If
                valore = valore.Replace(",", ".")
                res = valore
            Case InfoField.Tipo.NumericoIIIDDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' Same split as the three-decimal case: "12345" becomes "12.345".
                    If valore.Length < 4 Then valore = valore.PadLeft(4, "0"c)
                    valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                End If
                res = valore
            Case InfoField.Tipo.DataGGMMAA
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    ' Day, month and a two-digit year that is always placed in the 2000s: GGMMAA
                    ' becomes GG/MM/20AA.
                    Dim gg As String = valore.Substring(0, 2)
                    Dim mm As String = valore.Substring(2, 2)
                    Dim aaaa As String = "20" & valore.Substring(4, 2)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                res = valore
            Case Else
                ' Decimale, DataAmericana and AlfanumericoRimuoviPrefissoSuffisso are not handled
                ' by this method.
                Throw New NotImplementedException
        End Select

        Return res
    End Function

    ''' <summary>
    ''' Uses the same extraction and per-type normalization as OttieniValoreFormattato, but wraps
    ''' each result with a DB helper. Text goes to DB.fStr and numeric types to DB.fNum.
    ''' Reconstructed dates go to DB.fDate, or to DB.fDateCmp when confronto is True. Empty values
    ''' are still passed to the helper rather than returned early.
    ''' </summary>
    Public Function OttieniValoreDB(str As String, Optional confronto As Boolean = False, Optional offset As Integer = 0) As String
        Dim valore As String = str.Substring(InizioCampo, Lunghezza).Trim
        If Not VuotoSeValori Is Nothing Then
            For Each item As String In VuotoSeValori
                If item = valore Then
                    valore = ""
                    Exit For
                End If
            Next
        End If
        Dim res As String = ""

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale,
                 Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = Fn.RimuoviZeroSpazioFinale(valore)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do Until Not valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    Loop
                End If

                res = DB.fStr(valore)
            Case Tipo.Data
                ' Plain Data ignores confronto and always uses DB.fDate; an all-zero date is sent
                ' as an empty string.
                If valore = "00000000" Or valore = "00/00/0000" Then
                    res = DB.fDate("")
                Else
                    res = DB.fDate(valore)
                End If
            Case InfoField.Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim mm As String = valore.Substring(2, 2)
                    Dim gg As String = valore.Substring(4, 2)
                    Dim aaaa As String = "20" & valore.Substring(0, 2)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                ' confronto picks DB.fDateCmp instead of DB.fDate; the day/month/year string built
                ' above is the same either way.
                If confronto Then
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If

            Case InfoField.Tipo.DataGGMMAAAA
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
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If
            Case InfoField.Tipo.DataAAAAMMGG
                If valore = "00000000" Then valore = ""
                If valore <> "" Then
                    Dim mm As String = valore.Substring(4, 2)
                    Dim gg As String = valore.Substring(6, 2)
                    Dim aaaa As String = valore.Substring(0, 4)
                    If gg = "00" Then gg = "01"
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If
            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If Not Fn.IsLong(valore) And valore <> "" Then
                    valore = ""
                End If
                valore = valore.Replace(",", ".")
                res = DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If
                res = DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' Padding is conditional here, but PadLeft(3) leaves longer strings unchanged
                    ' anyway, so the digits match the display version: "7" becomes "0.07".
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0"c)
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If
                res = DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' Four digits at minimum keep one integer digit before the point: "999"
                    ' becomes "0999" and then "0.999".
                    If valore.Length < 4 Then valore = valore.PadLeft(4, "0"c)
                    valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                End If
                res = DB.fNum(valore)
            Case InfoField.Tipo.NumericoVirgola
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1).Trim
                End If
                valore = valore.Replace(",", ".")
                res = DB.fNum(valore)
            Case InfoField.Tipo.NumericoIIIDDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    If valore.Length < 4 Then valore = valore.PadLeft(4, "0"c)
                    valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                End If
                res = DB.fNum(valore)
            Case InfoField.Tipo.DataGGMMAA
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim gg As String = valore.Substring(0, 2)
                    Dim mm As String = valore.Substring(2, 2)
                    Dim aaaa As String = "20" & valore.Substring(4, 2)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If

            Case Else
                Throw New NotImplementedException
        End Select

        Return res
    End Function

    ''' <summary>
    ''' Reads the field from a delimited line instead of fixed columns. InizioCampo is the column
    ''' index after splitting, and Lunghezza is not used. CChar keeps only the first character of
    ''' separatore, so the split uses a single character. A line with too few columns yields an
    ''' empty value rather than an error.
    ''' </summary>
    Public Function OttieniValorePosizionaleDB(str As String, Optional confronto As Boolean = False, Optional separatore As String = "|") As String
        Dim res As String = ""
        Dim campi As String() = str.Split(CChar(separatore))
        Dim valore As String
        ' Example: with InizioCampo 3 and the line "a|b|c", Split gives three items, so the
        ' missing fourth column is read as empty.
        If campi.Length <= InizioCampo Then
            valore = ""
        Else
            valore = campi(InizioCampo).Trim
        End If


        If Not VuotoSeValori Is Nothing Then
            For Each item As String In VuotoSeValori
                If item = valore Then
                    valore = ""
                    Exit For
                End If
            Next
        End If

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale,
                 Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = Fn.RimuoviZeroSpazioFinale(valore)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do Until Not valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    Loop
                End If

                res = DB.fStr(valore)
            Case Tipo.Data
                ' Unlike the fixed-width methods, this branch makes no all-zero check and ignores
                ' confronto; the trimmed text goes straight to DB.fDate.
                res = DB.fDate(valore)

            Case InfoField.Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim mm As String = valore.Substring(2, 2)
                    Dim gg As String = valore.Substring(4, 2)
                    Dim aaaa As String = "20" & valore.Substring(0, 2)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If

            Case InfoField.Tipo.DataGGMMAAAA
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
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If


            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1).Trim
                End If
                ' Accepts decimals through Fn.isDouble, where the fixed-width Numerico branches
                ' use Fn.IsLong; the comma-to-dot replacement runs after the check.
                If Not Fn.isDouble(valore) And valore <> "" Then
                    valore = ""
                End If
                valore = valore.Replace(",", ".")
                res = DB.fNum(valore)

            Case InfoField.Tipo.NumericoIIIIIIID
                ' Leading zeros are removed whatever RimuoviZeroIniziali says. Padding to two
                ' digits then keeps one digit before the point: "5" becomes "05" and then "0.5".
                valore = Fn.RimuoviZeroIniziale(valore, -1)
                If valore <> "" Then
                    If valore.Length < 2 Then valore = valore.PadLeft(2, "0"c)
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If
                res = DB.fNum(valore)

            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0"c)
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If
                res = DB.fNum(valore)

            Case InfoField.Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    If valore.Length < 4 Then valore = valore.PadLeft(4, "0"c)
                    valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                End If
                res = DB.fNum(valore)
            Case Else
                ' DataAmericana, DataAAAAMMGG, DataGGMMAA, NumericoVirgola, NumericoIIIDDD,
                ' AlfanumericoRimuoviPrefissoSuffisso and Decimale end here.
                Throw New NotImplementedException
        End Select

        Return res
    End Function

    ''' <summary>
    ''' Formats a value the caller has already extracted, so nothing is sliced or trimmed at the
    ''' start and VuotoSeValori is not checked. It adds left padding, prefix and suffix stripping,
    ''' an American date layout and the Decimale type, none of which the extraction methods offer.
    ''' carPrefisso and carPostFisso are read only by AlfanumericoRimuoviPrefissoSuffisso.
    ''' </summary>
    Public Function FormattaValoreDB(ByVal valore As String,
                                     Optional confronto As Boolean = False,
                                     Optional carPrefisso As String = "",
                                     Optional carPostFisso As String = "") As String
        Dim res As String
        Select Case TipoDato
            Case InfoField.Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale,
                Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri, Tipo.AlfanumericoRimuoviPrefissoSuffisso
                ' Padding runs only when both PadChar and the value are non-empty, and it uses the
                ' first width that is at least the value's length. With widths {4, 8} and pad "0",
                ' "123" becomes "0123" and "12345" becomes "00012345", while a nine-character
                ' value is left as it is.
                If PadChar <> "" And valore <> "" Then
                    For i As Integer = 0 To PadLeftLenght.Length - 1

                        If valore.Length <= PadLeftLenght(i) Then
                            valore = valore.PadLeft(PadLeftLenght(i), CChar(PadChar))
                            Exit For
                        End If
                    Next
                End If

                ' This step runs after padding, so with the default RimuoviZeroIniziali of True,
                ' zeros just added by a "0" PadChar are also handed to Fn.RimuoviZeroIniziale.
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = Fn.RimuoviZeroSpazioFinale(valore)
                End If
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do Until Not valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    Loop
                End If

                If TipoDato = Tipo.AlfanumericoRimuoviPrefissoSuffisso Then

                    ' Both checks work on trimmed copies, and an empty prefix or suffix always
                    ' matches and then only trims. Example with "<" and ">": " <AB> " becomes
                    ' "AB>" after the prefix step and "AB" after the suffix step.
                    If valore.Trim.StartsWith(carPrefisso.Trim) Then
                        valore = valore.Trim.Substring(carPrefisso.Trim.Length)
                    End If

                    If valore.Trim.EndsWith(carPostFisso.Trim) Then
                        valore = valore.Trim.Substring(0, valore.Trim.Length - carPostFisso.Trim.Length).Trim
                    End If
                End If

                res = DB.fStr(valore)
            Case Tipo.Data
                ' Dots become slashes, and anything past ten characters, such as a time part, is
                ' cut before DB.fDate sees it.
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)
                res = DB.fDate(valore)

            Case Tipo.DataAmericana
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)
                ' The first two slash-separated parts are swapped, so MM/GG/AAAA is sent as
                ' GG/MM/AAAA; with fewer than three parts the text is passed unchanged.
                Dim str As String() = valore.Split("/"c)
                If str.Length >= 3 Then
                    res = DB.fDate(str(1) & "/" & str(0) & "/" & str(2))
                Else
                    res = DB.fDate(valore)
                End If


            Case InfoField.Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""
                If valore <> "" Then
                    Dim mm As String = valore.Substring(2, 2)
                    Dim gg As String = valore.Substring(4, 2)
                    Dim aaaa As String = "20" & valore.Substring(0, 2)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If

            Case InfoField.Tipo.DataAAAAMMGG
                If valore = "00000000" Then valore = ""
                ' Uses the same year-first split as the extraction methods, but here a 00 day is
                ' kept instead of becoming 01.
                If valore <> "" Then
                    Dim mm As String = valore.Substring(4, 2)
                    Dim gg As String = valore.Substring(6, 2)
                    Dim aaaa As String = valore.Substring(0, 4)
                    valore = gg & "/" & mm & "/" & aaaa
                End If
                If confronto Then
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If

            Case InfoField.Tipo.DataGGMMAAAA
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
                    res = DB.fDateCmp(valore)
                Else
                    res = DB.fDate(valore)
                End If

            Case InfoField.Tipo.Numerico
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1).Trim
                End If
                If Not Fn.IsLong(valore) And valore <> "" Then
                    valore = ""
                End If
                valore = valore.Replace(",", ".")
                res = DB.fNum(valore)
            ' Commas become dots before Fn.isDouble checks the value, and the result goes to
            ' DB.fDbl rather than DB.fNum.
            Case InfoField.Tipo.Decimale
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1).Trim
                End If
                valore = valore.Replace(",", ".")
                If Not Fn.isDouble(valore) And valore <> "" Then
                    valore = ""
                End If

                res = DB.fDbl(valore)


            Case InfoField.Tipo.NumericoIIIIIIID
                ' Zero removal is unconditional here, and the last character becomes the decimal:
                ' "450" gives "45.0".
                valore = Fn.RimuoviZeroIniziale(valore, -1)
                If valore <> "" Then
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If
                res = DB.fNum(valore)

            Case InfoField.Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0"c)
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If
                res = DB.fNum(valore)
            Case Else
                ' NumericoIIIIIIIDDD, NumericoVirgola, NumericoIIIDDD and DataGGMMAA end here.
                Throw New NotImplementedException
        End Select

        Return res
    End Function

    ''' <summary>
    ''' Returns the raw trimmed slice with no VuotoSeValori mapping or type handling; the length
    ''' precondition of the other fixed-width methods still applies.
    ''' </summary>
    Public Function OttieniValore(str As String) As String
        Return str.Substring(InizioCampo, Lunghezza).Trim
    End Function

    ''' <summary>
    ''' Only pNome and pTipo are required. A -1 position fits only fields used through
    ''' FormattaValoreDB, because a negative InizioCampo makes both Substring and the column lookup
    ''' in OttieniValorePosizionaleDB throw.
    ''' </summary>
    Sub New(pNome As String, pTipo As Tipo, Optional pInizioCampo As Integer = -1,
            Optional pLunghezza As Integer = -1, Optional pRimuoviZeroIniziali As Boolean = True,
            Optional pVuotoSeValori As String() = Nothing, Optional pPadChar As String = "",
            Optional pPadLeftLenght As Integer() = Nothing, Optional pNomeDataBase As String = "",
            Optional pIgnoraOffset As Boolean = True, Optional pStringaAttivante As String = "")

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

    End Sub
    ''' <summary>
    ''' Only the stored string is lower-cased, so a match needs pStringaAttivante already in lower
    ''' case: with StringaAttivante "ABC", "abc" matches and "ABC" does not.
    ''' </summary>
    Public Function CampoAttivo(ByVal pStringaAttivante As String) As Boolean
        If StringaAttivante = "" Then Return True
        If StringaAttivante.ToLower = pStringaAttivante Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Values start at 0, so Numerico is what an unset Tipo holds. Coverage differs by method:
    ''' Decimale, DataAmericana and AlfanumericoRimuoviPrefissoSuffisso work only in
    ''' FormattaValoreDB, and NumericoVirgola, NumericoIIIDDD and DataGGMMAA only in
    ''' OttieniValoreFormattato and OttieniValoreDB.
    ''' </summary>
    Public Enum Tipo 'CAMPI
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
        NumericoVirgola
        NumericoIIIDDD
        DataGGMMAA
    End Enum


#End Region

End Class
