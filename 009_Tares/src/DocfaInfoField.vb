''' <summary>
''' Describes one field of an imported text record and turns its raw text into a value ready for the
''' database. OttieniValoreDB reads a fixed-width line, using InizioCampo as a zero-based character
''' offset and Lunghezza as the width. OttieniValorePosizionaleDB reads a delimited line, using
''' InizioCampo as a zero-based column index and ignoring Lunghezza. Both normalise the text
''' according to TipoDato, optionally strip leading zeros, and return the result of DB.fStr,
''' DB.fDate, DB.fDateCmp or DB.fNum.
''' </summary>
Public Class DocfaInfoField
    Private mNome As String
    Public Property Nome() As String
        Get
            Return mNome
        End Get
        Set(ByVal value As String)
            mNome = value
        End Set
    End Property
    ''' <summary>
    ''' Used only by OttieniValoreDB; the positional reader takes the whole column.
    ''' </summary>
    Private mLunghezza As Integer
    Public Property Lunghezza() As Integer
        Get
            Return mLunghezza
        End Get
        Set(ByVal value As Integer)
            mLunghezza = value
        End Set
    End Property
    ''' <summary>
    ''' Means a character offset for fixed-width lines and a column index for delimited lines.
    ''' </summary>
    Private mInizioCampo As Integer
    Public Property InizioCampo() As Integer
        Get
            Return mInizioCampo
        End Get
        Set(ByVal value As Integer)
            mInizioCampo = value
        End Set
    End Property
    Private mRimuoviZeroIniziali As Boolean
    Public Property RimuoviZeroIniziali() As Boolean
        Get
            Return mRimuoviZeroIniziali
        End Get
        Set(ByVal value As Boolean)
            mRimuoviZeroIniziali = value
        End Set
    End Property
    ''' <summary>
    ''' Passed to Fn.RimuoviZeroIniziale only by OttieniValoreDB. The positional reader uses the
    ''' one-argument call, so this setting has no effect there. The constructor default is -1.
    ''' </summary>
    Private mRimuoviZeroLunghezzaMin As Integer
    Public Property RimuoviZeroLunghezzaMin() As Integer
        Get
            Return mRimuoviZeroLunghezzaMin
        End Get
        Set(ByVal value As Integer)
            mRimuoviZeroLunghezzaMin = value
        End Set
    End Property

    Private mTipoDato As Tipo
    Public Property TipoDato() As Tipo
        Get
            Return mTipoDato
        End Get
        Set(ByVal value As Tipo)
            mTipoDato = value
        End Set
    End Property

    ''' <summary>
    ''' Each member selects one branch in both readers. Data passes the text to DB.fDate unchanged,
    ''' while the other date and decimal members rearrange it first.
    ''' </summary>
    Enum Tipo
        Numerico = 0
        Alfanumerico = 1
        AlfanumericoRimuoviZeroSpazioFinale = 2
        AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri = 3
        Data = 4
        DataGGMMAAAA = 5
        NumericoIIIIIIIDD = 6
        NumericoIIIIIIID = 7
        DataAAMMGG = 8
    End Enum

    Function OttieniValoreDB(ByVal str As String, Optional ByVal confronto As Boolean = False) As String
        Dim val As String
        Dim ris As String
        ' Substring throws if the line is shorter than InizioCampo + Lunghezza. Trim removes the
        ' padding, so an all-blank field becomes "".
        val = str.Substring(InizioCampo, Lunghezza).Trim

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, _
                 Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then val = Fn.RimuoviZeroIniziale(val, RimuoviZeroLunghezzaMin)
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then val = Fn.RimuoviZeroSpazioFinale(val)
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' A single Replace is not enough, because three spaces become two. For
                    ' example, "A   B" becomes "A  B" and then "A B".
                    Do While (val.Contains("  "))
                        val = val.Replace("  ", " ")
                    Loop
                End If
                ris = DB.fStr(val)


            Case Tipo.Data
                ris = DB.fDate(val)
            Case Tipo.DataAAMMGG
                ' An all-zero date is treated as missing and reaches the formatter as "".
                If val = "000000" Then val = ""
                If val <> "" Then
                    ' The text is read as YYMMDD and always placed in the 2000s, so "230415"
                    ' becomes "15/04/2023".
                    Dim mm As String = val.Substring(2, 2)
                    Dim gg As String = val.Substring(4, 2)
                    Dim aa As String = "20" & val.Substring(0, 2)

                    val = gg & "/" & mm & "/" & aa
                End If
                ' With confronto set, the date is formatted by DB.fDateCmp instead of DB.fDate.
                If confronto Then
                    ris = DB.fDateCmp(val)
                Else
                    ris = DB.fDate(val)
                End If

            Case Tipo.DataGGMMAAAA
                If val = "00000000" Then val = ""
                If val <> "" Then
                    Dim gg As String = val.Substring(0, 2)
                    Dim mm As String = val.Substring(2, 2)
                    Dim aa As String = val.Substring(4, 4)
                    ' A zero day or month is replaced by 01, so "00052010" becomes "01/05/2010".
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    val = gg & "/" & mm & "/" & aa
                End If
                If confronto Then
                    ris = DB.fDateCmp(val)
                Else
                    ris = DB.fDate(val)
                End If
            Case Tipo.Numerico
                If RimuoviZeroIniziali Then val = Fn.RimuoviZeroIniziale(val, RimuoviZeroLunghezzaMin)
                ' Any text that Fn.IsLong rejects is dropped to "", so a malformed number reaches
                ' DB.fNum as empty.
                If Not (Fn.IsLong(val)) And val <> "" Then val = ""
                val = val.Replace(",", ".")
                ris = DB.fNum(val)
            Case Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then val = Fn.RimuoviZeroIniziale(val, RimuoviZeroLunghezzaMin)
                ' The last digit becomes the decimal part, so "1234" becomes "123.4" and "5"
                ' becomes ".5".
                If val <> "" Then val = val.Substring(0, val.Length - 1) & "." & val.Substring(val.Length - 1, 1)
                ris = DB.fNum(val)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then val = Fn.RimuoviZeroIniziale(val, RimuoviZeroLunghezzaMin)
                ' The last two digits are decimals, so "12345" becomes "123.45". A one-character
                ' value is first padded with a leading zero, so "5" becomes ".05".
                If val <> "" Then val = val.PadLeft(2, "0"c)
                If val <> "" Then val = val.Substring(0, val.Length - 2) & "." & val.Substring(val.Length - 2, 2)
                ris = DB.fNum(val)

            Case Else
                ' All nine Tipo members are handled above, so this is reached only by a value
                ' outside the enum.
                Throw New NotImplementedException()
        End Select

        Return ris
    End Function
    Function OttieniValorePosizionaleDB(ByVal str As String, Optional ByVal confronto As Boolean = False, Optional ByVal separatore As String = "|") As String
        Dim val As String
        Dim ris As String
        ' CChar keeps only the first character of separatore, so a longer separator splits on its
        ' first character alone.
        Dim vs() As String = str.Split(CChar(separatore))
        ' A line with too few columns yields "" instead of throwing.
        If vs.Length <= InizioCampo Then
            val = ""
        Else
            val = vs(InizioCampo)
        End If
        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, _
                 Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                ' Unlike the fixed-width reader, this path does not trim, so surrounding spaces in
                ' a column are kept.
                If RimuoviZeroIniziali Then val = Fn.RimuoviZeroIniziale(val)
                If TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then val = Fn.RimuoviZeroSpazioFinale(val)
                If TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do While (val.Contains("  "))
                        val = val.Replace("  ", " ")
                    Loop
                End If
                ris = DB.fStr(val)

            Case Tipo.Data
                ris = DB.fDate(val)
            Case Tipo.DataAAMMGG
                If val = "000000" Then val = ""
                If val <> "" Then
                    Dim mm As String = val.Substring(2, 2)
                    Dim gg As String = val.Substring(4, 2)
                    Dim aa As String = "20" & val.Substring(0, 2)

                    val = gg & "/" & mm & "/" & aa
                End If
                If confronto Then
                    ris = DB.fDateCmp(val)
                Else
                    ris = DB.fDate(val)
                End If

            Case Tipo.DataGGMMAAAA
                If val = "00000000" Then val = ""
                If val <> "" Then
                    Dim gg As String = val.Substring(0, 2)
                    Dim mm As String = val.Substring(2, 2)
                    Dim aa As String = val.Substring(4, 4)
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    val = gg & "/" & mm & "/" & aa
                End If
                If confronto Then
                    ris = DB.fDateCmp(val)
                Else
                    ris = DB.fDate(val)
                End If
            Case Tipo.Numerico
                If RimuoviZeroIniziali Then val = Fn.RimuoviZeroIniziale(val).Trim
                If Not (Fn.IsLong(val)) And val <> "" Then val = ""
                val = val.Replace(",", ".")
                ris = DB.fNum(val)
            Case Tipo.NumericoIIIIIIID
                ' Here leading zeros are removed whatever RimuoviZeroIniziali says, unlike the
                ' fixed-width branch.
                val = Fn.RimuoviZeroIniziale(val)
                If val <> "" Then val = val.Substring(0, val.Length - 1) & "." & val.Substring(val.Length - 1, 1)
                ris = DB.fNum(val)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then val = Fn.RimuoviZeroIniziale(val)
                If val <> "" Then val = val.PadLeft(2, "0"c)
                If val <> "" Then val = val.Substring(0, val.Length - 2) & "." & val.Substring(val.Length - 2, 2)
                ris = DB.fNum(val)

            Case Else
                Throw New NotImplementedException()
        End Select

        Return ris
    End Function

    ''' <summary>
    ''' By default leading zeros are removed, with a minimum length of -1 passed on to the
    ''' fixed-width reader.
    ''' </summary>
    Sub New(ByVal pNome As String, ByVal pTipo As Tipo, ByVal pInizioCampo As Integer, ByVal pLunghezza As Integer, Optional ByVal pRimuoviZeroIniziali As Boolean = True, Optional ByVal pRimuoviZeroLunghezzaMin As Integer = -1)
        Me.Nome = pNome
        Me.TipoDato = pTipo
        Me.InizioCampo = pInizioCampo
        Me.Lunghezza = pLunghezza
        Me.RimuoviZeroIniziali = pRimuoviZeroIniziali
        Me.RimuoviZeroLunghezzaMin = pRimuoviZeroLunghezzaMin
    End Sub

End Class
